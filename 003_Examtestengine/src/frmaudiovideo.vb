''' <summary>
''' Plays the audio/video clip of a question or of its explanation (a file of the exam folder) in the
''' media player control.
''' </summary>
Public Class frmaudiovideo
    Inherits Form

    Private strmediafile As String
    Private WithEvents AxWindowsMediaPlayer1 As New AxWMPLib.AxWindowsMediaPlayer

    Public Sub New(ByVal strfile As String)
        strmediafile = strfile
        Me.Text = "Audio/Video"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(640, 480)
        AxWindowsMediaPlayer1.Dock = DockStyle.Fill
        Controls.Add(AxWindowsMediaPlayer1)
    End Sub

    Private Sub frmaudiovideo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strpath As String = App_path() & "\" & strmediafile
        If Not IO.File.Exists(strpath) Then
            MsgBox("The audio/video file is not available", MsgBoxStyle.Information, "Audio/Video")
            Exit Sub
        End If
        AxWindowsMediaPlayer1.URL = strpath
        AxWindowsMediaPlayer1.Ctlcontrols.play()
    End Sub

    Private Sub frmaudiovideo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        AxWindowsMediaPlayer1.close()
    End Sub

End Class
