Public Class frmabout
    Private Sub frmabout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblversion.Text = "Version " & My.Application.Info.Version.ToString()
        lblserver.Text = "Currently using: " & functo_display_domainname()
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Me.Close()
    End Sub
End Class
