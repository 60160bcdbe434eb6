' Builds a machine-bound key from the last five characters of the startup drive's serial number
' and eleven characters of a fresh GUID. DriveGuid interleaves the two strings, and GenerateKey
' then folds the result twice into three-digit groups. No state is kept between calls.
Imports System.IO
Public Class KeyGen

    Public Function GetDriveSerialNo() As String
        Dim sDriveNo As Object
        Dim sApp As String 'application.startuppath()
        Dim FSO As Object 'object is allways used with FileSystemObject
        sApp = Application.StartupPath 'calling application path
        FSO = CreateObject("Scripting.FileSystemObject")
        sDriveNo = FSO.GetDrive(FSO.GetDriveName(FSO.GetAbsolutePathName(sApp)))
        ' Only a fixed drive (DriveType 2) yields a serial; any other type shows a message and
        ' returns an empty string.
        If sDriveNo.DriveType = 2 Then
            Return sDriveNo.SerialNumber.Substring(sDriveNo.SerialNumber.Length - 5)
        Else
            MsgBox("You Cannot run Application Form CD or Network Drive.")
            Return ""
        End If
    End Function

    Public Function GetGuidNumber() As String
        Dim NewGuid As Guid = System.Guid.NewGuid
        Dim str As String
        ' With the hyphens removed there are 32 hex characters; Substring(5, 11) takes the eleven
        ' that DriveGuid reads.
        str = NewGuid.ToString().Replace("-", "").Substring(5, 11).ToString()
        Return str
    End Function

    Public Function DriveGuid(ByVal DriveNumber As String, ByVal GuidNumber As String) As String
        Dim drno() As Char = DriveNumber.ToCharArray
        Dim gno() As Char = GuidNumber.ToCharArray
        Dim i, j, k As Integer
        i = 0
        j = 0
        k = 0

        ' A drive character follows each odd index 1, 3, 5, 7 and 9, so five drive characters are
        ' used and the result is 16 characters long.
        For i = 0 To 10
            DriveGuid += gno(i)
            If i Mod 2 = 1 Then
                DriveGuid += drno(j)
                j = j + 1
            End If
        Next
        Return DriveGuid
    End Function

    Public Function GenerateKey(ByVal DriveGuid As String) As Object

        Dim drguid() As Char = DriveGuid.ToCharArray
        Dim drrguid() As Char = DriveGuid.ToCharArray
        Array.Reverse(drrguid)

        Dim i, j As Integer
        Dim res, keyP1, keyP2 As String
        i = 0

        ' Each of the first eight characters is added to its mirror from the end. Sums below 100
        ' get a leading zero, for example '0'+'0' gives "096", so keyP1 is 24 digits.
        For i = 0 To 7
            j = Asc(drguid(i)) + Asc(drrguid(i))
            If j.ToString.Length < 3 Then

                keyP1 += "0" + (Asc(drguid(i)) + Asc(drrguid(i))).ToString

            Else

                keyP1 += (Asc(drguid(i)) + Asc(drrguid(i))).ToString
            End If
        Next

        drguid = keyP1.ToCharArray
        drrguid = keyP1.ToCharArray
        Array.Reverse(drrguid)
        i = 0


        ' The second pass folds keyP1's 24 digits the same way, so the returned key is also 24
        ' digits.
        For i = 0 To 7
            j = Asc(drguid(i)) + Asc(drrguid(i))
            If j.ToString.Length < 3 Then

                keyP2 += "0" + (Asc(drguid(i)) + Asc(drrguid(i))).ToString
            Else
                keyP2 += (Asc(drguid(i)) + Asc(drrguid(i))).ToString
            End If
        Next
        Return keyP2
    End Function

End Class
