Imports System.IO
Imports System.Net
''' <summary>
''' Downloads the update installer at url into the program folder with a progress bar; DwCancel
''' tells the caller whether it was cancelled or failed, DownloadedFileLink where the file is.
''' </summary>
Public Class frmDownload
    Public url As String = ""
    Public DwCancel As Boolean = False
    Public DownloadedFileLink As String = ""
    WithEvents objclient As WebClient

    Private Sub frmDownload_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DwCancel = False
        lblurl.Text = url
        Try
            Dim strname As String = Path.GetFileName(New Uri(url).LocalPath)
            If strname = "" Then strname = "update.exe"
            DownloadedFileLink = App_path() & "\" & strname
            objclient = New WebClient()
            objclient.DownloadFileAsync(New Uri(url), DownloadedFileLink)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Download Updates")
            DwCancel = True
            Me.Close()
        End Try
    End Sub

    Private Sub objclient_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles objclient.DownloadProgressChanged
        prgdownload.Value = Math.Min(100, Math.Max(0, e.ProgressPercentage))
    End Sub

    Private Sub objclient_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles objclient.DownloadFileCompleted
        If e.Cancelled Or e.Error IsNot Nothing Then
            If e.Error IsNot Nothing Then MsgBox(e.Error.Message, MsgBoxStyle.Information, "Download Updates")
            DwCancel = True
        End If
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        DwCancel = True
        If objclient IsNot Nothing AndAlso objclient.IsBusy Then objclient.CancelAsync() Else Me.Close()
    End Sub
End Class
