' Stand-in for System.Data.OleDb with the Jet 4.0 provider: Mono's OleDb is not implemented and
' Jet is Windows-only. Only the members the program calls are here; the work is handed on to
' SQLite through Mono.Data.Sqlite, on the file named by the connection string's data source.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString() As String
        Friend ReadOnly Inner As New SqliteConnection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        ''' <summary>Opens the data source file, which must exist, as Jet's does; "\" becomes "/" for native SQLite.</summary>
        Public Sub Open()
            Dim file As String = Nothing
            For Each part As String In If(ConnectionString, "").Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("data source", StringComparison.OrdinalIgnoreCase) Then file = pair(1).Trim().Replace("\", "/")
            Next
            If file Is Nothing Then Throw New InvalidOperationException("The connection string names no data source.")
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            Inner.ConnectionString = "Data Source=" & file
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Inner As SqliteParameterCollection

        Friend Sub New(ByVal inner As SqliteParameterCollection)
            Me.Inner = inner
        End Sub

        ''' <summary>OLE DB binds each ? by position, so the name is not passed on.</summary>
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqliteParameter
            Dim parameter As New SqliteParameter()
            parameter.Value = value
            Inner.Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly inner As SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            inner = New SqliteCommand(cmdText, connection.Inner)
            Parameters = New OleDbParameterCollection(inner.Parameters)
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection

        Public Property CommandType() As CommandType
            Get
                Return inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                inner.CommandType = value
            End Set
        End Property

        Friend ReadOnly Property Command() As SqliteCommand
            Get
                Return inner
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return inner.ExecuteScalar()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            Me.New(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            connection = selectConnection
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public ReadOnly Property SelectCommand() As OleDbCommand

        ''' <summary>Opens the connection for the fill when it is closed, and closes it again, as OLE DB's adapter does.</summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Run(Function(adapter) adapter.Fill(dataSet))
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Run(Function(adapter) adapter.Fill(dataTable))
        End Function

        Private Function Run(ByVal fill As Func(Of SqliteDataAdapter, Integer)) As Integer
            Dim opened As Boolean = connection.State = ConnectionState.Closed
            If opened Then connection.Open()
            Try
                Return fill(New SqliteDataAdapter(SelectCommand.Command))
            Finally
                If opened Then connection.Close()
            End Try
        End Function
    End Class

End Namespace
