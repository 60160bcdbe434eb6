Imports System.Text.RegularExpressions

Public Class LicenceTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a rebuilt database and
    ''' empty key files.
    ''' </summary>
    Public Sub New()
        FreshInstall()
    End Sub

    ''' <summary>
    ''' Single fails when no Dialog1 or more than one is open, so it also checks that exactly one
    ''' dialog was opened.
    ''' </summary>
    Private Shared Function OpenDialog() As Dialog1
        Return Application.OpenForms.OfType(Of Dialog1)().Single()
    End Function

    <Fact>
    Public Sub ActivateButtonShowsTheProductKeyAndKeepsItForTheNextOpening()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       Dim keys As New List(Of String)
                       Dim modal As New List(Of Boolean)
                       ' For each dialog that opens, records its product key and whether it is
                       ' modal, then presses Button2 so the modal loop ends and the next
                       ' PerformClick can run.
                       Using New DialogWatcher(Sub(form)
                                                   Dim dialog As Dialog1 = CType(form, Dialog1)
                                                   keys.Add(dialog.txtproductkey.Text)
                                                   modal.Add(dialog.Modal)
                                                   dialog.Button2.PerformClick()
                                               End Sub)
                           main.btnActivate.PerformClick()
                           ' The second press checks that the key from the first opening is
                           ' reused, not made anew.
                           main.btnActivate.PerformClick()
                       End Using
                       Assert.Equal({True, True}, modal)
                       Dim key As String = keys(0)
                       ' Processor ID, then eleven GUID digits with the drive serial's last five after every second one.
                       Assert.Matches("^[0-9A-F]{16}[0-9A-F]{16}$", key)
                       Assert.Equal(GetProcessorID(), key.Substring(0, 16))
                       ' With drive serial 12345 and GUID digits abcdefghijk the tail is
                       ' ab1cd2ef3gh4ij5k, so the drive characters sit at indexes 18, 21, 24, 27
                       ' and 30 of the whole key.
                       Assert.Equal(New KeyGen().GetDriveSerialNo(), String.Concat(key(18), key(21), key(24), key(27), key(30)))
                       Assert.Equal(key, keys(1))
                       ' The key must also be kept in Product_key.txt, which FreshInstall left
                       ' empty.
                       Assert.Equal(key, IO.File.ReadAllText(IO.Path.Combine(Folder, "Product_key.txt")).Trim())
                   End Sub)
    End Sub

    <Fact>
    Public Sub FileActivateOpensTheDialogModeless()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.ActivteToolStripMenuItem.PerformClick()
                       Dim dialog As Dialog1 = OpenDialog()
                       Assert.True(dialog.Visible)
                       Assert.False(dialog.Modal)
                       ' 32 characters: the 16-character processor ID and the 16-character tail of
                       ' GUID digits and drive serial.
                       Assert.Equal(32, dialog.txtproductkey.Text.Length)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ActivateNowRefusesShortAndWrongCodesAndStaysInTrial()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.ActivteToolStripMenuItem.PerformClick()
                       Dim dialog As Dialog1 = OpenDialog()
                       Using watcher As New DialogWatcher()
                           ' The empty and five-character codes get the length message and the
                           ' sixteen-character one fails the key check, and none of them is
                           ' stored.
                           For Each code As String In {"", "12345", "1234567890123456"}
                               dialog.txtcode.Text = code
                               dialog.btnactivatenow.PerformClick()
                           Next
                           Assert.Equal({"Please Enter Valid Code", "Please Enter Valid Code", "Wrong Licence Key"}, watcher.Messages)
                       End Using
                       Assert.Equal("", getregisrationkey())
                       Assert.False(valication(getprocuctkey(), getregisrationkey()))
                       ' A refused code leaves the dialog open for another try.
                       Assert.True(dialog.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ContinueTrialClosesTheDialogInTrialMode()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.ActivteToolStripMenuItem.PerformClick()
                       Dim dialog As Dialog1 = OpenDialog()
                       ' Cleared first, so the assertion below proves the click set it.
                       ScrapModule.trialflag = False
                       dialog.Button2.PerformClick()
                       Assert.True(dialog.IsDisposed)
                       Assert.True(ScrapModule.trialflag)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ValicationRefusesMissingAndWrongKeys()
        ' Shaped like a real product key: the processor ID plus the DriveGuid example output.
        Dim productKey As String = GetProcessorID() & "ab1cd2ef3gh4ij5k"
        Assert.False(valication("", "123456789012345678901234"))
        Assert.False(valication(productKey, ""))
        Assert.False(valication(productKey, "123456789012345678901234"))
        Assert.False(valication(productKey, "short"))
    End Sub

    <Fact>
    Public Sub DriveGuidPutsADriveCharacterAfterEverySecondGuidCharacter()
        Assert.Equal("ab1cd2ef3gh4ij5k", New KeyGen().DriveGuid("12345", "abcdefghijk"))
    End Sub

    <Fact>
    Public Sub GenerateKeyGivesTwentyFourDigits()
        ' A 32-character product key gives 24 decimal digits.
        Dim key As String = New KeyGen().GenerateKey("0123456789ABCDEF0123456789ABCDEF")
        Assert.Matches("^[0-9]{24}$", key)
        ' Changing only the first character changes the key.
        Assert.NotEqual(key, New KeyGen().GenerateKey("1123456789ABCDEF0123456789ABCDEF"))
    End Sub
End Class
