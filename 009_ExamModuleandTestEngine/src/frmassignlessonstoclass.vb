''' <summary>
''' Ticks the classes that get a content: op 5 assigns a newly ticked class, op 7 takes back an
''' unticked one; the ticks start from the content's classes (op 8).
''' </summary>
Public Class frmassignlessonstoclass
    Dim assigned As New List(Of String)

    Public Sub New(ByVal strty As String, ByVal strval As String)
        InitializeComponent()
    End Sub

    Private Sub frmassignlessonstoclass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        chklstclasses.Items.AddRange(functoret_classes().ToArray())
        Dim strreply As String = functo_posttoserver("AuthorCreatedbNotes.php", "&op=3&adminid=" & gstrcandid & "&as=" & gstrmode)
        If strreply <> "0" Then cbolesson.Items.AddRange(functoret_splitlist(strreply).ToArray())
        If cbolesson.Items.Count > 0 Then cbolesson.SelectedIndex = 0
    End Sub

    Private Sub cbolesson_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbolesson.SelectedIndexChanged
        assigned = functoret_splitlist(functo_posttoserver("AuthorCreatedbNotes.php", "&op=8&adminid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("title", cbolesson.Text)))
        For i As Integer = 0 To chklstclasses.Items.Count - 1
            chklstclasses.SetItemChecked(i, assigned.Contains(chklstclasses.Items(i).ToString()))
        Next
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If cbolesson.Text = "" Then Exit Sub
        Dim intfail As Integer = 0
        For i As Integer = 0 To chklstclasses.Items.Count - 1
            Dim strclass As String = chklstclasses.Items(i).ToString()
            Dim strop As String = ""
            If chklstclasses.GetItemChecked(i) And Not assigned.Contains(strclass) Then strop = "5"
            If Not chklstclasses.GetItemChecked(i) And assigned.Contains(strclass) Then strop = "7"
            If strop <> "" AndAlso functo_posttoserver("AuthorCreatedbNotes.php", "&op=" & strop & "&adminid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("title", cbolesson.Text, "groupname", strclass)) <> "3" Then intfail += 1
        Next
        If intfail = 0 Then
            MsgBox("Content assigned to the classes", MsgBoxStyle.Information, "Assign content")
            Me.Close()
        Else
            MsgBox("Could not assign " & intfail & " class(es)", MsgBoxStyle.Information, "Assign content")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmassignlessonstoclass_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        procto_showdashboard()
    End Sub
End Class
