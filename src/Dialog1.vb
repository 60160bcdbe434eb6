' Handles product activation in a dialog. On load it fills the product key box with the key from
' getprocuctkey, or builds one from the processor ID and a drive-based GUID string and passes it
' to setproductkey. On activation the entered code must equal KeyGen.GenerateKey of that product
' key, and the key's first 16 characters must equal the current processor ID. Only then is the
' code passed to setregistrationkey and the application restarted. The registry helpers work under
' HKEY_LOCAL_MACHINE and fall back to an empty result or no action when an error occurs.
Imports System.Windows.Forms



Public Class Dialog1
    ''' <summary>
    ''' This single KeyGen instance both builds the GUID part on load and checks codes on
    ''' activation.
    ''' </summary>
    Dim LKG As New KeyGen
    Dim GuidKey As String
    Dim strEncodeKey, strProductKey As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnactivatenow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnactivatenow.Click

        ' An empty product key ends the click silently, with no message.
        If txtproductkey.Text = "" Then
            Exit Sub
        End If
        If txtcode.Text = "" Or (txtcode.Text.Length < 16) Then
            MessageBox.Show("Please Enter Valid Code")
            Exit Sub
        End If
        strEncodeKey = txtcode.Text
        strProductKey = txtproductkey.Text
        Dim strProcessorID As String = GetProcessorID()

        ' Both checks must pass, the code against the key and the key's prefix against this
        ' machine, so a valid code copied from another machine is rejected.
        If strEncodeKey = LKG.GenerateKey(strProductKey) Then
            ' Load built the key as ProcessorID followed by GuidKey, so for a 16-character ID such
            ' as ABCDEF0123456789 this prefix recovers that ID.
            Dim strProductsubkey As String = strProductKey.Substring(0, 16)
            If strProcessorID = strProductsubkey Then
                setregistrationkey(txtcode.Text)
                MessageBox.Show("Thanks for registration. Application will restart automatically.", "Postcard Lead Generator")
                ' The dialog is hidden first, then Restart closes and relaunches the application.
                Me.Hide()
                Application.Restart()
            Else
                MsgBox("Wrong Licence Key")
            End If

        Else
            MsgBox("Wrong Licence Key")
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        System.Diagnostics.Process.Start("http://www.ValvaVik.com")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Sets trialflag to True before closing, recording that the trial was chosen instead of
        ' activation.
        trialflag = True
        Me.Close()
    End Sub


    Public Sub demo()
        Dim serialslno As String = ""
        Dim serialpcname As String = ""
        Dim strkey As String = ""
        Dim keygen As New KeyGen
        Dim flag As Boolean = False
        Dim Product As String = ""
        Dim RegCode As String = ""
        serialslno = GetRegistryKey("SYSTEM\PostcardLeadGenerator\Table", "SerialNo")
        Product = GetRegistryKey("SYSTEM\PostcardLeadGenerator\Table", "ProductNo")

    End Sub

    ''' <summary>
    ''' Reads a value from a subkey of HKEY_LOCAL_MACHINE. A missing subkey or value makes oKey or
    ''' GetValue return Nothing, and the resulting exception is caught, so the caller gets "" in
    ''' those cases too.
    ''' </summary>
    Public Function GetRegistryKey(ByVal KeyName As String, ByVal SubKeyName As String) As String

        Dim oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim oKey As Microsoft.Win32.RegistryKey
        Dim sRet As String
        Try
            oKey = oReg.OpenSubKey(KeyName)
            sRet = oKey.GetValue(SubKeyName).ToString
        Catch
            Return ""
        End Try
        Return sRet
    End Function

    Public Sub AddRegisteryKey(ByVal KeyName As String, ByVal SubKeyName As String, ByVal KeyValue As String)
        Try
            Dim sKey As Microsoft.Win32.RegistryKey = Nothing
            ' CreateSubKey opens the key if it exists or creates it otherwise. Any exception, such
            ' as a denied write, is swallowed, so the caller gets no sign that the value was not
            ' stored.
            sKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
            sKey.SetValue(SubKeyName, KeyValue)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DelRegistryKey(ByVal KeyName As String)
        Dim oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            ' DeleteSubKey throws when the key is absent or still has subkeys, and those errors
            ' are ignored here.
            oReg.DeleteSubKey(KeyName)
        Catch

        End Try
    End Sub

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ProcessorID As String = GetProcessorID()
            Dim systemkey As String = getregisrationkey()
            Dim productkey As String = getprocuctkey()
            ' A key returned by getprocuctkey is reused as is, so the displayed key stays stable
            ' across runs.
            If productkey <> "" Then
                txtproductkey.Text = productkey
            Else
                GuidKey = LKG.GetGuidNumber().ToString().ToUpper()
                ' Combines the drive serial number with the upper-cased GUID number through
                ' DriveGuid, and this result replaces the value assigned just before.
                GuidKey = LKG.DriveGuid(LKG.GetDriveSerialNo().ToString(), LKG.GetGuidNumber().ToString().ToUpper())
                txtproductkey.Text = ProcessorID + GuidKey
                setproductkey(txtproductkey.Text)
            End If
        Catch ex As Exception
            ' Any failure while building the key is shown with its message appended directly after
            ' the text.
            MessageBox.Show("Problem in genetation" + ex.Message)
        End Try

    End Sub

End Class
