Imports System.Data.OleDb

''' <summary>
''' Flash card of a PDF question: its explanation, which for this type is a PDF file of the exam folder
''' named in Questions.Expln (as the review report shows it), in the PDF viewer.
''' </summary>
Public Class frmpdfflashcard
    Inherits Form

    Private pdfvwexpln As New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl

    Public Sub New()
        Me.Text = "Flash Card"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(640, 480)
        pdfvwexpln.Dock = DockStyle.Fill
        Controls.Add(pdfvwexpln)
    End Sub

    Private Sub frmpdfflashcard_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim cmd As New OleDbCommand("select Expln from Questions where QId=?", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        Dim strexpln As String = cmd.ExecuteScalar() & ""
        If strexpln = "" Or strexpln = "NA" Or Not IO.File.Exists(App_path() & "\" & strexpln) Then
            MsgBox("Explanation is not available for this question", MsgBoxStyle.Information, "Flash Card")
            Exit Sub
        End If
        pdfvwexpln.Load(IO.Path.GetFullPath(App_path() & "\" & strexpln))
    End Sub

End Class
