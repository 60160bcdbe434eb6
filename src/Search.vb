' Searches a local Access database of business listings by keyword and by location or zip. Shows
' the matches in a grid, then turns the current results into printed labels or a CSV/text file.
' Each search rebuilds the shared dsSearch DataSet. The label and export handlers read only its
' first table, so they act on the latest search. Export remembers its file in outputfilepath, so
' the save dialog appears only the first time.
Imports System.Text
Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports

Public Class Search
    ''' <summary>
    ''' Holds the latest search results; it starts with no tables, so printing and exporting do
    ''' nothing until a search fills it.
    ''' </summary>
    Dim dsSearch As New DataSet
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub PrintLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintLabels.Click
        Try
            Dim objDS As New DsLabel()
            Dim objRow As DataRow
            ' Columns are read by position in the SELECT order: 0 Keyword (skipped), 1 Name, 2
            ' Address, 3 City, 4 Zip, 5 State, 6 PhoneNo, 7 Website.
            If dsSearch.Tables.Count > 0 Then
                For i As Integer = 0 To dsSearch.Tables(0).Rows.Count - 1
                    objRow = objDS.DsLbl.NewRow
                    objRow("Name") = dsSearch.Tables(0).Rows(i)(1).ToString
                    objRow("Address") = dsSearch.Tables(0).Rows(i)(2).ToString
                    ' City also carries the state, so City "Austin" and State "TX" become "Austin,
                    ' TX".
                    objRow("City") = dsSearch.Tables(0).Rows(i)(3).ToString + ", " + dsSearch.Tables(0).Rows(i)(5).ToString
                    objRow("Zip") = dsSearch.Tables(0).Rows(i)(4).ToString
                    objRow("State") = dsSearch.Tables(0).Rows(i)(5).ToString
                    objRow("PhoneNo") = dsSearch.Tables(0).Rows(i)(6).ToString
                    objRow("Website") = dsSearch.Tables(0).Rows(i)(7).ToString

                    objDS.DsLbl.Rows.Add(objRow)
                Next

                Dim frmLabel As New ShowLabel()
                Dim crpt As New crLbl2
                With frmLabel

                    .Show()
                    ' The report binds to the dsLbl table filled above, and the viewer shows it
                    ' once ReportSource is set.
                    crpt.SetDataSource(objDS.Tables("dsLbl"))
                    .CrystalViewLabel.ReportSource = crpt
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnExportToCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToCSV.Click
        Try
            ' A chosen path is kept for the life of the form, so later exports overwrite the same
            ' file without asking.
            If outputfilepath = "" Then
                Dim sfd As New SaveFileDialog()
                sfd.Filter = "Excel CSV (*.csv)|*.csv|Textfile (*.txt)|*.txt"
                sfd.InitialDirectory = "C:\\"
                sfd.FileName = ""
                sfd.ShowDialog()
                If Not sfd.FileName = "" Then
                    outputfilepath = sfd.FileName
                    createcsvFile()
                Else
                    MessageBox.Show("Please enter file name")
                    Return
                End If
            End If

            Dim sb As StringBuilder = New StringBuilder()
            If dsSearch.Tables.Count > 0 Then
                For Each r As DataRow In dsSearch.Tables(0).Rows
                    For Each field As Object In r.ItemArray
                        ' Commas are removed rather than quoted, so "12 Main St, Suite 4" becomes
                        ' "12 Main St Suite 4" and the columns stay aligned.
                        Dim field1 As String = field.ToString().Replace(",", "")
                        sb.Append(field1 + ",")
                    Next
                    ' Replaces the row's trailing comma with a line break, which ends the row.
                    sb.Replace(",", vbCrLf, sb.Length - 1, 1)
                Next
                ' Append is False, so each export overwrites the file with the full result set.
                My.Computer.FileSystem.WriteAllText(outputfilepath, sb.ToString(), False)
                MessageBox.Show("File export Successfully!!", "Postcard Lead Generator")
            Else
                MessageBox.Show("Please Search the results for export the data in the CSV file.", "Postcard Lead Generator", MessageBoxButtons.OK)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub createcsvFile()
        Try
            ' Append mode with an empty line creates the file if it is missing; any error here is
            ' swallowed.
            Dim sw As New StreamWriter(outputfilepath, True)
            sw.WriteLine("")
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    Dim outputfilepath As String = ""

    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        Dim connectionString As String
        Dim strSQL As String = ""
        Dim whereClause As String = ""
        Dim parameterValues As New List(Of String)

        ' One of these must be filled, so the WHERE clause built below is never empty.
        If txtCategory.Text.Trim = "" And txtLocation.Text.Trim = "" Then
            MessageBox.Show("Please enter Keyword or Location/Zip for search.", "Postcard Lead Generator")
            Exit Sub
        End If

        dsSearch = New DataSet()
        If txtCategory.Text.Trim <> "" Then
            ' Inner spaces become wildcards, so "pizza shop" matches "%pizza%shop%".
            txtCategory.Text = txtCategory.Text.Replace(" ", "%")
            whereClause = "[Category] like ? "
            parameterValues.Add("%" & txtCategory.Text.Trim & "%")
        Else
            whereClause = ""
        End If
        If txtLocation.Text.Trim <> "" Then
            If whereClause <> "" Then
                whereClause = whereClause & " And "
            Else

            End If
            ' A numeric entry is compared with Zip without wildcards, so "78701" matches only that
            ' value; other text may match anywhere in Location.
            If IsNumeric(txtLocation.Text.Trim) = True Then
                whereClause = whereClause & " [Zip] like ?"
                parameterValues.Add(txtLocation.Text.Trim())

            Else
                whereClause = whereClause & " [Location] like ?"
                parameterValues.Add("%" & txtLocation.Text.Trim() & "%")

            End If
        End If
        If chkaddress.Checked = True Then
            If whereClause <> "" Then
                whereClause = whereClause & " And "
            Else

            End If
            ' This condition is a literal and adds no parameter, so the positional binding of the
            ' others is unchanged.
            whereClause = whereClause & " Street <> 'N/A' "

        End If
        strSQL = "SELECT MainScrapping.Category as Keyword, MainScrapping.BName as [Name], MainScrapping.Street as Address,MainScrapping.City as City,MainScrapping.Zip as Zip,MainScrapping.State as State, MainScrapping.PhNo as PhoneNo, MainScrapping.Websites as Website FROM MainScrapping where " & whereClause
        Dim ApplicationPath As String = Application.StartupPath
        ApplicationPath = ApplicationPath & "\PostCard.mdb"
        ' Lets the form handle pending UI messages before the query runs.
        Application.DoEvents()
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ApplicationPath

        Dim myOleDbAdapter2 As New System.Data.OleDb.OleDbDataAdapter(strSQL, connectionString)
        ' OLE DB binds ? placeholders by position, not by name, so values must be added in the
        ' same order their conditions appear in whereClause: category first, then zip or location.
        For Each parameterValue As String In parameterValues
            myOleDbAdapter2.SelectCommand.Parameters.AddWithValue("?", parameterValue)
        Next
        ' Fill opens and closes the connection itself and stores the rows as the DataSet's first
        ' table.
        myOleDbAdapter2.Fill(dsSearch)
        Try
            dgGridMain.DataSource = dsSearch.Tables(0)
            ' Both paths clear the inputs, so the next search starts blank.
            txtCategory.Text = ""
            txtLocation.Text = ""
        Catch ex As Exception
            txtCategory.Text = ""
            txtLocation.Text = ""
        End Try

    End Sub

    Private Sub Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
