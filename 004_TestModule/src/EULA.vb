Imports System.IO

''' <summary>
''' Help › Disclaimer: the licence text of EULA.html in the program folder, as plain text.
''' </summary>
Public Class EULA
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEula As TextBox
    Friend WithEvents cmdOK As Button

    Public Sub New()
        txtEula = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Location = New Point(12, 12), .Size = New Size(576, 330)}
        cmdOK = New Button With {.Text = "OK", .Location = New Point(498, 352), .Size = New Size(90, 30), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {txtEula, cmdOK})
        Me.AcceptButton = cmdOK
        Me.ClientSize = New Size(600, 394)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Disclaimer"
    End Sub

    Private Sub EULA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim EulaFile As String = My.Application.Info.DirectoryPath & "\EULA.html"
        If File.Exists(EulaFile) Then
            Dim Html As String = File.ReadAllText(EulaFile)
            txtEula.Text = System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(Html, "<[^>]*>", "")).Trim()
        End If
    End Sub
End Class
