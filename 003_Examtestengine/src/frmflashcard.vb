''' <summary>
''' Shows the explanation for the question id held in gintqid, read from the Questions table over
''' the shared connection con. An explanation stored as "NA" leaves the text box unchanged, and the
''' caret is placed at the start.
''' </summary>
Public Class frmflashcard

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
        Me.Dispose(False)
    End Sub

    Private Sub frmflashcard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Flash Card"
        Dim cmdex As New OleDb.OleDbCommand("SELECT Expln FROM Questions where QId = ?", con)
        cmdex.Parameters.AddWithValue("?", CInt(gintqid))
        Dim reader2 As OleDb.OleDbDataReader = cmdex.ExecuteReader()
        reader2.Read()
        If reader2(0) <> "NA" Then
            txtexpln.Text = reader2(0)
        End If
        reader2.Close()

        txtexpln.SelectionStart = 0
    End Sub
End Class
