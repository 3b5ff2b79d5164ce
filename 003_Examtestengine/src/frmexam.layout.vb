' Re-lays out the exam form's question and answer controls when the window is maximized or
' restored. WndProc catches the size message and, by the question type in strQuestType, calls one
' layout routine for that kind of question. Each routine moves controls that already exist,
' stacking each one under the one before and capping label widths through MaximumSize against the
' current panel width. In review mode (gblnrevbutclk) and result mode (gblnResOpen), the
' correct-answer and explanation labels are then placed below the last stacked control. The
' drag-type routine first gives all its labels one shared size and only then stacks them.
Imports System.ComponentModel
Imports Syncfusion
Imports Syncfusion.Windows.Forms
Imports gCursorLib
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Drawing
Imports Accord.Video.FFMPEG

Partial Public Class frmexam

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim tmpmaxquslen As Integer = 0
    Dim intlblcnt As Integer = 0
    Dim intlblcnt1 As Integer = 0
    Dim tmpmaxanslen As Integer = 0
    Friend WithEvents objbackgroundworker As New BackgroundWorker()
    Public objbackgrountimer As New System.Windows.Forms.Timer()
    Dim temp As String = ""

    Dim straudvidfile As String = ""
    Dim straudvidexpln As String = ""

    Dim vf As New VideoFileWriter()
    Dim vftimer As New System.Windows.Forms.Timer()
    Friend WithEvents objvfbackgroundworker As New BackgroundWorker()


    ''' <summary>
    ''' The layout routines run before MyBase.WndProc handles the message, so they read panel and
    ''' control sizes as they stand when the message arrives.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The WParam of WM_SIZE is 0 when restored, 1 when minimized and 2 when maximized.
        ' Minimizing causes no re-layout, and every message still reaches MyBase.WndProc at the
        ' end.
        If m.Msg = WM_SIZE Then

            If (m.WParam.ToInt64 = SIZE_MINIMIZED) Then

            ElseIf (m.WParam.ToInt64 = SIZE_MAXIMIZED) Then

                ' Inside an auto-scrolling panel, child Top values are offset by the scroll
                ' position. Scrolling back to 0 first means each Top computed below is measured
                ' from the panel's real origin.
                panelques.VerticalScroll.Value = 0

                ' Only the listed question types are re-laid out; any other value of strQuestType
                ' leaves the controls where they are.
                Select Case strQuestType
                    Case "S", "M"
                        setscreenfor_SandMinmaxmode()
                    Case "TL"
                        setscreenfor_testlettypeques()
                    Case "DT2", "DT3"
                        setscreenfor_dragtype2questions()
                    Case "HS"
                        setscreenfor_hotspottypeques()
                    Case "FB1"
                        setscreenfor_fillinblanktypeques()
                    Case "HT"

                        webques.Dock = DockStyle.Fill

                    Case "PDF"
                        setscreenfor_pdftypeques()

                End Select


            ElseIf m.WParam.ToInt64 = 0 Then
                ' Restore runs the same dispatch as maximize. A question type added to one Select
                ' block needs the same case in the other.
                panelques.VerticalScroll.Value = 0

                Select Case strQuestType
                    Case "S", "M"
                        setscreenfor_SandMinmaxmode()
                    Case "TL"
                        setscreenfor_testlettypeques()
                    Case "DT2", "DT3"
                        setscreenfor_dragtype2questions()
                    Case "HS"
                        setscreenfor_hotspottypeques()
                    Case "FB1"
                        setscreenfor_fillinblanktypeques()
                    Case "HT"

                        webques.Dock = DockStyle.Fill

                    Case "PDF"
                        setscreenfor_pdftypeques()


                End Select

            End If
        End If
        MyBase.WndProc(m)

    End Sub
    ''' <summary>
    ''' Docks the panels and the PDF viewer, then arranges the answer options in two columns. Even
    ''' indexes start a new row and odd indexes sit to the right of the option before them. For
    ''' example, if label 0 has top T and height 20, option 1 shares top T and its button starts 50
    ''' px right of label 0's right edge, and option 2 drops to T + 25.
    ''' </summary>
    Private Sub setscreenfor_pdftypeques()

        proctoset_tablepanellayoutforotherques()
        panelques.Dock = DockStyle.Fill
        panelansoption.Dock = DockStyle.Fill
        pdfvwques.Dock = DockStyle.Fill

        ' "S" lays out radio buttons (rdomcsa) and "M" lays out check boxes (chkmcma). Both share
        ' the lblmcsaans labels, so the label array needs at least as many elements as the button
        ' array being walked.
        If strsubquestype = "S" Then

            For intcntrl As Integer = 0 To UBound(rdomcsa)

                ' Option 0 anchors on lblselquesnum. Its button is dropped 5 px below the label
                ' top for font sizes 12 and 14 and 2 px otherwise, which roughly centres the
                ' button on the larger text.
                If intcntrl = 0 Then
                    rdomcsa(intcntrl).Left = lblselquesnum.Left
                    lblmcsaans(intcntrl).Top = lblselquesnum.Top
                    If strsize = 12 Or strsize = 14 Then
                        rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 5
                    Else
                        rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                    End If
                    lblmcsaans(intcntrl).Left = rdomcsa(intcntrl).Left + 20
                Else
                    ' A new row's top comes only from the left-hand label two indexes back, so the
                    ' row height is that label's height plus 5 px.
                    If intcntrl Mod 2 = 0 Then
                        rdomcsa(intcntrl).Left = rdomcsa(intcntrl - 2).Left
                        lblmcsaans(intcntrl).Top = lblmcsaans(intcntrl - 2).Top + lblmcsaans(intcntrl - 2).Height + 5
                        If strsize = 12 Or strsize = 14 Then
                            rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 5
                        Else
                            rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                        End If
                        lblmcsaans(intcntrl).Left = rdomcsa(intcntrl).Left + 20
                    Else
                        ' The right-hand option starts 50 px past the end of the left label's
                        ' text, so the column position depends on each row's left label width.
                        rdomcsa(intcntrl).Left = lblmcsaans(intcntrl - 1).Left + lblmcsaans(intcntrl - 1).Width + 50
                        lblmcsaans(intcntrl).Top = lblmcsaans(intcntrl - 1).Top
                        If strsize = 12 Or strsize = 14 Then
                            rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 5
                        Else
                            rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                        End If
                        lblmcsaans(intcntrl).Left = rdomcsa(intcntrl).Left + 20
                    End If
                End If
                ' Height 0 in MaximumSize leaves the height unlimited, so a long label wraps
                ' within the panel width minus 80 and grows downward. The new height is then read
                ' when the row two indexes later is placed.
                lblmcsaans(intcntrl).MaximumSize = New Drawing.Size(panelansoption.Width - 80, 0)

            Next
        ElseIf strsubquestype = "M" Then

            ' Same two-column scheme as the radio-button branch, applied to check boxes.
            For intcntrl As Integer = 0 To UBound(chkmcma)

                If intcntrl = 0 Then
                    chkmcma(intcntrl).Left = lblselquesnum.Left
                    lblmcsaans(intcntrl).Top = lblselquesnum.Top
                    If strsize = 12 Or strsize = 14 Then
                        chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 5
                    Else
                        chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                    End If
                    lblmcsaans(intcntrl).Left = chkmcma(intcntrl).Left + 20
                Else
                    If intcntrl Mod 2 = 0 Then
                        chkmcma(intcntrl).Left = chkmcma(intcntrl - 2).Left
                        lblmcsaans(intcntrl).Top = lblmcsaans(intcntrl - 2).Top + lblmcsaans(intcntrl - 2).Height + 5
                        If strsize = 12 Or strsize = 14 Then
                            chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 5
                        Else
                            chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                        End If
                        lblmcsaans(intcntrl).Left = chkmcma(intcntrl).Left + 20
                    Else
                        chkmcma(intcntrl).Left = lblmcsaans(intcntrl - 1).Left + lblmcsaans(intcntrl - 1).Width + 50
                        lblmcsaans(intcntrl).Top = lblmcsaans(intcntrl - 1).Top
                        If strsize = 12 Or strsize = 14 Then
                            chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 5
                        Else
                            chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                        End If
                        lblmcsaans(intcntrl).Left = chkmcma(intcntrl).Left + 20
                    End If
                End If
                lblmcsaans(intcntrl).MaximumSize = New Drawing.Size(panelansoption.Width - 80, 0)

            Next
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the fill-in-the-blank controls for the new width and keeps whatever the candidate
    ''' has typed. The boxes' text is saved, the old labels and boxes are removed from panelques,
    ''' populate_fillinblanktypeques creates them again, and the saved text is written back by
    ''' index.
    ''' </summary>
    Private Sub setscreenfor_fillinblanktypeques()
        Dim intcnt As Integer
        ' The buffer starts with one slot, and each pass fills the last slot and grows by one, so
        ' it always ends one element longer than txtfillans. With 3 boxes it holds 4 entries, the
        ' last one unused.
        Dim stranstoseandminmaximizechange(0) As String
        For intcnt = 0 To UBound(txtfillans)
            stranstoseandminmaximizechange(UBound(stranstoseandminmaximizechange)) = txtfillans(intcnt).Text
            ReDim Preserve stranstoseandminmaximizechange(UBound(stranstoseandminmaximizechange) + 1)
        Next

        For intcnt = 0 To UBound(lblfilltypeques)
            panelques.Controls.Remove(lblfilltypeques(intcnt))
        Next
        For intcnt = 0 To UBound(txtfillans)
            panelques.Controls.Remove(txtfillans(intcnt))
        Next
        ' The rebuilt txtfillans is expected to have at least as many boxes as were saved, because
        ' the restore loop below indexes it by the saved count.
        populate_fillinblanktypeques()

        ' Stopping at UBound - 1 skips the trailing empty slot. With 3 saved answers, indexes 0 to
        ' 2 are restored.
        For intcnt = 0 To UBound(stranstoseandminmaximizechange) - 1
            txtfillans(intcnt).Text = stranstoseandminmaximizechange(intcnt)
        Next

        ' In review or result mode a wrong answer needs the correct-answer display rebuilt too.
        ' Its old labels are removed before display_correctanswerfor_fillinblank draws them again,
        ' and the explanation then goes 20 px below the bottom given by ctrltop1 + ctrlheight1.
        If gblnResOpen = True Or gblnrevbutclk = True Then
            If check_fillinblanktypeans() = False Then
                panelques.Controls.Remove(lblcoransrev)
                For intcnt = 0 To UBound(lblfilltypeques1)
                    panelques.Controls.Remove(lblfilltypeques1(intcnt))
                Next
                For intcnt = 0 To UBound(lblfillans1)
                    panelques.Controls.Remove(lblfillans1(intcnt))
                Next
                display_correctanswerfor_fillinblank()
                lblexplnrev.Top = ctrltop1 + ctrlheight1 + 20
                lblexplnrev.Left = lblcaption.Left
            Else
                ' With a correct answer, the explanation follows the exhibit picture if it is
                ' shown, otherwise 50 px below the bottom given by ctrltop + ctrlheight.
                If pictestletques.Visible = True Then
                    lblexplnrev.Top = pictestletques.Top + pictestletques.Height + 20
                    lblexplnrev.Left = lblcaption.Left
                Else
                    lblexplnrev.Top = ctrltop + ctrlheight + 50
                    lblexplnrev.Left = lblcaption.Left
                End If

            End If
        Else
            If lblexplnrev IsNot Nothing Then
                If pictestletques.Visible = True Then
                    lblexplnrev.Top = pictestletques.Top + pictestletques.Height + 20
                    lblexplnrev.Left = lblcaption.Left
                Else
                    lblexplnrev.Top = ctrltop + ctrlheight + 50
                    lblexplnrev.Left = lblcaption.Left
                End If
            End If

        End If

        ' Reapplies the current colour scheme to the rebuilt controls. A value other than "white"
        ' or "black" leaves them as they were created.
        If gstrfontcolor = "white" Then
            changefrom_blacktowhite()
        ElseIf gstrfontcolor = "black" Then
            changefrom_whitetoblack()
        End If

    End Sub
    ''' <summary>
    ''' Shared layout anchors. In this file only the top and height pairs are read, by the
    ''' fill-in-the-blank routine, where top + height gives the bottom edge under which the
    ''' explanation goes. The "1" pair is used after the correct-answer display has been redrawn.
    ''' </summary>
    Dim ctrlleft As Integer = 0
    Dim ctrltop As Integer = 0
    Dim ctrlheight As Integer = 0
    Dim ctrlleft1 As Integer = 0
    Dim ctrltop1 As Integer = 0
    Dim ctrlheight1 As Integer = 0
    ''' <summary>
    ''' Hot-spot layout: the question label wraps to the panel width minus 50, and the exhibit
    ''' picture sizes itself to its image and sits 10 px under the question.
    ''' </summary>
    Private Sub setscreenfor_hotspottypeques()
        lblmcsaques.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
        pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
        pictestletques.Top = lblmcsaques.Top + lblmcsaques.Height + 10
        pictestletques.Left = lblmcsaques.Left
        ' In review mode the correct-answer label goes 25 px under the picture, keeping its
        ' current Left.
        If gblnrevbutclk = True Then
            lblcoransrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
            lblcoransrev.Top = pictestletques.Top + pictestletques.Height + 25

        End If

        ' In result mode the label is moved only when check_hstypequesans reports a wrong answer,
        ' and then it is also aligned with the picture's left edge.
        If gblnResOpen = True Then
            If check_hstypequesans() = False Then
                lblcoransrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                lblcoransrev.Top = pictestletques.Top + pictestletques.Height + 25
                lblcoransrev.Left = pictestletques.Left
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stacks single-choice ("S") or multiple-choice ("M") options down the question panel. The
    ''' first option goes 10 px under the exhibit if one is shown, otherwise under the question.
    ''' Each next option goes 5 px under the previous label's bottom, and each button or check box
    ''' sits 2 px below its label's top.
    ''' </summary>
    Private Sub setscreenfor_SandMinmaxmode()

        lblmcsaques.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
        If pictestletques.Visible = True Then
            ' The exhibit is repositioned first because option 0 is placed relative to the
            ' picture's new bottom.
            setlocationforexhibit()
        End If
        If strQuestType = "S" Then
            Dim intcntrl As Integer = 0
            For intcntrl = 0 To UBound(rdomcsa)

                If intcntrl = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(intcntrl).Top = pictestletques.Top + pictestletques.Height + 10
                        rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                    Else
                        lblmcsaans(intcntrl).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                    End If
                Else
                    lblmcsaans(intcntrl).Top = lblmcsaans(intcntrl - 1).Top + lblmcsaans(intcntrl - 1).Height + 5
                    rdomcsa(intcntrl).Top = lblmcsaans(intcntrl).Top + 2

                End If
                ' The width cap is applied after the label is placed but before the next iteration
                ' reads its height, so the next option lands under the wrapped text.
                lblmcsaans(intcntrl).MaximumSize = New Drawing.Size(panelques.Width - 80, 0)

            Next

            ' After the For loop, intcntrl is one past the last index, so intcntrl - 1 names the
            ' last option. With 4 options the loop leaves intcntrl at 4 and the explanation goes
            ' 20 px under lblmcsaans(3).
            If lblexplnrev IsNot Nothing Then
                If lblexplnrev.Visible = True Then
                    lblexplnrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                    lblexplnrev.Top = lblmcsaans(intcntrl - 1).Top + lblmcsaans(intcntrl - 1).Height + 20
                End If
            End If

            ' Review and result modes place the explanation in the same spot whether or not it is
            ' visible yet, so it is already in position when it is shown.
            If gblnrevbutclk = True Or gblnResOpen = True Then
                lblexplnrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                lblexplnrev.Top = lblmcsaans(intcntrl - 1).Top + lblmcsaans(intcntrl - 1).Height + 20
            End If


        ElseIf strQuestType = "M" Then
            ' Same stacking as the "S" branch but with the chkmcma check boxes. The two
            ' explanation blocks run in the opposite order and set the same values.
            Dim intcntrl As Integer = 0
            For intcntrl = 0 To UBound(chkmcma)

                If intcntrl = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(intcntrl).Top = pictestletques.Top + pictestletques.Height + 10
                        chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                    Else
                        lblmcsaans(intcntrl).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 2
                    End If
                Else
                    lblmcsaans(intcntrl).Top = lblmcsaans(intcntrl - 1).Top + lblmcsaans(intcntrl - 1).Height + 5
                    chkmcma(intcntrl).Top = lblmcsaans(intcntrl).Top + 2

                End If
                lblmcsaans(intcntrl).MaximumSize = New Drawing.Size(panelques.Width - 80, 0)

            Next

            If gblnrevbutclk = True Or gblnResOpen = True Then
                lblexplnrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                lblexplnrev.Top = lblmcsaans(intcntrl - 1).Top + lblmcsaans(intcntrl - 1).Height + 20
            End If

            If lblexplnrev IsNot Nothing Then
                If lblexplnrev.Visible = True Then
                    lblexplnrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                    lblexplnrev.Top = lblmcsaans(intcntrl - 1).Top + lblmcsaans(intcntrl - 1).Height + 20

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Places the exhibit picture 10 px under the question label, left-aligned with it. Single- and
    ''' multiple-choice layout calls this before stacking options below the picture.
    ''' </summary>
    Private Sub setlocationforexhibit()
        pictestletques.Left = lblmcsaques.Left
        pictestletques.Top = lblmcsaques.Top + lblmcsaques.Height + 10

    End Sub
    ''' <summary>
    ''' Testlet layout: the description, the question, and the exhibit picture are chained top to
    ''' bottom in the question panel. The sub-question and its options are stacked in the answer
    ''' panel starting 25 px under lblselquesnum.
    ''' </summary>
    Private Sub setscreenfor_testlettypeques()
        lbltestletquesdes.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
        lbltestletques.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
        lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
        pictestletques.Top = lbltestletques.Top + lbltestletques.Height + 10

        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        lbltestsimsubques.MaximumSize = New Drawing.Size(panelansoption.Width - 50, 0)

        ' subqtype picks radio buttons ("S") or check boxes ("M"). Each option sits 15 px under
        ' the previous one's bottom, so an option that grows taller pushes the rest down.
        If subqtype = "S" Then
            For intcntrl = 0 To UBound(rdotestsim)
                If intcntrl = 0 Then
                    rdotestsim(intcntrl).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    rdotestsim(intcntrl).Top = rdotestsim(intcntrl - 1).Top + rdotestsim(intcntrl - 1).Height + 15
                End If
            Next
        ElseIf subqtype = "M" Then
            For intcntrl = 0 To UBound(chktestsim)
                If intcntrl = 0 Then
                    chktestsim(intcntrl).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    chktestsim(intcntrl).Top = chktestsim(intcntrl - 1).Top + chktestsim(intcntrl - 1).Height + 15
                End If
            Next

        End If


    End Sub
    ''' <summary>
    ''' Drag-and-drop layout for "DT2" and "DT3". Labels are first resized and placed by
    ''' assignwidthandheight_todragtype2ctls, then the question and answer columns are stacked again
    ''' here. The number of visible labels in each column decides where the correct-answer material
    ''' goes in review or result mode.
    ''' </summary>
    Private Sub setscreenfor_dragtype2questions()

        Dim intcount As Integer = 0
        Dim intquesteliminatcount As Integer = 0
        Dim intrevquescount As Integer = 0
        Dim intrevanscount As Integer

        panelques.VerticalScroll.Value = 0
        assignwidthandheight_todragtype2ctls()
        lblmcsaques.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
        ' Rows 0 to 11 are fixed, so each drag-type label array needs at least twelve elements. Each
        ' visible label is stacked under the label at the previous index, so visible labels are
        ' expected to form a run starting at 0.
        For intcntrl As Integer = 0 To 11
            If lbldragtype2qus(intcntrl).Visible = True Then
                If intcntrl = 0 Then
                    If pictestletques.Visible = True Then
                        lbldragtype2qus(intcntrl).Top = pictestletques.Top + pictestletques.Height + 10
                    Else
                        lbldragtype2qus(intcntrl).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                    End If
                Else
                    lbldragtype2qus(intcntrl).Top = lbldragtype2qus(intcntrl - 1).Top + lbldragtype2qus(intcntrl - 1).Height + 10
                End If

                intquesteliminatcount = intquesteliminatcount + 1
            End If
        Next

        ' Answer 0 is aligned to question 0's top so that the two columns start on the same line.
        For intcntrl As Integer = 0 To 11
            If lbldragtype2ans(intcntrl).Visible = True Then
                If intcntrl = 0 Then
                    lbldragtype2ans(intcntrl).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(intcntrl).Top = lbldragtype2ans(intcntrl - 1).Top + lbldragtype2ans(intcntrl - 1).Height + 10
                End If

                intcount = intcount + 1

            End If

        Next

        ' The correct-answer label goes 10 px under whichever column has more visible labels. With
        ' 4 questions and 5 answers, intcount 5 beats 4 and the label goes under
        ' lbldragtype2ans(4). On a tie it goes under the question column.
        If gblnrevbutclk = True Then
            lblcoransrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
            If intcount > intquesteliminatcount Then
                lblcoransrev.Top = lbldragtype2ans(intcount - 1).Top + lbldragtype2ans(intcount - 1).Height + 10
            Else
                lblcoransrev.Top = lbldragtype2qus(intquesteliminatcount - 1).Top + lbldragtype2qus(intquesteliminatcount - 1).Height + 10
            End If

            ' The review copies are stacked under the correct-answer label, with answers aligned
            ' to the first review question. Each loop stops at UBound - 1, so the last element of
            ' each review array is not positioned here.
            For intcntrl As Integer = 0 To UBound(lbldragtype2qusrev) - 1
                If lbldragtype2qusrev(intcntrl).Visible = True Then

                    If intcntrl = 0 Then
                        lbldragtype2qusrev(intcntrl).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                    Else
                        lbldragtype2qusrev(intcntrl).Top = lbldragtype2qusrev(intcntrl - 1).Top + lbldragtype2qusrev(intcntrl - 1).Height + 10
                    End If

                    intrevquescount = intrevquescount + 1

                End If
            Next

            For intcntrl As Integer = 0 To UBound(lbldragtype2ansrev) - 1

                If lbldragtype2ansrev(intcntrl).Visible = True Then
                    If intcntrl = 0 Then
                        lbldragtype2ansrev(intcntrl).Top = lbldragtype2qusrev(0).Top
                    Else
                        lbldragtype2ansrev(intcntrl).Top = lbldragtype2ansrev(intcntrl - 1).Top + lbldragtype2ansrev(intcntrl - 1).Height + 10
                    End If

                    intrevanscount = intrevanscount + 1

                End If

            Next

        ElseIf gblnResOpen = True Then
            intrevquescount = 0
            intrevanscount = 0
            If strQuestType = "DT2" Then
                If checkansfor_dragdroptype2ques() = False Then
                    lblcoransrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                    If intcount > intquesteliminatcount Then
                        lblcoransrev.Top = lbldragtype2ans(intcount - 1).Top + lbldragtype2ans(intcount - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(intquesteliminatcount - 1).Top + lbldragtype2qus(intquesteliminatcount - 1).Height + 10
                    End If

                    arrange_dragtypectlsinresmode()
                End If

            ElseIf strQuestType = "DT3" Then
                If checkansfor_dragdroptype3ques() = False Then
                    lblcoransrev.MaximumSize = New Drawing.Size(panelques.Width - 50, 0)
                    If intcount > intquesteliminatcount Then
                        lblcoransrev.Top = lbldragtype2ans(intcount - 1).Top + lbldragtype2ans(intcount - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(intquesteliminatcount - 1).Top + lbldragtype2qus(intquesteliminatcount - 1).Height + 10
                    End If

                    arrange_dragtypectlsinresmode()
                End If

            End If

        End If


    End Sub
    ''' <summary>
    ''' Gives every visible drag-type label one common size so the two columns line up row by row.
    ''' The label checks are called for each visible label and feed the shared mxquswt, mxqusht,
    ''' mxanswt and mxansht values that are compared next. Answer labels are measured only for
    ''' "DT2"; for "DT3" mxanswt and mxansht keep whatever values they already hold.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()
        Dim intcntrl As Integer = 0
        Dim intquesteliminatcount As Integer = 0
        Dim intcount As Integer = 0
        For intcntrl = 0 To 11
            If lbldragtype2qus(intcntrl).Visible = True Then
                checkfordragtype2quslen(intcntrl)
                intquesteliminatcount = intquesteliminatcount + 1
            End If

        Next

        intcount = 0
        If strQuestType = "DT2" Then
            For intcntrl = 0 To 11
                If lbldragtype2ans(intcntrl).Visible = True Then
                    checkfordragtype2anslen(intcntrl)
                    intcount = intcount + 1
                End If


            Next
        End If


        ' Makes mxquswt the larger of the two widths and mxqusht the larger of the two heights,
        ' and both columns use that pair. With widths 180 and 240 and heights 30 and 22, every
        ' label becomes 240 x 30.
        If mxquswt > mxanswt Then
            mxquswt = mxquswt
        Else
            mxquswt = mxanswt
        End If

        If mxansht > mxqusht Then
            mxqusht = mxansht
        Else
            mxqusht = mxqusht
        End If

        For intcntrl = 0 To 11
            If lbldragtype2qus(intcntrl).Visible = True Then
                ' AutoSize is turned off so the fixed Size holds instead of shrinking back to fit
                ' the text.
                lbldragtype2qus(intcntrl).AutoSize = False
                lbldragtype2qus(intcntrl).Size = New Drawing.Size(mxquswt, mxqusht)

                If intcntrl = 0 Then
                    If pictestletques.Visible = True Then
                        lbldragtype2qus(intcntrl).Left = lblmcsaques.Left
                        lbldragtype2qus(intcntrl).Top = pictestletques.Top + pictestletques.Height + 10

                    Else
                        lbldragtype2qus(intcntrl).Left = lblmcsaques.Left
                        lbldragtype2qus(intcntrl).Top = lblmcsaques.Top + lblmcsaques.Height + 20

                    End If
                Else
                    lbldragtype2qus(intcntrl).Left = lbldragtype2qus(intcntrl - 1).Left
                    lbldragtype2qus(intcntrl).Top = lbldragtype2qus(intcntrl - 1).Top + lbldragtype2qus(intcntrl - 1).Height + 10
                End If

            End If

        Next

        ' The answer column starts 100 px right of the question column. When the question at the
        ' same index is hidden, question 0's position is used instead; all labels share one width,
        ' so the x value is the same either way.
        For intcntrl = 0 To 11
            If lbldragtype2ans(intcntrl).Visible = True Then
                lbldragtype2ans(intcntrl).AutoSize = False
                lbldragtype2ans(intcntrl).Size = New Drawing.Size(mxquswt, mxqusht)

                If lbldragtype2qus(intcntrl).Visible = True Then
                    lbldragtype2ans(intcntrl).Left = lbldragtype2qus(intcntrl).Left + lbldragtype2qus(intcntrl).Width + 100
                Else
                    lbldragtype2ans(intcntrl).Left = lbldragtype2qus(0).Left + lbldragtype2qus(0).Width + 100

                End If

                If intcntrl = 0 Then
                    lbldragtype2ans(intcntrl).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(intcntrl).Top = lbldragtype2ans(intcntrl - 1).Top + lbldragtype2ans(intcntrl - 1).Height + 10
                End If

            End If

        Next


    End Sub


End Class
