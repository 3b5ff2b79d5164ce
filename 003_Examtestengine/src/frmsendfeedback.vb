Imports System.IO

''' <summary>
''' Feedback of the candidate on the exam (frmexam's feedback label): the text is kept as a report
''' file in the exam's Reports folder, named after the candidate and the time.
''' </summary>
Public Class frmsendfeedback
    Inherits Form

    Private txtfeedback As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
    Private WithEvents butsend As New Button With {.Text = "&Send", .AutoSize = True}
    Private WithEvents butcancel As New Button With {.Text = "&Cancel", .AutoSize = True}

    Public Sub New()
        Me.Text = "Feedback"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(440, 300)
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butcancel)
        panbuttons.Controls.Add(butsend)
        Controls.Add(txtfeedback)
        Controls.Add(panbuttons)
    End Sub

    Private Sub butsend_Click(sender As Object, e As EventArgs) Handles butsend.Click
        If Trim(txtfeedback.Text) = "" Then Exit Sub
        Directory.CreateDirectory(App_path() & "\Reports")
        File.WriteAllText(App_path() & "\Reports\feedback_" & gstrcname & "_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".txt", txtfeedback.Text)
        MsgBox("Thank you for your feedback", MsgBoxStyle.Information, "Feedback")
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

End Class
