' Closing the grading form clears exam mode, then returns to the saved-results form, or saves
' results and either reopens the mode form or, when gblnsch is True, logs the candidate out and
' exits.
Imports System.Drawing.Printing
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text
Imports System.Data.OleDb
Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form

    Public strexammode As String = ""
    Public printdocument1 As New System.Drawing.Printing.PrintDocument
    Public printdialog1 As New System.Windows.Forms.PrintDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmgrade_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The incoming e.Cancel value is written back at the end, so the close goes ahead
        ' unchanged; close reasons other than UserClosing skip all cleanup.
        Dim cancel As Boolean
        cancel = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Call update_exammodefalse()
                If (gblnResOpen) Then
                    gblnResOpen = False
                    frmsavedres.Show()
                Else
                    Call saveres_tofile()
                    If gblnsch = False Then
                        Dim frm As New frmmode
                        frm.Show()
                        Me.Dispose()
                    ElseIf gblnsch = True Then
                        Call update_candidate_loggedout()
                        Application.Exit()
                        e.Cancel = cancel
                    End If
                End If
                Me.Dispose()
        End Select
        e.Cancel = cancel
    End Sub
    ''' <summary>
    ''' strexammode keeps the active mode label before the flag is cleared; the UPDATE has no WHERE
    ''' clause, so every user_font row changes, and con must already be open.
    ''' </summary>
    Private Sub update_exammodefalse()
        If (gblnExamMode) = True Then
            strexammode = "Exam Mode"
        Else
            strexammode = "Learn Mode"
        End If
        Dim cmd As New OleDbCommand("update user_font set exammode=false", con)
        cmd.ExecuteNonQuery()
        gblnExamMode = False

    End Sub

End Class
