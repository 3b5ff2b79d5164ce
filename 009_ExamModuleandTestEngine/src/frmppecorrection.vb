Imports System.IO
''' <summary>
''' Correct a paper-pen exam: the examiner picks the exam and one attempt of its result list
''' (results/resultlist.xml, as the paper engine reads it), enters the score and uploads the
''' corrected answer sheet to examiner_uploads/(FileName); the score is posted with
''' PaperExamEngineScripts op 3.
''' </summary>
Public Class frmppecorrection
    Dim dtresults As DataTable

    Private Function functoret_adminid() As String
        Return If(gstrmode = "2", gstradminid, gstrcandid)
    End Function

    Private Sub frmppecorrection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each strexam As String In functoret_examlist("PPE")
            cboexam.Items.Add(strexam)
        Next
        If cboexam.Items.Count > 0 Then cboexam.SelectedIndex = 0
    End Sub

    Private Sub cboexam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboexam.SelectedIndexChanged
        dgresults.DataSource = Nothing
        dtresults = Nothing
        Dim strreply As String = functo_posttoserver("PaperExamEngineScripts.php", "&op=2&examname=" & cboexam.Text & "&adminid=" & functoret_adminid() & "&subtest=NA")
        Dim strlocal As String = App_path() & "\resultlist.xml"
        If strreply <> "1" OrElse Not functo_downloadfile("User" & functoret_adminid() & "_" & cboexam.Text & "/results/resultlist.xml", strlocal) Then
            MsgBox("No results found for this exam", MsgBoxStyle.Information, "Correct paper pen exam")
            Exit Sub
        End If
        Dim ds As New DataSet
        ds.ReadXml(strlocal)
        If ds.Tables.Count = 0 Then Exit Sub
        dtresults = ds.Tables(0)
        dgresults.DataSource = dtresults
    End Sub

    Private Sub butbrowse_Click(sender As Object, e As EventArgs) Handles butbrowse.Click
        Dim dlg As New OpenFileDialog With {.Filter = "PDF files (*.pdf)|*.pdf", .Title = "Corrected answer sheet"}
        If dlg.ShowDialog() = DialogResult.OK Then txtanssheet.Text = dlg.FileName
    End Sub

    ''' <summary>"Pass" or "Fail" and the percentage of a score, as the result list holds them.</summary>
    Public Shared Function functoret_result(ByVal dblscore As Double, ByVal dblmaxscore As Double, ByVal dblpassscore As Double) As String()
        Dim intperc As Integer = If(dblmaxscore > 0, CInt(Math.Round(dblscore * 100 / dblmaxscore)), 0)
        Return {If(dblscore >= dblpassscore, "Pass", "Fail"), CStr(intperc)}
    End Function

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        If dgresults.CurrentRow Is Nothing OrElse dtresults Is Nothing Then
            MsgBox("Please select a result to correct", MsgBoxStyle.Information, "Correct paper pen exam")
            Exit Sub
        End If
        Dim dr As DataRow = CType(dgresults.CurrentRow.DataBoundItem, DataRowView).Row
        Dim dblmax As Double = Val(dr("MaxScore") & "")
        If Not IsNumeric(txtscore.Text) OrElse Val(txtscore.Text) < 0 OrElse Val(txtscore.Text) > dblmax Then
            MsgBox("Score must be a number from 0 to " & dblmax, MsgBoxStyle.Information, "Correct paper pen exam")
            txtscore.Focus()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim strfilename As String = dr("FileName") & ""
        Dim strfolder As String = "User" & functoret_adminid() & "_" & cboexam.Text
        If txtanssheet.Text <> "" Then
            File.Copy(txtanssheet.Text, App_path() & "\" & strfilename, True)
            procto_createftpfolder(strfolder & "/examiner_uploads")
            Dim strerr As String = functo_uploadfile(strfilename, strfolder & "/examiner_uploads")
            If strerr <> "" Then
                Me.Cursor = Cursors.Default
                MsgBox("Unable to upload the answer sheet: " & strerr, MsgBoxStyle.Information, "Correct paper pen exam")
                Exit Sub
            End If
        End If
        Dim arrresult() As String = functoret_result(Val(txtscore.Text), dblmax, Val(dr("PassScore") & ""))
        Dim strreply As String = functo_posttoserver("PaperExamEngineScripts.php", "&op=3&examname=" & cboexam.Text & "&adminid=" & functoret_adminid() & "&filename=" & Uri.EscapeDataString(strfilename) & "&score=" & Val(txtscore.Text) & "&percentage=" & arrresult(1) & "&result=" & arrresult(0))
        Me.Cursor = Cursors.Default
        If strreply = "1" Then
            MsgBox("Correction saved", MsgBoxStyle.Information, "Correct paper pen exam")
            cboexam_SelectedIndexChanged(Nothing, Nothing)
        Else
            MsgBox("Unable to save the correction on the server", MsgBoxStyle.Information, "Correct paper pen exam")
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmppecorrection_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If gstrmode = "2" Then
            Dim frm As New frmauthoraddeditques
            frm.Show()
        Else
            Dim frm As New frmaddexam
            frm.Show()
        End If
    End Sub
End Class
