''' <summary>
''' The question screen of a paper-pen (PPE) exam, the counterpart of Frmauthor: picks the type
''' (S, HT or PDF) and opens its paper exam editor to add or edit, or the review.
''' </summary>
Public Class frmauthorpenpaper

    Private Const strscript As String = "PaperExamScripts.php"

    Private Sub frmauthorpenpaper_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        lblexam.Text = "Exam: " & gfoldername
    End Sub

    Private Function selected_qtype() As String
        If rdohtmltype.Checked Then Return "HT"
        If rdopdftype.Checked Then Return "PDF"
        Return "S"
    End Function

    Private Sub open_editor()
        gstrqtype = selected_qtype()
        Dim frm As Form
        Select Case gstrqtype
            Case "HT" : frm = New frmmcsa1
            Case "PDF" : frm = New frmpdf1
            Case Else : frm = New frmmcsa2
        End Select
        frm.Show()
        Me.Hide()
    End Sub

    Private Sub butaddnew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        If functoret_categories(strscript).Count = 0 Then
            MsgBox("Plase enter the category details before entering questions", MsgBoxStyle.Information, "add category")
            Exit Sub
        End If
        gstrevent = "a"
        open_editor()
    End Sub

    Private Sub buteditdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buteditdelete.Click
        If UBound(functoret_qidarray(strscript, selected_qtype())) = 0 Then
            MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
            Exit Sub
        End If
        gstrevent = "e"
        open_editor()
    End Sub

    Private Sub butreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butreview.Click
        functo_posttoserver(strscript, functoret_exambody("12"))
        Dim frmobj As New frmreview("PPE")
        frmobj.Show()
        Me.Hide()
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmauthorpenpaper_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If gstrmode = "2" Then
                Dim objauth As New frmauthoraddeditques
                objauth.Show()
            Else
                Dim objadd As New frmaddexam
                objadd.Show()
            End If
        End If
    End Sub
End Class
