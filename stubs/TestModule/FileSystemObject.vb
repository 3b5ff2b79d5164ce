' Stand-in for the Windows scripting runtime's Scripting.FileSystemObject (COM), which Reg reads through
' CreateObject for the volume serial of the program's drive. Here the drive is the file system the program sits on,
' and its serial is the file system id that statvfs reports.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Scripting
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function GetDriveName(ByVal Path As String) As String
            Return System.IO.Path.GetPathRoot(System.IO.Path.GetFullPath(Path))
        End Function
        Public Function GetDrive(ByVal DriveSpec As String) As Drive
            Return New Drive(DriveSpec)
        End Function
    End Class

    Public Class Drive
        Private ReadOnly mRoot As String
        <StructLayout(LayoutKind.Sequential)>
        Private Structure StatVfsBuf
            Public f_bsize, f_frsize, f_blocks, f_bfree, f_bavail, f_files, f_ffree, f_favail, f_fsid, f_flag, f_namemax As ULong
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=6)> Public f_spare() As Integer
        End Structure
        <DllImport("libc", EntryPoint:="statvfs", SetLastError:=True)>
        Private Shared Function statvfs(ByVal path As String, ByRef buf As StatVfsBuf) As Integer
        End Function

        Friend Sub New(ByVal Root As String)
            mRoot = Root
        End Sub
        Public ReadOnly Property IsReady As Boolean
            Get
                Return Directory.Exists(mRoot)
            End Get
        End Property
        ''' <summary>The 32-bit volume serial, as the scripting runtime gives it (a signed Long).</summary>
        Public ReadOnly Property SerialNumber As Integer
            Get
                Dim buf As New StatVfsBuf
                If statvfs(mRoot, buf) <> 0 Then Return 0
                Return BitConverter.ToInt32(BitConverter.GetBytes(buf.f_fsid), 0)
            End Get
        End Property
    End Class
End Namespace
