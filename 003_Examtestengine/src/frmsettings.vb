Imports System.Data.OleDb

''' <summary>
''' Learn Mode (frmmode's Next with Learn Mode, or closing the instructions of a learn session): the
''' number of questions, the time, and whether questions and answers come in random order; Next
''' draws the questions and opens the instructions, Back returns to frmmode.
''' </summary>
Public Class frmsettings
    Inherits Form

    Private numquestions As New NumericUpDown With {.Minimum = 1, .Width = 80}
    Private numtime As New NumericUpDown With {.Minimum = 1, .Maximum = 999, .Width = 80}
    Private chkrandques As New CheckBox With {.Text = "Questions in random order", .AutoSize = True, .Checked = True}
    Private chkrandans As New CheckBox With {.Text = "Answers in random order", .AutoSize = True, .Checked = True}
    Private WithEvents butnext As New Button With {.Text = "&Next", .AutoSize = True}
    Private WithEvents butback As New Button With {.Text = "&Back", .AutoSize = True}
    Private blnmovingon As Boolean

    Public Sub New()
        Me.Text = "Learn Mode"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(420, 300)
        Me.MaximizeBox = False
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(12)}
        tbl.Controls.Add(New Label With {.Text = "Number of questions:", .AutoSize = True}, 0, 0)
        tbl.Controls.Add(numquestions, 1, 0)
        tbl.Controls.Add(New Label With {.Text = "Time (minutes):", .AutoSize = True}, 0, 1)
        tbl.Controls.Add(numtime, 1, 1)
        tbl.Controls.Add(chkrandques, 0, 2)
        tbl.SetColumnSpan(chkrandques, 2)
        tbl.Controls.Add(chkrandans, 0, 3)
        tbl.SetColumnSpan(chkrandans, 2)
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butnext)
        panbuttons.Controls.Add(butback)
        Controls.Add(tbl)
        Controls.Add(panbuttons)
    End Sub

    Private Sub frmsettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim cmd As New OleDbCommand("select count(*) from Questions", con)
        Dim inttotal As Integer = CInt(cmd.ExecuteScalar())
        numquestions.Maximum = Math.Max(1, inttotal)
        numquestions.Value = Math.Max(1, Math.Min(inttotal, IIf(gintExTotQues > 0, gintExTotQues, inttotal)))
        numtime.Value = Math.Max(1, Math.Min(999, IIf(gintExamTime > 0, gintExamTime, 30)))
    End Sub

    Private Sub butnext_Click(sender As Object, e As EventArgs) Handles butnext.Click
        Dim cmd As OleDbCommand
        Me.Cursor = Cursors.WaitCursor
        gblnExamMode = False
        gintExTotQues = numquestions.Value
        gintDerMaxScore = gintExTotQues
        gintExamTime = numtime.Value
        For Each strsql As String In {"update user_font set exammode=false", "delete from QuestIds", "delete from AnsIds", "delete from Question_status"}
            cmd = New OleDbCommand(strsql, con)
            cmd.ExecuteNonQuery()
        Next
        update_qussno()
        FetchQuest("Questions", gintExTotQues, chkrandques.Checked, chkrandans.Checked, 1)
        blnmovingon = True
        Dim frmins As New frminstructions("Learn Mode")
        frmins.Show()
        Me.Cursor = Cursors.Default
        Me.Dispose(False)
    End Sub

    Private Sub butback_Click(sender As Object, e As EventArgs) Handles butback.Click
        blnmovingon = True
        Dim frm As New frmmode
        frm.Show()
        Me.Dispose(False)
    End Sub

    Private Sub frmsettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing And Not blnmovingon Then Application.Exit()
    End Sub

End Class
