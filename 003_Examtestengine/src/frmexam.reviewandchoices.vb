' Builds the question area inside panelques for single-choice, multiple-choice, simulator and
' drag-and-drop questions, and switches the form into its finished state. Every query is keyed by
' gintqid and runs on the shared connection con. Drag-and-drop review labels are first created
' hidden and stacked under lblcoransrev, then shown one per row the query returns. The answer
' column takes its position from the question column, so the question column must be built first.
' Choice questions first get their question label from populateSandMques, then one option control
' per AnsIds row, appended to arrays indexed by intansopt.
Imports System.Data.OleDb

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the review question column for DragNdrop questions. It returns only rows marked
    ''' correct, in AnsSrno order. Only indices 0 to 9 receive labels, so the query must return at
    ''' most ten rows. lblcoransrev must already be created and placed, because the first label is
    ''' anchored under it.
    ''' </summary>
    Private Sub create_labeltodispques_inrevmode()
        '
        'This function is used to create labels to display questions in review
        'mode.
        '
        Dim intq, noofvisibleqs As Integer
        Dim qcmd As OleDbCommand
        Dim qdtr As OleDbDataReader
        ' ReDim replaces the array with fresh empty slots (0 to 10), so labels from a previous
        ' question are no longer reachable through it.
        ReDim lbldragtype2qusrev(10)
        noofvisibleqs = 0
        For intq = 0 To 9
            If lbldragtype2qus(intq).Visible = True Then
                noofvisibleqs = noofvisibleqs + 1
            End If
        Next intq
        For intq = 0 To 9
            lbldragtype2qusrev(intq) = New Label
            lbldragtype2qusrev(intq).Name = "lbldragtype2qusrev" & intq + 1
            lbldragtype2qusrev(intq).Visible = False
            lbldragtype2qusrev(intq).Size = New Size(mxquswt, mxqusht)
            lbldragtype2qusrev(intq).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qusrev(intq).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            ' Each label sits 10 px below the one before it. For example, if lblcoransrev has Top
            ' 200 and Height 20, the first label's Top is 230; with a label height of 40, the
            ' second label's Top is 230 + 40 + 10 = 280.
            If intq = 0 Then
                lbldragtype2qusrev(intq).Left = lblcoransrev.Left
                lbldragtype2qusrev(intq).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2qusrev(intq).Left = lbldragtype2qusrev(intq - 1).Left
                lbldragtype2qusrev(intq).Top = lbldragtype2qusrev(intq - 1).Top + lbldragtype2qusrev(intq - 1).Height + 10
            End If
            lbldragtype2qusrev(intq).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2qusrev(intq))
        Next intq
        ' create_labeltodispans_inrevmode uses the same filter and the same AnsSrno ordering, so
        ' question label i and answer label i show a matching pair side by side.
        qcmd = New OleDbCommand("select Question from DragNdrop where Qid=" & gintqid & " and AnsCor=Yes order by AnsSrno", con)
        qdtr = qcmd.ExecuteReader
        intq = 0
        ' Only as many labels become visible as rows are read; the rest stay hidden but remain in
        ' panelques.
        Do While qdtr.Read
            lbldragtype2qusrev(intq).Visible = True
            lbldragtype2qusrev(intq).Text = qdtr("Question")
            intq = intq + 1
        Loop
        qdtr.Close()
    End Sub

    ''' <summary>
    ''' The DragNDrop1 counterpart of the routine above. It reuses the same lbldragtype2qusrev array
    ''' but creates twelve labels, skips rows whose Question is 'NA', and orders the rows by AnsInd.
    ''' </summary>
    Private Sub create_labeltodispdragtype3ques_inrevmode()
        '
        'This function is used to create labels to display questions in review
        'mode.
        '
        Dim intq, noofvisibleqs As Integer
        Dim qcmd As OleDbCommand
        Dim qdtr As OleDbDataReader
        ' ReDim(12) yields slots 0 to 12, but only 0 to 11 get labels, so at most twelve rows can
        ' be shown.
        ReDim lbldragtype2qusrev(12)
        noofvisibleqs = 0
        For intq = 0 To 11
            If lbldragtype2qus(intq).Visible = True Then
                noofvisibleqs = noofvisibleqs + 1
            End If
        Next intq
        For intq = 0 To 11
            lbldragtype2qusrev(intq) = New Label
            lbldragtype2qusrev(intq).Name = "lbldragtype2qusrev" & intq + 1
            lbldragtype2qusrev(intq).Visible = False
            lbldragtype2qusrev(intq).Size = New Size(mxquswt, mxqusht)
            lbldragtype2qusrev(intq).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qusrev(intq).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            If intq = 0 Then
                lbldragtype2qusrev(intq).Left = lblcoransrev.Left
                lbldragtype2qusrev(intq).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2qusrev(intq).Left = lbldragtype2qusrev(intq - 1).Left
                lbldragtype2qusrev(intq).Top = lbldragtype2qusrev(intq - 1).Top + lbldragtype2qusrev(intq - 1).Height + 10
            End If
            lbldragtype2qusrev(intq).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2qusrev(intq))
        Next intq
        ' Only the Question column of the selected row is used. The answer column filters on its
        ' own 'NA' value, so the two columns can end up with different counts.
        qcmd = New OleDbCommand("select * from DragNDrop1 where Qid=" & gintqid & " and Question<>'NA'  order by AnsInd", con)
        qdtr = qcmd.ExecuteReader
        intq = 0
        Do While qdtr.Read
            lbldragtype2qusrev(intq).Visible = True
            lbldragtype2qusrev(intq).Text = qdtr("Question")
            intq = intq + 1
        Loop
        qdtr.Close()
    End Sub

    ''' <summary>
    ''' Builds the review answer column for DragNDrop1 questions. It reads lbldragtype2qusrev(0), so
    ''' it must run after create_labeltodispdragtype3ques_inrevmode, as show_dragtype3ansinresmode
    ''' arranges.
    ''' </summary>
    Private Sub create_labeltodispdragtype3ans_inrevmode()
        Dim intq, noofvisibleqs As Integer
        Dim qcmd As OleDbCommand
        Dim qdtr As OleDbDataReader
        ReDim lbldragtype2ansrev(12)
        noofvisibleqs = 0
        For intq = 0 To 11
            If lbldragtype2qus(intq).Visible = True Then noofvisibleqs = noofvisibleqs + 1
        Next intq
        For intq = 0 To 11
            lbldragtype2ansrev(intq) = New Label
            lbldragtype2ansrev(intq).Name = "lbldragtype2ansrev" & intq + 1
            lbldragtype2ansrev(intq).Visible = False
            lbldragtype2ansrev(intq).Size = New Size(mxquswt, mxqusht)
            lbldragtype2ansrev(intq).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ansrev(intq).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            If intq = 0 Then
                ' The answer column starts 100 px right of the first question label. For example,
                ' a question label at Left 20 with Width 200 puts the answers at Left 320, with
                ' both columns starting at the same Top.
                lbldragtype2ansrev(intq).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                lbldragtype2ansrev(intq).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2ansrev(intq).Left = lbldragtype2ansrev(intq - 1).Left
                lbldragtype2ansrev(intq).Top = lbldragtype2ansrev(intq - 1).Top + lbldragtype2ansrev(intq - 1).Height + 10
            End If
            lbldragtype2ansrev(intq).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2ansrev(intq))
        Next intq
        qcmd = New OleDbCommand("select Answer from DragNdrop1 where Qid=" & gintqid & " and Answer<>'NA' order by AnsInd", con)
        qdtr = qcmd.ExecuteReader
        intq = 0
        Do While qdtr.Read
            lbldragtype2ansrev(intq).Visible = True
            lbldragtype2ansrev(intq).Text = qdtr("Answer")
            intq = intq + 1
        Loop
        qdtr.Close()
    End Sub

    ''' <summary>
    ''' Builds the review answer column for DragNdrop questions. Its correct-only filter and AnsSrno
    ''' ordering match the question column, so the rows pair up. It also depends on
    ''' lbldragtype2qusrev(0) already existing for its horizontal position.
    ''' </summary>
    Private Sub create_labeltodispans_inrevmode()
        '
        'This function is used to create labels to display the answers in review
        'mode.
        '
        Dim intq, noofvisibleqs As Integer
        Dim qcmd As OleDbCommand
        Dim qdtr As OleDbDataReader
        ReDim lbldragtype2ansrev(10)
        noofvisibleqs = 0
        For intq = 0 To 9
            If lbldragtype2qus(intq).Visible = True Then
                noofvisibleqs = noofvisibleqs + 1
            End If
        Next intq
        For intq = 0 To 9
            lbldragtype2ansrev(intq) = New Label
            lbldragtype2ansrev(intq).Name = "lbldragtype2ansrev" & intq + 1
            lbldragtype2ansrev(intq).Visible = False
            lbldragtype2ansrev(intq).Size = New Size(mxquswt, mxqusht)
            lbldragtype2ansrev(intq).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ansrev(intq).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            If intq = 0 Then
                lbldragtype2ansrev(intq).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                lbldragtype2ansrev(intq).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2ansrev(intq).Left = lbldragtype2ansrev(intq - 1).Left
                lbldragtype2ansrev(intq).Top = lbldragtype2ansrev(intq - 1).Top + lbldragtype2ansrev(intq - 1).Height + 10
            End If
            lbldragtype2ansrev(intq).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2ansrev(intq))
        Next intq
        qcmd = New OleDbCommand("select Answer from DragNdrop where Qid=" & gintqid & " and AnsCor=Yes order by AnsSrno", con)
        qdtr = qcmd.ExecuteReader
        intq = 0
        Do While qdtr.Read
            lbldragtype2ansrev(intq).Visible = True
            lbldragtype2ansrev(intq).Text = qdtr("Answer")
            intq = intq + 1
        Loop
        qdtr.Close()
    End Sub

    ''' <summary>
    ''' For DragNDrop1 questions, places the explanatory lblcoransrev under whichever live column
    ''' reaches lower, then builds both review columns beneath it.
    ''' </summary>
    Private Sub show_dragtype3ansinresmode()
        Dim i, noofqusvis, noofans As Integer
        noofqusvis = 0
        noofans = 0
        ' These counts are used below as the index of the last visible label, which holds only
        ' while the visible labels are the leading entries of each array.
        For i = 0 To 11
            If lbldragtype2qus(i).Visible = True Then
                noofqusvis = noofqusvis + 1
            End If
        Next i

        For i = 0 To 11
            If lbldragtype2ans(i).Visible = True Then
                noofans = noofans + 1
            End If
        Next i
        ' Only in result mode is a new label created. Otherwise the label already held in
        ' lblcoransrev is moved, without being re-added or changing its text.
        If gblnResOpen = True Then
            lblcoransrev = New Label
            lblcoransrev.Visible = True
            lblcoransrev.AutoSize = True
            lblcoransrev.MaximumSize = New Size(panelques.Width - 50, 0)
            lblcoransrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            panelques.Controls.Add(lblcoransrev)
            lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            ' Requires at least one visible question label; with none, the index becomes -1.
            lblcoransrev.Left = lbldragtype2qus(noofqusvis - 1).Left

        End If
        ' The note goes under the longer column. For example, with 5 visible answers and 4 visible
        ' questions, it is placed 10 px below answer label 4.
        If noofans > noofqusvis Then
            lblcoransrev.Top = lbldragtype2ans(noofans - 1).Top + lbldragtype2ans(noofans - 1).Height + 10
        Else
            lblcoransrev.Top = lbldragtype2qus(noofqusvis - 1).Top + lbldragtype2qus(noofqusvis - 1).Height + 10
        End If


        ' The question column must be created before the answer column, which reads the first
        ' question label's position.
        create_labeltodispdragtype3ques_inrevmode()
        create_labeltodispdragtype3ans_inrevmode()
    End Sub

    ''' <summary>
    ''' Puts the form into its finished state. It disables the navigation buttons, makes answer
    ''' controls read-only according to strQuestType, stops the exam timer, sets up the explanation,
    ''' audio and notes buttons, and shows the question's position.
    ''' </summary>
    Private Sub procto_dispstatus()
        Dim straudvid, strtoolexit, strnotes As String
        strtoolexit = "Click this button to" & vbNewLine & "close the exam"
        strnotes = ""
        butexit.Text = "&Close"
        ToolTip1.SetToolTip(butexit, strtoolexit)
        butreview.Enabled = False
        butshowans.Enabled = False
        butreset.Enabled = False
        If butflashcard.Visible = False Then
            butflashcard.Visible = True
        End If
        ' The explanation button is enabled only when this value is neither empty nor "NA" and the
        ' question type is outside the listed set. It is always relabelled "Explanation".
        straudvid = fetchexplnfromquestbl()

        If straudvid <> "" And straudvid <> "NA" Then
            If strQuestType <> "SIM" And strQuestType <> "SML" And strQuestType <> "DT1" And
                strQuestType <> "SIM1" And strQuestType <> "S" And strQuestType <> "M" And strQuestType <> "HT" And
                strQuestType <> "FB1" And strQuestType <> "DT2" Then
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

        ' The audio and simulator buttons depend on the form fields straudvidexpln and
        ' straudvidfile, not on the value fetched above.
        If straudvidexpln <> "" And straudvidexpln <> "NA" Then
            butaudflashcard.Visible = True
        Else
            butaudflashcard.Visible = False
        End If

        If straudvidfile <> "" And straudvidfile <> "NA" Then
            butsimulator.Visible = True
            butsimulator.Text = "Audio/Video"
        Else
            butsimulator.Visible = False
            butsimulator.Text = "Simulator"
        End If

        chkbookmarkques.Visible = False
        panelincorstatus.Visible = True
        lblansstatus.Visible = True
        If strQuestType = "S" Then
            ' intansopt is the number of option controls created for this question, so only those
            ' entries are disabled.
            For i As Integer = 0 To intansopt - 1
                rdomcsa(i).Enabled = False
            Next i
        ElseIf strQuestType = "M" Then
            For i As Integer = 0 To intansopt - 1
                chkmcma(i).Enabled = False
            Next i
        ElseIf strQuestType = "TL" Then
            '
            'Disable the test letter question controls.
            '
            disabletest_simletctls()
        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
            ' All twelve drag labels of each column are disabled.
            For i As Integer = 0 To 11
                ' Only labels that are visible have Enabled changed; hidden ones are left as they
                ' are.
                If lbldragtype2qus(i).Visible = True Then
                    lbldragtype2qus(i).Enabled = False
                End If
                If lbldragtype2ans(i).Visible = True Then
                    lbldragtype2ans(i).Enabled = False
                End If
            Next i
        ElseIf strQuestType = "SML" Then

        ElseIf strQuestType = "HS" Then
            pictestletques.Enabled = False
        ElseIf strQuestType = "FB1" Then
            ' The fill-in boxes become read-only while staying white, so they do not look greyed
            ' out.
            For intloop As Integer = 0 To UBound(txtfillans)
                txtfillans(intloop).ReadOnly = True
                txtfillans(intloop).BackColor = Color.White
            Next intloop
        End If

        ' Stopping the timer here freezes the exam clock once the question is finished.
        tmrexamtime.Enabled = False
        lbltime.Visible = False
        butpausetime.Visible = False
        Dim cmdnotes As New OleDbCommand("select notesfor_ques from User_Notes where Qid=" & gintqid, con)
        Dim dtrnotes As OleDbDataReader
        dtrnotes = cmdnotes.ExecuteReader
        If dtrnotes.HasRows Then
            dtrnotes.Read()
            strnotes = dtrnotes.Item(0)
        End If
        ' Only the exact text "NA" disables the notes button. Any other value, including one from
        ' a question with no notes row, enables it and shows the image.
        If strnotes <> "NA" Then
            butnotes.Enabled = True
            ' Image.FromFile throws if correct.gif is missing from the application directory.
            butnotes.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\correct.gif"))
            butnotes.ImageAlign = ContentAlignment.MiddleRight
        Else
            butnotes.Enabled = False
            butnotes.Image = Nothing
        End If
        dtrnotes.Close()

        ' The total is the row count of QuestIds. For example, mintCurQuesInd 3 with 40 rows
        ' displays "3 of 40".
        cmdnotes = New OleDbCommand("select count(*) from QuestIds", con)
        dtrnotes = cmdnotes.ExecuteReader
        dtrnotes.Read()
        lblqid.Text = gintqid
        lblqidslno.Text = mintCurQuesInd & " of " & dtrnotes.Item(0)
        dtrnotes.Close()

    End Sub

    ''' <summary>
    ''' Shows the question name for a simulator question. Of the joined columns, only QName (item 1)
    ''' is used; CatName is read but ignored.
    ''' </summary>
    Private Sub populatesimulatorques()
        Dim shquesname As Short
        Dim strquesname As String
        Dim qcmd As OleDbCommand
        Dim qdtr As OleDbDataReader

        panelques.Visible = True

        qcmd = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN " &
                                "Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)

        qdtr = qcmd.ExecuteReader
        qdtr.Read()
        strquesname = qdtr.Item(1)
        shquesname = Len(strquesname)

        lblmcsaques = New Label
        lblmcsaques.Location = New Point(17, 19)
        ' This size is only provisional: AutoSize recomputes the label's size once its text is
        ' set.
        lblmcsaques.Size = New Size(shquesname, shquesname)
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lblmcsaques.Text = ""


        ' The reader stays open across this layout call until the name has been copied into the
        ' label.
        proctoset_tablepanellayoutdef()
        lblmcsaques.Text = qdtr.Item(1)
        panelques.Controls.Add(lblmcsaques)
        qdtr.Close()
    End Sub

    ''' <summary>
    ''' Builds a single-choice question: first the question text, then one radio button per AnsIds
    ''' row. In review or result mode it adds the explanation label.
    ''' </summary>
    Private Sub poplatesingletypeans()
        Dim cmd As OleDbCommand
        Dim qdtr1 As OleDbDataReader

        'Call a procedure to populate a single/multiple check type question.
        '
        populateSandMques()

        ' The Index ordering sets the order in which options are displayed. Each AnsId is passed
        ' on as a Short.
        cmd = New OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & gintqid & " Order by Index ", con)
        qdtr1 = cmd.ExecuteReader

        Do While qdtr1.Read
            ' create_radiobutton appends at intansopt and then increments it. For the first option
            ' to be placed under the question, intansopt must be zero before this loop starts.
            create_radiobutton(qdtr1.Item(0), gintqid)
        Loop
        qdtr1.Close()
        If gblnrevbutclk = True Or gblnResOpen = True Then
            create_labelforexplninrevmode(strQuestType)
        End If
    End Sub

    ''' <summary>
    ''' Shows the question text for single- and multiple-choice questions and then loads any
    ''' exhibit. create_radiobutton and create_checkboxctls position their options from this label's
    ''' Top and Height.
    ''' </summary>
    Private Sub populateSandMques()
        Dim shquesname As Short
        Dim strquesname As String
        Dim qcmd As OleDbCommand
        Dim qdtr As OleDbDataReader

        panelques.Visible = True


        ' Resetting the scroll first means the fixed Location (17, 19) is measured from the top of
        ' the panel's content rather than from a scrolled offset.
        panelques.VerticalScroll.Value = 0
        qcmd = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN " &
                                "Questions ON Categories.Index = Questions.CatInd where Questions.QId = " &
                                gintqid, con)

        qdtr = qcmd.ExecuteReader
        qdtr.Read()
        strquesname = qdtr.Item(1)
        shquesname = Len(strquesname)

        lblmcsaques = New Label
        lblmcsaques.Location = New Point(17, 19)
        lblmcsaques.Size = New Size(shquesname, shquesname)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lblmcsaques.Text = ""

        lblmcsaques.Text = qdtr.Item(1)
        panelques.Controls.Add(lblmcsaques)
        qdtr.Close()
        ' Capping the width at the panel width minus 50 makes long text wrap, so the label's
        ' Height covers every line before the options are placed below it.
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        proctoset_tablepanellayoutdef()
        fetchexhibitforsandmques()
    End Sub

    ''' <summary>
    ''' Adds one radio button and its text label for the answer with this Index. It stacks them
    ''' under the question or under the previous option, ticks the button if AnsSelected holds that
    ''' answer, and in result or review mode colours the label.
    ''' </summary>
    Private Sub create_radiobutton(ByVal shansind As Short, ByVal shqqid As Short)
        '
        'A radio button array is used to create a radio button.
        'This array is dimensioned as one variable and interaction
        'number has to be passed as a parameter to populate the
        'correct answer options. The first interaction for a particular
        'question is passed as a parameter here.
        '
        Dim cmdoptions As New OleDbCommand
        Dim dtroptions As OleDbDataReader
        Dim cmanssel As OleDbCommand
        Dim dtrans As OleDbDataReader
        Dim stranscaname As String = ""


        cmdoptions = New OleDbCommand("SELECT Answer,Index FROM Answers WHERE Index = " & shansind & " and Qid=" & shqqid, con)
        dtroptions = cmdoptions.ExecuteReader
        dtroptions.Read()

        ' Preserve grows both arrays by one slot while keeping the controls created for earlier
        ' options.
        ReDim Preserve rdomcsa(intansopt), lblmcsaans(intansopt)
        rdomcsa(intansopt) = New RadioButton
        lblmcsaans(intansopt) = New Label
        rdomcsa(intansopt).AutoSize = True
        rdomcsa(intansopt).BackColor = Color.White

        lblmcsaans(intansopt).AutoSize = True
        lblmcsaans(intansopt).Size = New Size(39, 13)
        rdomcsa(intansopt).Size = New Size(14, 13)

        rdomcsa(intansopt).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lblmcsaans(intansopt).Font = New Font("Segoe UI", strsize, FontStyle.Regular)

        ' The first option is anchored under the picture when pictestletques is visible, and
        ' otherwise under the question label.
        If intansopt = 0 Then
            If pictestletques.Visible = True Then
                rdomcsa(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = pictestletques.Top + pictestletques.Height + 10
            Else
                rdomcsa(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = lblmcsaques.Top + lblmcsaques.Height + 10
            End If
            ' The button is nudged down to line up with the text. For example, a label at Top 100
            ' with font size 12 puts the button at Top 105; other sizes use 102. The text always
            ' sits 20 px right of the button.
            If strsize = 12 Or strsize = 14 Then
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20
        Else
            rdomcsa(intansopt).Left = rdomcsa(intansopt - 1).Left
            ' Later options stack 5 px apart. For example, a previous label at Top 105 with Height
            ' 21 gives a Top of 131.
            lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 5
            If strsize = 12 Or strsize = 14 Then
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20
        End If

        rdomcsa(intansopt).Text = ""
        stranscaname = dtroptions(0)
        stranscaname = Trim(stranscaname)
        lblmcsaans(intansopt).Text = stranscaname
        lblmcsaans(intansopt).MaximumSize = New Size(panelques.Width - 80, 0)
        ' The Tag holds the answer's Index, which identifies the option independently of its
        ' position in the arrays.
        rdomcsa(intansopt).Tag = dtroptions(1)
        Dim s1 As Integer = dtroptions(1)
        rdomcsa(intansopt).Name = "rdomcsa" & intansopt
        panelques.Controls.Add(rdomcsa(intansopt))
        panelques.Controls.Add(lblmcsaans(intansopt))

        ' A non-zero count means the user chose this answer, so its button is restored as checked.
        cmanssel = New OleDbCommand("select count(*) from AnsSelected WHERE QId = " & gintqid & " and Answer = " & dtroptions(1), con)
        dtrans = cmanssel.ExecuteReader
        dtrans.Read()
        If dtrans.Item(0) <> 0 Then
            rdomcsa(intansopt).Checked = True
            If gblnResOpen Then
                ' In result mode the chosen answer is shaded red when checksingtypeansin_resmode
                ' returns False, and green otherwise.
                If checksingtypeansin_resmode(dtroptions(1)) = False Then
                    lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    lblmcsaans(intansopt).BackColor = Color.PaleGreen
                End If
            End If

            ' This runs after the result-mode colouring, so when both flags are set, a selected
            ' option ends up red.
            If gblnrevbutclk Then
                lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
            End If
        End If
        ' Advancing intansopt here lets the next call append after this option and lets other
        ' routines loop over 0 to intansopt - 1.
        intansopt = intansopt + 1
        dtrans.Close()
        dtroptions.Close()
    End Sub

    ''' <summary>
    ''' The multiple-choice twin of poplatesingletypeans: the same question setup and AnsIds
    ''' ordering, but each option is built by create_checkboxctls.
    ''' </summary>
    Private Sub populatemultipletypeans()
        Dim cmd As OleDbCommand
        Dim qdtr1 As OleDbDataReader

        populateSandMques()

        cmd = New OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & gintqid & " Order by Index ", con)
        qdtr1 = cmd.ExecuteReader
        Do While qdtr1.Read
            create_checkboxctls(qdtr1.Item(0), gintqid)
        Loop
        qdtr1.Close()
        If gblnrevbutclk = True Or gblnResOpen = True Then
            create_labelforexplninrevmode(strQuestType)
        End If
    End Sub


End Class
