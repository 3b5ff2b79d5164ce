' Repaints the exam form's question and answer controls for a dark theme. When results are open or
' the review button was clicked, it also colours each answer to show whether it was right, reading
' answer data over the OleDb connection con for the current question gintqid.
' changefrom_whitetoblack is the entry point: it turns the panels black, branches on strQuestType,
' and hands PDF questions to changefrom_whitetoblackforpdfques, which branches on strsubquestype.
' The marking helpers run after the black reset, so their PaleGreen (right) and 255,106,106 red
' (wrong) marks overwrite it instead of being wiped. The helpers tie rows to control arrays purely
' by read order, so the nth row colours the nth label, radio button, check box or text box. State
' shared across methods is gintqid, scsubqid, the question type strings and the two mode flags
' gblnResOpen and gblnrevbutclk.
Imports System.Data.OleDb

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks the answer labels the candidate selected for a PDF-based question. Each Answers row is
    ''' tested against AnsSelected through its Index value, and lblmcsaans is addressed by the row's
    ''' position in Index order.
    ''' </summary>
    Private Sub checkfor_pdftypequesans_forcolorchange()
        Dim comAns As New OleDbCommand("SELECT Answer,Index FROM Answers WHERE Qid=" & gintqid & " order by Index", con)
        Dim rdoAns As OleDbDataReader = comAns.ExecuteReader()
        Dim rdoAnsSel As OleDbDataReader
        Dim intindex As Integer
        While rdoAns.Read
            ' An answer counts as selected when any AnsSelected row for this question stores this
            ' answer's Index in its Answer column; the count only needs to be non-zero.
            comAns = New OleDbCommand("Select count(*) from AnsSelected WHERE QId = " & gintqid & " And Answer = " & rdoAns(1), con)
            rdoAnsSel = comAns.ExecuteReader
            rdoAnsSel.Read()
            If rdoAnsSel(0) <> 0 Then
                ' In result mode, the colour depends on strsubquestype: single-answer PDF
                ' questions compare against the first correct Index, and multiple-answer ones test
                ' membership among the correct Indexes.
                If gblnResOpen Then
                    If strsubquestype = "S" Then
                        If checksingtypeansin_resmode(CInt(rdoAns(1))) = False Then
                            lblmcsaans(intindex).BackColor = Color.FromArgb(255, 106, 106)
                        Else
                            lblmcsaans(intindex).BackColor = Color.PaleGreen
                        End If
                    ElseIf strsubquestype = "M" Then
                        If checkmultipletypeansin_resmode(CInt(rdoAns(1))) = False Then
                            lblmcsaans(intindex).BackColor = Color.FromArgb(255, 106, 106)
                        Else
                            lblmcsaans(intindex).BackColor = Color.PaleGreen
                        End If
                    End If
                End If
                ' In review mode every selected answer ends up red, overriding any green set just
                ' above when both flags are on.
                If gblnrevbutclk = True Then lblmcsaans(intindex).BackColor = Color.FromArgb(255, 106, 106)
            End If
            rdoAnsSel.Close()
            ' The label position advances for every Answers row, selected or not, so positions
            ' stay aligned with Index order. For example, with Indexes 1, 2 and 5, the answer with
            ' Index 5 colours lblmcsaans(2).
            intindex += 1
        End While
        rdoAns.Close()

    End Sub
    ''' <summary>
    ''' Switches the current question's display to white-on-black. The appearance reset comes first,
    ''' and the right/wrong colouring follows, so the colouring is not lost.
    ''' </summary>
    Private Sub changefrom_whitetoblack()
        panelques.BackColor = Color.Black
        panelansoption.BackColor = Color.Black
        ' The string records the colour scheme now in use for other parts of the form; only its
        ' assignment is shown here.
        gstrfontcolor = "black"
        Select Case strQuestType
            Case "S"
                lblmcsaques.ForeColor = Color.White
                For intindex As Integer = 0 To UBound(rdomcsa)
                    rdomcsa(intindex).ForeColor = Color.White
                    rdomcsa(intindex).BackColor = Color.Black
                    lblmcsaans(intindex).BackColor = Color.Black
                    lblmcsaans(intindex).ForeColor = Color.White
                Next intindex
                If lblexplnrev IsNot Nothing Then
                    lblexplnrev.BackColor = Color.Black : lblexplnrev.ForeColor = Color.White
                End If
                ' For single-answer questions, selected answers are marked in every mode. The
                ' marking itself changes colours only when a result or review flag is set, and
                ' show_singletypeans then highlights the correct choice.
                checkfor_singleandmultipletypeans_forcolorchange()
                If gblnrevbutclk = True Or gblnResOpen = True Then show_singletypeans()
            Case "M"
                lblmcsaques.ForeColor = Color.White
                For intindex As Integer = 0 To UBound(chkmcma)
                    chkmcma(intindex).ForeColor = Color.White : chkmcma(intindex).BackColor = Color.Black
                    lblmcsaans(intindex).BackColor = Color.Black : lblmcsaans(intindex).ForeColor = Color.White
                Next intindex
                If lblexplnrev IsNot Nothing Then
                    lblexplnrev.BackColor = Color.Black : lblexplnrev.ForeColor = Color.White
                End If
                ' For multiple-answer questions, marking and showing the correct answers happen
                ' only in review or result mode.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_singleandmultipletypeans_forcolorchange()
                    show_multipletypeans()
                End If
            Case "TL"
                lblselquesnum.BackColor = Color.Black : lblselquesnum.ForeColor = Color.White
                lbltestletquesdes.BackColor = Color.Black : lbltestletquesdes.ForeColor = Color.White
                lbltestletques.BackColor = Color.Black : lbltestletques.ForeColor = Color.White
                lbltestsimsubques.BackColor = Color.Black : lbltestsimsubques.ForeColor = Color.White
                ' Testlet options are inverted according to the sub-question type, radio buttons
                ' for "S" and check boxes for "M", leaving the other array untouched.
                If subqtype = "S" Then
                    For intindex2 As Integer = 0 To UBound(rdotestsim)
                        rdotestsim(intindex2).ForeColor = Color.White
                        rdotestsim(intindex2).BackColor = Color.Black
                    Next intindex2
                ElseIf subqtype = "M" Then
                    For intindex2 As Integer = 0 To UBound(chktestsim)
                        chktestsim(intindex2).ForeColor = Color.White
                        chktestsim(intindex2).BackColor = Color.Black
                    Next intindex2
                End If
                ' In review or result mode, the options are first reset to dim grey. The selected
                ' ones are then turned red or green, and finally the correct ones are ticked and
                ' turned green.
                If gblnResOpen = True Or gblnrevbutclk = True Then
                    If subqtype = "S" Then
                        For intindex2 As Integer = 0 To UBound(rdotestsim)
                            rdotestsim(intindex2).ForeColor = Color.White
                            rdotestsim(intindex2).BackColor = Color.DimGray
                        Next intindex2
                        checkfor_testletansforsingletypeques_colorchange()
                    ElseIf subqtype = "M" Then
                        For intindex2 As Integer = 0 To UBound(chktestsim)
                            chktestsim(intindex2).ForeColor = Color.White
                            chktestsim(intindex2).BackColor = Color.DimGray
                        Next intindex2
                        checkfor_testletansformultipletypeques_colorchange()
                    End If
                    show_testlettypequesans()
                End If
            Case "DT1"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
            Case "DT2"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
                ' In single-line If syntax, both statements after the colon belong to the inner
                ' Then. So lblcoransrev is inverted only when the drag-and-drop answer check
                ' returns False.
                If gblnrevbutclk = True Or gblnResOpen = True Then If checkansfor_dragdroptype2ques() = False Then lblcoransrev.ForeColor = Color.White : lblcoransrev.BackColor = Color.Black
            Case "DT3"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
                If gblnrevbutclk = True Or gblnResOpen = True Then If checkansfor_dragdroptype3ques() = False Then lblcoransrev.ForeColor = Color.White : lblcoransrev.BackColor = Color.Black
            Case "SIM"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
            Case "SML"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
            Case "SIM1"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
            Case "HS"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
                If gblnrevbutclk = True Or gblnResOpen = True Then If check_hstypequesans() = False Then lblcoransrev.ForeColor = Color.White : lblcoransrev.BackColor = Color.Black
            Case "FB1"
                ' Fill-in-the-blank question labels go white-on-black, but the answer boxes are
                ' kept black-on-white so typed text stays readable.
                For intindex As Integer = 0 To UBound(lblfilltypeques)
                    lblfilltypeques(intindex).ForeColor = Color.White : lblfilltypeques(intindex).BackColor = Color.Black
                Next intindex
                For intindex1 As Integer = 0 To UBound(txtfillans)
                    txtfillans(intindex1).ForeColor = Color.Black
                    txtfillans(intindex1).BackColor = Color.White
                Next intindex1
                ' In review or result mode, each answer box is first coloured right or wrong.
                ' Then, if the overall check fails, the correct-answer labels are inverted as
                ' well.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    dispfillinblanktypeansselected_inrevmode()
                    If check_fillinblanktypeans() = False Then
                        lblcoransrev.ForeColor = Color.White : lblcoransrev.BackColor = Color.Black
                        For intindex As Integer = 0 To UBound(lblfilltypeques1)
                            lblfilltypeques1(intindex).ForeColor = Color.White : lblfilltypeques1(intindex).BackColor = Color.Black
                        Next intindex
                    End If
                End If
            Case "HT"
                change_browsercolorto_black()
            Case "PDF"
                changefrom_whitetoblackforpdfques()
        End Select
    End Sub
    ''' <summary>
    ''' Does the dark switch for PDF-based questions, using strsubquestype to choose between the
    ''' radio-button and check-box layouts. It mirrors the "S" and "M" branches of
    ''' changefrom_whitetoblack but uses the PDF marking routine.
    ''' </summary>
    Private Sub changefrom_whitetoblackforpdfques()
        Select Case strsubquestype
            Case "S"
                lblmcsaques.ForeColor = Color.White
                For intindex As Integer = 0 To UBound(rdomcsa)
                    rdomcsa(intindex).ForeColor = Color.White
                    rdomcsa(intindex).BackColor = Color.Black
                    lblmcsaans(intindex).BackColor = Color.Black
                    lblmcsaans(intindex).ForeColor = Color.White
                Next intindex
                ' As in the plain single-answer case, marking runs in every mode, while the
                ' correct PDF answer is shown only in review or result mode.
                checkfor_pdftypequesans_forcolorchange()
                If gblnrevbutclk = True Or gblnResOpen = True Then showsingletypepdfans()
            Case "M"
                lblmcsaques.ForeColor = Color.White
                For intindex As Integer = 0 To UBound(chkmcma)
                    chkmcma(intindex).ForeColor = Color.White : chkmcma(intindex).BackColor = Color.Black
                    lblmcsaans(intindex).BackColor = Color.Black : lblmcsaans(intindex).ForeColor = Color.White
                Next intindex
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_pdftypequesans_forcolorchange()
                    showmultipletypepdfans()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Colours each visible fill-in-the-blank answer box for the current question green or red. It
    ''' compares column 1 of each FillNBlankType1 row with column 2, ignoring case.
    ''' </summary>
    Private Sub dispfillinblanktypeansselected_inrevmode()
        Dim comfill As OleDbCommand, rdofill As OleDbDataReader, scansid As String, strtbxans As String, intindex As Integer

        scansid = "" : strtbxans = ""
        intindex = 0
        ' Rows marked 'NA' or with hidden answer controls are skipped. Ordering by AnsSrNo makes
        ' the nth row line up with txtfillans(n).
        comfill = New OleDbCommand("select * from FillNBlankType1 where QID=" & gintqid & " and AnsSel<>'NA' and AnsCtlVisible=Yes  order by AnsSrNo ", con)
        rdofill = comfill.ExecuteReader
        Do While rdofill.Read
            scansid = CStr(rdofill(1))
            ' A null second column is treated as an empty string, so it matches only an empty
            ' first column.
            strtbxans = IIf(IsDBNull(rdofill(2)), "", rdofill(2))
            ' Both values are upper-cased before comparing, so "Paris" and "paris" count as a
            ' match and the box turns PaleGreen.
            If UCase(scansid) = UCase(strtbxans) Then
                txtfillans(intindex).BackColor = Color.PaleGreen
            Else
                txtfillans(intindex).BackColor = Color.FromArgb(255, 106, 106)
            End If
            intindex += 1
        Loop
        rdofill.Close()
    End Sub
    ''' <summary>
    ''' Ticks and greens the radio button of the correct answer for a single-answer question. It
    ''' finds the correct answer's position by scanning the AnsIds rows for the question until one
    ''' matches the correct Index.
    ''' </summary>
    Private Sub show_singletypeans()
        Dim comAns As New OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & gintqid & " and CorrectAns = yes ", con)
        Dim rdoAns As OleDbDataReader = comAns.ExecuteReader(), rdoAns1 As OleDbDataReader
        Dim intsel As Integer = 0
        While rdoAns.Read
            comAns = New OleDbCommand("select AnsId FROM AnsIds WHERE Qid = " & gintqid, con)
            rdoAns1 = comAns.ExecuteReader
            Do While rdoAns1.Read
                ' intsel counts AnsIds rows read so far, so it is the position of the matching
                ' row. For example, if the rows come back as 7, 3, 9 and the correct Index is 3,
                ' rdomcsa(1) is checked.
                If rdoAns1(0) = rdoAns(0) Then
                    rdomcsa(intsel).Checked = True
                    lblmcsaans(intsel).BackColor = Color.PaleGreen
                    ' Scrolling to the bottom happens only outside result and review mode, and
                    ' only when the option extends below the visible panel height.
                    If gblnResOpen = False And gblnrevbutclk = False Then If rdomcsa(intsel).Top + rdomcsa(intsel).Height > panelques.Height Then panelques.VerticalScroll.Value = panelques.VerticalScroll.Maximum
                    Exit Do
                End If
                intsel += 1
            Loop
            rdoAns1.Close()
            ' Only the first correct Index returned is used; the outer loop stops after one pass.
            Exit While
        End While
        rdoAns.Close()
    End Sub
    ''' <summary>
    ''' Ticks and greens every correct option of a multiple-answer question. All check boxes are
    ''' cleared first, so only the correct ones are left ticked.
    ''' </summary>
    Private Sub show_multipletypeans()
        Dim intsel As Integer
        For intsel = 0 To UBound(chkmcma)
            chkmcma(intsel).CheckState = CheckState.Unchecked
        Next intsel
        Dim comAns As New OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & gintqid & " and CorrectAns = yes ", con)
        Dim rdoAns As OleDbDataReader = comAns.ExecuteReader(), rdoAns1 As OleDbDataReader
        While rdoAns.Read
            ' The position counter restarts for each correct answer, because each one is located
            ' by scanning the AnsIds rows from the start.
            intsel = 0
            comAns = New OleDbCommand("select AnsId FROM AnsIds WHERE Qid = " & gintqid, con)
            rdoAns1 = comAns.ExecuteReader
            Do While rdoAns1.Read
                If rdoAns1(0) = rdoAns(0) Then
                    chkmcma(intsel).CheckState = CheckState.Checked
                    lblmcsaans(intsel).BackColor = Color.PaleGreen
                    If gblnResOpen = False And gblnrevbutclk = False Then If chkmcma(intsel).Top + chkmcma(intsel).Height > panelques.Height Then panelques.VerticalScroll.Value = panelques.VerticalScroll.Maximum
                    Exit Do
                End If
                intsel += 1
            Loop
            rdoAns1.Close()
        End While
        rdoAns.Close()
    End Sub
    ''' <summary>
    ''' Ticks the correct options of the current testlet sub-question, using the Testlet_ScAns rows
    ''' for gintqid and scsubqid in read order as option positions.
    ''' </summary>
    Private Sub show_testlettypequesans()
        Dim comAns As OleDbCommand, rdoAns As OleDbDataReader, intsel As Integer
        intsel = 0
        comAns = New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid, con)
        rdoAns = comAns.ExecuteReader
        Do While rdoAns.Read
            If subqtype = "S" Then
                ' Every option's checked state is set from its CorrectAns flag, so options that
                ' are not correct are explicitly unchecked.
                rdotestsim(intsel).Checked = IIf(rdoAns("CorrectAns") = True, True, False)
                If rdotestsim(intsel).Checked = True Then
                    rdotestsim(intsel).BackColor = Color.PaleGreen
                    If gblnResOpen = False And gblnrevbutclk = False Then If rdotestsim(intsel).Top + rdotestsim(intsel).Height > panelansoption.Height Then panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
                    ' For a single-answer sub-question, the loop stops at the first correct
                    ' option, leaving later options as they are.
                    Exit Do
                End If
            ElseIf subqtype = "M" Then
                chktestsim(intsel).Checked = IIf(rdoAns("CorrectAns") = True, True, False)
                If chktestsim(intsel).Checked = True Then
                    chktestsim(intsel).BackColor = Color.PaleGreen
                    ' For a multiple-answer sub-question, the loop continues through all rows, so
                    ' every correct option is ticked and greened.
                    If gblnResOpen = False And gblnrevbutclk = False Then If chktestsim(intsel).Top + chktestsim(intsel).Height > panelansoption.Height Then panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
                End If
            End If
            intsel += 1
        Loop
        rdoAns.Close()
    End Sub
    ''' <summary>
    ''' Marks selected answers of a plain single- or multiple-answer question. It works like the PDF
    ''' version but reads AnsIds ordered by Index, matches AnsSelected on AnsId, and switches on
    ''' strQuestType.
    ''' </summary>
    Private Sub checkfor_singleandmultipletypeans_forcolorchange()
        Dim comAns As OleDbCommand, rdoAns As OleDbDataReader, intindex As Integer
        comAns = New OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & gintqid & " Order by Index ", con)
        rdoAns = comAns.ExecuteReader
        Dim rdoAnsSel As OleDbDataReader
        While rdoAns.Read
            comAns = New OleDbCommand("Select count(*) from AnsSelected WHERE QId = " & gintqid & " And Answer = " & rdoAns("AnsId"), con)
            rdoAnsSel = comAns.ExecuteReader
            rdoAnsSel.Read()
            ' Unselected answers keep whatever colour they already have; only selected ones are
            ' recoloured.
            If rdoAnsSel(0) <> 0 Then
                If gblnResOpen = True Then
                    If strQuestType = "S" Then
                        If checksingtypeansin_resmode(CInt(rdoAns(0))) = False Then
                            lblmcsaans(intindex).BackColor = Color.FromArgb(255, 106, 106)
                        Else
                            lblmcsaans(intindex).BackColor = Color.PaleGreen
                        End If
                    ElseIf strQuestType = "M" Then
                        If checkmultipletypeansin_resmode(CInt(rdoAns(0))) = False Then
                            lblmcsaans(intindex).BackColor = Color.FromArgb(255, 106, 106)
                        Else
                            lblmcsaans(intindex).BackColor = Color.PaleGreen
                        End If
                    End If
                End If
                If gblnrevbutclk = True Then lblmcsaans(intindex).BackColor = Color.FromArgb(255, 106, 106)
            End If
            rdoAnsSel.Close()
            intindex += 1
        End While
        rdoAns.Close()
    End Sub
    ''' <summary>
    ''' Returns True when anssel equals the Index of the first correct answer the query returns. For
    ''' example, with correct Index 2, an anssel of 2 gives True and 4 gives False.
    ''' </summary>
    Private Function checksingtypeansin_resmode(ByVal anssel As Integer) As Boolean
        Dim comAns As New OleDbCommand("SELECT Index FROM Answers where QId = " & gintqid & " and CorrectAns = yes", con)
        Dim rdoAns As OleDbDataReader = comAns.ExecuteReader()
        rdoAns.Read()
        If rdoAns(0) = anssel Then
            checksingtypeansin_resmode = True
        Else
            checksingtypeansin_resmode = False
        End If
        rdoAns.Close()
    End Function
    ''' <summary>
    ''' Returns True when anssel is the Index of any answer flagged correct for the question, by
    ''' filtering on that Index and checking whether any row comes back.
    ''' </summary>
    Private Function checkmultipletypeansin_resmode(ByVal anssel As Integer) As Boolean
        Dim comAns As New OleDbCommand("SELECT Index FROM Answers where QId = " & gintqid & " and CorrectAns = yes and Index=" & anssel, con)
        Dim rdoAns As OleDbDataReader = comAns.ExecuteReader()
        If rdoAns.HasRows = True Then
            checkmultipletypeansin_resmode = True
        Else
            checkmultipletypeansin_resmode = False
        End If
        rdoAns.Close()
    End Function
    ''' <summary>
    ''' Colours the selected radio buttons of a single-answer testlet sub-question. It walks the
    ''' sub-question's rows in AnsId order and uses each row's position as the rdotestsim index.
    ''' </summary>
    Private Sub checkfor_testletansforsingletypeques_colorchange()
        Dim comQ As OleDbCommand, rdoQ As OleDbDataReader, comAns1 As OleDbCommand, rdoAns1 As OleDbDataReader, rdoAns2 As OleDbDataReader, intindex As Integer
        comQ = New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid = " & scsubqid & " order by AnsId ", con)
        rdoQ = comQ.ExecuteReader
        While rdoQ.Read
            ' rdoQ(0) is the first column of the Testlet_ScAns row and is used as that row's
            ' AnsId. A row counts as selected only when its AnsSel is non-zero.
            comAns1 = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId=" & rdoQ(0) & " and AnsSel<>0", con)
            rdoAns1 = comAns1.ExecuteReader
            If rdoAns1.HasRows() = True Then
                rdoAns1.Read()
                ' The correct answer is taken as the lowest AnsId flagged correct, because of the
                ' ascending sort and a single Read.
                comAns1 = New OleDbCommand("select AnsId from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns=Yes order by AnsId", con)
                rdoAns2 = comAns1.ExecuteReader
                rdoAns2.Read()
                ' The stored AnsSel value is compared directly with that correct AnsId. For
                ' example, AnsSel 4 against correct AnsId 4 gives green, and AnsSel 2 gives red.
                If rdoAns2(0) <> rdoAns1(0) Then
                    rdotestsim(intindex).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    rdotestsim(intindex).BackColor = Color.PaleGreen
                End If
                rdoAns2.Close()
            End If
            rdoAns1.Close()
            ' The position advances for every row, so unselected options are skipped over without
            ' being recoloured.
            intindex += 1
        End While
        rdoQ.Close()
    End Sub
    ''' <summary>
    ''' Does the same selected-answer colouring for multiple-answer testlet sub-questions, applying
    ''' it to the chktestsim check boxes instead of radio buttons.
    ''' </summary>
    Private Sub checkfor_testletansformultipletypeques_colorchange()
        Dim comQ As OleDbCommand, rdoQ As OleDbDataReader, comAns1 As OleDbCommand, rdoAns1 As OleDbDataReader, rdoAns2 As OleDbDataReader, intindex As Integer
        comQ = New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid = " & scsubqid & " order by AnsId ", con)
        rdoQ = comQ.ExecuteReader
        While rdoQ.Read
            comAns1 = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId=" & rdoQ(0) & " and AnsSel<>0", con)
            rdoAns1 = comAns1.ExecuteReader
            If rdoAns1.HasRows() = True Then
                rdoAns1.Read()
                ' Each selected row's AnsSel is compared only with the first correct AnsId in
                ' ascending order.
                comAns1 = New OleDbCommand("select AnsId from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns=Yes order by AnsId", con)
                rdoAns2 = comAns1.ExecuteReader
                rdoAns2.Read()
                If rdoAns2(0) <> rdoAns1(0) Then
                    chktestsim(intindex).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    chktestsim(intindex).BackColor = Color.PaleGreen
                End If
                rdoAns2.Close()
            End If
            rdoAns1.Close()
            intindex += 1
        End While
        rdoQ.Close()
    End Sub
End Class
