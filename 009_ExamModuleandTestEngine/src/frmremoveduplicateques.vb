''' <summary>
''' Lists the questions whose text repeats an earlier question of the exam (Review.xml, published
''' by op 12) and deletes the ticked ones (op 10).
''' </summary>
Public Class frmremoveduplicateques
    Dim strexamtype As String
    Dim qids As New List(Of String)

    Public Sub New(ByVal strtype As String)
        InitializeComponent()
        strexamtype = strtype
    End Sub

    Private ReadOnly Property strscript As String
        Get
            Return IIf(strexamtype = "PPE", "PaperExamScripts.php", "AuthorExamOperations.php")
        End Get
    End Property

    Private Sub frmremoveduplicateques_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        fill_duplicates()
    End Sub

    Private Sub fill_duplicates()
        chklstdup.Items.Clear()
        qids.Clear()
        functo_posttoserver(strscript, functoret_exambody("12"))
        Dim seen As New HashSet(Of String)
        For Each row As String() In functoret_xmlrows(functoret_examfolder() & "/Review.xml", "QuestionList/Question")
            If UBound(row) < 1 Then Continue For
            Dim strkey As String = LCase(Trim(HTMLToText(row(1))))
            If Not seen.Add(strkey) Then
                qids.Add(row(0))
                chklstdup.Items.Add(row(0) & ": " & Trim(HTMLToText(row(1))), True)
            End If
        Next
    End Sub

    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        If chklstdup.CheckedIndices.Count = 0 Then
            MsgBox("No duplicate question selected", MsgBoxStyle.Information, "Delete duplicates")
            Exit Sub
        End If
        If MsgBox("Delete the " & chklstdup.CheckedIndices.Count & " selected question(s) ?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        ' Deleting renumbers the later questions, so the highest id goes first.
        Dim ids As New List(Of Integer)
        For Each i As Integer In chklstdup.CheckedIndices
            ids.Add(CInt(qids(i)))
        Next
        ids.Sort()
        ids.Reverse()
        For Each intqid As Integer In ids
            Dim strtype As String = functo_posttoserver(strscript, functoret_exambody("15") & "&startqid=" & intqid)
            functo_posttoserver(strscript, functoret_exambody("10") & "&startqid=" & intqid & "&qtype=" & strtype)
        Next
        fill_duplicates()
        MsgBox("Duplicate questions deleted", MsgBoxStyle.Information, "Delete duplicates")
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmremoveduplicateques_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Dim objauth As New Frmauthor
        objauth.Show()
    End Sub
End Class
