''' <summary>
''' The author's dashboard (login mode 2): the author adds and edits the questions of the exams
''' assigned to him and exports them. The editors and lists return here when they close.
''' </summary>
Public Class frmauthoraddeditques

    Private Sub frmauthoraddeditques_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblwelcome.Text = "Author: " & gstremailid
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        gblnpreview = False
        ' The admin the author works for owns the exams: "adminid#adminname".
        Dim arradmin() As String = Split(fetch_adminid_forauthor(), "#")
        If UBound(arradmin) > 0 Then
            gstradminid = arradmin(0)
            gstradminname = arradmin(1)
        End If
    End Sub

    Private Sub buteditexam_Click(sender As Object, e As EventArgs) Handles buteditexam.Click
        Dim frm As New frmeditexam
        frm.Show()
        Me.Dispose()
    End Sub

    Private Sub butexport_Click(sender As Object, e As EventArgs) Handles butexport.Click
        Dim frm As New frmexportfiles
        frm.ShowDialog()
    End Sub

    Private Sub butexportpdf_Click(sender As Object, e As EventArgs) Handles butexportpdf.Click
        Dim frm As New frmselecttopic
        frm.ShowDialog()
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmauthoraddeditques_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If MsgBox("Do you want to quit author engine and return to main window?", MsgBoxStyle.YesNo, "Author Engine") = MsgBoxResult.No Then
                e.Cancel = True
            Else
                Application.Exit()
            End If
        End If
    End Sub
End Class
