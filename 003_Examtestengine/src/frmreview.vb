Imports System.Data.OleDb

''' <summary>
''' Review during the exam (frmexam's Review button): all questions, only the bookmarked, the
''' unanswered or the incorrect ones, or a question picked in the list. It sets the review flags
''' frmexam reads after the dialog closes; Close sets none, which shows the questions from the first.
''' </summary>
Public Class frmreview
    Inherits Form

    Private WithEvents dgquestions As New DataGridView
    Private WithEvents butall As New Button With {.Text = "&All questions"}
    Private WithEvents butbookmarked As New Button With {.Text = "&Bookmarked"}
    Private WithEvents butunans As New Button With {.Text = "&Unanswered"}
    Private WithEvents butincorrect As New Button With {.Text = "&Incorrect"}
    Private WithEvents butclose As New Button With {.Text = "&Close"}

    Public Sub New()
        Me.Text = "Review"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(560, 420)
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        dgquestions.Dock = DockStyle.Fill
        dgquestions.ReadOnly = True
        dgquestions.AllowUserToAddRows = False
        dgquestions.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgquestions.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40}
        For Each but As Button In {butall, butbookmarked, butunans, butincorrect, butclose}
            but.AutoSize = True
            panbuttons.Controls.Add(but)
        Next
        Controls.Add(dgquestions)
        Controls.Add(panbuttons)
    End Sub

    Private Sub frmreview_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        'Incorrect is known only once the exam is graded, or while learning
        butincorrect.Enabled = Not gblnExamMode Or gblnrevbutclk
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("select [Index],QId,Attempted,Bookmarked from QuestIds order by [Index]", con)
        da.Fill(dt)
        dgquestions.DataSource = dt
    End Sub

    Private Sub butall_Click(sender As Object, e As EventArgs) Handles butall.Click
        Me.Close()
    End Sub

    Private Sub butbookmarked_Click(sender As Object, e As EventArgs) Handles butbookmarked.Click
        gblnrevbookmarkques = True
        Me.Close()
    End Sub

    Private Sub butunans_Click(sender As Object, e As EventArgs) Handles butunans.Click
        gblnrevunans = True
        Me.Close()
    End Sub

    Private Sub butincorrect_Click(sender As Object, e As EventArgs) Handles butincorrect.Click
        gblnrevincorrectques = True
        Me.Close()
    End Sub

    Private Sub dgquestions_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgquestions.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        gintcurqind = dgquestions.Rows(e.RowIndex).Cells(0).Value
        gblnreviewclk = True
        Me.Close()
    End Sub

    Public Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

End Class
