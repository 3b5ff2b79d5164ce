' Re-applies the chosen font size (strsize, in Segoe UI Regular) to the controls of the question
' types shown by frmexam and re-lays them out, because a new font changes label heights and every
' control below must move. Each layout routine walks its control array in index order, placing
' item 0 against an anchor control and each later item relative to the one before it, so the order
' of assignments matters. The drag-and-drop routine resets and reads the mx and tmpmax size fields
' it shares with the rest of the form. The file also holds the show-answer toggle button, which
' either reveals the correct answer per question type or restores the default state (including
' zeroing stored testlet answers in the database), and the simulator button that opens
' drag-and-drop or audio/video dialogs.
Imports System.Data.OleDb
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Exporting
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays the PDF-question options out in rows of two: index 0 starts level with lblselquesnum,
    ''' each odd index shares the row of the item before it, and each even index starts a new row
    ''' below the item two places back. For example with four options, items 0 and 1 share the top
    ''' row, item 2 goes at lblmcsaans(0).Top + lblmcsaans(0).Height + 5, and item 3 is level with
    ''' item 2. strsubquestype picks radio buttons (S) or check boxes (M); the answer labels
    ''' lblmcsaans serve both.
    ''' </summary>
    Private Sub setfontsizeforpdfquesans()
        Select Case strsubquestype
            Case "S"
                For i = 0 To UBound(rdomcsa)
                    rdomcsa(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    lblmcsaans(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    If i = 0 Then
                        lblmcsaans(i).Top = lblselquesnum.Top

                        ' Sizes 12 and 14 put the radio button 5 px below its label's top, every
                        ' other size 2 px; with the label at Top 100, size 14 gives 105 and size
                        ' 10 gives 102.
                        If strsize = 12 Or strsize = 14 Then
                            rdomcsa(i).Top = lblmcsaans(i).Top + 5
                        Else
                            rdomcsa(i).Top = lblmcsaans(i).Top + 2
                        End If
                    Else
                        If (i) Mod 2 = 0 Then
                            ' Only even items set Left, copying the column of the item two back;
                            ' odd items keep the Left they already have, which forms the second
                            ' column.
                            rdomcsa(i).Left = rdomcsa(i - 2).Left
                            lblmcsaans(i).Top = lblmcsaans(i - 2).Top + lblmcsaans(i - 2).Height + 5
                            If strsize = 12 Or strsize = 14 Then
                                rdomcsa(i).Top = lblmcsaans(i).Top + 5
                            Else
                                rdomcsa(i).Top = lblmcsaans(i).Top + 2
                            End If
                        Else
                            ' Odd items sit on the same row as the item just before them.
                            lblmcsaans(i).Top = lblmcsaans(i - 1).Top
                            If strsize = 12 Or strsize = 14 Then
                                rdomcsa(i).Top = lblmcsaans(i).Top + 5
                            Else
                                rdomcsa(i).Top = lblmcsaans(i).Top + 2
                            End If
                        End If

                    End If
                Next i
            ' Same two-column layout as the S branch, applied to the check boxes; lblmcsaans is
            ' indexed over chkmcma's range here, so it must have at least as many entries.
            Case "M"
                For i = 0 To UBound(chkmcma)
                    chkmcma(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    lblmcsaans(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    If i = 0 Then
                        lblmcsaans(i).Top = lblselquesnum.Top

                        If strsize = 12 Or strsize = 14 Then
                            chkmcma(i).Top = lblmcsaans(i).Top + 5
                        Else
                            chkmcma(i).Top = lblmcsaans(i).Top + 2
                        End If
                    Else
                        If (i) Mod 2 = 0 Then
                            chkmcma(i).Left = chkmcma(i - 2).Left
                            lblmcsaans(i).Top = lblmcsaans(i - 2).Top + lblmcsaans(i - 2).Height + 5
                            If strsize = 12 Or strsize = 14 Then
                                chkmcma(i).Top = lblmcsaans(i).Top + 5
                            Else
                                chkmcma(i).Top = lblmcsaans(i).Top + 2
                            End If
                        Else
                            lblmcsaans(i).Top = lblmcsaans(i - 1).Top
                            If strsize = 12 Or strsize = 14 Then
                                chkmcma(i).Top = lblmcsaans(i).Top + 5
                            Else
                                chkmcma(i).Top = lblmcsaans(i).Top + 2
                            End If
                        End If
                    End If
                Next i

        End Select

    End Sub

    ''' <summary>
    ''' Stacks the single-answer options in one column under either the exhibit picture or the
    ''' question text, after reapplying the font, and then moves the explanation label below the
    ''' last option. setlocationforexhibit runs first so the picture's Top and Height are final
    ''' before option 0 is placed against them.
    ''' </summary>
    Private Sub setfontsizeforsingtypeques()
        If pictestletques.Visible = True Then
            setlocationforexhibit()
        End If
        Dim i As Integer
        For i = 0 To UBound(rdomcsa)
            rdomcsa(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            lblmcsaans(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            If i = 0 Then
                If pictestletques.Visible = True Then
                    lblmcsaans(i).Top = pictestletques.Top + pictestletques.Height + 10
                    rdomcsa(i).Top = lblmcsaans(i).Top + 5
                    ' The label sits 20 px right of its radio button, and its Top is set before
                    ' the button's, so the button ends up 5 px below the label's top.
                    lblmcsaans(i).Left = rdomcsa(i).Left + 20
                Else
                    lblmcsaans(i).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                    rdomcsa(i).Top = lblmcsaans(i).Top + 5
                    lblmcsaans(i).Left = rdomcsa(i).Left + 20
                End If
            Else
                ' Each later option goes 5 px below the previous label's bottom, using that
                ' label's height under the new font; a previous label at Top 200 with Height 40
                ' puts this one at 245 and its button at 250.
                lblmcsaans(i).Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 5
                rdomcsa(i).Top = lblmcsaans(i).Top + 5
                lblmcsaans(i).Left = rdomcsa(i).Left + 20

            End If

        Next i
        ' lblexplnrev can be Nothing, so it is checked before any member is touched.
        If Not lblexplnrev Is Nothing Then
            If lblexplnrev.Visible = True Then
                ' Caps the explanation width at 50 px narrower than panelques; the height of
                ' Nothing (0) leaves height unlimited, so the label grows downward.
                lblexplnrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, Nothing)
                ' After the For loop i is one past UBound(rdomcsa), so i - 1 is the last option;
                ' the explanation goes 20 px below its label.
                lblexplnrev.Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 20
                lblexplnrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Check-box twin of setfontsizeforsingtypeques: same exhibit check, the same single-column
    ''' stacking with 10, 5 and 20 px spacings, and the same explanation placement.
    ''' </summary>
    Private Sub setfontsizeformultipletypeques()
        If pictestletques.Visible = True Then
            setlocationforexhibit()
        End If
        Dim i As Integer
        For i = 0 To UBound(chkmcma)
            chkmcma(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            lblmcsaans(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            If i = 0 Then
                If pictestletques.Visible = True Then
                    lblmcsaans(i).Top = pictestletques.Top + pictestletques.Height + 10
                    chkmcma(i).Top = lblmcsaans(i).Top + 5
                    lblmcsaans(i).Left = chkmcma(i).Left + 20
                Else
                    lblmcsaans(i).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                    chkmcma(i).Top = lblmcsaans(i).Top + 5
                    lblmcsaans(i).Left = chkmcma(i).Left + 20
                End If
            Else
                lblmcsaans(i).Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 5
                chkmcma(i).Top = lblmcsaans(i).Top + 5
                lblmcsaans(i).Left = chkmcma(i).Left + 20
            End If

        Next i

        If Not lblexplnrev Is Nothing Then
            If lblexplnrev.Visible = True Then
                lblexplnrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, Nothing)
                ' Here i is UBound(chkmcma) + 1, so lblmcsaans(i - 1) is the label of the last
                ' check box.
                lblexplnrev.Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 20
                lblexplnrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes fonts for a testlet question and restacks it top to bottom: the description, then
    ''' lbltestletques directly under it, then the picture 10 px lower. The sub-question label is
    ''' anchored 25 px under lblselquesnum, and its options, radio buttons for subqtype S or check
    ''' boxes for M, are stacked 15 px apart below it; any other subqtype leaves the options
    ''' unchanged.
    ''' </summary>
    Private Sub setfontfortestlettypeques()

        lbltestletques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lbltestletquesdes.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lbltestsimsubques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
        pictestletques.Top = lbltestletques.Top + lbltestletques.Height + 10
        For i = 0 To UBound(buttestsimques) - 1
            buttestsimques(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        Next i
        ' Width is capped at the answer panel minus 50 px with unlimited height, so long
        ' sub-question text wraps and its Height is final before the options are placed under it.
        lbltestsimsubques.MaximumSize = New System.Drawing.Size(panelansoption.Width - 50, Nothing)
        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        If subqtype = "S" Then
            For i = 0 To UBound(rdotestsim)

                rdotestsim(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                If i = 0 Then
                    rdotestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    rdotestsim(i).Top = rdotestsim(i - 1).Top + rdotestsim(i - 1).Height + 15
                End If
            Next i
        ElseIf subqtype = "M" Then
            For i = 0 To UBound(chktestsim)
                chktestsim(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                If i = 0 Then
                    chktestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    chktestsim(i).Top = chktestsim(i - 1).Top + chktestsim(i - 1).Height + 15
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Reapplies the font to the visible match-up labels of a drag-and-drop question, counts them
    ''' per side, and then places the correct-answer block (lblcoransrev plus the rev label columns)
    ''' under whichever side reaches further down. That block is laid out in review mode
    ''' (gblnrevbutclk), or in result mode (gblnResOpen) only when the DT2 or DT3 answer check
    ''' returns False; review mode is tested first.
    ''' </summary>
    Private Sub setfontfor_dragtype2ques()
        Dim tmpcntrofvislblqusrev As Integer = 0
        Dim visctrlblqus As Integer = 0
        Dim tmpcntrofvislblansrev As Integer
        Dim visctrlblans As Integer = 0
        ' Shared size fields are reset before the labels are re-measured; the rev labels later
        ' take mxquswt and mxqusht, so they get whatever assignwidthandheight_todragtype2ctls
        ' leaves in those fields, or 0.
        tmpmaxquslen = 0
        tmpmaxanslen = 0
        mxansht = 0
        mxanswt = 0
        mxquswt = 0
        mxqusht = 0
        ' Exactly 12 slots per side are scanned; only visible labels are refit, and AutoSize lets
        ' each one take the size of its text in the new font.
        For i = 0 To 11
            If lbldragtype2qus(i).Visible = True Then
                lbldragtype2qus(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                lbldragtype2qus(i).AutoSize = True
                visctrlblqus = visctrlblqus + 1
            End If
        Next i

        For i = 0 To 11
            If lbldragtype2ans(i).Visible = True Then
                lbldragtype2ans(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                lbldragtype2ans(i).AutoSize = True
                visctrlblans = visctrlblans + 1
            End If
        Next i

        assignwidthandheight_todragtype2ctls()
        If gblnrevbutclk = True Then
            lblcoransrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            ' The visible count minus one is used as the index of the lowest label, which requires
            ' the visible labels to be the leading slots; 5 visible answers and 4 visible
            ' questions put the heading 10 px below lbldragtype2ans(4). With no visible label on
            ' the chosen side the index is -1 and the access throws.
            If visctrlblans > visctrlblqus Then
                lblcoransrev.Top = lbldragtype2ans(visctrlblans - 1).Top + lbldragtype2ans(visctrlblans - 1).Height + 10
            Else
                lblcoransrev.Top = lbldragtype2qus(visctrlblqus - 1).Top + lbldragtype2qus(visctrlblqus - 1).Height + 10
            End If

            ' Question review labels form the left column, starting 10 px under the heading with
            ' each one 10 px under the previous, all at one shared size.
            For i = 0 To UBound(lbldragtype2qusrev) - 1
                If lbldragtype2qusrev(i).Visible = True Then
                    lbldragtype2qusrev(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    lbldragtype2qusrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)
                    If i = 0 Then
                        lbldragtype2qusrev(i).Left = lblcoransrev.Left
                        lbldragtype2qusrev(i).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                    Else
                        lbldragtype2qusrev(i).Left = lbldragtype2qusrev(i - 1).Left
                        lbldragtype2qusrev(i).Top = lbldragtype2qusrev(i - 1).Top + lbldragtype2qusrev(i - 1).Height + 10
                    End If
                    tmpcntrofvislblqusrev = tmpcntrofvislblqusrev + 1
                End If
            Next i

            For i = 0 To UBound(lbldragtype2ansrev) - 1
                If lbldragtype2ansrev(i).Visible = True Then
                    lbldragtype2ansrev(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    lbldragtype2ansrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)
                    If i = 0 Then
                        ' The answer column starts 100 px right of the first question review label
                        ' and at its Top, so both columns begin on one line; it reuses the
                        ' question-side width and height.
                        lbldragtype2ansrev(i).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                        lbldragtype2ansrev(i).Top = lbldragtype2qusrev(0).Top
                    Else
                        lbldragtype2ansrev(i).Left = lbldragtype2ansrev(i - 1).Left
                        lbldragtype2ansrev(i).Top = lbldragtype2ansrev(i - 1).Top + lbldragtype2ansrev(i - 1).Height + 10
                    End If
                    tmpcntrofvislblansrev = tmpcntrofvislblansrev + 1
                End If
            Next i

        ElseIf gblnResOpen = True Then
            ' In result mode the counters restart at 0; the layout itself is done by
            ' setfontfordragtype2ctlsinresmode, which keeps its own counts.
            tmpcntrofvislblqusrev = 0
            tmpcntrofvislblansrev = 0
            If strQuestType = "DT2" Then
                ' Only when this check returns False are the heading and correct-answer columns
                ' positioned; a True result leaves them where they are.
                If checkansfor_dragdroptype2ques() = False Then
                    lblcoransrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    If visctrlblans > visctrlblqus Then
                        lblcoransrev.Top = lbldragtype2ans(visctrlblans - 1).Top + lbldragtype2ans(visctrlblans - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(visctrlblqus - 1).Top + lbldragtype2qus(visctrlblqus - 1).Height + 10
                    End If
                    setfontfordragtype2ctlsinresmode()
                Else

                End If
            ElseIf strQuestType = "DT3" Then
                ' DT3 uses the same DT2 label arrays and layout; only the answer check differs.
                If checkansfor_dragdroptype3ques() = False Then
                    lblcoransrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                    If visctrlblans > visctrlblqus Then
                        lblcoransrev.Top = lbldragtype2ans(visctrlblans - 1).Top + lbldragtype2ans(visctrlblans - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(visctrlblqus - 1).Top + lbldragtype2qus(visctrlblqus - 1).Height + 10
                    End If
                    setfontfordragtype2ctlsinresmode()
                Else

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Result-mode copy of the review layout in setfontfor_dragtype2ques: the caller must position
    ''' lblcoransrev first, because the left column hangs 10 px below it and the right column is
    ''' placed 100 px right of the first question label.
    ''' </summary>
    Private Sub setfontfordragtype2ctlsinresmode()
        Dim visctrlblqus As Integer
        Dim visctrlblans As Integer

        For i = 0 To UBound(lbldragtype2qusrev) - 1
            If lbldragtype2qusrev(i).Visible = True Then
                lbldragtype2qusrev(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                lbldragtype2qusrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)
                If i = 0 Then
                    lbldragtype2qusrev(i).Left = lblcoransrev.Left
                    lbldragtype2qusrev(i).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                Else
                    lbldragtype2qusrev(i).Left = lbldragtype2qusrev(i - 1).Left
                    lbldragtype2qusrev(i).Top = lbldragtype2qusrev(i - 1).Top + lbldragtype2qusrev(i - 1).Height + 10
                End If
                visctrlblqus = visctrlblqus + 1
            End If
        Next i

        For i = 0 To UBound(lbldragtype2ansrev) - 1
            If lbldragtype2ansrev(i).Visible = True Then
                lbldragtype2ansrev(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
                lbldragtype2ansrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)
                If i = 0 Then
                    lbldragtype2ansrev(i).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                    lbldragtype2ansrev(i).Top = lbldragtype2qusrev(0).Top
                Else
                    lbldragtype2ansrev(i).Left = lbldragtype2ansrev(i - 1).Left
                    lbldragtype2ansrev(i).Top = lbldragtype2ansrev(i - 1).Top + lbldragtype2ansrev(i - 1).Height + 10
                End If
                visctrlblans = visctrlblans + 1
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Records the question panel's background in gstrfontcolor, then acts by question type: DT1
    ''' opens the image drag-and-drop dialog, and a button captioned Audio/Video opens the attached
    ''' clip.
    ''' </summary>
    Private Sub butsimulator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsimulator.Click
        Dim sql As String = ""
        If panelques.BackColor = Color.White Then
            gstrfontcolor = "white"
        ElseIf panelques.BackColor = Color.Black Then
            gstrfontcolor = "black"
        End If
        Select Case strQuestType
            Case "DT1"
                ' ShowDialog blocks, so the wait cursor stays until the dialog closes and only
                ' then is Default restored.
                Me.Cursor = Cursors.WaitCursor
                Dim dragdropform As New frmDragandDropImage
                dragdropform.WindowState = mywindowstate
                dragdropform.ShowDialog()
                Me.Cursor = Cursors.Default
        End Select

        If butsimulator.Text = "Audio/Video" Then
            sql = "Click this button to audio/video clip" & vbCrLf &
            "attached to the question to answer"
            ToolTip1.SetToolTip(butsimulator, sql)

            ' An empty string and NA both mean no attached file, so no player is opened.
            If straudvidfile <> "" And straudvidfile <> "NA" Then
                Dim frmaudiovideo As New frmaudiovideo(straudvidfile)
                frmaudiovideo.ShowDialog()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the button's BackColor as its toggle state: the system Control colour means the answer
    ''' is hidden, so a click shows it per question type and turns the button white; white means it
    ''' is shown, so a click restores the unanswered state and turns it back. Any other BackColor
    ''' makes the click do nothing.
    ''' </summary>
    Private Sub butshowans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowans.Click

        If butshowans.BackColor = Color.FromKnownColor(KnownColor.Control) Then
            butshowans.BackColor = Color.White
            Select Case strQuestType
                Case "TL"
                    show_testlettypequesans()
                Case "DT2"
                    show_dragdroptype2ans()

                Case "DT3"
                    show_dragtype3ans()

                Case "HS"
                    show_hotspotans()
                Case "FB1"
                    Show_fillinblanktypeans()
                Case "HT"
                    show_htmltypequesans()
                Case "PDF"
                    show_pdftypequesans()
                Case "S"
                    show_singletypeans()

                Case "M"
                    show_multipletypeans()

            End Select
        ElseIf butshowans.BackColor = Color.White Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
            Select Case strQuestType
                Case "S"
                    ' Single answer: only the first checked radio button among the first intansopt
                    ' is cleared and the loop stops; its colours are reset to match the panel's
                    ' black or white theme.
                    For j = 0 To intansopt - 1
                        If rdomcsa(j).Checked = True Then
                            rdomcsa(j).Checked = False
                            If panelques.BackColor = Color.Black Then
                                rdomcsa(j).BackColor = Color.Black
                                lblmcsaans(j).BackColor = Color.Black
                                lblmcsaans(j).ForeColor = Color.White
                            ElseIf panelques.BackColor = Color.White Then
                                rdomcsa(j).BackColor = Color.White
                                lblmcsaans(j).BackColor = Color.White
                                lblmcsaans(j).ForeColor = Color.Black
                            End If
                            Exit For
                        End If
                    Next j
                Case "M"
                    ' Multiple answer: every checked box among the first intansopt is cleared, so
                    ' there is no Exit For.
                    For j = 0 To intansopt - 1

                        If chkmcma(j).CheckState = CheckState.Checked Then
                            chkmcma(j).CheckState = CheckState.Unchecked
                            If panelques.BackColor = Color.Black Then
                                chkmcma(j).BackColor = Color.Black
                                lblmcsaans(j).BackColor = Color.Black
                                lblmcsaans(j).ForeColor = Color.White
                            ElseIf panelques.BackColor = Color.White Then
                                chkmcma(j).BackColor = Color.White
                                lblmcsaans(j).BackColor = Color.White
                                lblmcsaans(j).ForeColor = Color.Black
                            End If

                        End If

                    Next j

                Case "TL"
                    If subqtype = "S" Then
                        For i = 0 To UBound(rdotestsim)
                            If rdotestsim(i).Checked = True Then
                                rdotestsim(i).Checked = False

                                If panelansoption.BackColor = Color.Black Then
                                    rdotestsim(i).BackColor = Color.Black
                                ElseIf panelansoption.BackColor = Color.White Then
                                    rdotestsim(i).BackColor = Color.White
                                End If
                                Exit For
                            End If
                        Next i
                    ElseIf subqtype = "M" Then
                        For i = 0 To UBound(chktestsim)
                            If chktestsim(i).CheckState = CheckState.Checked Then
                                chktestsim(i).CheckState = CheckState.Unchecked
                                If panelansoption.BackColor = Color.Black Then
                                    chktestsim(i).BackColor = Color.Black
                                ElseIf panelansoption.BackColor = Color.White Then
                                    chktestsim(i).BackColor = Color.White
                                End If
                            End If
                        Next i
                    End If

                    'Delete the answer from the answer array
                    Dim ocmddel As OleDbCommand
                    ' OleDb binds ? placeholders by position, so the @Qid name is only a label.
                    ' Both the selected flags and the sub-question scores for the current gintqid
                    ' are zeroed, so the cleared testlet answer is removed from storage as well;
                    ' con must already be open.
                    ocmddel = New OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=?", con)
                    ocmddel.Parameters.AddWithValue("@Qid", gintqid)
                    ocmddel.ExecuteNonQuery()
                    ocmddel = New OleDbCommand("update Testlet_ScsubQus set score=0 where Qid=?", con)
                    ocmddel.Parameters.AddWithValue("@Qid", gintqid)
                    ocmddel.ExecuteNonQuery()
                Case "DT2"
                    dispdefaultansfor_dragtype2ques()

                Case "DT3"

                    dispdefaultansfor_dragtype3ques()

                Case "HS"
                    dispdefansfor_hotspottypequestion()
                Case "FB1"
                    dispdefansfor_fillinblanktypeans()
                Case "HT"
                    dispdefans_forhtmlques()
                Case "PDF"
                    dispdefans_forpdfques()
            End Select

        End If


    End Sub

    ''' <summary>
    ''' Dispatches the PDF answer display by sub-type; sub-types other than S and M show nothing.
    ''' </summary>
    Private Sub show_pdftypequesans()
        Select Case strsubquestype
            Case "S"
                showsingletypepdfans()
            Case "M"
                showmultipletypepdfans()
        End Select

    End Sub

    ''' <summary>
    ''' Looks up the correct option of a single-answer PDF question and marks it: the stored Index
    ''' is 1-based, so an Index of 3 checks rdomcsa(2) and colours lblmcsaans(2) pale green. Only
    ''' the first matching row is read.
    ''' </summary>
    Private Sub showsingletypepdfans()
        Dim ocmd As OleDbCommand
        ocmd = New OleDbCommand("SELECT [Index] FROM Answers WHERE QId = ? and CorrectAns = yes ", con)
        ocmd.Parameters.AddWithValue("@QId", gintqid)
        Dim odr As OleDbDataReader = ocmd.ExecuteReader
        Dim intansindx As Integer = 0

        If odr.HasRows = True Then
            odr.Read()
            intansindx = odr.Item(0)
            rdomcsa(intansindx - 1).Checked = True
            lblmcsaans(intansindx - 1).BackColor = Color.PaleGreen
            ' Outside result and review modes, if the correct option's bottom lies below the
            ' answer panel's height, the panel is scrolled fully down; a button at Top 380 with
            ' Height 24 in a 400 px panel reaches 404 and triggers the scroll.
            If gblnResOpen = False And gblnrevbutclk = False Then
                'Chk whether correct ans control is seen in the answer panel
                If rdomcsa(intansindx - 1).Top + rdomcsa(intansindx - 1).Height > panelansoption.Height Then
                    panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
                End If
            End If
        End If
        ' The reader is closed on both paths, whether or not a row was found.
        odr.Close()

    End Sub


End Class
