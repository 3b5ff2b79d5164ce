Imports System.Net
Imports System.IO
Imports System.IO.Compression
Public Class clsrestrorebackup
    Public Event changeprogressvalue(intprgcnt As Integer)
    Public gblnrestore As Boolean = False
    Public Function proctorestore_examdata(strbackupfile As String) As String
        Return ""
    End Function
    Public Function check_duplicate_quesexists(strexamname As String) As Boolean
        Return False
    End Function
End Class
