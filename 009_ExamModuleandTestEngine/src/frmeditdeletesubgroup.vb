''' <summary>
''' Lists the groups of a class section; Edit opens frmaddsubgroup("e"), Delete removes the group.
''' </summary>
Public Class frmeditdeletesubgroup
    Dim blnopened As Boolean

    Private Sub frmeditdeletesubgroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboclass.Items.AddRange(functoret_classes().ToArray())
        If cboclass.Items.Count > 0 Then cboclass.SelectedIndex = 0
    End Sub

    Private Sub cboclass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboclass.SelectedIndexChanged
        cbosection.Items.Clear()
        lstgroups.Items.Clear()
        cbosection.Items.AddRange(functoret_sections(cboclass.Text).ToArray())
        If cbosection.Items.Count > 0 Then cbosection.SelectedIndex = 0
    End Sub

    Private Sub cbosection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbosection.SelectedIndexChanged
        lstgroups.Items.Clear()
        lstgroups.Items.AddRange(functoret_groups(cboclass.Text, cbosection.Text).ToArray())
    End Sub

    Private Sub butedit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butedit.Click
        If lstgroups.SelectedIndex < 0 Then
            MsgBox("Please select a group", MsgBoxStyle.Information, "Group")
            Exit Sub
        End If
        Dim frm As New frmaddsubgroup("e", cboclass.Text & "#" & cbosection.Text & "#" & lstgroups.Text)
        frm.Show()
        blnopened = True
        Me.Close()
    End Sub

    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        If lstgroups.SelectedIndex < 0 Then
            MsgBox("Please select a group", MsgBoxStyle.Information, "Group")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the group " & lstgroups.Text & " ?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        If functo_posttoserver("AuthorOpScript.php", functoret_candbody("8") & functoret_fields("groupname", cboclass.Text, "sectionname", cbosection.Text, "subsectionname", lstgroups.Text)) = "2" Then
            lstgroups.Items.RemoveAt(lstgroups.SelectedIndex)
        Else
            MsgBox("Could not delete the group", MsgBoxStyle.Information, "Group")
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmeditdeletesubgroup_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not blnopened Then procto_showdashboard()
    End Sub
End Class
