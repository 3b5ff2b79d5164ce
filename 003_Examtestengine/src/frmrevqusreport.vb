' Builds PDF review reports of an exam attempt with iTextSharp from tables read over the shared
' OleDb connection con. Loading writes an HTML template and counts questions graded correct (1),
' incorrect (2) or unanswered (0). The Create button runs one of four report loops and refuses a
' category whose count is zero. Each loop walks Questions in Qid order, keeps Qids found in
' QuestIds, and appends paragraphs and images through procto_addtodocument, reading back jpgs that
' modal frmcaptureimage dialogs must leave under results. The field strsubqtype must hold the
' current question's subtype before an HTML answer table is built.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.OleDb
Imports iTextSharp.text.html.simpleparser
Public Class frmrevqusreport
    ''' <summary>
    ''' Subtype (S or M) of the question being processed. Each report loop sets it per question and
    ''' functoretanstagforresmode reads it to choose radio buttons or checkboxes, so it must be set
    ''' before proctofetch_htmlans runs for that question.
    ''' </summary>
    Dim strsubqtype As String = ""
    ''' <summary>
    ''' Per-category totals filled once by proctofetch_totalques_attempted at load and never reset;
    ''' butcreate_Click uses them to refuse a filtered report that would contain no questions.
    ''' </summary>
    Dim inttotunansques, inttotincoransques, inttotcoransques As Integer
    ''' <summary>
    ''' Order matters here: the template written by procto_createfile must exist before
    ''' fetch_htmlques or proctofetch_htmlans read it, and neither of them checks for it.
    ''' </summary>
    Private Sub frmrevqusreport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts on the first list entry so SelectedIndex is not -1 when the form opens.
        cboselectquestion.SelectedIndex = 0
        Call procto_createfile()
        ' Runs once per form instance, so the totals reflect the answers stored when the form was
        ' opened.
        Call proctofetch_totalques_attempted()
    End Sub

    ''' <summary>
    ''' Writes every listed question to a new PDF regardless of its grade. For each question it
    ''' gathers the answer list, the correct answer and the selection as text, then lays out a block
    ''' chosen by QType: S, M and FB1 mostly as text, PDF and HT as captured images, DT2 as three
    ''' captures. A QType outside these six produces no output. An error inside one question's
    ''' layout is shown and the loop moves on, so that question can appear partially.
    ''' </summary>
    Private Sub procto_fetch_allques()
        Me.Cursor = Cursors.WaitCursor
        Dim strquestext As String = ""
        Dim strquestnameexc, strquestnameinc As String
        Dim strquestexpln As String = ""
        Dim strquesthtml As String = ""
        Dim strqtype As String
        Dim strexhibitname As String = ""
        Dim ocom As OleDb.OleDbCommand
        Dim ocomreader As OleDb.OleDbDataReader
        Dim strselanstexts As String = ""
        Dim strans As String = ""
        Dim strcoransweredtext As String = ""
        Dim strimgpath As String = ""
        Dim strtypeand_qid As String = ""
        Dim strtmpansind As String = ""
        Dim intqid As Integer
        Dim strtmpdocpath As String


        ' A4 with 10-point left, right and top margins and no bottom margin; all four reports use
        ' this same layout.
        Dim doc As New Document(PageSize.A4, 10, 10, 10, 0)
        Dim strexampath As String = App_path() & "\results"
        ' The name holds only the time of day on the 24-hour clock, for example
        ' "<name>_allques_141530.pdf". FileMode.Create replaces any file already of that name.
        strtmpdocpath = gstrcname & "_allques_" & DateTime.Now.ToString("HHmmss") & ".pdf"
        ' GetInstance ties the writer to the new stream; the PDF is only complete once doc.Close
        ' runs after the loop.
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New FileStream(strexampath & "\" & strtmpdocpath, FileMode.Create))
        doc.Open()
        ' The reader stays open for the whole loop while the helper functions run their own
        ' commands on the same connection con.
        ocom = New OleDb.OleDbCommand("select * from Questions order by Qid", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            ' Reset per row the values that not every type branch assigns, so one question's
            ' answer list, heading or subtype is not printed with the next.
            strselanstexts = ""
            strquesthtml = ""
            strtmpansind = ""
            strsubqtype = ""
            ' QName serves three roles below: numbered plain text for S, M, FB1 and DT2, the raw
            ' source handed to the capture dialog for PDF, and HTML markup for HT.
            intqid = ocomreader("QId")
            strquestext = ocomreader("QName")
            strquestnameexc = ocomreader("QName")
            strquesthtml = ocomreader("QName")
            ' Example: Qid 7 with text Pick one becomes 7.Pick one.
            strquestext = intqid & "." & strquestext
            strqtype = ocomreader("QType")
            ' Stored in the form field rather than a local because the HTML answer-table builder
            ' reads it.
            strsubqtype = ocomreader("Subqtype")
            strexhibitname = ocomreader("ExhibitPath")
            ' Expln is kept twice: prefixed with Explanation: for text output, and raw in
            ' strquestnameinc, where the value NA means no explanation for PDF and HT questions.
            strquestexpln = ocomreader("Expln")
            strquestnameinc = ocomreader("Expln")
            strquestexpln = "Explanation: " & strquestexpln
            ' Only questions with a row in QuestIds are reported; all others are skipped without
            ' output.
            If check_qid_existsin_questids(intqid) Then
                'to fetch answer text to be displayed with the question
                If strqtype = "S" Or strqtype = "M" Then
                    strselanstexts = functo_fetchansforqid(intqid)
                ElseIf strqtype = "PDF" Then
                    strselanstexts = functoretanswerfor_pdfques(intqid)
                ElseIf strqtype = "FB1" Then
                    strselanstexts = functo_fetchansforFB1(intqid)
                End If
                ' Key passed to every frmcaptureimage dialog for this question, for example HT#12
                ' for HTML question 12.
                strtypeand_qid = strqtype & "#" & intqid
                'to fetch correctly answered answers of all which were attempted
                If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "PDF" Then
                    strcoransweredtext = fetchcoransforques(intqid)
                ElseIf strqtype = "FB1" Then
                    ' Turns the eight-asterisk blank marker into an underline so the blank reads
                    ' naturally in the PDF.
                    strquestext = Replace(strquestext, "********", "________")
                    strcoransweredtext = fetchcoransforFB1ques(intqid)
                End If
                ' The prefix is added even when the lookup returned an empty string, so a question
                ' with no flagged answer prints Correct Answer: alone.
                strcoransweredtext = "Correct Answer: " & strcoransweredtext
                'to display selected answer with the questgion for reference when run on review questions
                If strqtype = "S" Then
                    strans = fetchansidanssel_fors(intqid)
                    strans = "Answer Selected: " & strans
                ElseIf strqtype = "M" Then
                    strans = fetchansidanssel_forM(intqid)
                    strans = "Answer Selected: " & strans
                ElseIf strqtype = "PDF" Or strqtype = "HT" Then
                    ' PDF and HT questions are graded like S or M according to Subqtype; a subtype
                    ' other than S or M assigns nothing here.
                    If strsubqtype = "S" Then
                        strans = fetchansidanssel_fors(intqid)
                        strans = "Answer Selected: " & strans
                    ElseIf strsubqtype = "M" Then
                        strans = fetchansidanssel_forM(intqid)
                        strans = "Answer Selected: " & strans
                    End If
                ElseIf strqtype = "FB1" Then
                    strans = fetchansidanssel_forFB1(intqid)
                    strans = "Answer Selected: " & strans
                End If
                ' The Try covers only this question's layout, so a missing image file or a dialog
                ' failure is reported and the next question still runs.
                Try
                    ' S, M and FB1 start with the numbered question text.
                    If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Then
                        procto_addtodocument(strquestext, "t", doc)
                        ' ExhibitPath is relative to the application folder; the value NA means
                        ' the question has no exhibit.
                        If strexhibitname <> "NA" Then
                            strexhibitname = App_path() & "\" & strexhibitname
                            procto_addtodocument(strexhibitname, "i", doc)
                        End If
                        ' A heading paragraph only; for S and M the answers themselves follow as
                        ' an image.
                        strtmpansind = "Answers:"
                        procto_addtodocument(strtmpansind, "t", doc)
                        If strqtype = "S" Or strqtype = "M" Then
                            ' Mode a asks the dialog for the answer area. The image is then read
                            ' from the fixed path img_mcsa.jpg, so the dialog must have written it
                            ' before returning, or Image.GetInstance fails and the Catch reports
                            ' it.
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "a")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_mcsa.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                        ElseIf strqtype = "FB1" Then
                            ' FB1 prints the numbered blank answers here instead of the Correct
                            ' Answer line.
                            procto_addtodocument(strselanstexts, "t", doc)
                        End If
                        procto_addtodocument(strans, "t", doc)
                        ' S, M and FB1 always print the explanation text, so a missing one reads
                        ' Explanation: NA, whereas PDF and HT print Explanation:NA through their
                        ' own branch.
                        procto_addtodocument(strquestexpln, "t", doc)
                    ElseIf strqtype = "PDF" Then
                        strimgpath = ""
                        ' The heading is just the Qid and a period, for example 7.
                        strtmpansind = intqid & "."
                        procto_addtodocument(strtmpansind, "t", doc)
                        ' Mode q with the raw QName; the dialog's output is read back from
                        ' img_pdfques.jpg.
                        Dim frm As New frmcaptureimage(strtypeand_qid, strquestnameexc, "q")
                        frm.ShowDialog()
                        strimgpath = App_path() & "\results\img_pdfques.jpg"
                        procto_addtodocument(strimgpath, "i", doc)
                        strtmpansind = "Answers:"
                        procto_addtodocument(strtmpansind, "t", doc)
                        procto_addtodocument(strselanstexts, "t", doc)
                        procto_addtodocument(strcoransweredtext, "t", doc)
                        procto_addtodocument(strans, "t", doc)
                        ' The explanation is captured through the same dialog and the same
                        ' img_pdfques.jpg, which works because the question image was already
                        ' added before this capture replaces the file.
                        If strquestnameinc <> "NA" Then
                            strimgpath = ""
                            procto_addtodocument("Explanation", "t", doc)
                            Dim frm1 As New frmcaptureimage(strtypeand_qid, strquestnameinc, "q")
                            frm1.ShowDialog()
                            strimgpath = App_path() & "\results\img_pdfques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                        Else
                            procto_addtodocument("Explanation:NA", "t", doc)
                        End If
                    ElseIf strqtype = "HT" Then
                        strimgpath = ""
                        strtmpansind = intqid & "."
                        procto_addtodocument(strtmpansind, "t", doc)
                        ' Merges the question markup into the template and writes testexpln.html,
                        ' which the dialog then opens by that file name.
                        fetch_htmlques(strquesthtml)
                        Dim frm As New frmcaptureimage(strtypeand_qid, "testexpln.html", "q")
                        frm.ShowDialog()
                        strimgpath = App_path() & "\results\img_htmlques.jpg"
                        procto_addtodocument(strimgpath, "i", doc)
                        strtmpansind = "Answers:"
                        procto_addtodocument(strtmpansind, "t", doc)
                        ' Rewrites testexpln.html with the answer table, replacing the question
                        ' markup; strsubqtype set above decides radio buttons or checkboxes.
                        proctofetch_htmlans(intqid)
                        strimgpath = ""
                        Dim frm1 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "a")
                        frm1.ShowDialog()
                        strimgpath = App_path() & "\results\img_htmlans.jpg"
                        procto_addtodocument(strimgpath, "i", doc)
                        ' The correct letters and the selection follow the answer image as text.
                        procto_addtodocument(strcoransweredtext, "t", doc)
                        procto_addtodocument(strans, "t", doc)
                        If strquestnameinc <> "NA" Then
                            strimgpath = ""
                            procto_addtodocument("Explanation:", "t", doc)
                            ' The explanation markup goes through the same template and file, and
                            ' mode e captures it to its own image.
                            fetch_htmlques(strquestnameinc)
                            Dim frm2 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "e")
                            frm2.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlquesexpln.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                        Else
                            procto_addtodocument("Explanation:NA", "t", doc)
                        End If
                    ElseIf strqtype = "DT2" Then
                        ' DT2 shows the text and exhibit, then three captures: question (q),
                        ' selected answers (as) and correct answers (ca). All three pass through
                        ' img_dt2ques.jpg, each added to the document before the next capture
                        ' overwrites it.
                        procto_addtodocument(strquestext, "t", doc)
                        If strexhibitname <> "NA" Then
                            strexhibitname = App_path() & "\" & strexhibitname
                            procto_addtodocument(strexhibitname, "i", doc)
                        End If
                        Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "q")
                        frm.ShowDialog()
                        strimgpath = App_path() & "\results\img_dt2ques.jpg"
                        procto_addtodocument(strimgpath, "i", doc)
                        strtmpansind = "Answer Selected:"
                        procto_addtodocument(strtmpansind, "t", doc)
                        Dim frmas As New frmcaptureimage(strtypeand_qid, strquestext, "as")
                        frmas.ShowDialog()
                        strimgpath = App_path() & "\results\img_dt2ques.jpg"
                        procto_addtodocument(strimgpath, "i", doc)
                        strtmpansind = "Correct Answers:"
                        procto_addtodocument(strtmpansind, "t", doc)
                        Dim frmca As New frmcaptureimage(strtypeand_qid, strquestext, "ca")
                        frmca.ShowDialog()
                        strimgpath = App_path() & "\results\img_dt2ques.jpg"
                        procto_addtodocument(strimgpath, "i", doc)
                        procto_addtodocument(strquestexpln, "t", doc)
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        Loop
        ' Closing the document finishes the PDF; the message then shows its full path.
        doc.Close()
        ocomreader.Close()
        Dim strsavedloc As String = App_path() & "\results\" & strtmpdocpath
        MsgBox("PDF document created successfully, and" & vbNewLine & _
                "document is saved in the following location" & vbNewLine & strsavedloc, MsgBoxStyle.Information, "PDF document")
        ' Removes the temporary captures so a later report cannot pick up stale images.
        Call procto_delete_allfiles()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Lays out the answer texts of a PDF-type question two per line. Each answer ends with a
    ''' period and five spaces, and a line break comes before every answer at an even position after
    ''' the first. Example with answers x, y, z: x. and y. on the first line, then z. on the next.
    ''' The result is empty when the question has no Answers rows.
    ''' </summary>
    Private Function functoretanswerfor_pdfques(ByVal intqid As Integer) As String
        'function to retrieve the answer for pdf type question
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strans As String = ""
        Dim intind As Integer
        Dim strletter As String = ""
        Dim I As Integer
        Dim strtextans As String = ""
        ' Rows come back in whatever order the engine returns them; no ORDER BY is given.
        ocom = New OleDb.OleDbCommand("select * from Answers where Qid=" & intqid, con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            intind = ocomreader(0)
            strletter = proctoconvert_numtoletter(intind)
            strans = ocomreader("Answer")
            If I = 0 Then
                strtextans = strtextans & strans & "." & Space(5)
            Else
                If (I Mod 2 = 0) Then
                    strtextans = strtextans & vbNewLine & strans & "." & Space(5)
                Else
                    strtextans = strtextans & strans & "." & Space(5)
                End If
            End If
            ' The counter starts at the Integer default 0, so the first answer never gets a
            ' leading line break.
            I = I + 1
        Loop
        ocomreader.Close()
        Return strtextans
    End Function
    ''' <summary>
    ''' Lists the visible blanks of a fill-in question as id.answer lines, with id taken from the
    ''' first column; blanks whose AnsCtlVisible is false are excluded by the query.
    ''' </summary>
    Private Function functo_fetchansforFB1(ByVal intqid As Integer) As String
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strans As String = ""
        Dim strtmpans As String = ""
        Dim intid As Integer
        Dim strtmpFB1ans As String = ""
        ocom = New OleDb.OleDbCommand("select * from FillNBlankType1 where Qid=" & intqid & " and AnsCtlVisible = true", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            intid = ocomreader(0)
            strans = ocomreader("Answer")
            strtmpFB1ans = strtmpFB1ans & intid & "." & strans & vbNewLine
        Loop
        ocomreader.Close()
        Return strtmpFB1ans
    End Function
    ''' <summary>
    ''' Deletes each of the six temporary capture files if present; missing ones are skipped.
    ''' </summary>
    Private Sub procto_delete_allfiles()
        Dim strtmpfilepath As String = App_path() & "\results\img_htmlques.jpg"
        Call proctodele_imgfile(strtmpfilepath)
        strtmpfilepath = App_path() & "\results\img_htmlans.jpg"
        Call proctodele_imgfile(strtmpfilepath)
        strtmpfilepath = App_path() & "\results\img_htmlquesexpln.jpg"
        Call proctodele_imgfile(strtmpfilepath)
        strtmpfilepath = App_path() & "\results\img_pdfques.jpg"
        Call proctodele_imgfile(strtmpfilepath)
        strtmpfilepath = App_path() & "\results\img_mcsa.jpg"
        Call proctodele_imgfile(strtmpfilepath)
        strtmpfilepath = App_path() & "\results\img_dt2ques.jpg"
        Call proctodele_imgfile(strtmpfilepath)
    End Sub
    ''' <summary>
    ''' Adds one item. With t the string becomes a 10-point Times Roman paragraph followed by an
    ''' empty paragraph for spacing. With i it is an image path, scaled to fit 300 by 320 points
    ''' keeping its proportions, left aligned, and followed by a page break, so every image ends its
    ''' page. Example: a 600 by 400 image takes the smaller ratio, 0.5, and becomes 300 by 200. Any
    ''' other type code adds nothing.
    ''' </summary>
    Private Sub procto_addtodocument(ByVal strdoctext As String, ByVal strdoctype As String, ByVal doc As Document)
        'procedure to add the content to the document
        Dim imgadd As iTextSharp.text.Image
        ' The font is rebuilt on every call; CP1252 limits the text to that code page, and
        ' NOT_EMBEDDED leaves the standard Times font to the viewer.
        Dim bf As BaseFont = BaseFont.CreateFont(BaseFont.TIMES_ROMAN, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
        Dim fo As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 10, iTextSharp.text.Font.NORMAL)

        If strdoctype = "t" Then
            Dim p As Paragraph = New Paragraph(strdoctext, fo)
            doc.Add(p)
            doc.Add(New Paragraph(""))
        ElseIf strdoctype = "i" Then
            ' GetInstance throws if the file is missing or not an image; callers rely on their own
            ' Catch for that.
            imgadd = iTextSharp.text.Image.GetInstance(strdoctext)
            imgadd.ScaleToFit(300, 320)
            imgadd.SpacingBefore = 10.0F
            imgadd.SpacingAfter = 1.0F
            imgadd.Alignment = Element.ALIGN_LEFT
            doc.Add(imgadd)
            doc.NewPage()
        End If
    End Sub
    ''' <summary>
    ''' Deletes only when the file exists, so calling it for an absent file does nothing.
    ''' </summary>
    Private Sub proctodele_imgfile(ByVal strfilepath As String)
        If System.IO.File.Exists(strfilepath) Then
            System.IO.File.Delete(strfilepath)
        End If
    End Sub
    ''' <summary>
    ''' Lists the answers of a choice question one per line as letter, period and text, for example
    ''' index 2 with text Paris gives B.Paris. The letter comes from the first column, so that
    ''' column must hold the answer index.
    ''' </summary>
    Private Function functo_fetchansforqid(ByVal intqid As Integer) As String

        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strans As String = ""
        Dim strindtoletter As String = ""
        Dim intid As Integer
        Dim strtmpans_ansselekta As String = ""
        ocom = New OleDb.OleDbCommand("select * from Answers where Qid=" & intqid, con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            intid = ocomreader(0)
            strindtoletter = proctoconvert_numtoletter(intid)
            strans = ocomreader("Answer")
            strtmpans_ansselekta = strtmpans_ansselekta & strindtoletter & "." & strans & vbNewLine
        Loop
        ocomreader.Close()
        Return strtmpans_ansselekta
    End Function
    ''' <summary>
    ''' Converts a 1-based number into spreadsheet-style letters: 1 to A, 26 to Z, 27 to AA. Trace
    ''' for 28: modulo = 27 mod 26 = 1 gives B and dividend = (28 - 2) / 26 = 1; then modulo 0 gives
    ''' A and dividend 0, so the result is AB. Zero or a negative number returns an empty string.
    ''' </summary>
    Private Function proctoconvert_numtoletter(ByVal column As Integer) As String
        Dim columnName As String = ""
        Dim dividend As Decimal = column
        Dim modulo As Decimal
        While dividend > 0
            ' Subtracting 1 first makes the digits run 0 to 25 with no zero digit, which is why 26
            ' becomes Z rather than A followed by a zero.
            modulo = (dividend - 1) Mod 26
            columnName = ChrW(Convert.ToInt32(modulo + 65)) & columnName
            ' Decimal keeps the division exact, because the subtraction leaves a multiple of 26.
            dividend = (dividend - (modulo + 1)) / 26
        End While
        Return columnName

    End Function
    ''' <summary>
    ''' Returns the letter of the first AnsSelected row for the question, or Not answered when there
    ''' is none; any further rows are ignored.
    ''' </summary>
    Private Function fetchansidanssel_fors(ByVal shqid As Integer) As String
        'FUNCTION TO FETCH ANSWER FOR SINGLE ANSWER TYPE OF QUESTION
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strtmpans As String
        strtmpans = ""
        Dim shanswer As Short = 0
        ocom = New OleDb.OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            ocomreader.Read()
            shanswer = ocomreader(0)
            strtmpans = proctoconvert_numtoletter(shanswer)
        Else
            If shanswer = 0 Then
                strtmpans = "Not answered"
            End If
        End If
        ocomreader.Close()
        Return strtmpans
    End Function
    ''' <summary>
    ''' Returns all selected letters for the question joined by commas, for example rows 1 and 3
    ''' give A,C, or Not answered when there are no rows.
    ''' </summary>
    Private Function fetchansidanssel_forM(ByVal shqid As Integer) As String
        'FUNCTION TO FETCH ANSWER FOR multi ANSWER TYPE OF QUESTION
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strtmpans As String
        strtmpans = ""
        Dim shanswer As Short = 0
        Dim strtempandval As String = ""
        ocom = New OleDb.OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            Do While ocomreader.Read()
                shanswer = ocomreader(0)
                strtempandval = proctoconvert_numtoletter(shanswer)
                strtmpans = strtmpans & strtempandval & ","
            Loop
        Else
            strtmpans = "Not answered"
            Return strtmpans
        End If
        ocomreader.Close()
        ' Trim removes no comma, so Left drops exactly the trailing comma added in the loop.
        strtmpans = Trim(strtmpans)
        If strtmpans <> "" Then
            strtmpans = Strings.Left(strtmpans, Len(strtmpans) - 1)
        End If
        Return strtmpans
    End Function
    ''' <summary>
    ''' "NA" in AnsSel marks a blank that was left empty, and a null one a blank never shown. If
    ''' every visible blank is "NA" or null, or there are none, the result is "Not answered".
    ''' </summary>
    Private Function fetchansidanssel_forFB1(ByVal shqid As Integer) As String
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strans As String = ""
        Dim strtmpans As String = ""
        ocom = New OleDb.OleDbCommand("select * from FillNBlankType1 where qid=" & shqid & " and AnsCtlVisible = true", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            ' A null AnsSel becomes NA so both cases are skipped together. IIf evaluates both
            ' branches, which does no harm here because reading a null column returns DBNull
            ' instead of failing.
            strtmpans = IIf(IsDBNull(ocomreader("AnsSel")), "NA", ocomreader("AnsSel"))
            If strtmpans <> "NA" Then
                strans = strans & strtmpans & ","
            End If
        Loop
        ocomreader.Close()
        ' Kept values are joined with commas and the trailing comma removed, for example red,blue.
        strans = Trim(strans)
        If strans <> "" Then
            strans = Strings.Left(strans, Len(strans) - 1)
        Else
            strans = "Not answered"
        End If
        Return strans
    End Function
    ''' <summary>
    ''' Returns the letters of every answer flagged CorrectAns for the question, comma separated,
    ''' for example indices 1 and 4 give A,D; the result is an empty string when none are flagged.
    ''' </summary>
    Private Function fetchcoransforques(ByVal intqid As Integer) As String
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strtmpans As String
        Dim intind As Integer
        Dim strindasletter As String
        strtmpans = ""
        'this will rtrn ansid of the correct answers for the question qid
        ocom = New OleDb.OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & intqid & " and CorrectAns = yes ", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read()
            intind = ocomreader(0)
            strindasletter = proctoconvert_numtoletter(intind)
            strtmpans = strtmpans & strindasletter & ","
        Loop
        ocomreader.Close()
        strtmpans = Trim(strtmpans)
        If strtmpans <> "" Then
            strtmpans = Strings.Left(strtmpans, Len(strtmpans) - 1)
        End If
        Return strtmpans
    End Function
    ''' <summary>
    ''' Returns the expected texts of the visible blanks, comma separated in the order the reader
    ''' returns them; empty when the question has no visible blanks.
    ''' </summary>
    Private Function fetchcoransforFB1ques(ByVal intqid As Integer) As String
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strtmpans, strans As String
        strtmpans = ""
        strans = ""
        ocom = New OleDb.OleDbCommand("select * from FillNBlankType1 where qid=" & intqid & " and AnsCtlVisible = true", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read()
            strans = ocomreader("Answer")
            strtmpans = strtmpans & strans & ","
        Loop
        ocomreader.Close()
        strtmpans = Trim(strtmpans)
        If strtmpans <> "" Then
            strtmpans = Strings.Left(strtmpans, Len(strtmpans) - 1)
        End If
        Return strtmpans
    End Function
    ''' <summary>
    ''' Makes sure the pdffiles folder exists under the application path, calling CreateDirectory
    ''' only when it is missing.
    ''' </summary>
    Private Sub procto_create_directory()
        Dim strfilepath As String = App_path() & "\pdffiles\testexpln.html"
        Dim strcpath As String = App_path() & "\pdffiles"
        If (Not System.IO.Directory.Exists(strcpath)) Then
            System.IO.Directory.CreateDirectory(strcpath)
        End If
    End Sub
    ''' <summary>
    ''' Derives a name from gstremailid by removing periods, at signs and hyphens and leaving every
    ''' other character as it is.
    ''' </summary>
    Private Function getuniquefilename() As String
        Dim strcreatedname As String = gstremailid
        strcreatedname = Replace(strcreatedname, ".", "")
        strcreatedname = Replace(strcreatedname, "@", "")
        strcreatedname = Replace(strcreatedname, "-", "")
        Dim rnd As Random = New Random()
        Return strcreatedname
    End Function
    ''' <summary>
    ''' Writes the HTML template for HTML questions to results, overwriting any earlier copy. The
    ''' empty ques tag pair is the placeholder that fetch_htmlques and proctofetch_htmlans replace
    ''' with question or answer markup; FormClosing deletes the file when the user closes the form.
    ''' </summary>
    Private Sub procto_createfile()
        Dim strtmpfilepath As String = App_path() & "\results\htmltopdf.txt"
        Dim strcontent As String
        ' The placeholder sits in the only cell of a one-column table followed by an empty spacer
        ' row, inside a paragraph set in a sans-serif font.
        strcontent = ("<HTML>" + ControlChars.CrLf + "<head>" + ControlChars.CrLf + "</head>" + ControlChars.CrLf + "<body>" + ControlChars.CrLf + "<p STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">" + ControlChars.CrLf + "<table>" + ControlChars.CrLf + "<tr>" + ControlChars.CrLf + "<td><ques></ques></td>" + ControlChars.CrLf + "</tr>" + ControlChars.CrLf + "<tr><td><br/></td></tr>" + ControlChars.CrLf + "</table>" + ControlChars.CrLf + "</p>" + ControlChars.CrLf + "</body></html>")
        Dim fileObj As StreamWriter
        fileObj = New StreamWriter(strtmpfilepath)
        fileObj.WriteLine(strcontent)
        fileObj.Close()
    End Sub
    ''' <summary>
    ''' Renders one HTML fragment to its own PDF, htmlques followed by the Qid and .pdf, in the
    ''' application folder. It fills the template's placeholder, writes testexpln1.html, reads it
    ''' back and feeds it to HTMLWorker, adding each parsed element to a new A4 document. It returns
    ''' the input fragment unchanged.
    ''' </summary>
    Private Function procto_converthtmltopdf(ByVal strhtmlques As String, ByVal intqid As Integer) As String
        Dim strtmpfilecontent, strhtmlstring, strcombined As String
        strtmpfilecontent = ""
        strhtmlstring = ""
        strcombined = ""
        ' Reads the template from the application folder itself; procto_createfile writes its copy
        ' under results.
        strtmpfilecontent = System.IO.File.ReadAllText(App_path() & "\htmltopdf.txt")
        strhtmlstring = strtmpfilecontent.Replace("<ques></ques>", strhtmlques)
        Dim strhtmlpath As String = App_path() & "\testexpln1.html"
        ' testexpln1.html must already exist: content is only written into an existing file, and
        ' the StreamReader that follows throws if the file is absent.
        If System.IO.File.Exists(strhtmlpath) Then
            System.IO.File.WriteAllText(strhtmlpath, "")
            Dim objWriter1 As New System.IO.StreamWriter(strhtmlpath)
            objWriter1.Write("")
            objWriter1.Write(strhtmlstring)
            objWriter1.Close()
        End If
        Dim sr As StreamReader
        sr = New StreamReader(strhtmlpath)
        Dim wholehtml As String = sr.ReadToEnd()
        sr.Close()
        Dim docpdf As New Document(PageSize.A4, 80, 50, 30, 65)
        Dim sr1 As New StringReader(wholehtml)
        ' Margins of 30, 30, 30 and 65 points for left, right, top and bottom.
        Dim doc1 As Document = New Document(PageSize.A4, 30, 30, 30, 65)
        Dim filname As String = App_path() & "\" & "htmlques" & intqid & ".pdf"
        Dim p As System.Collections.Generic.List(Of IElement) = Nothing
        ' The Using blocks close the stream even when parsing fails; doc1.Close inside them
        ' finishes the PDF before the stream is disposed.
        Using fs As New FileStream(filname, FileMode.Create)
            Dim w As PdfWriter = PdfWriter.GetInstance(doc1, fs)
            Using srhtml As New StringReader(wholehtml)
                ' ParseToList turns the markup into iTextSharp elements without a style sheet,
                ' since Nothing is passed.
                p = iTextSharp.text.html.simpleparser.HTMLWorker.ParseToList(srhtml, Nothing)
                doc1.Open()
                For Each element As iTextSharp.text.IElement In p
                    doc1.Add(element)
                Next
                doc1.Close()
            End Using
        End Using
        Return strhtmlques

    End Function
    ''' <summary>
    ''' Same layout as procto_fetch_allques, but a question is written only when its grade from the
    ''' functoret_ansselected_for helpers is 1, the value the load-time count treats as correct.
    ''' </summary>
    Private Sub proctofetch_coransques()
        'to fetch all correctly answered questions
        Me.Cursor = Cursors.WaitCursor
        Dim strquestext As String = ""
        Dim strquestnameexc, strquestnameinc As String
        Dim strquestexpln As String = ""
        Dim strquesthtml As String = ""
        Dim strqtype As String
        Dim strexhibitname As String = ""
        Dim ocom As OleDb.OleDbCommand
        Dim ocomreader As OleDb.OleDbDataReader
        Dim strselanstexts As String = ""
        Dim strans As String = ""
        Dim strcoransweredtext As String = ""
        Dim strimgpath As String = ""
        Dim strtypeand_qid As String = ""
        Dim strtmpansind As String = ""
        Dim intqid, shvalue As Integer
        Dim strtmpdocpath As String
        Dim strexampath As String = App_path() & "\results"
        ' Named like the all-questions report, with _coransques_ in place of _allques_.
        strtmpdocpath = gstrcname & "_coransques_" & DateTime.Now.ToString("HHmmss") & ".pdf"
        Dim doc As New Document(PageSize.A4, 10, 10, 10, 0)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New FileStream(strexampath & "\" & strtmpdocpath, FileMode.Create))
        doc.Open()
        ocom = New OleDb.OleDbCommand("select * from Questions order by Qid", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            strselanstexts = ""
            strquesthtml = ""
            strtmpansind = ""
            strsubqtype = ""
            ' The grade is reset per question, so a question whose type matches no branch below
            ' keeps 0 and is left out of this report.
            shvalue = 0
            intqid = ocomreader("QId")
            strquestext = ocomreader("QName")
            strquestnameexc = ocomreader("QName")
            strquesthtml = ocomreader("QName")
            strquestext = intqid & "." & strquestext
            strqtype = ocomreader("QType")
            strsubqtype = ocomreader("Subqtype")
            strexhibitname = ocomreader("ExhibitPath")
            strquestexpln = ocomreader("Expln")
            strquestnameinc = ocomreader("Expln")
            strquestexpln = "Explanation: " & strquestexpln
            ' Grades are looked up only for questions listed in QuestIds.
            If check_qid_existsin_questids(intqid) Then
                'to fetch answer text to be displayed with the question
                If strqtype = "S" Or strqtype = "M" Then
                    strselanstexts = functo_fetchansforqid(intqid)
                ElseIf strqtype = "PDF" Then
                    strselanstexts = functoretanswerfor_pdfques(intqid)
                ElseIf strqtype = "FB1" Then
                    strselanstexts = functo_fetchansforFB1(intqid)
                End If
                strtypeand_qid = strqtype & "#" & intqid
                'to fetch correctly answered answers of all which were attempted
                If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "PDF" Then
                    strcoransweredtext = fetchcoransforques(intqid)
                ElseIf strqtype = "FB1" Then
                    ' The FB1 marker is replaced after the answer list is fetched; the order does
                    ' not matter because that list comes from FillNBlankType1, not from the
                    ' question text.
                    strquestext = Replace(strquestext, "********", "________")
                    strcoransweredtext = fetchcoransforFB1ques(intqid)
                End If
                strcoransweredtext = "Correct Answer: " & strcoransweredtext
                'to display selected answer with the questgion for reference when run on review questions
                If strqtype = "S" Then
                    strans = fetchansidanssel_fors(intqid)
                    strans = "Answer Selected: " & strans
                    ' The grade drives the filter below, while the selection text is only for
                    ' printing.
                    shvalue = functoret_ansselected_forS(intqid)
                ElseIf strqtype = "M" Then
                    strans = fetchansidanssel_forM(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forM(intqid)
                ElseIf strqtype = "PDF" Or strqtype = "HT" Then
                    If strsubqtype = "S" Then
                        strans = fetchansidanssel_fors(intqid)
                        strans = "Answer Selected: " & strans
                        shvalue = functoret_ansselected_forS(intqid)
                    ElseIf strsubqtype = "M" Then
                        strans = fetchansidanssel_forM(intqid)
                        strans = "Answer Selected: " & strans
                        shvalue = functoret_ansselected_forM(intqid)
                    End If
                ElseIf strqtype = "FB1" Then
                    strans = fetchansidanssel_forFB1(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forFB1(intqid)
                ElseIf strqtype = "DT2" Then
                    ' DT2 gets only a grade; its selected answers appear as a captured image, so
                    ' no selection text is built.
                    shvalue = functoret_ansselected_forDT2(intqid)
                End If
                'to fetch all the correctly answered questions,
                'also question type sc, mc and FB1 type 1 is displayed with all the answers
                If shvalue = 1 Then
                    ' An included question is laid out exactly as in the all-questions report.
                    Try
                        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Then
                            procto_addtodocument(strquestext, "t", doc)
                            If strexhibitname <> "NA" Then
                                strexhibitname = App_path() & "\" & strexhibitname
                                procto_addtodocument(strexhibitname, "i", doc)
                            End If
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            If strqtype = "S" Or strqtype = "M" Then
                                Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "a")
                                frm.ShowDialog()
                                strimgpath = App_path() & "\results\img_mcsa.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                                procto_addtodocument(strcoransweredtext, "t", doc)
                            ElseIf strqtype = "FB1" Then
                                procto_addtodocument(strselanstexts, "t", doc)
                            End If
                            procto_addtodocument(strans, "t", doc)
                            procto_addtodocument(strquestexpln, "t", doc)
                        ElseIf strqtype = "PDF" Then
                            strimgpath = ""
                            strtmpansind = intqid & "."
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestnameexc, "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_pdfques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            procto_addtodocument(strselanstexts, "t", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                            procto_addtodocument(strans, "t", doc)
                            If strquestnameinc <> "NA" Then
                                strimgpath = ""
                                procto_addtodocument("Explanation", "t", doc)
                                Dim frm1 As New frmcaptureimage(strtypeand_qid, strquestnameinc, "q")
                                frm1.ShowDialog()
                                strimgpath = App_path() & "\results\img_pdfques.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                            Else
                                procto_addtodocument("Explanation:NA", "t", doc)
                            End If
                        ElseIf strqtype = "HT" Then
                            strimgpath = ""
                            strtmpansind = intqid & "."
                            procto_addtodocument(strtmpansind, "t", doc)
                            fetch_htmlques(strquesthtml)
                            Dim frm As New frmcaptureimage(strtypeand_qid, "testexpln.html", "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            proctofetch_htmlans(intqid)
                            strimgpath = ""
                            Dim frm1 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "a")
                            frm1.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlans.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                            procto_addtodocument(strans, "t", doc)
                            If strquestnameinc <> "NA" Then
                                strimgpath = ""
                                procto_addtodocument("Explanation:", "t", doc)
                                fetch_htmlques(strquestnameinc)
                                Dim frm2 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "e")
                                frm2.ShowDialog()
                                strimgpath = App_path() & "\results\img_htmlquesexpln.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                            Else
                                procto_addtodocument("Explanation:NA", "t", doc)
                            End If
                        ElseIf strqtype = "DT2" Then
                            procto_addtodocument(strquestext, "t", doc)
                            If strexhibitname <> "NA" Then
                                strexhibitname = App_path() & "\" & strexhibitname
                                procto_addtodocument(strexhibitname, "i", doc)
                            End If
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answer Selected:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frmas As New frmcaptureimage(strtypeand_qid, strquestext, "as")
                            frmas.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Correct Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frmca As New frmcaptureimage(strtypeand_qid, strquestext, "ca")
                            frmca.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strquestexpln, "t", doc)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Loop
        ' Finishing, the message and cleanup match the all-questions report; the message appears
        ' even when some questions raised errors.
        doc.Close()
        ocomreader.Close()
        Dim strsavedloc As String = App_path() & "\results\" & strtmpdocpath
        MsgBox("PDF document created successfully, and" & vbNewLine & _
                "document is saved in the following location" & vbNewLine & strsavedloc, MsgBoxStyle.Information, "PDF document")
        Call procto_delete_allfiles()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same as proctofetch_coransques, but keeps questions graded 2, the value the load-time count
    ''' treats as incorrect.
    ''' </summary>
    Private Sub proctofetch_incorques()
        'to fetch all incorrectly  answered questions
        Me.Cursor = Cursors.WaitCursor
        Dim strquestext As String = ""
        Dim strquestnameexc, strquestnameinc As String
        Dim strquestexpln As String = ""
        Dim strquesthtml As String = ""
        Dim strqtype As String
        Dim strexhibitname As String = ""
        Dim ocom As OleDb.OleDbCommand
        Dim ocomreader As OleDb.OleDbDataReader
        Dim strselanstexts As String = ""
        Dim strans As String = ""
        Dim strcoransweredtext As String = ""
        Dim strimgpath As String = ""
        Dim strtypeand_qid As String = ""
        Dim strtmpansind As String = ""
        Dim intqid, shvalue As Integer
        Dim strtmpdocpath As String
        Dim strexampath As String = App_path() & "\results"
        ' Named like the other reports, with _incoransques_ in the middle.
        strtmpdocpath = gstrcname & "_incoransques_" & DateTime.Now.ToString("HHmmss") & ".pdf"
        Dim doc As New Document(PageSize.A4, 10, 10, 10, 0)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New FileStream(strexampath & "\" & strtmpdocpath, FileMode.Create))
        doc.Open()
        ocom = New OleDb.OleDbCommand("select * from Questions order by Qid", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            strselanstexts = ""
            strquesthtml = ""
            strtmpansind = ""
            ' Reset per question so an unmatched type keeps 0 and is left out.
            shvalue = 0
            strsubqtype = ""
            intqid = ocomreader("QId")
            strquestext = ocomreader("QName")
            strquestnameexc = ocomreader("QName")
            strquesthtml = ocomreader("QName")
            strquestext = intqid & "." & strquestext
            strqtype = ocomreader("QType")
            strsubqtype = ocomreader("Subqtype")
            strexhibitname = ocomreader("ExhibitPath")
            strquestexpln = ocomreader("Expln")
            strquestnameinc = ocomreader("Expln")
            strquestexpln = "Explanation: " & strquestexpln
            If check_qid_existsin_questids(intqid) Then
                'to fetch answer text to be displayed with the question
                If strqtype = "S" Or strqtype = "M" Then
                    strselanstexts = functo_fetchansforqid(intqid)
                ElseIf strqtype = "PDF" Then
                    strselanstexts = functoretanswerfor_pdfques(intqid)
                ElseIf strqtype = "FB1" Then
                    ' Here the FB1 marker is replaced in the first type switch, before any text is
                    ' used, with the same effect as in the other reports.
                    strquestext = Replace(strquestext, "********", "________")
                    strselanstexts = functo_fetchansforFB1(intqid)
                End If
                strtypeand_qid = strqtype & "#" & intqid
                'to fetch correctly answered answers of all which were attempted
                If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "PDF" Then
                    strcoransweredtext = fetchcoransforques(intqid)
                ElseIf strqtype = "FB1" Then
                    strcoransweredtext = fetchcoransforFB1ques(intqid)
                End If
                strcoransweredtext = "Correct Answer: " & strcoransweredtext
                'to display selected answer with the questgion for reference when run on review questions
                If strqtype = "S" Then
                    strans = fetchansidanssel_fors(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forS(intqid)
                ElseIf strqtype = "M" Then
                    strans = fetchansidanssel_forM(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forM(intqid)
                ElseIf strqtype = "PDF" Or strqtype = "HT" Then
                    If strsubqtype = "S" Then
                        strans = fetchansidanssel_fors(intqid)
                        strans = "Answer Selected: " & strans
                        shvalue = functoret_ansselected_forS(intqid)
                    ElseIf strsubqtype = "M" Then
                        strans = fetchansidanssel_forM(intqid)
                        strans = "Answer Selected: " & strans
                        shvalue = functoret_ansselected_forM(intqid)
                    End If
                ElseIf strqtype = "FB1" Then
                    strans = fetchansidanssel_forFB1(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forFB1(intqid)
                ElseIf strqtype = "DT2" Then
                    ' DT2 is graded but gets no selection text.
                    shvalue = functoret_ansselected_forDT2(intqid)
                End If
                'to fetch all the incorrectly answered questions
                If shvalue = 2 Then
                    Try
                        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Then
                            procto_addtodocument(strquestext, "t", doc)
                            If strexhibitname <> "NA" Then
                                strexhibitname = App_path() & "\" & strexhibitname
                                procto_addtodocument(strexhibitname, "i", doc)
                            End If
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            If strqtype = "S" Or strqtype = "M" Then
                                Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "a")
                                frm.ShowDialog()
                                strimgpath = App_path() & "\results\img_mcsa.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                                procto_addtodocument(strcoransweredtext, "t", doc)
                            ElseIf strqtype = "FB1" Then
                                procto_addtodocument(strselanstexts, "t", doc)
                            End If
                            procto_addtodocument(strans, "t", doc)
                            procto_addtodocument(strquestexpln, "t", doc)
                        ElseIf strqtype = "PDF" Then
                            strimgpath = ""
                            strtmpansind = intqid & "."
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestnameexc, "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_pdfques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            procto_addtodocument(strselanstexts, "t", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                            procto_addtodocument(strans, "t", doc)
                            If strquestnameinc <> "NA" Then
                                strimgpath = ""
                                procto_addtodocument("Explanation", "t", doc)
                                Dim frm1 As New frmcaptureimage(strtypeand_qid, strquestnameinc, "q")
                                frm1.ShowDialog()
                                strimgpath = App_path() & "\results\img_pdfques.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                            Else
                                procto_addtodocument("Explanation:NA", "t", doc)
                            End If
                        ElseIf strqtype = "HT" Then
                            strimgpath = ""
                            strtmpansind = intqid & "."
                            procto_addtodocument(strtmpansind, "t", doc)
                            fetch_htmlques(strquesthtml)
                            Dim frm As New frmcaptureimage(strtypeand_qid, "testexpln.html", "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            proctofetch_htmlans(intqid)
                            strimgpath = ""
                            Dim frm1 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "a")
                            frm1.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlans.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                            procto_addtodocument(strans, "t", doc)
                            If strquestnameinc <> "NA" Then
                                strimgpath = ""
                                procto_addtodocument("Explanation:", "t", doc)
                                fetch_htmlques(strquestnameinc)
                                Dim frm2 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "e")
                                frm2.ShowDialog()
                                strimgpath = App_path() & "\results\img_htmlquesexpln.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                            Else
                                procto_addtodocument("Explanation:NA", "t", doc)
                            End If
                        ElseIf strqtype = "DT2" Then
                            procto_addtodocument(strquestext, "t", doc)
                            If strexhibitname <> "NA" Then
                                strexhibitname = App_path() & "\" & strexhibitname
                                procto_addtodocument(strexhibitname, "i", doc)
                            End If
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answer Selected:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frmas As New frmcaptureimage(strtypeand_qid, strquestext, "as")
                            frmas.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Correct Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frmca As New frmcaptureimage(strtypeand_qid, strquestext, "ca")
                            frmca.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strquestexpln, "t", doc)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Loop
        ' Finishing and cleanup as in the other reports.
        doc.Close()
        ocomreader.Close()
        Dim strsavedloc As String = App_path() & "\results\" & strtmpdocpath
        MsgBox("PDF document created successfully, and" & vbNewLine & _
                "document is saved in the following location" & vbNewLine & strsavedloc, MsgBoxStyle.Information, "PDF document")
        Call procto_delete_allfiles()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same layout as the other reports, but keeps questions graded 0, the value the load-time
    ''' count treats as unanswered.
    ''' </summary>
    Private Sub proctofetch_unansques()
        'to fetch all unanswered questions questions
        Me.Cursor = Cursors.WaitCursor
        Dim strquestext As String = ""
        Dim strquestnameexc, strquestnameinc As String
        Dim strquestexpln As String = ""
        Dim strquesthtml As String = ""
        Dim strqtype As String
        Dim strexhibitname As String = ""
        Dim ocom As OleDb.OleDbCommand
        Dim ocomreader As OleDb.OleDbDataReader
        Dim strselanstexts As String = ""
        Dim strans As String = ""
        Dim strcoransweredtext As String = ""
        Dim strimgpath As String = ""
        Dim strtypeand_qid As String = ""
        Dim strtmpansind As String = ""
        Dim intqid, shvalue As Integer
        Dim strtmpdocpath As String
        Dim strexampath As String = App_path() & "\results"
        ' Named like the other reports, with _unansques_ in the middle.
        strtmpdocpath = gstrcname & "_unansques_" & DateTime.Now.ToString("HHmmss") & ".pdf"
        Dim doc As New Document(PageSize.A4, 10, 10, 10, 0)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New FileStream(strexampath & "\" & strtmpdocpath, FileMode.Create))
        doc.Open()
        ocom = New OleDb.OleDbCommand("select * from Questions order by Qid", con)
        ocomreader = ocom.ExecuteReader
        Do While ocomreader.Read
            strselanstexts = ""
            strquesthtml = ""
            strtmpansind = ""
            strsubqtype = ""
            intqid = ocomreader("QId")
            strquestext = ocomreader("QName")
            strquestnameexc = ocomreader("QName")
            strquesthtml = ocomreader("QName")
            strquestext = intqid & "." & strquestext
            strqtype = ocomreader("QType")
            strsubqtype = ocomreader("Subqtype")
            strexhibitname = ocomreader("ExhibitPath")
            strquestexpln = ocomreader("Expln")
            strquestnameinc = ocomreader("Expln")
            strquestexpln = "Explanation: " & strquestexpln
            If check_qid_existsin_questids(intqid) Then
                'to fetch answer text to be displayed with the question
                If strqtype = "S" Or strqtype = "M" Then
                    strselanstexts = functo_fetchansforqid(intqid)
                ElseIf strqtype = "PDF" Then
                    strselanstexts = functoretanswerfor_pdfques(intqid)
                ElseIf strqtype = "FB1" Then
                    ' Blank marker replaced before the answer lists are fetched.
                    strquestext = Replace(strquestext, "********", "________")
                    strselanstexts = functo_fetchansforFB1(intqid)
                End If
                strtypeand_qid = strqtype & "#" & intqid
                'to fetch correctly answered answers of all which were attempted
                If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "PDF" Then
                    strcoransweredtext = fetchcoransforques(intqid)
                ElseIf strqtype = "FB1" Then
                    strquestext = Replace(strquestext, "********", "________")
                    strcoransweredtext = fetchcoransforFB1ques(intqid)
                End If
                strcoransweredtext = "Correct Answer: " & strcoransweredtext
                'to display selected answer with the questgion for reference when run on review questions
                If strqtype = "S" Then
                    strans = fetchansidanssel_fors(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forS(intqid)
                ElseIf strqtype = "M" Then
                    strans = fetchansidanssel_forM(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forM(intqid)
                ElseIf strqtype = "PDF" Or strqtype = "HT" Then
                    If strsubqtype = "S" Then
                        strans = fetchansidanssel_fors(intqid)
                        strans = "Answer Selected: " & strans
                        shvalue = functoret_ansselected_forS(intqid)
                    ElseIf strsubqtype = "M" Then
                        strans = fetchansidanssel_forM(intqid)
                        strans = "Answer Selected: " & strans
                        shvalue = functoret_ansselected_forM(intqid)
                    End If
                ElseIf strqtype = "FB1" Then
                    strans = fetchansidanssel_forFB1(intqid)
                    strans = "Answer Selected: " & strans
                    shvalue = functoret_ansselected_forFB1(intqid)
                ElseIf strqtype = "DT2" Then
                    ' DT2 is graded but gets no selection text.
                    shvalue = functoret_ansselected_forDT2(intqid)
                End If

                'to fetch all the unanswered questions
                If shvalue = 0 Then
                    Try
                        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Then
                            procto_addtodocument(strquestext, "t", doc)
                            If strexhibitname <> "NA" Then
                                strexhibitname = App_path() & "\" & strexhibitname
                                procto_addtodocument(strexhibitname, "i", doc)
                            End If
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)

                            If strqtype = "S" Or strqtype = "M" Then
                                Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "a")
                                frm.ShowDialog()
                                strimgpath = App_path() & "\results\img_mcsa.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                                procto_addtodocument(strcoransweredtext, "t", doc)
                            ElseIf strqtype = "FB1" Then
                                procto_addtodocument(strselanstexts, "t", doc)
                            End If
                            procto_addtodocument(strans, "t", doc)
                            procto_addtodocument(strquestexpln, "t", doc)
                        ElseIf strqtype = "PDF" Then
                            strimgpath = ""
                            strtmpansind = intqid & "."
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestnameexc, "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_pdfques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            procto_addtodocument(strselanstexts, "t", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                            procto_addtodocument(strans, "t", doc)
                            If strquestnameinc <> "NA" Then
                                strimgpath = ""
                                procto_addtodocument("Explanation", "t", doc)
                                Dim frm1 As New frmcaptureimage(strtypeand_qid, strquestnameinc, "q")
                                frm1.ShowDialog()
                                strimgpath = App_path() & "\results\img_pdfques.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                            Else
                                procto_addtodocument("Explanation:NA", "t", doc)
                            End If

                        ElseIf strqtype = "HT" Then
                            strimgpath = ""
                            strtmpansind = intqid & "."
                            procto_addtodocument(strtmpansind, "t", doc)
                            fetch_htmlques(strquesthtml)
                            Dim frm As New frmcaptureimage(strtypeand_qid, "testexpln.html", "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            proctofetch_htmlans(intqid)
                            strimgpath = ""
                            Dim frm1 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "a")
                            frm1.ShowDialog()
                            strimgpath = App_path() & "\results\img_htmlans.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strcoransweredtext, "t", doc)
                            procto_addtodocument(strans, "t", doc)
                            If strquestnameinc <> "NA" Then
                                strimgpath = ""
                                procto_addtodocument("Explanation:", "t", doc)
                                fetch_htmlques(strquestnameinc)
                                Dim frm2 As New frmcaptureimage(strtypeand_qid, "testexpln.html", "e")
                                frm2.ShowDialog()
                                strimgpath = App_path() & "\results\img_htmlquesexpln.jpg"
                                procto_addtodocument(strimgpath, "i", doc)
                            Else
                                procto_addtodocument("Explanation:NA", "t", doc)
                            End If
                        ElseIf strqtype = "DT2" Then
                            procto_addtodocument(strquestext, "t", doc)
                            If strexhibitname <> "NA" Then
                                strexhibitname = App_path() & "\" & strexhibitname
                                procto_addtodocument(strexhibitname, "i", doc)
                            End If
                            Dim frm As New frmcaptureimage(strtypeand_qid, strquestext, "q")
                            frm.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Answer Selected:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frmas As New frmcaptureimage(strtypeand_qid, strquestext, "as")
                            frmas.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            strtmpansind = "Correct Answers:"
                            procto_addtodocument(strtmpansind, "t", doc)
                            Dim frmca As New frmcaptureimage(strtypeand_qid, strquestext, "ca")
                            frmca.ShowDialog()
                            strimgpath = App_path() & "\results\img_dt2ques.jpg"
                            procto_addtodocument(strimgpath, "i", doc)
                            procto_addtodocument(strquestexpln, "t", doc)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Loop
        ' Finishing and cleanup as in the other reports.
        doc.Close()
        ocomreader.Close()
        Dim strsavedloc As String = App_path() & "\results\" & strtmpdocpath
        MsgBox("PDF document created successfully, and" & vbNewLine & _
                "document is saved in the following location" & vbNewLine & strsavedloc, MsgBoxStyle.Information, "PDF document")
        Call procto_delete_allfiles()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Merges HTML markup into the template from results and writes the result to testexpln.html in
    ''' the application folder, the file name later given to frmcaptureimage. The content is written
    ''' only if testexpln.html already exists, so without it the dialog gets nothing new.
    ''' </summary>
    Private Sub fetch_htmlques(ByVal strtmphtques As String)
        'procedure to fetch html type questions
        Dim strtmpfilecontent, strhtmlstring, strcombined As String
        strtmpfilecontent = ""
        strhtmlstring = ""
        strcombined = ""
        ' The template must already exist; procto_createfile writes it at load and FormClosing
        ' deletes it when the user closes the form.
        strtmpfilecontent = System.IO.File.ReadAllText(App_path() & "\results\htmltopdf.txt")
        strhtmlstring = strtmpfilecontent.Replace("<ques></ques>", strtmphtques)
        Dim strhtmlpath As String = App_path() & "\testexpln.html"
        If System.IO.File.Exists(strhtmlpath) Then
            System.IO.File.WriteAllText(strhtmlpath, "")
            Dim objWriter1 As New System.IO.StreamWriter(strhtmlpath)
            objWriter1.Write("")
            objWriter1.Write(strhtmlstring)
            objWriter1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Works like fetch_htmlques, but the content is the answer table built by
    ''' fetchanswerforhtmltypeques, so it replaces the question markup in testexpln.html.
    ''' </summary>
    Private Sub proctofetch_htmlans(ByVal inthtqid As Integer)
        'procedure to fetch answers of html type questions
        Dim strtmpfilecontent, strhtmlstring, strcombined As String
        Dim strhtmlstans As String
        strtmpfilecontent = ""
        strhtmlstring = ""
        strcombined = ""
        strhtmlstans = fetchanswerforhtmltypeques(inthtqid)
        strtmpfilecontent = System.IO.File.ReadAllText(App_path() & "\results\htmltopdf.txt")
        strhtmlstring = strtmpfilecontent.Replace("<ques></ques>", strhtmlstans)
        Dim strhtmlpath As String = App_path() & "\testexpln.html"
        If System.IO.File.Exists(strhtmlpath) Then
            System.IO.File.WriteAllText(strhtmlpath, "")
            Dim objWriter1 As New System.IO.StreamWriter(strhtmlpath)
            objWriter1.Write("")
            objWriter1.Write(strhtmlstring)
            objWriter1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Wraps the answer rows in a nested table with class table1 inside a row of the template's
    ''' outer table, where the placeholder sits.
    ''' </summary>
    Private Function fetchanswerforhtmltypeques(ByVal inthtqid As Integer) As String
        Dim strretrecans, strintind, strletttmp As String
        Dim strtablestart As String
        Dim strtableend As String
        Dim strfinaltable As String
        strintind = ""
        strretrecans = ""
        strletttmp = ""
        strtablestart = "<tr><td><table class=""table1"">" + ControlChars.CrLf
        strtableend = "</table></td></tr>"
        strfinaltable = functoretanstagforprevresmode(inthtqid)
        Return strtablestart & strfinaltable & strtableend
    End Function
    ''' <summary>
    ''' Returns one answer as letter, period and text for the given index, or an empty string when
    ''' no row matches. Paragraph tags become spaces so the text fits inside a label, and doubled
    ''' quotes are collapsed. Example: index 1 stored with paragraph tags around Yes gives A. Yes
    ''' followed by a space.
    ''' </summary>
    Private Function functoret_answerforques(ByVal intqid As Integer, ByVal intind As Integer) As String
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim strans As String
        Dim strretans As String = ""
        ocom = New OleDb.OleDbCommand("select * from Answers where Qid=" & intqid & " and Index=" & intind, con)
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            ocomreader.Read()
            ' The first column is taken as the stored index and overwrites the parameter before it
            ' is turned into a letter.
            intind = ocomreader(0)
            strans = proctoconvert_numtoletter(intind)
            strretans = ocomreader("Answer")
            strretans = Replace(strretans, "<P>", " ")
            strretans = Replace(strretans, "</P>", " ")
            strretans = replace_doublequotes(strretans)
            strretans = strans & "." & strretans
        End If
        ocomreader.Close()
        Return strretans
    End Function
    ''' <summary>
    ''' Builds the answer rows for an HTML question, walking indices from 1 to the number of Answers
    ''' rows, so the indices are expected to run from 1 without gaps. A correct answer is drawn
    ''' green and checked whether or not it was selected, a selected wrong answer red and unchecked,
    ''' and the rest plain. Each row is followed by a spacer row of two empty cells and then an
    ''' opening row tag.
    ''' </summary>
    Private Function functoretanstagforprevresmode(ByVal intqid As Integer) As String
        Dim shselansind, shtotanscount, i As Integer
        Dim strhtmlcontstr As String
        Dim strtmpanstagdata As String
        Dim chktmpcorans As Boolean
        Dim strtmpanstext As String
        strhtmlcontstr = ""
        strtmpanstagdata = ""
        ' Each index below costs three more queries: correctness, selection and text.
        shtotanscount = functoretanscount(intqid)
        For i = 1 To shtotanscount
            chktmpcorans = checkcorans_ind(i, intqid)
            shselansind = dispans_selectedforsandm(i, intqid)
            strtmpanstext = functoret_answerforques(intqid, i)
            ' dispans_selectedforsandm returns the index itself when it was selected and 0
            ' otherwise, so equality means the candidate chose this answer.
            If shselansind = i Then
                If chktmpcorans Then
                    strhtmlcontstr = functoretanstagforresmode(i, "ca", strtmpanstext)
                    strtmpanstagdata = strtmpanstagdata + "<tr>" + ControlChars.CrLf + strhtmlcontstr + "</tr>" + ControlChars.CrLf + "<tr><td><br/></td><td><br/></td></tr>" + "<tr>" + ControlChars.CrLf
                Else
                    strhtmlcontstr = functoretanstagforresmode(i, "y", strtmpanstext)
                    strtmpanstagdata = strtmpanstagdata + "<tr>" + ControlChars.CrLf + strhtmlcontstr + "</tr>" + ControlChars.CrLf + "<tr><td><br/></td><td><br/></td></tr>" + "<tr>" + ControlChars.CrLf
                End If
            Else
                ' An unselected correct answer still gets the green checked cell, so the table
                ' always shows the full correct set.
                If chktmpcorans Then
                    strhtmlcontstr = functoretanstagforresmode(i, "ca", strtmpanstext)
                    strtmpanstagdata = strtmpanstagdata + "<tr>" + ControlChars.CrLf + strhtmlcontstr + "</tr>" + ControlChars.CrLf + "<tr><td><br/></td><td><br/></td></tr>" + "<tr>" + ControlChars.CrLf
                Else
                    ' Neither selected nor correct, so the cell is plain and unchecked.
                    strhtmlcontstr = functoretanstagforresmode(i, "n", strtmpanstext)
                    strtmpanstagdata = strtmpanstagdata + "<tr>" + ControlChars.CrLf + strhtmlcontstr + "</tr>" + ControlChars.CrLf + "<tr><td><br/></td><td><br/></td></tr>" + "<tr>" + ControlChars.CrLf
                End If
            End If
        Next i
        Return strtmpanstagdata
    End Function
    ''' <summary>
    ''' True when the answer at this index is flagged correct; false when it is not or no such row
    ''' exists, because the Boolean stays at its default.
    ''' </summary>
    Private Function checkcorans_ind(ByVal intansind As Integer, ByVal intqid As Integer) As Boolean
        Dim ocom As New OleDb.OleDbCommand("select CorrectAns from Answers where Index=" & intansind & " and Qid=" & intqid, con)
        Dim ocomreader As OleDb.OleDbDataReader
        Dim chkcorans As Boolean
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            ocomreader.Read()
            chkcorans = ocomreader(0)
        End If
        ocomreader.Close()
        Return chkcorans
    End Function
    ''' <summary>
    ''' Counts the Answers rows for the question by reading them all; 0 when there are none.
    ''' </summary>
    Private Function functoretanscount(ByVal intqid As Integer) As Integer
        Dim ocomreader As OleDb.OleDbDataReader
        Dim ocom As OleDb.OleDbCommand
        Dim shanscount As Integer = 0
        ocom = New OleDb.OleDbCommand("select * from Answers where Qid=" & intqid, con)
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            Do While ocomreader.Read()
                shanscount = shanscount + 1
            Loop
        End If
        ocomreader.Close()
        Return shanscount
    End Function
    ''' <summary>
    ''' Returns the index when AnsSelected holds that answer for the question, otherwise 0, the
    ''' Integer default; an index of 0 therefore cannot be told apart from no selection.
    ''' </summary>
    Private Function dispans_selectedforsandm(ByVal intansind As Integer, ByVal intqid As Integer) As Integer
        Dim ocom As New OleDb.OleDbCommand("select * from AnsSelected where Qid=" & intqid & " and Answer=" & intansind, con)
        Dim ocomreader As OleDb.OleDbDataReader
        Dim intansselect As Integer
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            ocomreader.Read()
            intansselect = ocomreader("Answer")
        End If
        ocomreader.Close()
        Return intansselect
    End Function
    ''' <summary>
    ''' Returns one table cell for answer i: code y gives a red unchecked control, ca a light green
    ''' checked one, n a plain unchecked one. The control is a radio button when strsubqtype is S
    ''' and a checkbox when it is M; any other subtype or code yields an empty string. Every control
    ''' shares the name ans and carries i as its value.
    ''' </summary>
    Private Function functoretanstagforresmode(ByVal i As Integer, ByVal stranscor As String, ByVal strtxtans As String) As String
        Dim strhtmlstr As String = ""
        If stranscor = "y" Then
            If strsubqtype = "S" Then
                'in review mode set html code for radio btn and label control within tds
                strhtmlstr = "<td bgcolor=""#FF6A6A""><input type=""radio"" name=""ans"" value=""" & i & """ id=""off"" onclick = ""get_radio_value()""/>" + "<label>" + strtxtans + "</label></td>"
            ElseIf strsubqtype = "M" Then
                strhtmlstr = "<td bgcolor=""#FF6A6A""><input type=""checkbox"" name=""ans"" value=""" & i & """ id=""off"" onclick = ""get_radio_value()""/>" + "<label>" + strtxtans + "</label></td>"
            End If
        ElseIf stranscor = "ca" Then
            If strsubqtype = "S" Then
                strhtmlstr = "<td bgcolor=""#90EE90""><input type=""radio"" name=""ans"" value=""" & i & """ checked=""checked"" id=""on"" onclick = ""get_radio_value()""/>" + "<label>" + strtxtans + "</label></td>"
            ElseIf strsubqtype = "M" Then
                strhtmlstr = "<td bgcolor=""#90EE90""><input type=""checkbox"" name=""ans"" value=""" & i & """ checked=""checked"" id=""on"" onclick = ""get_radio_value()""/>" + "<label>" + strtxtans + "</label></td>"
            End If
        ElseIf stranscor = "n" Then
            If strsubqtype = "S" Then
                strhtmlstr = "<td><input type=""radio"" name=""ans"" value=""" & i & """ id=""off"" onclick = ""get_radio_value()"" />" + "<label>" + strtxtans + "</label></td>"
            ElseIf strsubqtype = "M" Then
                strhtmlstr = "<td><input type=""checkbox"" name=""ans"" value=""" & i & """ id=""off"" onclick = ""get_radio_value()"" />" + "<label>" + strtxtans + "</label></td>"
            End If
        End If
        Return strhtmlstr
    End Function
    ''' <summary>
    ''' Collapses each pair of double quotes into one, so two quote characters around a word become
    ''' single quote characters.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strtmprep As String = """" + """"
        Dim strtmpreplby As String = """"
        strtmpstring = Replace(strtmpstring, strtmprep, strtmpreplby)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Both branches mark the key as handled, so no typed character reaches the combo box and an
    ''' entry can only be picked from the list.
    ''' </summary>
    Private Sub cboselectquestion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboselectquestion.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Blocks Delete as well, which KeyPress does not receive.
    ''' </summary>
    Private Sub cboselectquestion_KeyDown(sender As Object, e As KeyEventArgs) Handles cboselectquestion.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the report chosen in the combo box. The placeholder [SELECT] and an empty entry do
    ''' nothing. The three filtered reports first check the load-time totals and show a message
    ''' instead of creating an empty PDF; All questions has no such check. Entry texts must match
    ''' exactly, including case.
    ''' </summary>
    Private Sub butcreate_Click(sender As Object, e As EventArgs) Handles butcreate.Click
        If cboselectquestion.SelectedIndex > -1 And cboselectquestion.SelectedItem <> String.Empty And cboselectquestion.SelectedItem <> "[SELECT]" Then
            If cboselectquestion.SelectedItem = "All questions" Then
                Call procto_fetch_allques()
            ElseIf cboselectquestion.SelectedItem = "All correct questions" Then
                If inttotcoransques = 0 Then
                    MsgBox("Correctly answered questions are not available,cant create a document", MsgBoxStyle.Information, "Correct answers")
                    Exit Sub
                Else
                    Call proctofetch_coransques()
                End If
            ElseIf cboselectquestion.SelectedItem = "All Incorrect questions" Then
                If inttotincoransques = 0 Then
                    MsgBox("Incorrectly answered questions are not available,cant create a document", MsgBoxStyle.Information, "Incorrect answers")
                    Exit Sub
                Else
                    Call proctofetch_incorques()
                End If
            ElseIf cboselectquestion.SelectedItem = "All Unanswered questions" Then
                If inttotunansques = 0 Then
                    MsgBox("Unanswered questions are not available,cant create a document", MsgBoxStyle.Information, "Unanswered questions")
                    Exit Sub
                Else
                    Call proctofetch_unansques()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the user closes the form the template file is deleted, and e.Cancel is set back to its
    ''' incoming value, so closing goes ahead. Other close reasons leave the file in place.
    ''' </summary>
    Private Sub frmrevqusreport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim stop_close As Boolean = e.Cancel
        Dim strtmpfilepath As String = ""
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                strtmpfilepath = App_path() & "\results\htmltopdf.txt"
                proctodele_imgfile(strtmpfilepath)
                e.Cancel = stop_close
        End Select
    End Sub
    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Grades every question listed in QuestIds with the type-specific functoret_ansselected_for
    ''' helper and adds it to the correct (1), unanswered (0) or incorrect (2) total. HT and PDF use
    ''' their subtype to pick the S or M grader.
    ''' </summary>
    Private Sub proctofetch_totalques_attempted()
        Dim ocom As New OleDb.OleDbCommand("select * from Questions order by qid", con)
        Dim ocomreader As OleDb.OleDbDataReader
        Dim inttmpqid As Integer
        Dim sanscheck As Integer
        ocomreader = ocom.ExecuteReader
        Dim inttotnumofques As Integer = 0
        Dim strtmpqtype, tmpstrqtypechksubtype As String
        strtmpqtype = ""
        tmpstrqtypechksubtype = ""
        While ocomreader.Read
            inttmpqid = ocomreader(0)
            ' QType is read by position, so it must be the fourth column of Questions.
            strtmpqtype = ocomreader(3)
            tmpstrqtypechksubtype = ocomreader("Subqtype")
            If check_qid_existsin_questids(inttmpqid) Then
                If strtmpqtype = "S" Then
                    sanscheck = functoret_ansselected_forS(inttmpqid)
                ElseIf strtmpqtype = "M" Then
                    sanscheck = functoret_ansselected_forM(inttmpqid)
                ElseIf strtmpqtype = "HT" Or strtmpqtype = "PDF" Then
                    If tmpstrqtypechksubtype = "S" Then
                        sanscheck = functoret_ansselected_forS(inttmpqid)
                    ElseIf tmpstrqtypechksubtype = "M" Then
                        sanscheck = functoret_ansselected_forM(inttmpqid)
                    End If
                ElseIf strtmpqtype = "FB1" Then
                    sanscheck = functoret_ansselected_forFB1(inttmpqid)
                ElseIf strtmpqtype = "DT2" Then
                    sanscheck = functoret_ansselected_forDT2(inttmpqid)
                End If

                ' A grade other than 0, 1 or 2 is not counted in any total.
                If sanscheck = 1 Then
                    inttotcoransques = inttotcoransques + 1
                ElseIf sanscheck = 0 Then
                    inttotunansques = inttotunansques + 1
                ElseIf sanscheck = 2 Then
                    inttotincoransques = inttotincoransques + 1
                End If
            End If
        End While
        ocomreader.Close()
    End Sub
    ''' <summary>
    ''' True if QuestIds has at least one row for the Qid; this list decides which questions the
    ''' totals and reports include.
    ''' </summary>
    Private Function check_qid_existsin_questids(ByVal inttmpqid As Integer) As Boolean
        Dim ocom As New OleDb.OleDbCommand("select * from QuestIds where QId = " & inttmpqid, con)
        Dim ocomreader As OleDb.OleDbDataReader
        Dim blnchkrowexists As Boolean
        ocomreader = ocom.ExecuteReader
        If ocomreader.HasRows Then
            blnchkrowexists = True
        End If
        ocomreader.Close()
        Return blnchkrowexists
    End Function
End Class
