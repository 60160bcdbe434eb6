' Stand-in for the COM class Scripting.FileSystemObject, which does not exist here. CreateObject
' finds it by its ProgId. Drives are this machine's mounts (/proc/mounts); a drive's serial number
' is its file system's id.
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function GetAbsolutePathName(ByVal path As String) As String
        Return IO.Path.GetFullPath(path)
    End Function

    ''' <summary>The mount point that holds the path.</summary>
    Public Function GetDriveName(ByVal path As String) As String
        Return Mount(path)(1)
    End Function

    Public Function GetDrive(ByVal driveSpec As String) As Drive
        Return New Drive(Mount(driveSpec))
    End Function

    ''' <summary>The /proc/mounts fields of the longest mount point that the path lies under.</summary>
    Private Shared Function Mount(ByVal path As String) As String()
        Dim best() As String = Nothing
        For Each line As String In IO.File.ReadAllLines("/proc/mounts")
            Dim fields() As String = line.Split(" "c)
            Dim point As String = fields(1).Replace("\040", " ")
            If (path = point OrElse path.StartsWith(point.TrimEnd("/"c) & "/")) AndAlso (best Is Nothing OrElse point.Length >= best(1).Length) Then
                fields(1) = point
                best = fields
            End If
        Next
        Return best
    End Function

    Public Class Drive
        Private ReadOnly fields() As String

        Friend Sub New(ByVal fields() As String)
            Me.fields = fields
        End Sub

        ''' <summary>3 a network drive, 4 a CD-ROM, 2 a fixed disk for any other file system.</summary>
        Public ReadOnly Property DriveType() As Integer
            Get
                Select Case fields(2)
                    Case "nfs", "nfs4", "cifs", "smb3", "smbfs", "fuse.sshfs", "9p"
                        Return 3
                    Case "iso9660", "udf"
                        Return 4
                    Case Else
                        Return 2
                End Select
            End Get
        End Property

        Public ReadOnly Property SerialNumber() As String
            Get
                Dim stat As New Mono.Unix.Native.Statvfs()
                Mono.Unix.Native.Syscall.statvfs(fields(1), stat)
                Return stat.f_fsid.ToString("X8")
            End Get
        End Property
    End Class

End Class
