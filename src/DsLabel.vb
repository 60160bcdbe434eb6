''' <summary>
''' The label data set that Search.PrintLabels_Click fills and hands to the crLbl2 report: one
''' table, DsLbl, with a row per label.
''' </summary>
Public Class DsLabel
    Inherits DataSet

    Private ReadOnly tableDsLbl As New DataTable("DsLbl")

    Public Sub New()
        DataSetName = "DsLabel"
        For Each column As String In New String() {"Name", "Address", "City", "Zip", "State", "PhoneNo", "Website"}
            tableDsLbl.Columns.Add(column)
        Next
        Tables.Add(tableDsLbl)
    End Sub

    Public ReadOnly Property DsLbl() As DataTable
        Get
            Return tableDsLbl
        End Get
    End Property
End Class
