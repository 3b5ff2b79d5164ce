Imports System.Data.OleDb

''' <summary>
''' Flash card of a PDF question: the question's explanation (Questions.Expln) with its correct
''' options (Answers) under it.
''' </summary>
Public Class frmpdfflashcard
    Inherits Form

    Private txtexpln As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical, .BackColor = Color.White}

    Public Sub New()
        Me.Text = "Flash Card"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(520, 360)
        txtexpln.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        Controls.Add(txtexpln)
    End Sub

    Private Sub frmpdfflashcard_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strtext As String = ""
        Dim cmd As New OleDbCommand("select Expln from Questions where QId=?", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        Dim objexpln As Object = cmd.ExecuteScalar()
        If objexpln IsNot Nothing AndAlso Not IsDBNull(objexpln) AndAlso objexpln <> "NA" Then strtext = objexpln
        cmd = New OleDbCommand("select Answer from Answers where QId=? and CorrectAns=Yes order by [Index]", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim strcor As String = ""
        While dr.Read
            strcor = strcor & vbCrLf & dr(0)
        End While
        dr.Close()
        txtexpln.Text = "Explanation: " & IIf(strtext = "", "Not available", strtext) & vbCrLf & vbCrLf & "Correct answer:" & strcor
        txtexpln.SelectionStart = 0
    End Sub

End Class
