' Gathers the program's data access and key helpers in one module. Each query builds a new OleDb
' connection from the "Connection" app setting. executenonqurey and Datatable leave that
' connection, their command or adapter, and, for Datatable, the result table in the public module
' fields, so later callers see the last call's objects. Text files beside the executable hold the
' product and registration keys, and valication checks a product key against the processor id and
' an activation code.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Data.SqlClient
Public Module DbOpration
    Public con As OleDbConnection
    Public Cmd As OleDbCommand
    Private adp As OleDbDataAdapter
    Public dataset As DataTable
    ''' <summary>
    ''' Runs once on first use of the module. The connection is only opened and closed again; a
    ''' failed open here is ignored, and every query opens its own connection anyway.
    ''' </summary>
    Sub New()
        Try
            con = New OleDb.OleDbConnection(ConfigurationSettings.AppSettings("Connection"))
            con.Open()
            con.Close()

        Catch ex As Exception

        End Try
    End Sub 'Close class constructor

    ''' <summary>
    ''' If the open or the command fails, the error is passed on to the caller.
    ''' </summary>
    Public Function executenonqurey(ByVal sql As String) As Integer
        Try
            con = New OleDb.OleDbConnection(ConfigurationSettings.AppSettings("Connection"))
            con.Open()
            Cmd = New OleDbCommand(sql, con)
            executenonqurey = Cmd.ExecuteNonQuery()
            con.Close()
        Catch ex As Exception
            Throw
        Finally
            ' Runs after the close above as well; closing an already closed connection has no
            ' further effect.
            con.Close()
        End Try
    End Function
    Public Function Datatable(ByVal sql As String, Optional ByVal tblName As String = "") As DataTable
        Try
            con = New OleDb.OleDbConnection(ConfigurationSettings.AppSettings("Connection"))
            con.Open()
            adp = New OleDbDataAdapter(sql, con)
            dataset = New DataTable
            ' A non-empty tblName names the table before it is filled, and both branches fill it
            ' the same way.
            If tblName <> "" Then
                dataset.TableName = tblName
                adp.Fill(dataset)
            Else : adp.Fill(dataset)
            End If
            con.Close()
        Catch ex As Exception
            ' Errors are shown, not rethrown, so the caller still gets the shared dataset field: a
            ' partly filled table, or the previous call's table if the connection never opened.
            MsgBox("Problem in datatable " & ex.Message)
        Finally
            con.Close()

        End Try
        Return dataset
    End Function

    ''' <summary>
    ''' Uses a local connection, so the shared con is left alone. A failure, or a null value, is
    ''' passed on to the caller as an exception.
    ''' </summary>
    Public Function executescaler_str(ByVal str As String)
        Dim localCon As New OleDb.OleDbConnection(ConfigurationSettings.AppSettings("Connection"))
        Dim value As String = ""
        Dim cmds As New OleDbCommand(str, localCon)
        cmds.CommandType = CommandType.Text
        Try
            If localCon.State = ConnectionState.Closed Then
                localCon.Open()
            End If
            ' ExecuteScalar returns an Object, and assigning it to value converts it to a String.
            value = cmds.ExecuteScalar
        Catch ex As Exception
            Throw
        Finally
            If localCon.State = ConnectionState.Open Then
                localCon.Close()
            End If
        End Try
        Return value
    End Function
    Public Function getprocuctkey()
        Try
            ' The second argument turns off byte-order-mark encoding detection, and Trim drops the
            ' line break that setproductkey writes.
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\Product_key.txt", False)
            Dim key As String = reader.ReadToEnd.Trim
            reader.Close()
            Return key
        Catch ex As Exception
            MessageBox.Show("Problem in get productkey" & ex.Message)
        End Try
    End Function
    Public Function getregisrationkey()
        Dim reader As New System.IO.StreamReader(Application.StartupPath & "\registrationkey.txt", False)
        Dim regi As String = reader.ReadToEnd.Trim
        reader.Close()
        Return regi
    End Function

    Public Function readfile()
        Dim reader As New System.IO.StreamReader(Application.StartupPath & "\files_cities.txt", False)
        Dim regi As String = reader.ReadToEnd.Trim
        reader.Close()
        Return regi
    End Function

    Public Sub setproductkey(ByVal status As String)
        ' False means the file is overwritten rather than appended to, so only the latest key is
        ' kept.
        Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\Product_key.txt", False)
        writer.WriteLine(status)
        writer.Close()
    End Sub


    Public Sub setregistrationkey(ByVal status As String)
        Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\registrationkey.txt", False)
        writer.WriteLine(status)
        writer.Close()
    End Sub

    Public Function GetProcessorID()
        Dim objWMIService, objItems, objItem As Object
        Dim processorid As String
        ' You must use the null reference on local computer 
        objWMIService = GetObject("winmgmts:")
        objItems = objWMIService.InstancesOf("Win32_Processor")

        ' With several processors each pass overwrites processorid, so the last one listed wins;
        ' with none, Nothing is returned.
        For Each objItem In objItems
            processorid = objItem.ProcessorId

        Next objItem
        Return processorid
    End Function

    Public Function valication(ByVal productkey As String, ByVal activationcode As String) As Boolean
        Dim objkeygen As New KeyGen
        If productkey <> "" Then
            ' Only an empty activation code stops here; a non-empty code of any length goes on to
            ' the checks below.
            If activationcode = "" AndAlso activationcode.Length < 16 Then
                Return False

            Else
                Dim code As String = activationcode
                Dim pro As String = productkey
                Dim pro_id As String = GetProcessorID()
                ' Both checks must pass. The code must equal KeyGen's GenerateKey result for the
                ' product key, and the product key's first 16 characters must equal this machine's
                ' processor id; a key shorter than 16 characters makes Substring throw.
                If code = objkeygen.GenerateKey(pro) Then
                    Dim key As String = pro.Substring(0, 16)
                    If pro_id = key Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Else
            Return False
        End If

    End Function

End Module
