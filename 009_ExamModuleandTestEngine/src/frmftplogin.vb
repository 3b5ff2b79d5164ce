''' <summary>
''' Asks for the FTP login when the server refuses the stored one (530). OK stores it in
''' gstrserusername/gstrserpasswd for the retry; Cancel sets gblnftplogincancel.
''' </summary>
Public Class frmftplogin

    Private Sub frmftplogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtusername.Text = gstrserusername
        gblnftplogincancel = False
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If Trim(txtusername.Text) = "" Or txtpassword.Text = "" Then
            MsgBox("Please enter the FTP user name and password", MsgBoxStyle.Information, "FTP Login")
            Exit Sub
        End If
        gstrserusername = Trim(txtusername.Text)
        gstrserpasswd = txtpassword.Text
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        gblnftplogincancel = True
        Me.Close()
    End Sub
End Class
