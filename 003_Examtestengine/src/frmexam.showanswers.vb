' Shows, resets and navigates answers on the exam form for each question type: single and multiple
' choice, HTML, PDF, fill-in-the-blank, drag-and-drop types 2 and 3, hotspot and testlet. Every
' routine keys its OleDb queries and updates on the current question id gintqid over the shared
' connection con. The routines fill or clear the same control arrays (rdomcsa, chkmcma,
' lblmcsaans, lbldragtype2ans, txtfillans). Reset routines also write selection state back to the
' database, so the stored answers match the cleared screen. The HTML routines set the blnshans,
' blnreset and blnexpln flags before calling append_tofile and display_quesans_inshowans_expln,
' and those two calls read the flags. Moving to the previous question records the time, the
' bookmark and the table updates before removing the controls and loading the earlier question.
Imports System.Data.OleDb

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    '****************************************************
    '       Subroutines for Single and Multiple Type Exam
    '****************************************************
    '****************************************************
    '   Sub Name    :- dispdefans_forpdfques
    '   Description :- Displays the default answer for single and multiple type pdf only questions
    '****************************************************
    Private Sub dispdefans_forpdfques()
        ' Chooses by sub type. "S" clears only the first checked radio button and then leaves the
        ' Select. "M" clears every checked box. Colors are restored only when panelansoption is
        ' pure black or pure white. Any other panel color leaves the option's colors as they are.
        Select Case strsubquestype
            Case "S"
                ' Only the first intansopt options are scanned, so intansopt must not exceed the
                ' size of rdomcsa or lblmcsaans.
                For intIndex As Integer = 0 To intansopt - 1
                    If rdomcsa(intIndex).Checked Then
                        rdomcsa(intIndex).Checked = False
                        ' On a black panel the option gets a black background and white label
                        ' text. On a white panel it gets the reverse, so the cleared option
                        ' matches its surroundings.
                        If panelansoption.BackColor = Color.Black Then
                            rdomcsa(intIndex).BackColor = Color.Black
                            lblmcsaans(intIndex).BackColor = Color.Black
                            lblmcsaans(intIndex).ForeColor = Color.White
                        ElseIf panelansoption.BackColor = Color.White Then
                            rdomcsa(intIndex).BackColor = Color.White
                            lblmcsaans(intIndex).BackColor = Color.White
                            lblmcsaans(intIndex).ForeColor = Color.Black
                        End If
                        ' Exit Select ends the scan at the first checked radio button, because a
                        ' single-answer question has only one selected option to clear.
                        Exit Select
                    End If
                Next

            Case "M"
                ' Unlike the single case there is no early exit, so every checked box among the
                ' first intansopt options is cleared and recolored.
                For intIndex As Integer = 0 To intansopt - 1
                    If chkmcma(intIndex).CheckState = CheckState.Checked Then
                        chkmcma(intIndex).CheckState = CheckState.Unchecked
                        If panelansoption.BackColor = Color.Black Then
                            chkmcma(intIndex).BackColor = Color.Black
                            lblmcsaans(intIndex).BackColor = Color.Black
                            lblmcsaans(intIndex).ForeColor = Color.White
                        ElseIf panelansoption.BackColor = Color.White Then
                            chkmcma(intIndex).BackColor = Color.White
                            lblmcsaans(intIndex).BackColor = Color.White
                            lblmcsaans(intIndex).ForeColor = Color.Black
                        End If
                    End If
                Next
        End Select
    End Sub
    '****************************************************
    '   Sub Name    :-  showmultipletypepdfans
    '   Description :- Displays the default answer for multiple type pdf only questions
    '****************************************************
    Private Sub showmultipletypepdfans()
        Dim hcmdans As OleDbCommand
        Dim drans As OleDbDataReader

        ' All boxes up to UBound are cleared first, so only the correct options stay checked after
        ' the loop.
        For intIndex As Integer = 0 To UBound(chkmcma)
            chkmcma(intIndex).CheckState = CheckState.Unchecked
        Next

        ' Returns the 1-based option position of each correct answer for the question. "yes" is
        ' the Access boolean literal.
        hcmdans = New OleDbCommand("SELECT [Index] FROM Answers WHERE QId = ? and CorrectAns = yes ", con)
        hcmdans.Parameters.AddWithValue("@QId", gintqid)
        drans = hcmdans.ExecuteReader
        Do While drans.Read
            Dim intValue As Integer = 0
            ' The stored Index is 1-based, while the control arrays are 0-based. For example,
            ' Index 3 checks chkmcma(2) and shades lblmcsaans(2) pale green.
            intValue = CInt(drans.Item(0))
            chkmcma(intValue - 1).CheckState = CheckState.Checked
            lblmcsaans(intValue - 1).BackColor = Color.PaleGreen
            ' Only outside review and results mode, when a correct box sits below the visible
            ' area, the panel scrolls to its bottom. For example, Top 180 plus Height 20 gives
            ' 200, which is more than a panel height of 150, so it scrolls.
            If gblnResOpen = False And gblnrevbutclk = False Then
                If chkmcma(intValue - 1).Top + chkmcma(intValue - 1).Height > panelansoption.Height Then
                    panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
                End If
            End If
        Loop
        drans.Close()
    End Sub

    '****************************************************
    '              Subroutines for HtmlType
    '****************************************************
    '****************************************************
    '   Sub Name    :- show_htmltypequesans
    '   Description :- Coding when show answer button is clicked after enabling the
    '                   controls for HTML type 
    '****************************************************
    Private Sub show_htmltypequesans()
        ' blnshans is set before both calls, so the regenerated HTML page includes the answers.
        blnshans = True
        Call append_tofile()
        Call display_quesans_inshowans_expln()
    End Sub
    '****************************************************
    '   Sub Name    :- dispdefans_forhtmlques
    '   Description :- Displaying the default html type questions answer
    '****************************************************
    Private Sub dispdefans_forhtmlques()
        blnshans = False
        ' blnreset is True only for the two calls below and is cleared right after them, so later
        ' HTML rebuilds are not treated as resets.
        blnreset = True
        Call append_tofile()
        Call display_quesans_inshowans_expln()
        blnreset = False
    End Sub
    '****************************************************
    '              Sub Name     :  dispdefansfor_fillinblanktypeans
    '              Procedure    :- This routine resets the answers in the controls of 
    '                              Fill in the blank type 1 question.
    '****************************************************
    Private Sub dispdefansfor_fillinblanktypeans()
        Dim intIndex As Integer
        ' The loop runs up to UBound inclusive, so every blank is emptied, including the last one.
        ' The scrollbar step then runs on the emptied boxes.
        For intIndex = 0 To UBound(txtfillans)
            txtfillans(intIndex).Text = ""
        Next
        Call adding_textscrollbar()
    End Sub
    '****************************************************
    '              Sub Name     :  Show_fillinblanktypeans
    '              Procedure    :- This routine shows the answers to the viewer in the 
    '                              text boxes for Fill in the blank type 1 question.
    '****************************************************
    Private Sub Show_fillinblanktypeans()
        Dim hcmdans As OleDbCommand
        Dim drans As OleDbDataReader
        Dim intIndex As Integer = 0
        ' Only rows whose answer control is visible are read. Row n goes to txtfillans(n) in
        ' reader order, and drans(1) is the second column of the table.
        hcmdans = New OleDbCommand("select * from FillNBlankType1 where QID=? and AnsCtlVisible = True", con)
        hcmdans.Parameters.AddWithValue("@QID", gintqid)
        drans = hcmdans.ExecuteReader
        Do While drans.Read
            ' A hidden text box is skipped but still uses up its position, so the later rows keep
            ' their alignment with the boxes.
            If txtfillans(intIndex).Visible Then
                txtfillans(intIndex).Text = drans(1)
            End If
            intIndex = intIndex + 1
        Loop
        drans.Close()
        Call adding_textscrollbar()
    End Sub

    '****************************************************
    '              Sub Name     :  show_dragtype3ans
    '              Procedure    :- This routine show the answer for drag and drop type3 question.
    '****************************************************
    Private Sub show_dragtype3ans()
        Dim hcmdans As OleDbCommand
        Dim drans As OleDbDataReader
        Dim intIndex As Integer = 0
        ' Rows whose Answer is 'NA' are excluded. The remaining answers fill lbldragtype2ans from
        ' index 0 upward in reader order.
        hcmdans = New OleDbCommand("select Answer from DragNDrop1 where Qid=? and Answer<>'NA'", con)
        hcmdans.Parameters.AddWithValue("@Qid", gintqid)
        drans = hcmdans.ExecuteReader()
        Do While drans.Read
            lbldragtype2ans(intIndex).Text = drans(0)
            lbldragtype2ans(intIndex).BackColor = Color.PaleGreen
            intIndex = intIndex + 1
        Loop
        drans.Close()
        ' When the first label got an answer, its text is kept in expconf. If no row was read,
        ' expconf keeps its earlier value.
        If lbldragtype2ans(0).Text <> "" Then
            expconf = lbldragtype2ans(0).Text
        End If
    End Sub
    '****************************************************
    '              Sub Name     :  show_hotspotans
    '              Procedure    :- This routine shows the answer for hotspot type questions
    '****************************************************
    Private Sub show_hotspotans()
        Dim hcmdans As OleDbCommand
        Dim drans As OleDbDataReader
        Dim sngtop, sngLeft, sngheight, sngWidth As Single
        Dim strAnswer As String = ""
        ' Only the first 'Panel' row for the question is used. If there is none, the four
        ' coordinates stay 0 and the answer rectangle is not shown.
        hcmdans = New OleDbCommand("select * from HSImgCoord where QID=? and CtlType='Panel'", con)
        hcmdans.Parameters.AddWithValue("@QID", gintqid)
        drans = hcmdans.ExecuteReader
        If drans.HasRows Then
            drans.Read()
            sngLeft = drans.Item("CtlLeft")
            sngtop = drans.Item("CtlTop")
            sngheight = drans.Item("CtlHeight")
            sngWidth = drans.Item("CtlWidth")
            ' The marker is parented to pictestletques, so the stored coordinates are taken
            ' relative to that picture.
            picdragdropcorans1.Parent = pictestletques
            picdragdropcorans1.BringToFront()
            picdragdropcorans1.Top = sngtop
            picdragdropcorans1.Left = sngLeft
            ' CtlHeight and CtlWidth act as the bottom and right edges, so the size is their
            ' difference from top and left. For example, top 40 and CtlHeight 140 give a height of
            ' 100.
            picdragdropcorans1.Height = sngheight - sngtop
            picdragdropcorans1.Width = sngWidth - sngLeft
            picdragdropcorans1.Visible = True
            picdragdropcorans1.SizeMode = PictureBoxSizeMode.Normal
            picdragdropcorans1.BackColor = Color.Transparent
            picdragdropcorans1.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        End If
        drans.Close()

        Dim strCtlPath As String = "hsicon.jpg"
        Dim strCtlname As String = "picdragdropcorans1"
        Dim strCtltype As String = "PictureBox"
        ' Records the correct-answer marker in HsIconCoord with AnsCor true.
        ' dispdefansfor_hotspottypequestion deletes these rows for the question on reset.
        hcmdans = New OleDbCommand("insert into HsIconCoord(CtlName,CtlType,Ctltop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath,AnsCor)values('" & strCtlname & "','" & strCtltype & "',?,?,?,?,?,'" & strCtlPath & "'," & True & ")", con)
        ' OleDb binds "?" placeholders by position, not by name. The calls must stay in the order
        ' top, left, width, height, QID to match the column list.
        hcmdans.Parameters.AddWithValue("@Ctltop", sngtop)
        hcmdans.Parameters.AddWithValue("@CtlLeft", sngLeft)
        hcmdans.Parameters.AddWithValue("@CtlWidth", sngWidth)
        hcmdans.Parameters.AddWithValue("@CtlHeight", sngheight)
        hcmdans.Parameters.AddWithValue("@QID", gintqid)
        hcmdans.ExecuteNonQuery()
        If Not lblcoransrev Is Nothing Then
            lblcoransrev.Visible = False
        End If
        ' The other answer picture and the click marker are hidden, so only the correct-area
        ' rectangle stays on screen.
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        pichsclk.Visible = False

    End Sub

    '****************************************************
    '              Sub Name     :  show_dragdroptype2ans
    '              Procedure    :- This routine shows the correct optionalready placed on the 
    '                              correct boxes in drag and drop type 2 question. 
    '****************************************************
    Private Sub show_dragdroptype2ans()
        Dim hcmdans As OleDbCommand
        Dim drans As OleDbDataReader
        ' Returns the Question text of the correct pairings in AnsSrno order. Each row fills the
        ' next answer label.
        hcmdans = New OleDbCommand("select Question from DragNDrop where Qid=? and AnsCor=yes order by AnsSrno", con)
        hcmdans.Parameters.AddWithValue("@Qid", gintqid)
        drans = hcmdans.ExecuteReader()
        Dim intIndex As Integer = 0
        ' Labels 0 to 9 are hidden first, so labels left over from an earlier display disappear.
        ' The array needs at least ten elements.
        Do While intIndex <= 9
            lbldragtype2ans(intIndex).Visible = False
            intIndex = intIndex + 1
        Loop
        intIndex = 0
        ' Only as many labels as there are correct rows are made visible again. Each one is shaded
        ' pale green.
        Do While drans.Read()
            lbldragtype2ans(intIndex).Visible = True
            lbldragtype2ans(intIndex).Text = drans(0)
            lbldragtype2ans(intIndex).BackColor = Color.PaleGreen
            intIndex = intIndex + 1
        Loop
        drans.Close()
    End Sub
    '****************************************************
    '              Sub Name     :  dispdefaultansfor_dragtype2ques
    '              Procedure    :- This routine will display the full set of 
    '                              options before the viewer clicks 'show answer'.
    '****************************************************
    Private Sub dispdefaultansfor_dragtype2ques()
        Dim hcmdans As OleDbCommand
        Dim drans As OleDbDataReader
        Dim strans As String
        Dim intIndex As Integer = 0
        ' Reloads every visible option in AnsSrno order into the labels. Tag is set to 0 and the
        ' background to light gray, as the unselected state.
        hcmdans = New OleDbCommand("select * from DragNDrop where Qid=? and Ansctlvisible=yes order by AnsSrno", con)
        hcmdans.Parameters.AddWithValue("@Qid", gintqid)
        drans = hcmdans.ExecuteReader()
        Do While drans.Read
            strans = drans("Answer")
            ' A label that was hidden, for example by show_dragdroptype2ans, is made visible again
            ' before its text is set.
            If lbldragtype2ans(intIndex).Visible = False Then
                lbldragtype2ans(intIndex).Visible = True
                lbldragtype2ans(intIndex).Text = ""
            End If
            lbldragtype2ans(intIndex).Text = strans
            lbldragtype2ans(intIndex).Tag = 0
            lbldragtype2ans(intIndex).BackColor = Color.LightGray
            intIndex = intIndex + 1
        Loop
        drans.Close()

        ' Stored selections for the same visible rows are zeroed, so the database agrees with the
        ' cleared labels.
        hcmdans = New OleDbCommand("update DragnDrop set AnsSel=0 where Qid=? and Ansctlvisible=yes", con)
        hcmdans.Parameters.AddWithValue("@Qid", gintqid)
        hcmdans.ExecuteNonQuery()

        ' Tooltips are refreshed after the label texts change.
        Call settooltipfordragtypeanswers()

    End Sub
    '****************************************************
    '              Sub Name     :  dispdefaultansfor_dragtype3ques
    '              Procedure    :- This routine will display the full set of options before
    '                              the viewer clicks 'show answer'.
    '****************************************************
    Private Sub dispdefaultansfor_dragtype3ques()
        ' Only visible labels among the first ten are blanked and grayed. Hidden labels are left
        ' untouched.
        Dim intIndex As Integer = 0
        Do While intIndex <= 9
            If lbldragtype2ans(intIndex).Visible = True Then
                lbldragtype2ans(intIndex).Text = ""
                lbldragtype2ans(intIndex).BackColor = Color.LightGray
            End If
            intIndex = intIndex + 1
        Loop
    End Sub

    'Flash card for Single,Multipe, Fib1,Dragdrop2 type questions
    Private Sub butflashcard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butflashcard.Click
        ' For these types the button's back color works as a toggle. Control means the explanation
        ' is shown next and the color becomes Window. Window means lblexplnrev is removed and the
        ' color returns to Control.
        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "FB1" Or strQuestType = "DT2" Then
            mblnFlashClk = True
            If butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control) Then
                butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window)
                Call display_quesans_explnforSandM()
            ElseIf butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control)
                panelques.Controls.Remove(lblexplnrev)
            End If
            'Flash card click for htmltype questions
        ElseIf strQuestType = "HT" Then
            ' HTML questions are saved, then regenerated with blnexpln on or off, using the same
            ' back-color toggle as above.
            If butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control) Then
                butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window)
                Call save_HTMLtypequsans()
                blnexpln = True
                Call append_tofile()
                Call display_quesans_inshowans_expln()
            ElseIf butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control)
                Call save_HTMLtypequsans()
                blnexpln = False
                Call append_tofile()
                Call display_quesans_inshowans_expln()
            End If
            'Flash Card Click for PDF questions
        ElseIf strQuestType = "PDF" Then
            ' PDF questions open their own flash card form as a modal dialog.
            Dim frmflsaho As New frmpdfflashcard()
            frmflsaho.Text = "Flash Card"
            frmflsaho.ShowDialog()
        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Or strQuestType = "TL" Or strQuestType = "HS" Then
            ' These types do not toggle: the button stays Window colored and a modal flash card
            ' form opens.
            butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window)
            mblnFlashClk = True
            Dim flashcard As New frmflashcard()
            flashcard.ShowDialog()
        End If
    End Sub

    'Pause Timer 
    Private Sub butpausetime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butpausetime.Click
        ' Toggles the exam timer. The & in each caption marks the keyboard access letter, Alt+A or
        ' Alt+R.
        If tmrexamtime.Enabled = False Then
            tmrexamtime.Enabled = True
            butpausetime.Text = "P&ause Timer"
        Else
            tmrexamtime.Enabled = False
            butpausetime.Text = "&Restart Timer"
        End If
    End Sub

    Private Sub butreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreset.Click

        ' Nothing changes unless the user confirms. A white show-answer button marks answers as
        ' displayed, so it is set back to Control and blnshans is cleared before the type-specific
        ' reset.
        If MsgBox("Do you want to reset the answer?", MsgBoxStyle.YesNo, "Reset answer") = MsgBoxResult.Yes Then
            If butshowans.BackColor = Color.White Then
                butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
            blnshans = False
            Select Case strQuestType
                Case "S"
                    Call procto_unchecksingtypans()
                Case "M"
                    Call procto_uncheckmultipletypans()
                Case "TL"
                    Call procto_unchecktestlettypans()
                Case "DT2"
                    Call dispdefaultansfor_dragtype2ques()
                Case "DT3"
                    Call dispdefaultansfor_dragtype3ques()
                Case "HS"
                    Call dispdefansfor_hotspottypequestion()
                Case "FB1"
                    Call dispdefansfor_fillinblanktypeans()
                Case "HT"
                    ' HTML questions are rebuilt with blnreset set only for the duration of the
                    ' rebuild. Sub types other than S and M do nothing here.
                    Select Case strsubquestype
                        Case "S"
                            blnreset = True
                            Call append_tofile()
                            Call display_quesans_inshowans_expln()
                            blnreset = False
                        Case "M"
                            blnreset = True
                            Call append_tofile()
                            Call display_quesans_inshowans_expln()
                            blnreset = False
                    End Select
                Case "PDF"
                    Select Case strsubquestype
                        Case "S" 'for single ansopt
                            Call procto_uncheckpdfsingtypans()
                        Case "M" 'for multiple opt
                            Call procto_unchecpdfkmultipletypans()
                    End Select
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Clears the first checked PDF radio option and restores its colors from panelansoption. Exit
    ''' For stops the scan after that option.
    ''' </summary>
    Private Sub procto_uncheckpdfsingtypans()
        For index As Integer = 0 To intansopt - 1
            If rdomcsa(index).Checked Then
                rdomcsa(index).Checked = False
                If panelansoption.BackColor = Color.Black Then
                    rdomcsa(index).BackColor = Color.Black
                    lblmcsaans(index).BackColor = Color.Black
                    lblmcsaans(index).ForeColor = Color.White
                ElseIf panelansoption.BackColor = Color.White Then
                    rdomcsa(index).BackColor = Color.White
                    lblmcsaans(index).BackColor = Color.White
                    lblmcsaans(index).ForeColor = Color.Black
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every checked PDF option box and recolors it and its label from panelansoption.
    ''' </summary>
    Private Sub procto_unchecpdfkmultipletypans()
        For index As Integer = 0 To intansopt - 1
            If chkmcma(index).CheckState = CheckState.Checked Then
                chkmcma(index).CheckState = CheckState.Unchecked
                If panelansoption.BackColor = Color.Black Then
                    chkmcma(index).BackColor = Color.Black
                    lblmcsaans(index).BackColor = Color.Black
                    lblmcsaans(index).ForeColor = Color.White
                ElseIf panelansoption.BackColor = Color.White Then
                    chkmcma(index).BackColor = Color.White
                    lblmcsaans(index).BackColor = Color.White
                    lblmcsaans(index).ForeColor = Color.Black
                End If
            End If
        Next
    End Sub

    Private Sub dispdefansfor_hotspottypequestion()
        Dim hcmdans As OleDbCommand
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        ' Deletes all hotspot marker rows for the question, including the one inserted by
        ' show_hotspotans, and then hides every hotspot picture.
        hcmdans = New OleDbCommand("delete from HsIconCoord where QID=?", con)
        hcmdans.Parameters.AddWithValue("@QID", gintqid)
        hcmdans.ExecuteNonQuery()
        If Not lblcoransrev Is Nothing Then
            lblcoransrev.Visible = False
        End If
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        picdragdropcorans1.Visible = False
        pichsclk.Visible = False
    End Sub

    ''' <summary>
    ''' The colors follow panelques rather than panelansoption. Exit Sub ends the routine after the
    ''' first checked radio button.
    ''' </summary>
    Private Sub procto_unchecksingtypans()
        For intIndex As Integer = 0 To intansopt - 1
            If rdomcsa(intIndex).Checked Then
                rdomcsa(intIndex).Checked = False
                If panelques.BackColor = Color.Black Then
                    rdomcsa(intIndex).BackColor = Color.Black
                    lblmcsaans(intIndex).BackColor = Color.Black
                    lblmcsaans(intIndex).ForeColor = Color.White
                ElseIf panelques.BackColor = Color.White Then
                    rdomcsa(intIndex).BackColor = Color.White
                    lblmcsaans(intIndex).BackColor = Color.White
                    lblmcsaans(intIndex).ForeColor = Color.Black
                End If
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every checked box among the first intansopt options, with colors taken from
    ''' panelques.
    ''' </summary>
    Private Sub procto_uncheckmultipletypans()
        For intIndex As Integer = 0 To intansopt - 1
            If chkmcma(intIndex).CheckState = CheckState.Checked Then
                chkmcma(intIndex).CheckState = CheckState.Unchecked
                If panelques.BackColor = Color.Black Then
                    chkmcma(intIndex).BackColor = Color.Black
                    lblmcsaans(intIndex).BackColor = Color.Black
                    lblmcsaans(intIndex).ForeColor = Color.White
                ElseIf panelques.BackColor = Color.White Then
                    chkmcma(intIndex).BackColor = Color.White
                    lblmcsaans(intIndex).BackColor = Color.White
                    lblmcsaans(intIndex).ForeColor = Color.Black
                End If
            End If
        Next
    End Sub

    '****************************************************
    '   Sub Name    :-  procto_unchecktestlettypans
    '   Description :- coding From Exam.frm when Reset answer point selected
    '****************************************************

    Private Sub procto_unchecktestlettypans()
        Dim hcmdans As OleDbCommand
        Dim intIndex As Integer

        ' Sub type "S" clears the first checked radio button across the whole rdotestsim array.
        ' Sub type "M" clears every checked box in chktestsim.
        If subqtype = "S" Then 'For S only
            For intIndex = 0 To UBound(rdotestsim)
                If rdotestsim(intIndex).Checked Then
                    rdotestsim(intIndex).Checked = False
                    If panelansoption.BackColor = Color.Black Then
                        rdotestsim(intIndex).BackColor = Color.Black
                    ElseIf panelansoption.BackColor = Color.White Then
                        rdotestsim(intIndex).BackColor = Color.White
                    End If
                    Exit For
                End If
            Next
        ElseIf subqtype = "M" Then 'For M only
            For intIndex = 0 To UBound(chktestsim)
                If chktestsim(intIndex).CheckState = CheckState.Checked Then
                    chktestsim(intIndex).CheckState = CheckState.Unchecked
                    If panelansoption.BackColor = Color.Black Then
                        chktestsim(intIndex).BackColor = Color.Black
                    ElseIf panelansoption.BackColor = Color.White Then
                        chktestsim(intIndex).BackColor = Color.White
                    End If
                End If
            Next
        End If
        ' For any sub type, the stored answer selections and sub-question scores for the question
        ' are zeroed. This runs even when no control was checked.
        hcmdans = New OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=?", con)
        hcmdans.Parameters.AddWithValue("@Qid", gintqid)
        hcmdans.ExecuteNonQuery()
        hcmdans = New OleDbCommand("update Testlet_ScsubQus set score=0 where Qid=?", con)
        hcmdans.Parameters.AddWithValue("@Qid", gintqid)
        hcmdans.ExecuteNonQuery()
    End Sub

    Private Sub butnotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnotes.Click
        ' ShowDialog blocks until the notes form closes, so mblnnotesclk is True only while that
        ' dialog is open.
        mblnnotesclk = True
        frmnotes.ShowDialog()
        mblnnotesclk = False
    End Sub

    Private Sub butprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprev.Click
        'When prevbutton is clicked,reset certain conditions to default mode(so that if next button is clicked in normal mode,it doesnot throw errors
        Call setdefaultin_navmode()
        Dim hcmdidreader As OleDbCommand
        Dim drIDreader As OleDbDataReader
        ' Both branches below leave the loop after one pass of the leave-question steps,
        ' including time, bookmark and control removal.
        Do While True
            If butnext.Enabled = False Then 'To enable next button after being disbaled once the user reaches first question(without clicking on next butn)
                butnext.Enabled = True
            End If
            ' The index being left is saved before the time and table updates that follow.
            IntPrevQuestionId = mintCurQuesInd
            ' Time, bookmark and table updates run before the controls are removed, while the
            ' question being left is still on screen.
            Call proctofind_tottimetakentoviewtheques()
            'Inserting bookmarked and updating revwednotenotans before moving to the next question
            If gblnrevbutclk = False And gblnResOpen = False Then
                Call insert_bookmarktable()
            End If
            'Removing the controls of the previous ques.when prev is clicked
            Call remove_controls(strQuestType)
            'Update revwed and notes and notans tbl when prev butn is clicked
            If gblnrevbutclk = False And gblnResOpen = False Then
                Call insertupdatetables(strQuestType)
            End If
            ' The review mode picks the filter. The descending order makes the first row the
            ' nearest earlier match. For example, from index 7 with bookmarks at 2 and 5, the next
            ' question is 5.
            If gblnrevbookmarkques = True Then
                hcmdidreader = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Bookmarked=yes and [Index] < ? ORDER BY Index desc", con)
            ElseIf gblnrevunans = True Then
                hcmdidreader = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Attempted = No and [Index] < ? ORDER BY Index desc", con)
            ElseIf gblnrevincorrectques = True Then
                hcmdidreader = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] < ? ORDER BY Index desc", con)
            ElseIf gblnrevbutclk = True Then
                hcmdidreader = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] < ? ORDER BY Index desc", con)
            Else
                hcmdidreader = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] < ? ORDER BY Index desc", con)
            End If
            ' This is the only placeholder, so it takes the current index as the upper bound,
            ' which is not included.
            hcmdidreader.Parameters.AddWithValue("@Index", mintCurQuesInd)
            drIDreader = hcmdidreader.ExecuteReader
            If drIDreader.HasRows Then
                drIDreader.Read()
                ' Column 1 becomes the new current index and column 0 is the QId that is
                ' displayed. The review serial number drops by one.
                mintCurQuesInd = drIDreader.Item(1)
                mintrevquessno = mintrevquessno - 1
                Call procto_dispquesandansoption(drIDreader.Item(0))
                Exit Do
            Else
                IntPrevQuestionId = mintCurQuesInd
                butprev.Enabled = False
                'No more questions
                MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
                ' With no earlier match the question being left is shown again, and the index and
                ' mintrevquessno stay as they are.
                Call procto_dispquesandansoption(gintqid)
                Exit Do
            End If
        Loop
        ' The reader is closed once, after either branch leaves the loop.
        drIDreader.Close()
        ' After the question is displayed, bookmark and notes indicators are refreshed. The
        ' matching black or white routine then reapplies the panel's scheme.
        Call disp_bookmarkedques()
        Call fetch_usernotes()
        If panelques.BackColor = Color.Black Then
            Call changefrom_whitetoblack()
        ElseIf panelques.BackColor = Color.White Then
            Call changefrom_blacktowhite()
        End If
    End Sub

    ''' <summary>
    ''' Shows a marker image on the notes button when a note other than "NA" exists for the
    ''' question.
    ''' </summary>
    Private Sub fetch_usernotes()
        Try
            Dim hcmdnotes As OleDbCommand
            Dim drnotesReader As OleDbDataReader
            hcmdnotes = New OleDbCommand("select notesfor_ques from User_Notes where Qid=?", con)
            hcmdnotes.Parameters.AddWithValue("@Qid", gintqid)
            drnotesReader = hcmdnotes.ExecuteReader
            ' Read on an empty result returns False and HasRows is False, so without a row the
            ' image is left unchanged.
            drnotesReader.Read()
            If drnotesReader.HasRows Then
                If drnotesReader.Item(0) <> "NA" Then
                    ' correct.gif is loaded from the application directory and aligned to the
                    ' right of the caption. A stored "NA" removes the image.
                    butnotes.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\correct.gif"))
                    butnotes.ImageAlign = ContentAlignment.MiddleRight
                Else
                    butnotes.Image = Nothing
                End If
            End If
            drnotesReader.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
