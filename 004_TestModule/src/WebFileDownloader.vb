Imports System.IO
Imports System.Net

''' <summary>
''' Downloads a file over HTTP(S) on the calling thread and reports its progress through events, so
''' a form can show it. usrresp tells the caller that the whole file arrived.
''' </summary>
Public Class WebFileDownloader
    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal ex As System.Exception)

    Public Property usrresp As Boolean
    Public Property DwCancelFrm As Boolean

    Public Function DownloadFileWithProgress(ByVal URL As String, ByVal Location As String) As Boolean
        usrresp = False
        Dim FS As FileStream = Nothing
        Try
            Dim wRemote As WebRequest = WebRequest.Create(URL)
            Using Response As WebResponse = wRemote.GetResponse()
                RaiseEvent FileDownloadSizeObtained(Response.ContentLength)
                Using Stream As Stream = Response.GetResponseStream()
                    FS = New FileStream(Location, FileMode.Create, FileAccess.Write)
                    Dim Buffer(8191) As Byte
                    Dim iTotal As Long = 0
                    Dim iRead As Integer = Stream.Read(Buffer, 0, Buffer.Length)
                    Do While iRead > 0
                        FS.Write(Buffer, 0, iRead)
                        iTotal += iRead
                        RaiseEvent AmountDownloadedChanged(iTotal)
                        iRead = Stream.Read(Buffer, 0, Buffer.Length)
                    Loop
                End Using
            End Using
            FS.Close()
            usrresp = True
            RaiseEvent FileDownloadComplete()
            Return True
        Catch ex As Exception
            If FS IsNot Nothing Then FS.Close()
            RaiseEvent FileDownloadFailed(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' "1.5 MB" style text of a byte count.
    ''' </summary>
    Public Shared Function FormatFileSize(ByVal Size As Long) As String
        Try
            Dim KB As Integer = 1024
            Dim MB As Integer = KB * KB
            If Size < KB Then
                Return Size.ToString("D") & " bytes"
            ElseIf Size < MB Then
                Return (Size / KB).ToString("N") & " KB"
            Else
                Return (Size / MB).ToString("N") & " MB"
            End If
        Catch ex As Exception
            Return Size.ToString()
        End Try
    End Function
End Class
