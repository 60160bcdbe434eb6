Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the program's forms on a UI thread of their own and answers the dialogs they open.</summary>
Public Module Support
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>Runs the body on a new STA thread, as the program's own UI thread, and rethrows what it throws.</summary>
    Public Sub OnUiThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         body()
                                     Catch ex As Exception
                                         failure = ex
                                     Finally
                                         For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             form.Dispose()
                                         Next
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' The directory stand-in, started once on a free port.
    Private ReadOnly DirectoryPort As Integer = DirectoryStandIn.DirectoryServer.Start(0, IO.Path.Combine(Folder, "businesses.txt"))

    ''' <summary>Points the program's requests at the directory stand-in through the proxy setting.</summary>
    Public Sub UseDirectoryStandIn()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", DirectoryPort)
    End Sub

    ''' <summary>A fresh PostCard.mdb from the shipped schema, empty key files: the program as first installed.</summary>
    Public Sub FreshInstall()
        IO.File.Delete(IO.Path.Combine(Folder, "PostCard.mdb"))
        Using con As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "PostCard.mdb"))
            con.Open()
            Using cmd As New SqliteCommand(IO.File.ReadAllText(IO.Path.Combine(Folder, "PostCard.sql")), con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        IO.File.WriteAllText(IO.Path.Combine(Folder, "Product_key.txt"), "")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "registrationkey.txt"), "")
    End Sub

    ''' <summary>Rows of the program's database, for checking what a job stored.</summary>
    Public Function Query(ByVal sql As String) As DataTable
        Dim table As New DataTable()
        Using con As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "PostCard.mdb"))
            con.Open()
            Call New SqliteDataAdapter(sql, con).Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>The main window as ScrapModule.main builds it, shown.</summary>
    Public Function OpenMainWindow() As FrmMain
        Dim main As New FrmMain()
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>A field of the object, declared by its class or a base class.</summary>
    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        While type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) Is Nothing
            type = type.BaseType
        End While
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    ''' <summary>
    ''' While it runs, each message box that opens is closed and its text kept in Messages; any other
    ''' new form is handed to onForm once.
    ''' </summary>
    Public Class DialogWatcher
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Private ReadOnly seen As New HashSet(Of Form)
        Private WithEvents timer As New System.Windows.Forms.Timer With {.Interval = 50}
        Private ReadOnly onForm As Action(Of Form)

        Public Sub New(Optional ByVal onForm As Action(Of Form) = Nothing)
            Me.onForm = onForm
            For Each form As Form In Application.OpenForms
                seen.Add(form)
            Next
            timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
            For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If form.GetType().Name = "MessageBoxForm" Then
                    Messages.Add(CStr(Member(form, "msgbox_text")))
                    form.Close()
                ElseIf form.Visible AndAlso seen.Add(form) AndAlso onForm IsNot Nothing Then
                    onForm(form)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            timer.Dispose()
        End Sub
    End Class
End Module
