''' <summary>
''' Previews the exam: the first N questions of Review.xml (published by op 12) with their types.
''' </summary>
Public Class frmselnumques
    Dim strexamtype As String

    Public Sub New(ByVal strtype As String)
        InitializeComponent()
        strexamtype = strtype
    End Sub

    Private ReadOnly Property strscript As String
        Get
            Return IIf(strexamtype = "PPE", "PaperExamScripts.php", "AuthorExamOperations.php")
        End Get
    End Property

    Private Sub frmselnumques_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        txtnoofques.Text = functo_posttoserver("AuthorExamPreview.php", "&op=2&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode)
    End Sub

    Private Sub butpreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butpreview.Click
        If Not IsNumeric(txtnoofques.Text) OrElse Val(txtnoofques.Text) < 1 Then
            MsgBox("Please enter the number of questions", MsgBoxStyle.Information, "Preview")
            Exit Sub
        End If
        functo_posttoserver(strscript, functoret_exambody("12"))
        Dim sb As New System.Text.StringBuilder
        Dim intno As Integer = 0
        For Each row As String() In functoret_xmlrows(functoret_examfolder() & "/Review.xml", "QuestionList/Question")
            If intno >= Val(txtnoofques.Text) Or UBound(row) < 1 Then Exit For
            intno += 1
            Dim strtype As String = functo_posttoserver(strscript, functoret_exambody("15") & "&startqid=" & row(0))
            sb.AppendLine(intno & ". [" & strtype & "] " & functo_unquote(HTMLToText(row(1))))
            sb.AppendLine()
        Next
        txtpreview.Text = IIf(intno = 0, "No questions", sb.ToString())
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmselnumques_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        gblnpreview = False
    End Sub
End Class
