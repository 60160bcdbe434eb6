<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Search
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Search))
        Me.dgGridMain = New System.Windows.Forms.DataGridView
        Me.PrintLabels = New System.Windows.Forms.Button
        Me.btnExportToCSV = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnSearch = New System.Windows.Forms.Button
        Me.chkaddress = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CachedcrLbl21 = New PostCardLeadScraper.CachedcrLbl2
        CType(Me.dgGridMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgGridMain
        '
        Me.dgGridMain.AllowUserToAddRows = False
        Me.dgGridMain.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.dgGridMain.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgGridMain.BackgroundColor = System.Drawing.Color.White
        Me.dgGridMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgGridMain.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Verdana", 8.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgGridMain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgGridMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Verdana", 8.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgGridMain.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgGridMain.Location = New System.Drawing.Point(35, 192)
        Me.dgGridMain.Name = "dgGridMain"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Verdana", 8.25!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgGridMain.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgGridMain.RowHeadersVisible = False
        Me.dgGridMain.RowHeadersWidth = 8
        Me.dgGridMain.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgGridMain.Size = New System.Drawing.Size(865, 347)
        Me.dgGridMain.TabIndex = 166
        '
        'PrintLabels
        '
        Me.PrintLabels.AutoSize = True
        Me.PrintLabels.BackgroundImage = My.Resources.Resources.btn_printlabel
        Me.PrintLabels.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PrintLabels.Location = New System.Drawing.Point(263, 545)
        Me.PrintLabels.Name = "PrintLabels"
        Me.PrintLabels.Size = New System.Drawing.Size(151, 35)
        Me.PrintLabels.TabIndex = 162
        Me.PrintLabels.UseVisualStyleBackColor = True
        '
        'btnExportToCSV
        '
        Me.btnExportToCSV.AutoSize = True
        Me.btnExportToCSV.BackgroundImage = My.Resources.Resources.btn_exporttocsv
        Me.btnExportToCSV.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExportToCSV.Location = New System.Drawing.Point(421, 545)
        Me.btnExportToCSV.Name = "btnExportToCSV"
        Me.btnExportToCSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExportToCSV.Size = New System.Drawing.Size(183, 35)
        Me.btnExportToCSV.TabIndex = 163
        Me.btnExportToCSV.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.AutoSize = True
        Me.BtnExit.BackgroundImage = My.Resources.Resources.btn_exit
        Me.BtnExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BtnExit.Location = New System.Drawing.Point(610, 545)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(61, 35)
        Me.BtnExit.TabIndex = 164
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(558, 112)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(195, 20)
        Me.txtLocation.TabIndex = 168
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(428, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 18)
        Me.Label5.TabIndex = 171
        Me.Label5.Text = "Location(Zip,City)"
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(206, 112)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(216, 20)
        Me.txtCategory.TabIndex = 167
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(62, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 18)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Keywords/Category"
        '
        'BtnSearch
        '
        Me.BtnSearch.BackgroundImage = My.Resources.Resources.btn_search
        Me.BtnSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BtnSearch.Location = New System.Drawing.Point(776, 105)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(101, 35)
        Me.BtnSearch.TabIndex = 169
        Me.BtnSearch.UseVisualStyleBackColor = True
        '
        'chkaddress
        '
        Me.chkaddress.AutoSize = True
        Me.chkaddress.BackColor = System.Drawing.Color.Transparent
        Me.chkaddress.Checked = True
        Me.chkaddress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkaddress.Location = New System.Drawing.Point(356, 155)
        Me.chkaddress.Name = "chkaddress"
        Me.chkaddress.Size = New System.Drawing.Size(119, 17)
        Me.chkaddress.TabIndex = 172
        Me.chkaddress.Text = "If Address Available"
        Me.chkaddress.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(224, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(487, 25)
        Me.Label1.TabIndex = 173
        Me.Label1.Text = "SEARCH / MANAGE POSTCARD LEAD DATA"
        '
        'Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(935, 623)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkaddress)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BtnSearch)
        Me.Controls.Add(Me.dgGridMain)
        Me.Controls.Add(Me.PrintLabels)
        Me.Controls.Add(Me.btnExportToCSV)
        Me.Controls.Add(Me.BtnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Search"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search/Manage Extract Data : Postcard Lead Scraper"
        CType(Me.dgGridMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgGridMain As System.Windows.Forms.DataGridView
    Friend WithEvents PrintLabels As System.Windows.Forms.Button
    Friend WithEvents btnExportToCSV As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents chkaddress As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CachedcrLbl21 As PostCardLeadScraper.CachedcrLbl2
End Class
