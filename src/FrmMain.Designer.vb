<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.lblname = New System.Windows.Forms.Label()
        Me.lblwebsite = New System.Windows.Forms.Label()
        Me.lblsearching = New System.Windows.Forms.Label()
        Me.lblphoneno = New System.Windows.Forms.Label()
        Me.btnunselectalllocations = New System.Windows.Forms.Button()
        Me.btnselectalllocation = New System.Windows.Forms.Button()
        Me.lblsearched = New System.Windows.Forms.Label()
        Me.btnunselectcategoriesall = New System.Windows.Forms.Button()
        Me.btnOtherTools = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.BtnStop = New System.Windows.Forms.Button()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rtburl = New System.Windows.Forms.RichTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtkeywords = New System.Windows.Forms.TextBox()
        Me.trvcategories = New System.Windows.Forms.TreeView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.trvlocation = New System.Windows.Forms.TreeView()
        Me.btnselectcategoriesall = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSupport = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblname
        '
        Me.lblname.AutoSize = True
        Me.lblname.ForeColor = System.Drawing.Color.White
        Me.lblname.Location = New System.Drawing.Point(410, 6)
        Me.lblname.Name = "lblname"
        Me.lblname.Size = New System.Drawing.Size(13, 13)
        Me.lblname.TabIndex = 148
        Me.lblname.Text = "0"
        '
        'lblwebsite
        '
        Me.lblwebsite.AutoSize = True
        Me.lblwebsite.ForeColor = System.Drawing.Color.White
        Me.lblwebsite.Location = New System.Drawing.Point(188, 38)
        Me.lblwebsite.Name = "lblwebsite"
        Me.lblwebsite.Size = New System.Drawing.Size(13, 13)
        Me.lblwebsite.TabIndex = 146
        Me.lblwebsite.Text = "0"
        '
        'lblsearching
        '
        Me.lblsearching.AutoSize = True
        Me.lblsearching.ForeColor = System.Drawing.Color.White
        Me.lblsearching.Location = New System.Drawing.Point(188, 6)
        Me.lblsearching.Name = "lblsearching"
        Me.lblsearching.Size = New System.Drawing.Size(13, 13)
        Me.lblsearching.TabIndex = 144
        Me.lblsearching.Text = "0"
        '
        'lblphoneno
        '
        Me.lblphoneno.AutoSize = True
        Me.lblphoneno.ForeColor = System.Drawing.Color.White
        Me.lblphoneno.Location = New System.Drawing.Point(410, 36)
        Me.lblphoneno.Name = "lblphoneno"
        Me.lblphoneno.Size = New System.Drawing.Size(13, 13)
        Me.lblphoneno.TabIndex = 147
        Me.lblphoneno.Text = "0"
        '
        'btnunselectalllocations
        '
        Me.btnunselectalllocations.BackgroundImage = CType(resources.GetObject("btnunselectalllocations.BackgroundImage"), System.Drawing.Image)
        Me.btnunselectalllocations.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnunselectalllocations.Location = New System.Drawing.Point(604, 369)
        Me.btnunselectalllocations.Name = "btnunselectalllocations"
        Me.btnunselectalllocations.Size = New System.Drawing.Size(161, 35)
        Me.btnunselectalllocations.TabIndex = 191
        Me.btnunselectalllocations.UseVisualStyleBackColor = True
        '
        'btnselectalllocation
        '
        Me.btnselectalllocation.BackgroundImage = My.Resources.Resources.btn_selectall
        Me.btnselectalllocation.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnselectalllocation.Location = New System.Drawing.Point(413, 369)
        Me.btnselectalllocation.Name = "btnselectalllocation"
        Me.btnselectalllocation.Size = New System.Drawing.Size(139, 35)
        Me.btnselectalllocation.TabIndex = 190
        Me.btnselectalllocation.UseVisualStyleBackColor = True
        '
        'lblsearched
        '
        Me.lblsearched.AutoSize = True
        Me.lblsearched.ForeColor = System.Drawing.Color.White
        Me.lblsearched.Location = New System.Drawing.Point(659, 6)
        Me.lblsearched.Name = "lblsearched"
        Me.lblsearched.Size = New System.Drawing.Size(13, 13)
        Me.lblsearched.TabIndex = 145
        Me.lblsearched.Text = "0"
        '
        'btnunselectcategoriesall
        '
        Me.btnunselectcategoriesall.BackgroundImage = CType(resources.GetObject("btnunselectcategoriesall.BackgroundImage"), System.Drawing.Image)
        Me.btnunselectcategoriesall.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnunselectcategoriesall.Location = New System.Drawing.Point(241, 369)
        Me.btnunselectcategoriesall.Name = "btnunselectcategoriesall"
        Me.btnunselectcategoriesall.Size = New System.Drawing.Size(161, 35)
        Me.btnunselectcategoriesall.TabIndex = 188
        Me.btnunselectcategoriesall.UseVisualStyleBackColor = True
        '
        'btnOtherTools
        '
        Me.btnOtherTools.BackColor = System.Drawing.Color.Transparent
        Me.btnOtherTools.BackgroundImage = My.Resources.Resources.btn_othertools
        Me.btnOtherTools.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOtherTools.Location = New System.Drawing.Point(8, 27)
        Me.btnOtherTools.Name = "btnOtherTools"
        Me.btnOtherTools.Size = New System.Drawing.Size(153, 35)
        Me.btnOtherTools.TabIndex = 183
        Me.btnOtherTools.UseVisualStyleBackColor = False
        Me.btnOtherTools.Visible = False
        '
        'BtnExit
        '
        Me.BtnExit.AutoSize = True
        Me.BtnExit.BackgroundImage = My.Resources.Resources.btn_exit
        Me.BtnExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(693, 519)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(61, 35)
        Me.BtnExit.TabIndex = 181
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnStop
        '
        Me.BtnStop.AutoSize = True
        Me.BtnStop.BackgroundImage = My.Resources.Resources.btn_stopextract
        Me.BtnStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnStop.Location = New System.Drawing.Point(241, 518)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(173, 35)
        Me.BtnStop.TabIndex = 179
        Me.BtnStop.UseVisualStyleBackColor = True
        '
        'BtnStart
        '
        Me.BtnStart.AutoSize = True
        Me.BtnStart.BackgroundImage = My.Resources.Resources.btn_startextract
        Me.BtnStart.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnStart.Location = New System.Drawing.Point(50, 518)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(183, 35)
        Me.BtnStart.TabIndex = 178
        Me.BtnStart.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblname)
        Me.Panel1.Controls.Add(Me.lblsearched)
        Me.Panel1.Controls.Add(Me.lblwebsite)
        Me.Panel1.Controls.Add(Me.lblphoneno)
        Me.Panel1.Controls.Add(Me.lblsearching)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.rtburl)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Location = New System.Drawing.Point(43, 406)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(722, 110)
        Me.Panel1.TabIndex = 194
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(291, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 143
        Me.Label16.Text = "Names"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(291, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 13)
        Me.Label14.TabIndex = 142
        Me.Label14.Text = "Phone Numbers"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(26, 38)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 141
        Me.Label13.Text = "Web Site"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(497, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 13)
        Me.Label10.TabIndex = 140
        Me.Label10.Text = "Searched"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(26, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 139
        Me.Label9.Text = "Searching"
        '
        'rtburl
        '
        Me.rtburl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtburl.ForeColor = System.Drawing.Color.Black
        Me.rtburl.Location = New System.Drawing.Point(129, 57)
        Me.rtburl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rtburl.Name = "rtburl"
        Me.rtburl.ReadOnly = True
        Me.rtburl.Size = New System.Drawing.Size(582, 46)
        Me.rtburl.TabIndex = 133
        Me.rtburl.TabStop = False
        Me.rtburl.Text = ""
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(26, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 13)
        Me.Label17.TabIndex = 132
        Me.Label17.Text = "Current Page :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(40, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 16)
        Me.Label5.TabIndex = 192
        Me.Label5.Text = "Categories"
        '
        'txtkeywords
        '
        Me.txtkeywords.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkeywords.Location = New System.Drawing.Point(130, 141)
        Me.txtkeywords.Name = "txtkeywords"
        Me.txtkeywords.Size = New System.Drawing.Size(636, 21)
        Me.txtkeywords.TabIndex = 184
        '
        'trvcategories
        '
        Me.trvcategories.CheckBoxes = True
        Me.trvcategories.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.trvcategories.ForeColor = System.Drawing.Color.Black
        Me.trvcategories.Location = New System.Drawing.Point(43, 186)
        Me.trvcategories.Name = "trvcategories"
        Me.trvcategories.Size = New System.Drawing.Size(362, 181)
        Me.trvcategories.TabIndex = 186
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(40, 143)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 16)
        Me.Label8.TabIndex = 185
        Me.Label8.Text = "Keywords:"
        '
        'btnActivate
        '
        Me.btnActivate.AutoSize = True
        Me.btnActivate.BackColor = System.Drawing.Color.Transparent
        Me.btnActivate.BackgroundImage = My.Resources.Resources.btn_activate
        Me.btnActivate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActivate.Location = New System.Drawing.Point(688, 31)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(118, 31)
        Me.btnActivate.TabIndex = 182
        Me.btnActivate.UseVisualStyleBackColor = False
        '
        'trvlocation
        '
        Me.trvlocation.CheckBoxes = True
        Me.trvlocation.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.trvlocation.ForeColor = System.Drawing.Color.Black
        Me.trvlocation.Location = New System.Drawing.Point(411, 186)
        Me.trvlocation.Name = "trvlocation"
        Me.trvlocation.Size = New System.Drawing.Size(355, 181)
        Me.trvlocation.TabIndex = 189
        '
        'btnselectcategoriesall
        '
        Me.btnselectcategoriesall.BackgroundImage = My.Resources.Resources.btn_selectall
        Me.btnselectcategoriesall.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnselectcategoriesall.Location = New System.Drawing.Point(43, 369)
        Me.btnselectcategoriesall.Name = "btnselectcategoriesall"
        Me.btnselectcategoriesall.Size = New System.Drawing.Size(139, 35)
        Me.btnselectcategoriesall.TabIndex = 187
        Me.btnselectcategoriesall.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(408, 167)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 16)
        Me.Label7.TabIndex = 193
        Me.Label7.Text = "Location"
        '
        'btnSearch
        '
        Me.btnSearch.AutoSize = True
        Me.btnSearch.BackgroundImage = My.Resources.Resources.btn_searchprinting1
        Me.btnSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(422, 518)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(263, 35)
        Me.btnSearch.TabIndex = 180
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(47, 560)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 18)
        Me.Label1.TabIndex = 195
        Me.Label1.Text = "Support :"
        '
        'txtSupport
        '
        Me.txtSupport.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupport.Location = New System.Drawing.Point(130, 557)
        Me.txtSupport.Name = "txtSupport"
        Me.txtSupport.ReadOnly = True
        Me.txtSupport.Size = New System.Drawing.Size(272, 26)
        Me.txtSupport.TabIndex = 199
        Me.txtSupport.Text = "support@vendorsite.example"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(818, 24)
        Me.MenuStrip1.TabIndex = 200
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivteToolStripMenuItem, Me.SupportToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ActivteToolStripMenuItem
        '
        Me.ActivteToolStripMenuItem.Name = "ActivteToolStripMenuItem"
        Me.ActivteToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.ActivteToolStripMenuItem.Text = "Activate"
        '
        'SupportToolStripMenuItem
        '
        Me.SupportToolStripMenuItem.Name = "SupportToolStripMenuItem"
        Me.SupportToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.SupportToolStripMenuItem.Text = "Support"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(172, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(463, 108)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 201
        Me.PictureBox1.TabStop = False
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(818, 586)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtSupport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnunselectalllocations)
        Me.Controls.Add(Me.btnselectalllocation)
        Me.Controls.Add(Me.btnunselectcategoriesall)
        Me.Controls.Add(Me.btnOtherTools)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnStop)
        Me.Controls.Add(Me.BtnStart)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtkeywords)
        Me.Controls.Add(Me.trvcategories)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.trvlocation)
        Me.Controls.Add(Me.btnselectcategoriesall)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Postcard Lead Generator- All Rights Reserved - vendorsite.example V 1.0"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblname As System.Windows.Forms.Label
    Friend WithEvents lblwebsite As System.Windows.Forms.Label
    Friend WithEvents lblsearching As System.Windows.Forms.Label
    Friend WithEvents lblphoneno As System.Windows.Forms.Label
    Friend WithEvents btnunselectalllocations As System.Windows.Forms.Button
    Friend WithEvents btnselectalllocation As System.Windows.Forms.Button
    Friend WithEvents lblsearched As System.Windows.Forms.Label
    Friend WithEvents btnunselectcategoriesall As System.Windows.Forms.Button
    Friend WithEvents btnOtherTools As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rtburl As System.Windows.Forms.RichTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtkeywords As System.Windows.Forms.TextBox
    Friend WithEvents trvcategories As System.Windows.Forms.TreeView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents trvlocation As System.Windows.Forms.TreeView
    Friend WithEvents btnselectcategoriesall As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSupport As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
