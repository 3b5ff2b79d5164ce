Imports System.Data.OleDb

''' <summary>
''' The candidate's notes on the current question (frmexam's Notes button), kept in User_Notes;
''' "NA" stands for no notes, as fetch_usernotes reads it.
''' </summary>
Public Class frmnotes
    Inherits Form

    Private txtnotes As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
    Private WithEvents butsave As New Button With {.Text = "&Save"}
    Private WithEvents butcancel As New Button With {.Text = "&Cancel"}

    Public Sub New()
        Me.Text = "Notes"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(460, 320)
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butcancel)
        panbuttons.Controls.Add(butsave)
        Controls.Add(txtnotes)
        Controls.Add(panbuttons)
    End Sub

    Private Sub frmnotes_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        txtnotes.Text = ""
        Dim cmd As New OleDbCommand("select notesfor_ques from User_Notes where Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.Read() AndAlso Not IsDBNull(dr(0)) AndAlso dr(0) <> "NA" Then txtnotes.Text = dr(0)
        dr.Close()
    End Sub

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        Dim cmd As New OleDbCommand("delete from User_Notes where Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("insert into User_Notes(notesfor_ques,Qid) values(?,?)", con)
        cmd.Parameters.AddWithValue("@notesfor_ques", IIf(Trim(txtnotes.Text) = "", "NA", txtnotes.Text))
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        cmd.ExecuteNonQuery()
        Me.Close()
    End Sub

    Public Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

End Class
