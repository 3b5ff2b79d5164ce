' Builds the review-mode and result-mode view of one exam question in frmexam. Each step reads the
' current question's rows from the OleDb connection con, keyed by gintqid, and changes controls in
' panelques. Fill-in-the-blank questions are laid out as flowing text labels with green answer
' labels. Drag-type questions get a correct-answer note placed under the lower of their two label
' columns, and the buttons, timer, status label and time-taken label are switched to their
' read-only review state. The fill-in-the-blank layout shares the fields ctrlleft1, ctrltop1,
' ctrlheight1, IntDragNo and intlblcnt1, and grows the modcon.lblfillans1 and
' modcon.lblfilltypeques1 arrays with ReDim Preserve; every layout starts below
' modcon.lblcoransrev, which must therefore already be placed.
Option Strict Off
Option Explicit On
Imports Syncfusion.Windows.Forms
Imports WMPLib
Imports AxWMPLib
Imports System.Drawing.Drawing2D
Imports Syncfusion.WinForms.PdfViewer
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Graphics
Imports System.Drawing

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exam clock; procto_dispbutstatus_inrevmode disables it and hides lbltime, so reviewing a
    ''' question does not keep counting exam time.
    ''' </summary>
    Public WithEvents tmrexamtime As System.Windows.Forms.Timer

    '-------------------declare the variables to change the position of the label to display the correct ans.

    Private Sub procto_display_fillinblanktypeansin_reviewmode()
        ' Splits the question text at each CR LF and hands every line to displaythestring1 with
        ' its zero-based line number in ctrlindex. That number lets a later line start on a new
        ' row at lblcaption.Left. Layout begins 20 px below modcon.lblcoransrev.
        Dim strTextLine, strSplitQuestLine, strwordinasplit As String
        Dim ctrlindex As Short
        Dim ctrl As Short
        Dim intstaposn, intcount As Short
        Dim strlinescont As String
        Dim cmdfetchques As OleDb.OleDbCommand
        Dim dr1 As OleDb.OleDbDataReader
        ctrltop1 = modcon.lblcoransrev.Top + modcon.lblcoransrev.Height + 20
        ctrlleft1 = lblcaption.Left

        ' Resetting both counters makes the answer and text label arrays refill from index 0, and
        ' answer index n is the n-th blank in the whole question, which showans_inrevmode maps to
        ' AnsSrNo n+1.
        ctrlindex = 0
        IntDragNo = 0
        intlblcnt1 = 0
        cmdfetchques = New OleDb.OleDbCommand("select QName from Questions where QID=" & gintqid & "and QType='FB1'", con)
        dr1 = cmdfetchques.ExecuteReader

        ' Assumes the question row exists; if the reader has no row, Item(0) raises an exception.
        dr1.Read()
        strlinescont = dr1.Item(0)
        dr1.Close()

        strTextLine = strlinescont
        While strTextLine <> ""
            intstaposn = InStr(1, strTextLine, vbCrLf)
            strSplitQuestLine = Mid(strTextLine, 1, IIf(intstaposn = 0, Len(strTextLine), intstaposn - 1))
            strwordinasplit = Trim(strSplitQuestLine)
            displaythestring1(strwordinasplit, ctrlindex)

            If intstaposn > 0 Then
                ' Skipping only the CR leaves the LF at the start of the next line, and Trim does
                ' not remove it; displaythestring1 strips CR and LF itself, so that step must
                ' stay.
                strTextLine = Mid(strTextLine, intstaposn + 1)
                ctrlindex = ctrlindex + 1
            Else
                strTextLine = ""
            End If

        End While

    End Sub

    ''' <summary>
    ''' Lays out one question line word by word, continuing from the shared position fields. A word
    ''' containing one or more ******** markers gets one answer label per marker, and whatever
    ''' follows the last marker becomes a text label. For example "********," yields a green answer
    ''' label and then a "," text label. ctrlheight1 always holds the height of the last label
    ''' placed, so a wrap moves down by that height.
    ''' </summary>
    Private Sub displaythestring1(ByRef strline As String, ByRef ctrlindex As Short)

        Dim strstringtodisp As String
        Dim subCaption As String

        Dim arrString() As String
        Dim count1 As Integer
        Dim intansenteredpos As Integer
        Dim strlinebreak As String
        Dim intline As Integer

        intansenteredpos = 0
        strstringtodisp = strline
        Dim tabSpace As String = Space(2)
        ' The two trailing spaces make Split return empty trailing elements; the subCaption <> ""
        ' test below skips them, so they create no labels.
        Dim cleanedParagraph As String = strstringtodisp.Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "")
        cleanedParagraph = cleanedParagraph & tabSpace

        'Split the single line string into words.
        arrString = Split(cleanedParagraph, " ")

        ' intline stops the "new line for ctrlindex > 0" branch after the first label on this line
        ' has been moved, so later labels on the same line flow to the right.
        intline = 0
        If UBound(arrString) > 0 Then
            For count1 = 0 To UBound(arrString)
                subCaption = arrString(count1)
                intansenteredpos = InStr(subCaption, "********")
                If intansenteredpos > 0 Then

                    'Create label to enter the answer.
                    ReDim Preserve modcon.lblfillans1(IntDragNo)
                    modcon.lblfillans1(IntDragNo) = New Label()
                    Me.panelques.Controls.Add(modcon.lblfillans1(IntDragNo))
                    modcon.lblfillans1(IntDragNo).Font = New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Regular)

                    modcon.lblfillans1(IntDragNo).AutoSize = True

                    modcon.lblfillans1(IntDragNo).Visible = True
                    ' The answer text must be set before the width test below, because the
                    ' AutoSize label only reaches its real width once it has text.
                    showans_inrevmode(IntDragNo)

                    ' Answer labels wrap when they would reach within 10 px of the panel's right
                    ' edge; a wrapped row starts 10 px right of the caption and 35 px below the
                    ' previous label.
                    If modcon.lblfillans1(IntDragNo).Width + ctrlleft1 >= panelques.Width - 10 Then
                        ctrlleft1 = lblcaption.Left + 10
                        ctrltop1 += ctrlheight1 + 35
                    ElseIf ctrlindex > 0 And intline = 0 Then
                        ctrlleft1 = lblcaption.Left
                        ctrltop1 += ctrlheight1 + 25
                        intline = intline + 1
                    End If
                    modcon.lblfillans1(IntDragNo).Left = ctrlleft1
                    modcon.lblfillans1(IntDragNo).Top = ctrltop1
                    ' Answer labels keep a 10 px gap to the next control; text labels at 184
                    ' advance by their width only.
                    ctrlleft1 += modcon.lblfillans1(IntDragNo).Width + 10
                    ctrlheight1 = modcon.lblfillans1(IntDragNo).Height

                    modcon.lblfillans1(IntDragNo).BackColor = Color.LightGreen
                    modcon.lblfillans1(IntDragNo).ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ControlText)
                    modcon.lblfillans1(IntDragNo).BorderStyle = System.Windows.Forms.BorderStyle.None
                    modcon.lblfillans1(IntDragNo).BringToFront()

                    ' Skips past the 8-character marker, so any further marker in the same word is
                    ' found by the loop below.
                    subCaption = Mid(subCaption, intansenteredpos + 8)
                    IntDragNo = IntDragNo + 1
                    intansenteredpos = InStr(subCaption, "********")
                    Do While intansenteredpos > 0

                        'Create label to enter the answer.
                        ReDim Preserve modcon.lblfillans1(IntDragNo)
                        modcon.lblfillans1(IntDragNo) = New Label()
                        Me.panelques.Controls.Add(modcon.lblfillans1(IntDragNo))
                        modcon.lblfillans1(IntDragNo).Font = New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Regular)

                        modcon.lblfillans1(IntDragNo).AutoSize = True
                        modcon.lblfillans1(IntDragNo).Visible = True
                        showans_inrevmode(IntDragNo)

                        If modcon.lblfillans1(IntDragNo).Width + ctrlleft1 >= panelques.Width - 10 Then
                            ctrlleft1 = lblcaption.Left + 10
                            ctrltop1 += ctrlheight1 + 35
                        ElseIf ctrlindex > 0 And intline = 0 Then
                            ctrlleft1 = lblcaption.Left
                            ctrltop1 += ctrlheight1 + 25
                            intline = intline + 1
                        End If

                        modcon.lblfillans1(IntDragNo).Left = ctrlleft1
                        modcon.lblfillans1(IntDragNo).Top = ctrltop1
                        ctrlleft1 += modcon.lblfillans1(IntDragNo).Width + 10
                        ctrlheight1 = modcon.lblfillans1(IntDragNo).Height

                        modcon.lblfillans1(IntDragNo).BackColor = Color.LightGreen
                        modcon.lblfillans1(IntDragNo).ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ControlText)
                        modcon.lblfillans1(IntDragNo).BorderStyle = System.Windows.Forms.BorderStyle.None
                        modcon.lblfillans1(IntDragNo).BringToFront()

                        subCaption = Mid(subCaption, intansenteredpos + 8)
                        IntDragNo = IntDragNo + 1
                        intansenteredpos = InStr(subCaption, "********")

                    Loop
                End If

                ' Only text after the last marker, or a word without markers, becomes a text
                ' label; empty leftovers are dropped.
                If subCaption <> "" Then

                    ReDim Preserve modcon.lblfilltypeques1(intlblcnt1)
                    modcon.lblfilltypeques1(intlblcnt1) = New Label()
                    Me.panelques.Controls.Add(modcon.lblfilltypeques1(intlblcnt1))
                    modcon.lblfilltypeques1(intlblcnt1).Visible = True
                    modcon.lblfilltypeques1(intlblcnt1).AutoSize = True

                    'Set the text to the label
                    modcon.lblfilltypeques1(intlblcnt1).Text = modcon.lblfilltypeques1(intlblcnt1).Text & IIf(ctrlindex = 0, subCaption, Mid(subCaption, 1))
                    ' A zero height in MaximumSize means no height limit, so text wider than
                    ' panelques minus 50 wraps inside the label, and the label grows taller
                    ' instead.
                    modcon.lblfilltypeques1(intlblcnt1).MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

                    modcon.lblfilltypeques1(intlblcnt1).Font = New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Regular)

                    'Alignment of the label2displayques1(intlblcnt1)
                    If modcon.lblfilltypeques1(intlblcnt1).Width + ctrlleft1 > panelques.Width - 50 Then
                        ctrlleft1 = lblcaption.Left
                        ctrltop1 += ctrlheight1 + 35

                    ElseIf ctrlindex > 0 And intline = 0 Then
                        ctrlleft1 = lblcaption.Left
                        ctrltop1 += ctrlheight1 + 25
                        intline = intline + 1
                    End If

                    modcon.lblfilltypeques1(intlblcnt1).Left = ctrlleft1
                    modcon.lblfilltypeques1(intlblcnt1).Top = ctrltop1
                    ctrlleft1 += modcon.lblfilltypeques1(intlblcnt1).Width
                    ctrlheight1 = modcon.lblfilltypeques1(intlblcnt1).Height

                    intlblcnt1 = intlblcnt1 + 1

                End If

            Next count1
        End If

    End Sub

    ''' <summary>
    ''' Alternative fill-in-the-blank layout that splits the question text on the ******** markers
    ''' instead of on spaces, keeping all positions in locals rather than the shared fields. Each
    ''' non-empty piece becomes a text label followed by an answer label, and a piece containing CR
    ''' LF starts a new row. Rows advance by lheight, the height of the last placed label.
    ''' </summary>
    Private Sub procto_display_fillinblanktypeansin_reviewmode1()
        Dim strstringtodisp1 As String
        Dim cmdfetchques As OleDb.OleDbCommand
        Dim dr1 As OleDb.OleDbDataReader
        Dim ctrlleft, ctrltop As Integer
        ctrlleft = 0

        ctrltop = modcon.lblcoransrev.Top + modcon.lblcoransrev.Height + 20
        Dim count1, lblheight, ctl1 As Integer
        Dim str2 As String
        ctl1 = 0
        count1 = 0
        lblheight = 0
        ' Same precondition as the first layout: the question row must exist, or Item(0) raises an
        ' exception.
        cmdfetchques = New OleDb.OleDbCommand("select QName from Questions where QID=" & gintqid & "and QType='FB1'", con)
        dr1 = cmdfetchques.ExecuteReader
        dr1.Read()

        str2 = dr1.Item(0)
        dr1.Close()
        strstringtodisp1 = str2

        ' A leading marker yields an empty first element from Split, which the loop skips, so the
        ' first answer label has to be created here before any text.
        If strstringtodisp1.StartsWith("********") Then
            ReDim Preserve modcon.lblfillans1(ctl1)
            modcon.lblfillans1(ctl1) = New Label()
            Me.panelques.Controls.Add(modcon.lblfillans1(ctl1))
            modcon.lblfillans1(ctl1).AutoSize = True
            showans_inrevmode(ctl1)
            modcon.lblfillans1(ctl1).Visible = True
            modcon.lblfillans1(ctl1).Font = New Font("Segoe UI", 10, FontStyle.Regular)
            modcon.lblfillans1(ctl1).BackColor = System.Drawing.Color.LightGreen

            ctrlleft = lblcaption.Left
            modcon.lblfillans1(ctl1).Left = ctrlleft
            modcon.lblfillans1(ctl1).Top = ctrltop
            ' 25 px gap after this first answer, wider than the gap the loop leaves.
            ctrlleft = modcon.lblfillans1(ctl1).Left + modcon.lblfillans1(ctl1).Width + 25
            ctl1 = ctl1 + 1
        Else

            ctrlleft = lblcaption.Left
        End If

        Dim words() As String = strstringtodisp1.Split(New String() {"********"}, _
     System.StringSplitOptions.None)

        Dim lheight As Integer = 0
        For Each word As String In words 'words parses through the array

            Dim str As String = word
            If word <> "" Then
                ReDim Preserve modcon.lblfilltypeques1(count1)
                modcon.lblfilltypeques1(count1) = New Label()
                lblheight = Len(word)
                modcon.lblfilltypeques1(count1).Size = New Size(lblheight, lblheight)
                modcon.lblfilltypeques1(count1).AutoSize = True
                modcon.lblfilltypeques1(count1).Visible = True
                modcon.lblfilltypeques1(count1).Text = word

                Me.panelques.Controls.Add(modcon.lblfilltypeques1(count1))

                modcon.lblfilltypeques1(count1).MaximumSize = New Size(panelques.Width - 50, 0)

                modcon.lblfilltypeques1(count1).Font = New Font("Segoe UI", 10, FontStyle.Regular)

                ' A piece wraps when it overruns the full panel width; the check uses lheight,
                ' which is still 0 for the first piece, so that piece never moves down.
                If modcon.lblfilltypeques1(count1).Width + ctrlleft > panelques.Width Then
                    ctrlleft = lblcaption.Left
                    ctrltop = ctrltop + lheight
                ElseIf str.Contains(vbCrLf) Then
                    ctrlleft = lblcaption.Left
                    ctrltop = ctrltop + lheight
                End If
                modcon.lblfilltypeques1(count1).Left = ctrlleft
                modcon.lblfilltypeques1(count1).Top = ctrltop
                ctrlleft = ctrlleft + modcon.lblfilltypeques1(count1).Width
                lheight = modcon.lblfilltypeques1(count1).Height

                ' A non-empty piece is followed by an answer label while blank markers remain (the
                ' text has UBound(words) of them), so ctl1 runs one ahead of count1 when the text
                ' starts with a blank marker, and the text after the last blank gets none.
                If ctl1 < UBound(words) Then
                    ReDim Preserve modcon.lblfillans1(ctl1)
                    modcon.lblfillans1(ctl1) = New Label()
                    Me.panelques.Controls.Add(modcon.lblfillans1(ctl1))
                    modcon.lblfillans1(ctl1).AutoSize = True
                    modcon.lblfillans1(ctl1).Visible = True
                    showans_inrevmode(ctl1)
                    modcon.lblfillans1(ctl1).Font = New Font("Segoe UI", 11, FontStyle.Regular)
                    modcon.lblfillans1(ctl1).BackColor = System.Drawing.Color.LightGreen
                    ' Answer labels go on the current row only while they end more than 50 px
                    ' before the panel's right edge; otherwise they start a new row.
                    If modcon.lblfillans1(ctl1).Width + ctrlleft < panelques.Width - 50 Then

                    Else
                        ctrlleft = lblcaption.Left
                        ctrltop = ctrltop + lheight
                    End If
                    modcon.lblfillans1(ctl1).Left = ctrlleft
                    ' After a piece that contains a line break, the answer sits 15 px below the
                    ' row top; otherwise it is aligned with the text label it follows.
                    If str.Contains(vbCrLf) Then
                        modcon.lblfillans1(ctl1).Top = ctrltop + 15
                    Else
                        modcon.lblfillans1(ctl1).Top = modcon.lblfilltypeques1(count1).Top
                    End If
                    ctrlleft = ctrlleft + modcon.lblfillans1(ctl1).Width
                    lheight = modcon.lblfillans1(ctl1).Height
                    ctl1 = ctl1 + 1
                End If
                count1 = count1 + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads the correct answer for one blank into modcon.lblfillans1(intanssrno); the zero-based
    ''' array index maps to the one-based AnsSrNo, e.g. index 0 reads AnsSrNo 1. Only rows with
    ''' AnsCtlVisible True count. With no matching row the label keeps its empty text, and the
    ''' caller's AutoSize measurement sees a minimal width.
    ''' </summary>
    Private Sub showans_inrevmode(ByVal intanssrno As Integer)
        Dim cmdfetchques As OleDb.OleDbCommand
        Dim dr1 As OleDb.OleDbDataReader
        Dim intcnt As Integer
        intcnt = 0
        cmdfetchques = New OleDb.OleDbCommand("select * from FillNBlankType1 where QID=" & gintqid & " and AnsCtlVisible = True and AnsSrNo=" & intanssrno + 1, con)
        dr1 = cmdfetchques.ExecuteReader
        If dr1.HasRows Then
            dr1.Read()
            ' Column 1, the second column of FillNBlankType1, holds the answer text shown.
            modcon.lblfillans1(intanssrno).Text = dr1.Item(1)
        End If
        dr1.Close()
    End Sub

    ''' <summary>
    ''' Fills the answer labels in the order the reader returns the visible-answer rows, one row per
    ''' array index. Index intcnt advances even when a label is hidden, so a hidden label still uses
    ''' up its row. modcon.lblfillans1 needs at least as many elements as there are rows, or the
    ''' index goes out of range.
    ''' </summary>
    Private Sub showans_inrevmode1()
        Dim cmdfetchques As OleDb.OleDbCommand
        Dim dr1 As OleDb.OleDbDataReader
        Dim intcnt As Integer
        intcnt = 0
        cmdfetchques = New OleDb.OleDbCommand("select * from FillNBlankType1 where QID=" & gintqid & " and AnsCtlVisible = True", con)
        dr1 = cmdfetchques.ExecuteReader
        While dr1.Read()

            If modcon.lblfillans1(intcnt).Visible = True Then
                modcon.lblfillans1(intcnt).Text = dr1.Item(1)
            End If
            intcnt = intcnt + 1
        End While
        dr1.Close()
    End Sub

    ''' <summary>
    ''' Draws the correct hotspot area as a bordered transparent box over picdragdropcorans, using
    ''' the Panel row of HSImgCoord. CtlWidth and CtlHeight are treated as right and bottom edges.
    ''' For example left 40, top 30, CtlWidth 140, CtlHeight 90 give a 100 x 60 box at (40, 30).
    ''' With no row, the box is left unchanged.
    ''' </summary>
    Private Sub fetchcorimgcoord()
        Dim coransctrlwidth, coransctrlheight, coransctrltop, coransctrlleft As Single
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim strsql As String = ""
        cmd = New OleDb.OleDbCommand("select * from HSImgCoord where QID=" & gintqid & " and CtlType='Panel'", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            coransctrlleft = dr.Item("CtlLeft")
            coransctrltop = dr.Item("CtlTop")
            coransctrlheight = dr.Item("CtlHeight")
            coransctrlwidth = dr.Item("CtlWidth")

            ' Making picdragdropcorans the parent places the box in that picture's coordinates,
            ' and the transparent back colour lets the picture show through inside the border.
            picdragdropcorans1.Parent = picdragdropcorans
            picdragdropcorans1.BringToFront()
            picdragdropcorans1.Top = coransctrltop
            picdragdropcorans1.Left = coransctrlleft
            picdragdropcorans1.Height = coransctrlheight - coransctrltop
            picdragdropcorans1.Width = coransctrlwidth - coransctrlleft

            picdragdropcorans1.Visible = True
            picdragdropcorans1.SizeMode = PictureBoxSizeMode.Normal
            picdragdropcorans1.BackColor = Color.Transparent
            picdragdropcorans1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        End If

        dr.Close()

    End Sub

    ''' <summary>
    ''' Counts the visible labels among the first 10 slots of each drag column, then puts the
    ''' correct-answer note 10 px below the last visible label of the taller column. The count
    ''' doubles as an index, so the visible labels are taken to be the leading slots; at least one
    ''' question label must be visible, or index -1 is read. Example: 4 question and 6 answer labels
    ''' place the note under answer slot 5.
    ''' </summary>
    Private Sub show_dragtype2ansinrevmode()
        Dim intctrlquescnt As Integer
        Dim intctrlanscnt As Integer
        Dim ctrlcnt As Integer
        intctrlquescnt = 0
        intctrlanscnt = 0
        '********************************************************
        For ctrlcnt = 0 To 9
            If lbldragtype2qus(ctrlcnt).Visible = True Then intctrlquescnt = intctrlquescnt + 1
        Next
        For ctrlcnt = 0 To 9
            If lbldragtype2ans(ctrlcnt).Visible = True Then intctrlanscnt = intctrlanscnt + 1
        Next

        ' The note label is created only when gblnrevbutclk is True; otherwise the existing
        ' modcon.lblcoransrev is just moved, so one must already exist.
        If gblnrevbutclk = True Then
            modcon.lblcoransrev = New Label()
            modcon.lblcoransrev.Visible = True
            modcon.lblcoransrev.AutoSize = True
            modcon.lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
            modcon.lblcoransrev.Font = New System.Drawing.Font("Segoe UI", CSng(strsize), System.Drawing.FontStyle.Regular)

            panelques.Controls.Add(modcon.lblcoransrev)
            modcon.lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            modcon.lblcoransrev.Left = modcon.lbldragtype2qus(intctrlquescnt - 1).Left
        End If
        If intctrlanscnt > intctrlquescnt Then
            modcon.lblcoransrev.Top = modcon.lbldragtype2ans(intctrlanscnt - 1).Top + modcon.lbldragtype2ans(intctrlanscnt - 1).Height + 10
        Else
            modcon.lblcoransrev.Top = modcon.lbldragtype2qus(intctrlquescnt - 1).Top + modcon.lbldragtype2qus(intctrlquescnt - 1).Height + 10
        End If
        ' The note is positioned before the question, answer and explanation labels are built.
        create_labeltodispques_inrevmode()
        create_labeltodispans_inrevmode()
        create_labelforexplninrevmode(strQuestType)
    End Sub

    ''' <summary>
    ''' Same note placement as show_dragtype2ansinrevmode, but over 12 slots per column and followed
    ''' by the type-3 label builders; no explanation label is created here.
    ''' </summary>
    Private Sub show_dragtype3ansinrevmode()
        Dim intctrlquescnt As Integer
        Dim intctrlanscnt As Integer
        Dim ctrlcnt As Integer
        intctrlquescnt = 0
        intctrlanscnt = 0
        '********************************************************
        For ctrlcnt = 0 To 11
            If lbldragtype2qus(ctrlcnt).Visible = True Then intctrlquescnt = intctrlquescnt + 1
        Next
        For ctrlcnt = 0 To 11
            If lbldragtype2ans(ctrlcnt).Visible = True Then intctrlanscnt = intctrlanscnt + 1
        Next

        If gblnrevbutclk = True Then
            modcon.lblcoransrev = New Label()
            modcon.lblcoransrev.Visible = True
            modcon.lblcoransrev.AutoSize = True
            modcon.lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
            modcon.lblcoransrev.Font = New System.Drawing.Font("Segoe UI", CSng(strsize), System.Drawing.FontStyle.Regular)

            panelques.Controls.Add(modcon.lblcoransrev)
            modcon.lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            modcon.lblcoransrev.Left = modcon.lbldragtype2qus(intctrlquescnt - 1).Left
        End If
        If intctrlanscnt > intctrlquescnt Then
            modcon.lblcoransrev.Top = modcon.lbldragtype2ans(intctrlanscnt - 1).Top + modcon.lbldragtype2ans(intctrlanscnt - 1).Height + 10
        Else
            modcon.lblcoransrev.Top = modcon.lbldragtype2qus(intctrlquescnt - 1).Top + modcon.lbldragtype2qus(intctrlquescnt - 1).Height + 10
        End If
        create_labeltodispdragtype3ques_inrevmode()
        create_labeltodispdragtype3ans_inrevmode()
    End Sub

    ''' <summary>
    ''' Switches the form to review state. It sets the Close button and enables the Explanation
    ''' button only when explanation text exists and the type is not in the excluded list. It shows
    ''' the audio-explanation and Audio/Video buttons when their files are set, locks each type's
    ''' answer controls, stops the exam timer, and enables Notes when the question has a note.
    ''' </summary>
    Private Sub procto_dispbutstatus_inrevmode()
        Dim strcaption As String
        Dim strexplnmsg, strexplnavail As String

        strcaption = "Click this button to" & vbCrLf & "close the exam"
        strexplnmsg = ""

        butexit.Text = " &Close"
        ToolTip1.SetToolTip(butexit, strcaption)
        If butflashcard.Visible = False Then butflashcard.Visible = True
        strexplnavail = fetchexplnfromquestbl()

        ' "NA" is treated the same as an empty string, meaning no explanation is stored.
        If (strexplnavail <> "" And strexplnavail <> "NA") Then
            If strQuestType <> "SIM" And strQuestType <> "SML" And strQuestType <> "DT1" _
                And strQuestType <> "SIM1" And strQuestType <> "S" And strQuestType <> "M" And strQuestType <> "HT" And strQuestType <> "FB1" _
                And strQuestType <> "DT2" Then
                butflashcard.Enabled = True
                butflashcard.Text = "Explanation"
            Else
                butflashcard.Enabled = False
                butflashcard.Text = "Explanation"
            End If
        Else
            butflashcard.Enabled = False
            butflashcard.Text = "Explanation"
        End If

        If straudvidexpln <> "" And straudvidexpln <> "NA" Then
            butaudflashcard.Visible = True
        Else

            butaudflashcard.Visible = False

        End If

        ' The same button serves as Simulator or Audio/Video; when an audio/video file is set it
        ' is shown and relabelled Audio/Video, otherwise it is hidden with its default caption.
        If straudvidfile <> "" And straudvidfile <> "NA" Then
            butsimulator.Visible = True
            butsimulator.Text = "Audio/Video"

        Else
            butsimulator.Visible = False
            butsimulator.Text = "Simulator"

        End If

        butreview.Enabled = False
        butshowans.Enabled = False
        butreset.Enabled = False
        chkbookmarkques.Visible = False
        panelincorstatus.Visible = True
        lblansstatus.Visible = True

        lblansstatus.Anchor = AnchorStyles.Top

        If strQuestType = "S" Then
            ' intansopt is the number of answer options in use, so only those radio buttons or
            ' check boxes are disabled.
            For intcnt = 0 To intansopt - 1
                modcon.rdomcsa(intcnt).Enabled = False
            Next
        ElseIf strQuestType = "M" Then
            For intcnt = 0 To intansopt - 1
                modcon.chkmcma(intcnt).Enabled = False
            Next
        ElseIf strQuestType = "TL" Then
            disabletest_simletctls()
        ElseIf strQuestType = "SML" Then
            disabletest_simletctls()
        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
            ' Drag types 2 and 3 both scan 12 slots here, and only visible labels are disabled.
            For intcnt = 0 To 11
                If modcon.lbldragtype2qus(intcnt).Visible = True Then
                    modcon.lbldragtype2qus(intcnt).Enabled = False
                End If
            Next
            For intcnt = 0 To 11
                If modcon.lbldragtype2ans(intcnt).Visible = True Then
                    modcon.lbldragtype2ans(intcnt).Enabled = False
                End If
            Next

        ElseIf strQuestType = "HS" Then
            pictestletques.Enabled = False
        ElseIf strQuestType = "FB1" Then
            ' Fill-in boxes become read-only with a white background instead of being disabled, so
            ' the entered text stays readable.
            For intcnt = 0 To UBound(modcon.txtfillans)
                modcon.txtfillans(intcnt).ReadOnly = True
                modcon.txtfillans(intcnt).BackColor = System.Drawing.Color.White
            Next
        End If

        tmrexamtime.Enabled = False
        lbltime.Visible = False
        butpausetime.Visible = False


        Dim cmdfetchcount As OleDb.OleDbCommand
        Dim drfetchcount As OleDb.OleDbDataReader
        Dim strnotesforques As String = ""
        ' A note text of "NA" or empty leaves Notes disabled without an image; any other text
        ' enables it, with correct.gif from the application folder at its right.
        cmdfetchcount = New OleDb.OleDbCommand("select notesfor_ques from User_Notes where Qid=" & gintqid, con)

        drfetchcount = cmdfetchcount.ExecuteReader
        If drfetchcount.HasRows Then
            drfetchcount.Read()
            strnotesforques = drfetchcount.Item(0)
        End If
        If strnotesforques <> "NA" And strnotesforques <> "" Then
            butnotes.Enabled = True
            butnotes.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\correct.gif"))
            butnotes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Else
            butnotes.Enabled = False
            butnotes.Image = Nothing
        End If
        drfetchcount.Close()

        Dim cmd2 As OleDb.OleDbCommand
        Dim dr2 As OleDb.OleDbDataReader
        cmd2 = New OleDb.OleDbCommand("select count(*) from QuestIds", con)
        dr2 = cmd2.ExecuteReader
        dr2.Read()
        dr2.Close()
    End Sub

    ''' <summary>
    ''' Shows whether the question was answered correctly, incorrectly or not at all, from the
    ''' Attempted and Incorrect flags in QuestIds. It then shows the seconds spent on the question.
    ''' If both flags are False, or there is no row (both stay False), the status label keeps its
    ''' previous text and colour.
    ''' </summary>
    Private Sub showansstatus_inrevresmode()
        Dim drfetchattempted As OleDb.OleDbDataReader
        Dim cmdfetchattempted As OleDb.OleDbCommand
        Dim blnAttempted, blnIncorrect As Boolean
        Dim introttime As Integer

        cmdfetchattempted = New OleDb.OleDbCommand("select Attempted,Incorrect from QuestIds where Qid=" & gintqid, con)

        drfetchattempted = cmdfetchattempted.ExecuteReader
        If drfetchattempted.HasRows Then
            drfetchattempted.Read()
            blnAttempted = drfetchattempted.Item(0)
            blnIncorrect = drfetchattempted.Item(1)
        End If
        drfetchattempted.Close()
        If blnAttempted = True And blnIncorrect = True Then
            lblansstatus.Text = Space(5) & "Incorrectly answered" & Space(5)
            lblansstatus.BackColor = Color.FromArgb(255, 106, 106)
        ElseIf blnAttempted = True And blnIncorrect = False Then
            lblansstatus.Text = Space(5) & "Correctly answered" & Space(5)
            lblansstatus.BackColor = Color.PaleGreen
        ElseIf blnAttempted = False And blnIncorrect = True Then
            lblansstatus.Text = Space(5) & "Un-answered" & Space(5)
            lblansstatus.BackColor = System.Drawing.Color.LightGray
        End If
        lbltime.Visible = True
        introttime = fetch_timetaken_forques()
        lbltime.Font = New System.Drawing.Font("Segoe UI", 11, System.Drawing.FontStyle.Regular)
        lbltime.Anchor = AnchorStyles.Left
        lbltime.Text = ""
        ' Chr(13) & Chr(10) splits the caption over two lines, e.g. "Time" / "taken:42s".
        lbltime.Text = "Time" & Chr(13) & Chr(10) & "taken:" & introttime & "s"
    End Sub

    ''' <summary>
    ''' Returns the viewing time in seconds from Question_status for the current question, or 0 when
    ''' it has no row.
    ''' </summary>
    Private Function fetch_timetaken_forques() As Integer
        Dim cmdfetchtimeforques As OleDb.OleDbCommand
        Dim drfetchtimeforques As OleDb.OleDbDataReader
        Dim strtimetaken As Integer
        strtimetaken = 0
        cmdfetchtimeforques = New OleDb.OleDbCommand("select timetakentoviewques from Question_status where Qid=" & gintqid, con)
        drfetchtimeforques = cmdfetchtimeforques.ExecuteReader
        If drfetchtimeforques.HasRows Then
            drfetchtimeforques.Read()
            strtimetaken = drfetchtimeforques.Item(0)
        End If
        drfetchtimeforques.Close()
        Return strtimetaken

    End Function

    ''' <summary>
    ''' Result-mode twin of show_dragtype2ansinrevmode: the same 10-slot counts and note placement,
    ''' but a new note label is created only when gblnResOpen is True.
    ''' </summary>
    Private Sub show_dragtype2ansinresmode()
        Dim intctrlquescnt As Integer
        Dim intctrlanscnt As Integer
        Dim ctrlcnt As Integer
        intctrlquescnt = 0
        intctrlanscnt = 0
        '********************************************************
        For ctrlcnt = 0 To 9
            If lbldragtype2qus(ctrlcnt).Visible = True Then intctrlquescnt = intctrlquescnt + 1
        Next
        For ctrlcnt = 0 To 9
            If lbldragtype2ans(ctrlcnt).Visible = True Then intctrlanscnt = intctrlanscnt + 1
        Next

        If gblnResOpen = True Then
            modcon.lblcoransrev = New Label()
            modcon.lblcoransrev.Visible = True
            modcon.lblcoransrev.AutoSize = True
            modcon.lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
            modcon.lblcoransrev.Font = New System.Drawing.Font("Segoe UI", CSng(strsize), System.Drawing.FontStyle.Regular)

            panelques.Controls.Add(modcon.lblcoransrev)
            modcon.lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            modcon.lblcoransrev.Left = modcon.lbldragtype2qus(intctrlquescnt - 1).Left
        End If
        If intctrlanscnt > intctrlquescnt Then
            modcon.lblcoransrev.Top = modcon.lbldragtype2ans(intctrlanscnt - 1).Top + modcon.lbldragtype2ans(intctrlanscnt - 1).Height + 10
        Else
            modcon.lblcoransrev.Top = modcon.lbldragtype2qus(intctrlquescnt - 1).Top + modcon.lbldragtype2qus(intctrlquescnt - 1).Height + 10
        End If
        create_labeltodispques_inrevmode()
        create_labeltodispans_inrevmode()
        create_labelforexplninrevmode(strQuestType)
    End Sub
End Class
