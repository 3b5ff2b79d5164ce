''' <summary>
''' Creates a supervisor of the account (AuthorOperations op 14); the export dialog then lists it
''' from SupDetails.xml.
''' </summary>
Public Class frmsuperviserpassword

    Private Sub frmsuperviserpassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If Trim(txtfname.Text) = "" Or Not txtemail.Text Like "*?@?*.?*" Then
            MsgBox("Please enter the supervisor's name and a valid e-mail", MsgBoxStyle.Information, "Supervisor")
            Exit Sub
        End If
        If Len(txtpassword.Text) < 6 Or Len(txtpassword.Text) > 10 Then
            MsgBox("Password must have 6 to 10 characters", MsgBoxStyle.Information, "Supervisor")
            Exit Sub
        End If
        Dim strreply As String = functo_posttoserver("AuthorOperations.php", functoret_candbody("14") & functoret_fields("supfirstname", Trim(txtfname.Text), "suplastname", Trim(txtlname.Text), "supemailid", Trim(txtemail.Text), "suppasswd", txtpassword.Text))
        If strreply = "3" Then
            MsgBox("Supervisor created successfully", MsgBoxStyle.Information, "Supervisor")
            Me.Close()
        ElseIf strreply = "1" Then
            MsgBox("Supervisor e-mail already exists", MsgBoxStyle.Information, "Supervisor")
        Else
            MsgBox("Could not create the supervisor", MsgBoxStyle.Information, "Supervisor")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
