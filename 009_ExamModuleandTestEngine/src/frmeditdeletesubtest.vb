''' <summary>
''' Lists the test modules of an online exam (SubTests.xml, published by op 21); Edit opens
''' frmcreatesubtest("e"), Delete removes the module.
''' </summary>
Public Class frmeditdeletesubtest
    Dim blnopened As Boolean

    Private Sub frmeditdeletesubtest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboexam.Items.AddRange(functoret_examnames("Online").ToArray())
        If cboexam.Items.Count > 0 Then cboexam.SelectedIndex = 0
    End Sub

    Private Sub cboexam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboexam.SelectedIndexChanged
        lstsubtests.Items.Clear()
        functo_posttoserver("AuthorExamOperations.php", "&op=21&candidateid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("examname", cboexam.Text))
        Dim strfolder As String = "User" & IIf(gstrmode = "2", gstradminid, gstrcandid) & "_" & cboexam.Text
        For Each row As String() In functoret_xmlrows(strfolder & "/SubTests.xml", "SubTestList")
            lstsubtests.Items.AddRange(row)
        Next
    End Sub

    Private Sub butedit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butedit.Click
        If lstsubtests.SelectedIndex < 0 Then
            MsgBox("Please select a test module", MsgBoxStyle.Information, "Test module")
            Exit Sub
        End If
        Dim frm As New frmcreatesubtest("e", cboexam.Text & "#" & lstsubtests.Text)
        frm.Show()
        blnopened = True
        Me.Close()
    End Sub

    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        If lstsubtests.SelectedIndex < 0 Then
            MsgBox("Please select a test module", MsgBoxStyle.Information, "Test module")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the test module " & lstsubtests.Text & " ?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        If functo_posttoserver("AuthorExamOperations.php", "&op=37&candidateid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("examname", cboexam.Text, "subtest", lstsubtests.Text)) = "2" Then
            lstsubtests.Items.RemoveAt(lstsubtests.SelectedIndex)
        Else
            MsgBox("Could not delete the test module", MsgBoxStyle.Information, "Test module")
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmeditdeletesubtest_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not blnopened Then procto_showdashboard()
    End Sub
End Class
