' Windows Forms form that imports the Crystal Reports engine namespaces, yet its load and closing
' handlers have empty bodies, adding nothing beyond base form behavior.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Public Class ShowLabel

    Private Sub ShowLabel_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub ShowLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' With no Handles clause, this runs only if attached through AddHandler.
    ''' </summary>
    Private Sub crLbl21_InitReport(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
