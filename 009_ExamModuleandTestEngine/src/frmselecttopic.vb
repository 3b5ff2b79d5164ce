Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
''' <summary>
''' Export to PDF: the questions of an online or paper-pen exam, with their choices and
''' (optionally) the correct answers marked, written to a PDF file the admin chooses.
''' </summary>
Public Class frmselecttopic

    Private Sub frmselecttopic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        procto_fillexams()
    End Sub

    Private Sub rdoonline_CheckedChanged(sender As Object, e As EventArgs) Handles rdoonline.CheckedChanged, rdoppe.CheckedChanged
        If CType(sender, RadioButton).Checked Then procto_fillexams()
    End Sub

    Private Sub procto_fillexams()
        cboexam.Items.Clear()
        For Each strexam As String In functoret_examlist(If(rdoppe.Checked, "PPE", "Online"))
            cboexam.Items.Add(strexam)
        Next
        If cboexam.Items.Count > 0 Then cboexam.SelectedIndex = 0
    End Sub

    Private Sub butexport_Click(sender As Object, e As EventArgs) Handles butexport.Click
        If cboexam.Text = "" Then
            MsgBox("Please select an exam", MsgBoxStyle.Information, "Export to PDF")
            Exit Sub
        End If
        Dim dlg As New SaveFileDialog With {.Filter = "PDF files (*.pdf)|*.pdf", .FileName = cboexam.Text & ".pdf", .InitialDirectory = App_path()}
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim intcount As Integer = procto_exportexamtopdf(cboexam.Text, If(rdoppe.Checked, "PPE", "Online"), dlg.FileName, chkanswers.Checked)
            Me.Cursor = Cursors.Default
            If intcount = 0 Then
                MsgBox("This exam has no questions", MsgBoxStyle.Information, "Export to PDF")
            Else
                MsgBox(intcount & " questions exported to " & dlg.FileName, MsgBoxStyle.Information, "Export to PDF")
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information, "Export to PDF")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the exam's Questions.csv and Answers.csv (AuthorImportExport op 1) and writes the
    ''' PDF; returns the number of questions written.
    ''' </summary>
    Public Function procto_exportexamtopdf(ByVal strexam As String, ByVal strexamtype As String, ByVal strpdffile As String, ByVal blnanswers As Boolean) As Integer
        Dim strid As String = If(gstrmode = "2", gstradminid, gstrcandid)
        Dim strfolder As String = "User" & strid & "_" & strexam
        functo_posttoserver("AuthorImportExport.php", "&op=1&candidateid=" & strid & "&examname=" & strexam & "&examtype=" & strexamtype & "&as=" & gstrmode)
        If Not functo_downloadfile(strfolder & "/Questions.csv", App_path() & "\Questions.csv") Then Return 0
        functo_downloadfile(strfolder & "/Answers.csv", App_path() & "\Answers.csv")
        Dim dtques As DataTable = functoret_csvtable(App_path() & "\Questions.csv")
        Dim dtans As DataTable = If(File.Exists(App_path() & "\Answers.csv"), functoret_csvtable(App_path() & "\Answers.csv"), New DataTable)
        Dim intno As Integer = 0
        Using fs As New FileStream(strpdffile, FileMode.Create)
            Dim doc As New Document(PageSize.A4, 50, 50, 50, 50)
            PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New Paragraph(strexam, FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 16)))
            doc.Add(New Paragraph(" "))
            For Each drques As DataRow In dtques.Rows
                intno += 1
                Dim strqtype As String = If(dtques.Columns.Contains("QType"), drques("QType") & "", "")
                Dim strques As String = drques("QName") & ""
                If strqtype = "HT" Then strques = HTMLToText(strques)
                doc.Add(New Paragraph(intno & ". " & strques, FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 11)))
                Dim intopt As Integer = 0
                If dtans.Columns.Contains("QId") Then
                    For Each drans As DataRow In dtans.Select("QId = '" & (drques("QId") & "").Replace("'", "''") & "'")
                        intopt += 1
                        Dim strans As String = drans("Answer") & ""
                        If strqtype = "HT" Then strans = HTMLToText(strans)
                        Dim strmark As String = ""
                        If blnanswers AndAlso dtans.Columns.Contains("CorrectAns") AndAlso functo_iscorrect(drans("CorrectAns") & "") Then strmark = "   (correct)"
                        doc.Add(New Paragraph("     " & Chr(64 + intopt) & ") " & strans & strmark, FontFactory.GetFont(FontFactory.HELVETICA, 10)))
                    Next
                End If
                doc.Add(New Paragraph(" "))
            Next
            doc.Close()
        End Using
        Return intno
    End Function

    Private Function functo_iscorrect(ByVal strval As String) As Boolean
        Select Case LCase(Trim(strval))
            Case "1", "-1", "true", "yes"
                Return True
        End Select
        Return False
    End Function

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmselecttopic_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        gblnpreview = False
    End Sub
End Class
