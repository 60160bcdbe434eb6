<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowLabel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShowLabel))
        Me.CrystalViewLabel = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'CrystalViewLabel
        '
        Me.CrystalViewLabel.ActiveViewIndex = -1
        Me.CrystalViewLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalViewLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CrystalViewLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalViewLabel.Location = New System.Drawing.Point(0, 0)
        Me.CrystalViewLabel.Name = "CrystalViewLabel"
        Me.CrystalViewLabel.SelectionFormula = ""
        Me.CrystalViewLabel.Size = New System.Drawing.Size(920, 704)
        Me.CrystalViewLabel.TabIndex = 0
        Me.CrystalViewLabel.ViewTimeSelectionFormula = ""
        '
        'ShowLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(920, 704)
        Me.Controls.Add(Me.CrystalViewLabel)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ShowLabel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generated Labels : Postcard Lead Generator"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CrystalViewLabel As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
