''' <summary>
''' Help › About: the program's name, version and copyright.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInfo As Label
    Friend WithEvents cmdOK As Button

    Public Sub New()
        lblInfo = New Label With {.Location = New Point(20, 20), .Size = New Size(380, 90), .Font = New Font("Segoe UI", 11.25!)}
        lblInfo.Text = "Learning And Assessment Software (BRAVAVIO)" & vbCrLf & "Version : " & My.Application.Info.Version.ToString() & vbCrLf & "Copyright © 2023 Ellerix.com"
        cmdOK = New Button With {.Text = "OK", .Location = New Point(310, 120), .Size = New Size(90, 30), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {lblInfo, cmdOK})
        Me.AcceptButton = cmdOK
        Me.ClientSize = New Size(420, 165)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "About"
    End Sub
End Class
