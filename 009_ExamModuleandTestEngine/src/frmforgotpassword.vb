''' <summary>
''' Forgot login password: the server mails the password of the account (desktop_login.php op 11)
''' to its e-mail address. Mode "1" admin, "2" author, "3" candidate.
''' </summary>
Public Class frmforgotpassword
    Dim strmode As String

    Public Sub New(ByVal stremailid As String, ByVal strloginmode As String)
        InitializeComponent()
        txtemailid.Text = stremailid
        strmode = strloginmode
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If Not Trim(txtemailid.Text) Like "*?@?*.?*" Then
            MsgBox("Please enter a valid email id", MsgBoxStyle.Information, "Email id")
            txtemailid.Focus()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim strresult As String = functo_posttoserver("desktop_login.php", "&op=11&uemail=" & Uri.EscapeDataString(Trim(txtemailid.Text)) & "&as=" & strmode)
        Me.Cursor = Cursors.Default
        If strresult = "1" Then
            MsgBox("Your password has been sent to your registered email id", MsgBoxStyle.Information, "Forgot password")
            Me.Close()
        ElseIf strresult = "" Then
            MsgBox("Unable to connect to the server, please try later", MsgBoxStyle.Information, "Forgot password")
        Else
            MsgBox("This email id is not registered", MsgBoxStyle.Information, "Forgot password")
        End If
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
