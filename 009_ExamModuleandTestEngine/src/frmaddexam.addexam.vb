' Handles the add-exam button: outside preview mode, if the exam-count check passes, it prepares
' the notes table and replaces this form with an exam info form; otherwise it shows the demo limit
' message.
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports System.Math
Imports Syncfusion.HtmlConverter

Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    Dim WithEvents objclsrestore As clsrestrorebackup


    ''' <summary>
    ''' When gblnpreview is True, the click does nothing and shows no message.
    ''' </summary>
    Private Sub butaddexam_Click(sender As System.Object, e As System.EventArgs) Handles butaddexam.Click

        'this is the demo version of the application
        If Modcon.gblnpreview = False Then


            If check_noofexams() = True Then
                check_addnotestableexists()
                Dim frmexaminfo1 As New frmexaminfo("a")
                frmexaminfo1.Show()
                ' Show comes before Dispose, so the exam info form is already open when this form
                ' closes.
                Me.Dispose()

            Else
                MsgBox("Demo version allows to create 1 exam only", MsgBoxStyle.Information, "Create New Exam")
            End If

        End If
    End Sub
End Class
