''' <summary>
''' Changes the admin's login password on the server (desktop_login.php op 12): "1" changed,
''' "0" the current password is wrong.
''' </summary>
Public Class frmchangepassword

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim strmsg As String = validate_data()
        If strmsg <> "" Then
            MsgBox(strmsg, MsgBoxStyle.Information, "Change password")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim strresult As String = functo_posttoserver("desktop_login.php", "&op=12&uemail=" & Uri.EscapeDataString(Trim(txtemailid.Text)) & "&pwd=" & Uri.EscapeDataString(txtoldpassword.Text) & "&newpwd=" & Uri.EscapeDataString(txtnewpassword.Text) & "&as=1")
        Me.Cursor = Cursors.Default
        If strresult = "1" Then
            MsgBox("Password changed successfully", MsgBoxStyle.Information, "Change password")
            Me.Close()
        ElseIf strresult = "" Then
            MsgBox("Unable to connect to the server, please try later", MsgBoxStyle.Information, "Change password")
        Else
            MsgBox("Email id or current password is incorrect", MsgBoxStyle.Information, "Change password")
        End If
    End Sub

    ''' <summary>"" when the input is complete; the new password follows the login rule of 6-15 characters.</summary>
    Public Function validate_data() As String
        If Trim(txtemailid.Text) = "" Then Return "Please enter the email id"
        If txtoldpassword.Text = "" Then Return "Please enter the current password"
        If Len(txtnewpassword.Text) < 6 Or Len(txtnewpassword.Text) > 15 Then Return "New password should be 6 to 15 characters"
        If txtnewpassword.Text <> txtconfirmpassword.Text Then Return "New password and confirm password do not match"
        Return ""
    End Function

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
