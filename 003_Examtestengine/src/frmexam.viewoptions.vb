' Clears and rebuilds the exam form's question area when moving between questions, and runs the
' exam countdown and the font, colour and screen-mode toggles. review_incorrectquesonly reads the
' QuestIds table through the shared connection con to find the first question flagged Incorrect.
' It then calls remove_controls to take the previous question's controls off the panels, and
' finally redisplays. Most routines branch on the question-type code in strQuestType, so it must
' match the controls currently on screen. The global flags gblnrevbutclk and gblnResOpen choose
' between review mode and result mode, and they decide what is removed and whether answers are
' saved when the exam ends.
Imports System.Data.OleDb
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    Sub review_incorrectquesonly()
        Dim myCommand As OleDbCommand
        Dim myReader As OleDbDataReader
        Dim shortQid As Short

        ' Both review counters are reset before querying, so a run that finds no incorrect
        ' questions leaves them at zero.
        inttotrevqus = 0
        mintrevquessno = 0

        ' The Access count of flagged questions becomes the total for the review sequence;
        ' Incorrect is compared with the Yes/No literal.
        myCommand = New OleDbCommand("select count(*) from QuestIds where Incorrect=Yes", con)
        myReader = myCommand.ExecuteReader
        If myReader.HasRows Then
            myReader.Read()
            inttotrevqus = myReader(0)
        End If
        myReader.Close()

        ' Ordering by Index makes the first row read the lowest-indexed incorrect question, where
        ' the review starts.
        myCommand = New OleDbCommand("select Index,Qid from QuestIds where Incorrect = Yes order by Index ", con)
        myReader = myCommand.ExecuteReader
        If myReader.HasRows Then
            myReader.Read()
            mintCurQuesInd = CShort(myReader(0))
            ' The review position starts at 1 for that first question.
            mintrevquessno = 1

            shortQid = CShort(myReader(1))

            myReader.Close()
        Else
            myReader.Close()
            MsgBox("Incorrect answered questions are not available", MsgBoxStyle.Information, "Incorrect questions")
            ' With nothing flagged, the review falls back to the first question in the whole
            ' table. If this table is also empty, shortQid keeps its default of 0.
            myCommand = New OleDbCommand("select * from QuestIds order by Index ", con)
            myReader = myCommand.ExecuteReader
            If myReader.HasRows Then
                myReader.Read()
                mintCurQuesInd = CShort(myReader(0))
                shortQid = CShort(myReader(1))
                myReader.Close()
            End If

            ' Entered by the incorrect-only option, the flag is cleared and the fallback question
            ' is shown. Entered from the review button, this form is closed and the grade form is
            ' shown, skipping the redisplay below.
            If gblnrevincorrectques Then
                gblnrevincorrectques = False
            ElseIf gblnrevbutclk Then
                gblnrevbutclk = False
                Me.Dispose()
                frmgrade.Show()
                Exit Sub
            End If
        End If
        ' The old question's controls must be removed before the new question is built on the same
        ' panels.
        remove_controls(strQuestType)

        procto_dispquesandansoption(shortQid)
        disp_screencoloranddisplaymode()
    End Sub

    ''' <summary>
    ''' Removal runs in four stages. First the question label goes, then the answer controls for the
    ''' type, then the extra review labels when gblnrevbutclk is set, and last the result labels
    ''' when gblnResOpen is set. Each stage depends on the arrays for that type being already
    ''' filled.
    ''' </summary>
    Private Sub remove_controls(ByVal strqtype As String)
        Dim intCounter As Integer

        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Or strqtype = "DT2" Then
            panelques.Controls.Remove(lblmcsaques)
            ' The explanation label is removed only when it exists and is visible.
            If lblexplnrev IsNot Nothing Then
                If lblexplnrev.Visible = True Then
                    panelques.Controls.Remove(lblexplnrev)
                End If
            End If
        ElseIf strqtype = "DT2" Then
            panelques.Controls.Remove(lblmcsaques)
        ElseIf strqtype = "HS" Then
            panelques.Controls.Remove(lblmcsaques)
        ElseIf strqtype = "DT1" Then
            panelques.Controls.Remove(lblmcsaques)
        ElseIf strqtype = "DT3" Then
            panelques.Controls.Remove(lblmcsaques)
        End If

        If strqtype = "S" Then
            For intCounter = 0 To UBound(rdomcsa)
                panelques.Controls.Remove(rdomcsa(intCounter))
            Next

            For intCounter = 0 To UBound(lblmcsaans)
                panelques.Controls.Remove(lblmcsaans(intCounter))
            Next
        ElseIf strqtype = "M" Then
            For intCounter = 0 To UBound(chkmcma)
                panelques.Controls.Remove(chkmcma(intCounter))
            Next

            For intCounter = 0 To UBound(lblmcsaans)
                panelques.Controls.Remove(lblmcsaans(intCounter))
            Next
        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
            panelques.Controls.Remove(lblmcsaques)
            ' The drag-drop types always remove twelve label pairs, indexes 0 to 11, so these arrays
            ' must hold at least twelve entries.
            For intCounter = 0 To 11
                panelques.Controls.Remove(lbldragtype2qus(intCounter))
            Next
            For intCounter = 0 To 11
                panelques.Controls.Remove(lbldragtype2ans(intCounter))
            Next
        ElseIf strQuestType = "TL" Then
            panelques.Controls.Remove(lbltestletques)
            panelques.Controls.Remove(lbltestletquesdes)
            ' For test-let questions the sub-question controls sit on panelansoption, not
            ' panelques.
            panelansoption.Controls.Remove(lbltestsimsubques)

            For intCounter = 0 To UBound(buttestsimques)
                panelansoption.Controls.Remove(buttestsimques(intCounter))
            Next
            ' The test-let radio and check answers are cleared by a separate routine keyed on the
            ' sub-question type.
            cleartestsimansoption_controls()
        ElseIf strqtype = "HS" Then
            pichsclk.Visible = False
            picdragdropcorans1.Visible = False
            picdragdropcorans.Visible = False
        ElseIf strqtype = "FB1" Then
            For intCounter = 0 To UBound(lblfilltypeques)
                ' The label text is cleared before removal, so a reused label does not show the
                ' old blank text.
                lblfilltypeques(intCounter).Text = ""
                panelques.Controls.Remove(lblfilltypeques(intCounter))
            Next

            For intCounter = 0 To UBound(txtfillans)
                panelques.Controls.Remove(txtfillans(intCounter))
            Next
        ElseIf strqtype = "PDF" Then
            WebBrowser2.Visible = False
            If pdfvwques IsNot Nothing Then
                ' The PDF viewer is unloaded and hidden rather than removed. Its answer options go
                ' by the sub-question type in strsubquestype.
                pdfvwques.Unload()

                pdfvwques.Visible = False
            End If
            If strsubquestype = "S" Then
                For intCounter = 0 To UBound(rdomcsa)
                    panelansoption.Controls.Remove(rdomcsa(intCounter))
                Next

                For intCounter = 0 To UBound(lblmcsaans)
                    panelansoption.Controls.Remove(lblmcsaans(intCounter))
                Next
            ElseIf strsubquestype = "M" Then
                For intCounter = 0 To UBound(chkmcma)
                    panelansoption.Controls.Remove(chkmcma(intCounter))
                Next

                For intCounter = 0 To UBound(lblmcsaans)
                    panelansoption.Controls.Remove(lblmcsaans(intCounter))
                Next
            End If

        End If

        ' In review mode the correct-answer and explanation labels added for review are removed
        ' too.
        If gblnrevbutclk Then

            If strqtype = "S" Or strqtype = "M" Then
                panelques.Controls.Remove(lblexplnrev)
            ElseIf strqtype = "DT2" Or strqtype = "DT3" Then
                panelques.Controls.Remove(lblcoransrev)
                For intCounter = 0 To UBound(lbldragtype2qusrev)
                    panelques.Controls.Remove(lbldragtype2qusrev(intCounter))
                    panelques.Controls.Remove(lbldragtype2ansrev(intCounter))
                Next
            ElseIf strqtype = "HS" Then
                panelques.Controls.Remove(lblcoransrev)
            ElseIf strqtype = "FB1" Then
                panelques.Controls.Remove(lblcoransrev)

                For intCounter = 0 To UBound(lblfilltypeques1)
                    panelques.Controls.Remove(lblfilltypeques1(intCounter))
                Next

                For intCounter = 0 To UBound(lblfillans1)
                    panelques.Controls.Remove(lblfillans1(intCounter))
                Next
            End If
        End If

        If gblnResOpen Then

            ' In result mode the correct-answer labels for drag types are removed only when the
            ' answer check returns False. DT2 clears ten pairs (0 to 9) and DT3 clears twelve.
            If strqtype = "DT2" Then
                If checkansfor_dragdroptype2ques() = False Then
                    panelques.Controls.Remove(lblcoransrev)
                    For intCounter = 0 To 9
                        panelques.Controls.Remove(lbldragtype2qusrev(intCounter))
                        panelques.Controls.Remove(lbldragtype2ansrev(intCounter))
                    Next
                End If
            ElseIf strqtype = "DT3" Then
                If checkansfor_dragdroptype3ques() = False Then
                    panelques.Controls.Remove(lblcoransrev)
                    For intCounter = 0 To 11
                        panelques.Controls.Remove(lbldragtype2qusrev(intCounter))
                        panelques.Controls.Remove(lbldragtype2ansrev(intCounter))
                    Next

                End If
            ElseIf strqtype = "S" Or strqtype = "M" Then
                panelques.Controls.Remove(lblexplnrev)
            ElseIf strqtype = "HS" Then
                If check_hstypequesans() = False Then panelques.Controls.Remove(lblcoransrev)
            ElseIf strqtype = "FB1" Then
                If check_fillinblanktypeans() = False Then
                    panelques.Controls.Remove(lblcoransrev)

                    For intCounter = 0 To UBound(lblfilltypeques1)
                        panelques.Controls.Remove(lblfilltypeques1(intCounter))
                    Next

                    For intCounter = 0 To UBound(lblfillans1)
                        panelques.Controls.Remove(lblfillans1(intCounter))
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This uses the form field strQuestType and the sub-question type subqtype, not a parameter,
    ''' so both must still hold the outgoing question's values.
    ''' </summary>
    Private Sub cleartestsimansoption_controls()
        Dim intCounter As Integer
        Select Case strQuestType
            Case "TL"

                panelansoption.Controls.Remove(lbltestsimsubques)
                If subqtype = "S" Then
                    For intCounter = 0 To UBound(rdotestsim)
                        panelansoption.Controls.Remove(rdotestsim(intCounter))
                    Next

                ElseIf subqtype = "M" Then

                    For intCounter = 0 To UBound(chktestsim)
                        panelansoption.Controls.Remove(chktestsim(intCounter))
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs once per tick, decrementing seconds and borrowing from minutes, then hours. For
    ''' example, 01:00:00 becomes seconds -1, minutes -1, hours 0, which is reset to 00:59:59. At
    ''' 00:00:00 the hours go below zero, so the timer stops and the exam closes.
    ''' </summary>
    Private Sub tmrexamtime_Tick(sender As Object, e As EventArgs) Handles tmrexamtime.Tick
        mintExamSec = mintExamSec - 1

        If mintExamSec < 0 Then
            mintExamMins = mintExamMins - 1
            If mintExamMins < 0 Then
                mintExamHrs = mintExamHrs - 1
                If mintExamHrs < 0 Then
                    tmrexamtime.Enabled = False
                    MsgBox("Sorry! You have exceeded the given time. The exam will end now", MsgBoxStyle.Information, "Exam Time...")
                    proctoclose_openedform()
                Else
                    ' Borrowing an hour refills both minutes and seconds to 59.
                    mintExamMins = 59
                    mintExamSec = 59
                End If
            Else
                mintExamSec = 59
            End If
        End If

        Dim strExamHrs As String = CStr(mintExamHrs)
        Dim strExamMins As String = CStr(mintExamMins)
        Dim strExamSec As String = CStr(mintExamSec)

        ' Late binding compares each string numerically with 10, so single digits get a leading
        ' zero, for example 5 becomes "05".
        If strExamHrs < 10 Then strExamHrs = "0" & strExamHrs
        If strExamMins < 10 Then strExamMins = "0" & strExamMins
        If strExamSec < 10 Then strExamSec = "0" & strExamSec

        lbltime.Text = strExamHrs & ":" & strExamMins & ":" & strExamSec
    End Sub

    Private Sub proctoclose_openedform()
        ' Answers are saved only in a live exam, not when the form was opened for review or
        ' results.
        If Not gblnrevbutclk And Not gblnResOpen Then procto_saveonexamend()
        ' Each branch opens a new grade form with the window state this form last had, then
        ' disposes this form. The flag checks pick which other windows to close first. The notes
        ' and review windows are closed by calling their own button handlers.
        If mblnExhClk = True Then
            mblnExhClk = False
            Dim exhscreen As New frmgrade
            exhscreen.WindowState = mywindowstate
            exhscreen.Show()
            Me.Dispose()
        ElseIf mblnFlashClk = True Then

            Dim flashscreen As New frmgrade
            flashscreen.WindowState = mywindowstate
            flashscreen.Show()
            Me.Dispose()
        ElseIf mblnnotesclk = True Then
            mblnnotesclk = False
            frmnotes.butcancel_Click(Nothing, New System.EventArgs())
            Dim notesscreen As New frmgrade
            notesscreen.WindowState = mywindowstate
            notesscreen.Show()
            Me.Dispose()
        ElseIf mblnRevClk = True Then
            mblnRevClk = False
            frmreview.butclose_Click(Nothing, New System.EventArgs())
            Dim revscreen As New frmgrade
            revscreen.WindowState = mywindowstate
            revscreen.Show()
            Me.Dispose()
        Else
            butprev.Enabled = False
            butnext.Enabled = False
            Dim gradescreen As New frmgrade
            gradescreen.WindowState = mywindowstate
            gradescreen.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub frmexam_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Kept up to date on each resize, so the grade form opens in the same window state.
        mywindowstate = Me.WindowState
    End Sub

    Private Sub pictogglecolor_Click(sender As Object, e As EventArgs) Handles pictogglecolor.Click
        ' The Tag holds the full path of the image now shown and acts as the toggle state. A Tag
        ' that matches neither path makes the click do nothing.
        If pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\togglewhite.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\toggleblack.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\toggleblack.jpg"))

            ' After the black image is loaded, changefrom_blacktowhite is called. The other branch
            ' calls changefrom_whitetoblack.
            changefrom_blacktowhite()
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
        ElseIf pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\toggleblack.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\togglewhite.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\togglewhite.jpg"))
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()
        End If
    End Sub

    ''' <summary>
    ''' webques must already have a loaded document, because Document is Nothing before that.
    ''' </summary>
    Private Sub change_browsercolorto_white()
        If webques.Document Is Nothing Then Exit Sub
        With webques.Document
            .BackColor = Color.White
            .ForeColor = Color.Black
        End With
    End Sub

    Private Sub change_browsercolorto_black()
        ' Same guard as the white version: no loaded document means no recolouring.
        If webques.Document Is Nothing Then Exit Sub
        With webques.Document
            .BackColor = Color.Black
            .ForeColor = Color.White
        End With
    End Sub

    ''' <summary>
    ''' As with the colour toggle, the image path in Tag records the current screen mode and
    ''' gstrscreenmode mirrors it for other code.
    ''' </summary>
    Private Sub picfullscreen_Click(sender As Object, e As EventArgs) Handles picfullscreen.Click
        If picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))
            proctosetdefvalues()
            gstrscreenmode = "normalscreen"
            ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
        ElseIf picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg"
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\normalscreen.jpg"))

            ' The form caption is saved into simsubqtyp before the full-screen layout runs.
            simsubqtyp = Me.Text
            proctosetscreenforfullmode()
            gstrscreenmode = "fullscreen"
            ToolTip1.SetToolTip(picfullscreen, "Normal Screen Mode")
        End If
    End Sub

    ''' <summary>
    ''' The three font buttons differ only in the size they set. strsize, prevstrsize and
    ''' gintfontsize all get the same value.
    ''' </summary>
    Private Sub butfont10_Click(sender As Object, e As EventArgs) Handles butfont10.Click
        strsize = 10
        prevstrsize = strsize
        gintfontsize = strsize

        ' Only the listed types display their question text in lblmcsaques, so only those get the
        ' label font changed here.
        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM" Or strQuestType = "SML" _
            Or strQuestType = "DT2" Or strQuestType = "DT3" Or strQuestType = "SIM1" Or strQuestType = "DT1" _
            Or strQuestType = "HS" Then lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)

        ' Types with no case here, such as FB1 or HS, get only the label change above, or nothing.
        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2", "DT3"
                setfontfor_dragtype2ques()
            Case "HT"
                ' For HT the content is rewritten with append_tofile and then redisplayed, rather
                ' than having label fonts adjusted.
                append_tofile()
                display_quesans_inshowans_expln()
            Case "PDF"
                setfontsizeforpdfquesans()
        End Select
    End Sub

    ''' <summary>
    ''' Same steps as the 10-point handler, using size 12.
    ''' </summary>
    Private Sub butfont12_Click(sender As Object, e As EventArgs) Handles butfont12.Click
        strsize = 12
        prevstrsize = strsize
        gintfontsize = strsize

        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM" Or strQuestType = "SML" _
            Or strQuestType = "DT2" Or strQuestType = "DT3" Or strQuestType = "SIM1" Or strQuestType = "DT1" _
            Or strQuestType = "HS" Then lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)

        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2", "DT3"
                setfontfor_dragtype2ques()
            Case "HT"
                append_tofile()
                display_quesans_inshowans_expln()
            Case "PDF"
                setfontsizeforpdfquesans()
        End Select
    End Sub

    ''' <summary>
    ''' Same steps as the 10-point handler, using size 14.
    ''' </summary>
    Private Sub butfont14_Click(sender As Object, e As EventArgs) Handles butfont14.Click
        strsize = 14
        prevstrsize = strsize
        gintfontsize = strsize

        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM" Or strQuestType = "SML" _
            Or strQuestType = "DT2" Or strQuestType = "DT3" Or strQuestType = "SIM1" Or strQuestType = "DT1" _
            Or strQuestType = "HS" Then lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)

        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2", "DT3"
                setfontfor_dragtype2ques()
            Case "HT"
                append_tofile()
                display_quesans_inshowans_expln()
            Case "PDF"
                setfontsizeforpdfquesans()
        End Select
    End Sub
End Class
