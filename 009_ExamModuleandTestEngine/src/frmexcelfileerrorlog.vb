Imports System.IO
''' <summary>Shows the problems the import found in a sheet, one per line, and saves them to a text file.</summary>
Public Class frmexcelfileerrorlog

    Public Sub New(ByVal strlog As String)
        InitializeComponent()
        txterrorlog.Text = strlog.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    End Sub

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        Dim dlg As New SaveFileDialog With {.Filter = "Text files (*.txt)|*.txt", .FileName = "import_errors.txt"}
        If dlg.ShowDialog() = DialogResult.OK Then File.WriteAllText(dlg.FileName, txterrorlog.Text)
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
End Class
