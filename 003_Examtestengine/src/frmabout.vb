''' <summary>About box of the exam engine (the About menus of frmmode, frmexam and frmgrade).</summary>
Public Class frmabout
    Inherits Form

    Private WithEvents butok As New Button With {.Text = "&OK", .AutoSize = True, .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Text = "About"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(360, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Dim lbl As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString()}
        Controls.Add(lbl)
        Controls.Add(butok)
        Me.AcceptButton = butok
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Me.Close()
    End Sub

End Class
