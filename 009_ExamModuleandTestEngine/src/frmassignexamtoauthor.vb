''' <summary>
''' Ticks the online exams an author may work on: op 7 assigns a newly ticked exam, op 9 takes
''' back an unticked one; the ticks start from the author's exam list (op 5).
''' </summary>
Public Class frmassignexamtoauthor
    Dim authors As New List(Of String())
    Dim assigned As New List(Of String)

    Private Sub frmassignexamtoauthor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        chklstexams.Items.AddRange(functoret_examnames("Online").ToArray())
        authors = functoret_authors()
        For Each row As String() In authors
            cboauthor.Items.Add(row(1) & " " & row(2))
        Next
        If cboauthor.Items.Count > 0 Then cboauthor.SelectedIndex = 0
    End Sub

    Private Sub cboauthor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboauthor.SelectedIndexChanged
        Dim strreply As String = functo_posttoserver("AuthorOperations.php", "&op=5&adminid=" & gstrcandid & "&authid=" & authors(cboauthor.SelectedIndex)(0) & "&examtype=Online")
        assigned = functoret_splitlist(Split(strreply, "*")(0))
        For i As Integer = 0 To chklstexams.Items.Count - 1
            chklstexams.SetItemChecked(i, assigned.Contains(chklstexams.Items(i).ToString()))
        Next
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If cboauthor.SelectedIndex < 0 Then Exit Sub
        Dim strauthid As String = authors(cboauthor.SelectedIndex)(0)
        Dim intfail As Integer = 0
        For i As Integer = 0 To chklstexams.Items.Count - 1
            Dim strexam As String = chklstexams.Items(i).ToString()
            Dim strop As String = ""
            If chklstexams.GetItemChecked(i) And Not assigned.Contains(strexam) Then strop = "7"
            If Not chklstexams.GetItemChecked(i) And assigned.Contains(strexam) Then strop = "9"
            If strop <> "" AndAlso functo_posttoserver("AuthorOperations.php", functoret_candbody(strop) & "&authid=" & strauthid & functoret_fields("examname", strexam)) <> "3" Then intfail += 1
        Next
        If intfail = 0 Then
            MsgBox("Exams assigned to the author", MsgBoxStyle.Information, "Assign exam")
            Me.Close()
        Else
            MsgBox("Could not assign " & intfail & " exam(s)", MsgBoxStyle.Information, "Assign exam")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
