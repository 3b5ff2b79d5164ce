''' <summary>
''' Creates a content (lesson) under a subject (AuthorCreatedbNotes op 2); subjects already in use
''' come from op 6 (Type L1).
''' </summary>
Public Class frmcreatenotescontent

    Private Sub frmcreatenotescontent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        functo_posttoserver("AuthorCreatedbNotes.php", "&op=1&adminid=" & gstrcandid & "&as=" & gstrmode)
        Dim strreply As String = functo_posttoserver("AuthorCreatedbNotes.php", "&op=6&adminid=" & gstrcandid & "&Type=L1")
        If strreply <> "0" Then cbosubject.Items.AddRange(functoret_splitlist(strreply).ToArray())
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If Trim(txttitle.Text) = "" Or Trim(cbosubject.Text) = "" Or Trim(txtcontent.Text) = "" Then
            MsgBox("Please enter the title, the subject and the content", MsgBoxStyle.Information, "Content")
            Exit Sub
        End If
        Dim strreply As String = functo_posttoserver("AuthorCreatedbNotes.php", "&op=2&adminid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("subject", Trim(cbosubject.Text), "title", Trim(txttitle.Text), "content", txtcontent.Text))
        If strreply = "3" Then
            MsgBox("Content saved successfully", MsgBoxStyle.Information, "Content")
            If Not cbosubject.Items.Contains(Trim(cbosubject.Text)) Then cbosubject.Items.Add(Trim(cbosubject.Text))
            txttitle.Text = ""
            txtcontent.Text = ""
        ElseIf strreply = "1" Then
            MsgBox("A content with this title already exists", MsgBoxStyle.Information, "Content")
        Else
            MsgBox("Could not save the content", MsgBoxStyle.Information, "Content")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmcreatenotescontent_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        procto_showdashboard()
    End Sub
End Class
