''' <summary>
''' Lists the sections of a class; Edit opens frmaddsection("e"), Delete removes the section.
''' </summary>
Public Class frmeditdeletesections
    Dim blnopened As Boolean

    Private Sub frmeditdeletesections_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboclass.Items.AddRange(functoret_classes().ToArray())
        If cboclass.Items.Count > 0 Then cboclass.SelectedIndex = 0
    End Sub

    Private Sub cboclass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboclass.SelectedIndexChanged
        lstsections.Items.Clear()
        lstsections.Items.AddRange(functoret_sections(cboclass.Text).ToArray())
    End Sub

    Private Sub butedit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butedit.Click
        If lstsections.SelectedIndex < 0 Then
            MsgBox("Please select a section", MsgBoxStyle.Information, "Section")
            Exit Sub
        End If
        Dim frm As New frmaddsection("e", cboclass.Text & "#" & lstsections.Text)
        frm.Show()
        blnopened = True
        Me.Close()
    End Sub

    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        If lstsections.SelectedIndex < 0 Then
            MsgBox("Please select a section", MsgBoxStyle.Information, "Section")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the section " & lstsections.Text & " ?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        If functo_posttoserver("AuthorOpScript.php", functoret_candbody("6") & functoret_fields("groupname", cboclass.Text, "sectionname", lstsections.Text)) = "2" Then
            lstsections.Items.RemoveAt(lstsections.SelectedIndex)
        Else
            MsgBox("Could not delete the section", MsgBoxStyle.Information, "Section")
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmeditdeletesections_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not blnopened Then procto_showdashboard()
    End Sub
End Class
