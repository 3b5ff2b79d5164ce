Imports System.IO

''' <summary>
''' Help › Check For Updates: downloads the new version's installer from url into the data
''' folder's Temp and hands its path back in frmTestModule.DownloadedFileLink. DwCancel is True
''' when the user cancelled or the download failed.
''' </summary>
Public Class frmDownload
    Inherits System.Windows.Forms.Form

    Public url As String = ""
    Public DwCancel As Boolean = False
    Friend WithEvents lblprogress As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents cmdCancel As Button
    Private WithEvents _Downloader As WebFileDownloader

    Public Sub New()
        lblprogress = New Label With {.Location = New Point(20, 15), .Size = New Size(400, 25), .Text = "Downloading the new version..."}
        ProgressBar1 = New ProgressBar With {.Location = New Point(20, 45), .Size = New Size(400, 23)}
        cmdCancel = New Button With {.Text = "Cancel", .Location = New Point(330, 80), .Size = New Size(90, 30)}
        Me.Controls.AddRange(New Control() {lblprogress, ProgressBar1, cmdCancel})
        Me.ClientSize = New Size(440, 125)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Download Updates"
    End Sub

    Private Sub frmDownload_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        DwCancel = False
        Dim Temp As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise\Temp"
        Directory.CreateDirectory(Temp)
        Dim Target As String = Temp & "\" & url.Split("/"c).Last()
        _Downloader = New WebFileDownloader
        If _Downloader.DownloadFileWithProgress(url, Target) AndAlso Not DwCancel Then
            frmTestModule.DownloadedFileLink = Target
        Else
            DwCancel = True
        End If
        Me.Close()
    End Sub

    Private Sub _Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
        ProgressBar1.Maximum = CInt(Math.Max(iFileSize, 1))
    End Sub

    Private Sub _Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
        ProgressBar1.Value = CInt(Math.Min(iNewProgress, ProgressBar1.Maximum))
        lblprogress.Text = WebFileDownloader.FormatFileSize(iNewProgress) & " downloaded"
        Application.DoEvents()
    End Sub

    Private Sub _Downloader_FileDownloadFailed(ByVal ex As Exception) Handles _Downloader.FileDownloadFailed
        MsgBox("An error has occured during download: " & ex.Message, MsgBoxStyle.Information, "Download Updates")
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DwCancel = True
        Me.Close()
    End Sub
End Class
