Imports System.Data.OleDb
Imports gCursorLib
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''***dragndrop_Type2 variables declaration

    ''' <summary>
    ''' Order matters here. The shuffle also creates the question labels. The answer labels must
    ''' exist before earlier choices are written into them. Tooltips come last because they read the
    ''' BackColor that restoring the choices sets.
    ''' </summary>
    Private Sub populatedragndropquesans()
        panelques.Visible = True
        Dim strques As String, lenques As Int16

        Dim quescmd = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim quesredr As OleDbDataReader
        quesredr = quescmd.ExecuteReader()
        quesredr.Read()
        strques = quesredr(1)
        lenques = Len(strques)


        lblmcsaques = New Label

        lblmcsaques.Location = New Point(15, 19)
        lblmcsaques.Size = New Size(lenques, lenques)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = quesredr(1)
        panelques.Controls.Add(lblmcsaques)

        quesredr.Close()
        ' A MaximumSize height of 0 leaves the height open, so the AutoSize label wraps at the
        ' panel width less 50 and grows downward.
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        randomizedragtype2_questionoptions()
        fetchexhibitforsandmques()
        create_ctlfordragtype2ansoption()
        dispdragtype2ansselected()
        assignwidthandheight_todragtype2ctls()
        proctoset_tablepanellayoutdef()
        settooltipfordragtypeanswers()

    End Sub
    Private Sub settooltipfordragtypeanswers()
        Dim intj As Integer
        ' Only the first ten of the twelve answer labels get a tooltip.
        For intj = 0 To 9
            If lbldragtype2ans(intj).Visible Then
                ' AliceBlue marks a slot that already holds a dropped question.
                If lbldragtype2ans(intj).BackColor = Color.AliceBlue Then
                    ToolTip1.SetToolTip(lbldragtype2ans(intj), "Please click and hold the mouse left button" & vbCrLf & "to view original content after drag-n-drop")
                Else
                    ToolTip1.SetToolTip(lbldragtype2ans(intj), "")
                End If
            End If
        Next
    End Sub
    Private Sub dispdragtype2ansselected()
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader

        Dim anscmd1 As OleDbCommand
        Dim ansrd1 As OleDbDataReader

        ' AnsSel holds the AnsSrNo of the row whose Question was dropped on this slot, and 0 means
        ' the slot is empty. Slot index is AnsSrNo - 1, so row 3 with AnsSel 5 shows row 5's
        ' Question in label 2.
        anscmd = New OleDbCommand("select AnsSrNo,Question,AnsSel from DragNDrop where QID=" & gintqid & "and AnsSel<>0 order by AnsSrNo", con)
        ansrd = anscmd.ExecuteReader()
        While ansrd.Read
            anscmd1 = New OleDbCommand("select Question from DragNDrop where QID=" & gintqid & "and AnsSrNo= " & ansrd(2), con)
            ansrd1 = anscmd1.ExecuteReader()

            If ansrd1.HasRows Then
                ansrd1.Read()
                lbldragtype2ans(ansrd(0) - 1).Text = ansrd1("Question")
                ' Tag keeps the dropped row's AnsSrNo, the same value the question labels carry in
                ' their Tag.
                lbldragtype2ans(ansrd(0) - 1).Tag = ansrd(2)
                lbldragtype2ans(ansrd(0) - 1).BackColor = Color.AliceBlue
                ToolTip1.SetToolTip(lbldragtype2ans(ansrd(0) - 1), "Please click to view the original content")
            End If
            ansrd1.Close()
        End While
        ansrd.Close()
        ' Review colours run after the restore, so they replace the AliceBlue marking.
        If gblnrevbutclk Or gblnResOpen Then
            dispdragtype2ansselected_inrevmode()
        End If

    End Sub
    Private Sub dispdragtype2ansselected_inrevmode()
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader

        Dim anscmd1 As OleDbCommand
        Dim ansrd1 As OleDbDataReader

        ' Every row is read here, empty slots included. A slot is green only when AnsSel equals
        ' its own AnsSrNo, so AnsSrNo 2 with AnsSel 2 is green and with AnsSel 4 it is red.
        anscmd = New OleDbCommand("select AnsSrNo,Question,AnsSel from DragNDrop where QID=" & gintqid & " order by AnsSrNo", con)
        ansrd = anscmd.ExecuteReader()
        While ansrd.Read
            anscmd1 = New OleDbCommand("select Question from DragNDrop where QID=" & gintqid & "and AnsSrNo= " & ansrd(2), con)
            ansrd1 = anscmd1.ExecuteReader()
            If ansrd1.HasRows Then
                ansrd1.Read()
                If ansrd(0) = ansrd(2) Then
                    lbldragtype2ans(ansrd(0) - 1).BackColor = Color.LightGreen
                Else
                    lbldragtype2ans(ansrd(0) - 1).BackColor = Color.FromArgb(255, 106, 106)
                End If
            Else
                ' No row matches AnsSel, as with an empty slot whose AnsSel is 0, so the slot
                ' counts as wrong.
                lbldragtype2ans(ansrd(0) - 1).BackColor = Color.FromArgb(255, 106, 106)
            End If
            ansrd1.Close()
        End While
        ansrd.Close()
    End Sub
    Private Sub create_ctlfordragtype2ansoption()
        'In this type, dragndrop answers are like radio button 
        'so one answer can bedragn drop at a time.As we drag and drop a new answer previous selectin 
        'is replaced by current selection
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader
        Dim intj As Integer
        'it may happen that questionctls visible value can be "no" due to our changes for new Q all counts..
        'hence it it must be set back to yes.while doing reset actually, we as new Q all ctls will
        'come back to original state.. but we cannot do it as concept checking is causing us to  leave quesctls visible as they are..
        'seee the root cause before doing this thread.. it may affect else where also..

        ReDim lbldragtype2ans(11)
        For intj = 0 To 11
            lbldragtype2ans(intj) = New Label
            lbldragtype2ans(intj).Name = "lbldragtype2ans" & intj + 1
            lbldragtype2ans(intj).Visible = False
            lbldragtype2ans(intj).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(intj).AutoSize = True
            lbldragtype2ans(intj).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            lbldragtype2ans(intj).BackColor = Color.LightGray
            lbldragtype2ans(intj).AllowDrop = True
            panelques.Controls.Add(lbldragtype2ans(intj))
            AddHandler lbldragtype2ans(intj).DragDrop, AddressOf lbldragtype2ans_dragdrop
            AddHandler lbldragtype2ans(intj).DragEnter, AddressOf lbldragtype2ans_dragenter
            AddHandler lbldragtype2ans(intj).DragOver, AddressOf lbldragtype2ans_dragover
            AddHandler lbldragtype2ans(intj).DragLeave, AddressOf lbldragtype2ans_dragleave
            AddHandler lbldragtype2ans(intj).MouseDown, AddressOf lbldragtype2ans_mousedown
            AddHandler lbldragtype2ans(intj).MouseUp, AddressOf lbldragtype2ans_mouseup
        Next
        ''create ans options here (which is reqd to pick the seq of ques from dropng them from the options)
        Dim strans As String
        ' Answers fill slots in AnsSrno order from slot 0, so at most twelve visible rows fit.
        anscmd = New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Ansctlvisible=yes order by AnsSrno", con)
        ansrd = anscmd.ExecuteReader()
        intj = 0
        While ansrd.Read()
            strans = ansrd("Answer")
            lbldragtype2ans(intj).Visible = True
            lbldragtype2ans(intj).Text = strans
            ' dragarray and dragarrayname must hold at least one element before this call. Each is
            ' grown by one after every write, so each ends one longer than the number of answers
            ' read.
            dragarray(intj) = strans
            dragarrayname(intj) = lbldragtype2ans(intj).Name
            ReDim Preserve dragarray(UBound(dragarray) + 1)
            ReDim Preserve dragarrayname(UBound(dragarrayname) + 1)
            intj = intj + 1
        End While
        ansrd.Close()
    End Sub

    Private Sub randomizedragtype2_questionoptions()
        Dim rndint As Int16, i, j, intmin, intmax As Int16
        ' The thirteen slots start at 0, which marks them unused. Drawn values are at least
        ' intmin, so they never clash with an empty slot.
        Dim intarray(12) As Int16
        Dim anscmd2 As OleDbCommand
        Dim ansrd2 As OleDbDataReader

        Dim anscmd3 As OleDbCommand
        Dim ansrd3 As OleDbDataReader
        ' The loop below draws one distinct value from intmin to intmax for each row from intmin
        ' to intmax.
        anscmd2 = New OleDbCommand("select min(AnsSrno),max(AnsSrno) from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        ansrd2 = anscmd2.ExecuteReader()
        ansrd2.Read()
        intmin = ansrd2(0)
        intmax = ansrd2(1)
        ansrd2.Close()

        anscmd3 = New OleDbCommand("select * from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        ansrd3 = anscmd3.ExecuteReader()
        ' Only the first visible row's AnsRand is checked. A null or 0 there means no order is
        ' stored yet. Any other value reuses the stored order, so the shuffle persists across
        ' visits.
        If ansrd3.HasRows Then
            ansrd3.Read()
            If IIf(IsDBNull(ansrd3("AnsRand")), 0, ansrd3("AnsRand")) = 0 Then
                For i = intmin - 1 To intmax - 1
randomize:
                    Randomize()
                    ' With intmin 1 and intmax 4, this gives Int(4 * Rnd() + 1), a whole number
                    ' from 1 to 4.
                    rndint = Int((intmax - intmin + 1) * Rnd() + intmin)
                    For j = 0 To intmax - 1
                        If rndint = intarray(j) Then
                            ' A value already taken is drawn again until an unused one comes up.
                            GoTo randomize
                        End If
                    Next
                    intarray(i) = rndint
                    Try
                        ' AnsRand of row i + 1 gets the drawn value. A failed update shows a
                        ' message and the loop goes on with the next row.
                        anscmd3 = New OleDbCommand("Update DragNDrop set AnsRand =" & intarray(i) & " where QID=" & gintqid & " and AnsSrno=" & i + 1 & "and Quesctlvisible=yes", con)
                        anscmd3.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Error in opening the recorset objct", MsgBoxStyle.Information, "Error")
                    End Try

                Next
            End If
        End If

        ansrd3.Close()
        ' The question labels are built after the updates, so they read the new AnsRand order.
        create_labelctlfor_dragtype2ques()

    End Sub
    Private Sub create_labelctlfor_dragtype2ques()
        'in this type the questions are drggable as a whoe not string by string so no need of 
        'random sequence display for the question options..
        'hence only sequentially visible questionoptions ctls are to be displayed...
        create_labeltodispques()
        Dim ctr As Int16, strques As String
        Dim addcmd As OleDbCommand
        Dim addrd As OleDbDataReader
        Dim randstrq As Int16
        Dim addcmd1 As OleDbCommand
        Dim addrd1 As OleDbDataReader
        ctr = 0
        addcmd = New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Quesctlvisible=yes", con)
        addrd = addcmd.ExecuteReader()
        While addrd.Read()
            ' AnsRand names the AnsSrno of the question shown in slot ctr, so the display follows
            ' the shuffled order.
            randstrq = addrd("AnsRand")
            addcmd1 = New OleDbCommand("select AnsSrno,Question from DragNDrop where AnsSrno=" & randstrq & "and QID=" & gintqid & " and Quesctlvisible=yes", con)
            addrd1 = addcmd1.ExecuteReader()
            addrd1.Read()
            strques = addrd1(1)
            ' A text already shown is skipped, and ctr does not move, so the next distinct text
            ' takes that slot.
            If checkforcaption(strques) = False Then
                lbldragtype2qus(ctr).Visible = True
                lbldragtype2qus(ctr).Text = addrd1("Question")
                lbldragtype2qus(ctr).Tag = addrd1("AnsSrno")
                ctr = ctr + 1
            Else
                lbldragtype2qus(ctr).Visible = False
            End If

            addrd1.Close()
        End While
        addrd.Close()
    End Sub
    ''' <summary>
    ''' This only checks anything for question type "DT2". For every other type it returns False, so
    ''' nothing is skipped.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim intj As Int16


        If strQuestType = "DT2" Then
            Dim tempstr As String = lbldragtype2qus(0).Text
            checkforcaption = False
            ' UBound is 12 after ReDim(12), but only slots 0 to 11 hold labels, so the loop stops
            ' at 11. Only the label text is trimmed, not strcaption.
            For intj = 0 To UBound(lbldragtype2qus) - 1
                If Trim(lbldragtype2qus(intj).Text) = strcaption Then
                    checkforcaption = True
                    Exit For
                End If
            Next

        End If

    End Function

    Private Sub create_labeltodispques()
        'in this type the answers are droggable as a whoe not string by string and also ansoptionctls need not be sequentilly visible ..
        'as so donot random sequence display for the answer options..

        Dim intj As Int16
        ' ReDim(12) makes thirteen slots, and only 0 to 11 are filled, so slot 12 stays Nothing.
        ReDim lbldragtype2qus(12)
        For intj = 0 To 11
            lbldragtype2qus(intj) = New Label
            lbldragtype2qus(intj).Name = "lbldragtype2qus" & intj + 1
            lbldragtype2qus(intj).Visible = False
            lbldragtype2qus(intj).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qus(intj).AutoSize = True
            lbldragtype2qus(intj).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            lbldragtype2qus(intj).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2qus(intj))
            AddHandler lbldragtype2qus(intj).MouseDown, AddressOf lbldragtype2qus_mousedown
            AddHandler lbldragtype2qus(intj).GiveFeedback, AddressOf lbldragtype2qus_givefeedback
        Next
    End Sub

    Private Sub lbldragtype2qus_givefeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        ' Default cursors are turned off, so the gCursor image must be set again on every feedback
        ' event or the cursor falls back.
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            GCursorLabel.gEffect = gCursor.eEffect.Copy
        Else
            GCursorLabel.gEffect = gCursor.eEffect.None
        End If
        Cursor.Current = GCursorLabel.gCursor
    End Sub
    Private Sub lbldragtype2qus_mousedown(sender As Object, e As MouseEventArgs)
        Dim l As Label = CType(sender, Label)

        With GCursorLabel
            'TEXT
            .gText = l.Text
            .gHotSpot = HotSpot
            .gTextAlignment = TextAlign
            'TRANSPARENCIES
            .gTTransp = 0
            .gITransp = 80
            .gTBTransp = 0
            'COLORS
            .gTextColor = TextColor
            .gTextShadowColor = TextShadowColor
            'EXTRAS
            .gTextShadower.Font = .gFont
            .gTextShadower.OffsetXY(0.2)
            .gTextShadower.Blur = 0.2
            .gTextShadower.ShadowTransp = SWP_HIDEWINDOW
            .gTextBoxColor = TextBoxColor
            .gTextBorderColor = TextBorderColor
            .gShowTextBox = True
            .gBlackBitBack = False
            .gBoxShadow = False
            .gTextShadow = True
            .gTextFade = TextFill
            .gTextMultiline = True
            .gFont = New Font("Segoe UI", 10, FontStyle.Regular)
            .MakeCursor(True)
        End With

        ' Source keeps the label being dragged for the drop side.
        Source = CType(sender, Control)
        ' The Label control itself is the drag data, not its text, and only Copy is offered.
        ' DoDragDrop returns when the drag ends.
        l.DoDragDrop(l, DragDropEffects.Copy)

    End Sub


    Private Sub populate_dragtype3ques()
        panelques.Visible = True
        ''create ques here
        Dim strques As String, lenques As Int16

        Dim quescmd = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim quesredr As OleDbDataReader
        quesredr = quescmd.ExecuteReader()
        quesredr.Read()
        strques = quesredr(1)
        lenques = Len(strques)


        lblmcsaques = New Label

        lblmcsaques.Location = New Point(15, 19)
        lblmcsaques.Size = New Size(lenques, lenques)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = quesredr(1)
        panelques.Controls.Add(lblmcsaques)

        quesredr.Close()
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        ' The slot labels in lbldragtype2ans are not created in this procedure. They must exist
        ' before dispansselectedfordragtype3ques writes into them.
        proctoset_tablepanellayoutdef()
        dispdragtype3ques() 'I HAVE INTRODUCED NEW ms access field lable in dragndrop db table where answer text is stored instead of ques.. '
        dispdragtype3ans()
        dispansselectedfordragtype3ques()
        assignwidthandheight_todragtype2ctls()
    End Sub
    Private Sub populatehstypeques()
        panelques.Visible = True
        pictestletques.Visible = True
        proctodisphotspotques()

        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader
        anscmd = New OleDbCommand("select * from HSImgCoord where Qid=" & gintqid & "and CtlType='PictureBox'", con)
        ansrd = anscmd.ExecuteReader()
        If ansrd.HasRows Then
            ansrd.Read()
            ' Only the first PictureBox row is used. CtlPath is relative to the application
            ' folder.
            Dim oldhsimg As Image = pictestletques.Image
            pictestletques.Image = Image.FromFile(IO.Path.GetFullPath(App_path() & "\" & ansrd("CtlPath")))
            If oldhsimg IsNot Nothing Then oldhsimg.Dispose()

            pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
            ' This places the picture 10 pixels below the question label, so lblmcsaques must
            ' already be set up by populatesimulatorques.
            pictestletques.Top = lblmcsaques.Top + lblmcsaques.Height + 10
            pictestletques.Left = 11

        End If
        ansrd.Close()
        proctoset_tablepanellayoutdef()
        display_hotspot_ansselected()
        'The function populatesimulatorques() itself has done the maco population of ques and capture
    End Sub
    Private Sub proctodisphotspotques()
        'the responsibilites of this procedure is to find out if we are at review part or not and decide wheteher we
        'have to perform the operationsz of populating the question or not..as of now we are performingi
        'the responibilties of this procedures of creation of runtime ctl for the diferent types of ques
        'and positioning and sizing the macoq lael ctl as well as formob pictureobx (as of now pictureboxh)
        'correctly to get down to the human being..
        populatesimulatorques()

    End Sub
    Private Sub display_hotspot_ansselected()
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader

        Dim blncor As Boolean
        Dim strans As String = ""
        anscmd = New OleDbCommand("select * from HsIconCoord where QID=" & gintqid & " and CtlType='PictureBox'", con)
        ansrd = anscmd.ExecuteReader()
        If ansrd.HasRows Then
            ansrd.Read()
            ' Column 8 is read as the correct flag by position. Because of select *, it depends on
            ' the column order of HsIconCoord.
            blncor = ansrd(8)
            ' A correct answer outlines the target area and hides picdragdropcorans. A wrong one
            ' shows the click icon where the user clicked.
            If blncor = True Then
                display_hotspotcorimage()
                picdragdropcorans.Parent = Nothing
                picdragdropcorans.Visible = False
            ElseIf blncor = False Then
                disply_hotspotincorimage()
            End If
        End If
        ansrd.Close()

        If lblcoransrev IsNot Nothing Then
            lblcoransrev.Visible = False
        End If
    End Sub
    Private Sub disply_hotspotincorimage()
        Dim anscmd1 As OleDbCommand
        Dim ansrd1 As OleDbDataReader
        Dim strans As String = ""
        Dim lefstr As Single, topstr As Single, gtstr As Single, hgtstr As Single
        anscmd1 = New OleDbCommand("select * from HsIconCoord where QID=" & gintqid & " and CtlType='PictureBox'", con)
        ansrd1 = anscmd1.ExecuteReader()
        If ansrd1.HasRows Then
            ansrd1.Read()
            lefstr = ansrd1("CtlLeft")
            topstr = ansrd1("CtlTop")
            hgtstr = ansrd1("CtlHeight")
            gtstr = ansrd1("CtlWidth")

            ' Parenting to the picture puts Top and Left in picture coordinates. With AutoSize,
            ' the box then takes the icon image's size.
            pichsclk.Parent = pictestletques
            pichsclk.BringToFront()
            pichsclk.Visible = True
            pichsclk.Top = topstr
            pichsclk.Left = lefstr
            pichsclk.Width = gtstr
            pichsclk.Height = hgtstr
            pichsclk.Image = Image.FromFile(IO.Path.GetFullPath(App_path() & "\" & "hsicon.jpg"))
            pichsclk.SizeMode = PictureBoxSizeMode.AutoSize
        End If
        ansrd1.Close()
    End Sub
    Private Sub display_hotspotcorimage()
        Dim lefstr As Single, topstr As Single, gtstr As Single, hgtstr As Single
        Dim anscmd1 As OleDbCommand
        Dim ansrd1 As OleDbDataReader
        ' For the Panel row, CtlWidth and CtlHeight hold the right and bottom edges. Left 40 with
        ' CtlWidth 160 gives a width of 120.
        anscmd1 = New OleDbCommand("select * from HSImgCoord where QID=" & gintqid & " and CtlType='Panel'", con)
        ansrd1 = anscmd1.ExecuteReader()
        If ansrd1.HasRows Then
            ansrd1.Read()
            lefstr = ansrd1("CtlLeft")
            topstr = ansrd1("CtlTop")
            hgtstr = ansrd1("CtlHeight")
            gtstr = ansrd1("CtlWidth")
            picdragdropcorans1.Parent = pictestletques
            picdragdropcorans1.BringToFront()
            picdragdropcorans1.Top = topstr
            picdragdropcorans1.Left = lefstr
            picdragdropcorans1.Height = hgtstr - topstr
            picdragdropcorans1.Width = gtstr - lefstr
            picdragdropcorans1.Visible = True
            picdragdropcorans1.SizeMode = PictureBoxSizeMode.Normal
            picdragdropcorans1.BackColor = Color.Transparent
            picdragdropcorans1.BorderStyle = BorderStyle.FixedSingle

        End If
        ansrd1.Close()

    End Sub
    Private Sub dispansselectedfordragtype3ques()
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader
        Dim intj As Integer, strans As String = ""


        ' Rows in AnsInd order map to slots 0, 1, 2 and so on. A null AnsSel shows as empty text
        ' and keeps LightGray.
        anscmd = New OleDbCommand("select AnsSel from DragNDrop1 where Qid=" & gintqid & " order by AnsInd", con)
        ansrd = anscmd.ExecuteReader()
        intj = 0
        While ansrd.Read()
            strans = IIf(IsDBNull(ansrd("AnsSel")), "", ansrd("AnsSel"))
            lbldragtype2ans(intj).Text = IIf(IsDBNull(ansrd("AnsSel")), "", ansrd("AnsSel"))
            If strans <> "" Then
                lbldragtype2ans(intj).BackColor = Color.AliceBlue
            End If

            intj += 1
        End While
        ansrd.Close()
        If gblnrevbutclk Or gblnResOpen Then
            dispdragtype3ansselected_inrevmode()
        End If
        ' expconf keeps the first slot's text.
        expconf = lbldragtype2ans(0).Text

    End Sub
    Private Sub dispdragtype3ansselected_inrevmode()
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader
        Dim intj As Integer, strans As String = "", strselans As String = ""

        intj = 0
        ' A slot is correct when the selected text equals its Answer. For example, Answer "B" with
        ' AnsSel "B" is PaleGreen, and with an empty AnsSel it is red.
        anscmd = New OleDbCommand("select Answer,AnsSel from DragNDrop1 where QID=" & gintqid & " and Answer<>'NA'  order by AnsInd ", con)
        ansrd = anscmd.ExecuteReader()
        While ansrd.Read()
            strans = ansrd(0)
            strselans = IIf(IsDBNull(ansrd(1)), "", ansrd(1))
            If strans = strselans Then
                lbldragtype2ans(intj).BackColor = Color.PaleGreen
            Else
                lbldragtype2ans(intj).BackColor = Color.FromArgb(255, 106, 106)
            End If
            intj = intj + 1
        End While
        ansrd.Close()
    End Sub

    Private Sub dispdragtype3ques()
        Dim anscmd As OleDbCommand
        Dim ansrd As OleDbDataReader
        Dim strques As String
        Dim intj = 0
        create_labeltodispques() 'here we are creatong a new lable (dragtype2qus() control 'in order to display the question for drag type2 only because.. in comput actually ques is row wise displayed
        'and ans are columnwise displayed... but in case of drag type3 both ques and ans are column wise displayed.. 
        'in computas ans are created row wise only..so the same row can be used in drag_type3 also for ans however.new lbl 'ctl is casted for quesiton ctl.'
        anscmd = New OleDbCommand("select * from DragNDrop1 where Qid=" & gintqid & " and Question<>'NA'  order by AnsInd", con)
        ansrd = anscmd.ExecuteReader()
        If ansrd.HasRows = True Then
            While ansrd.Read() 'the answewre are displayed as per their random index col values, they are displayed column wise and the ques maps the ansque db tables anssel col 
                strques = ansrd(1)
                ' This skips a text only for type "DT2". For other types every question is shown.
                If checkforcaption(strques) = False Then
                    lbldragtype2qus(intj).Visible = True
                    lbldragtype2qus(intj).Text = ansrd(1)
                    intj = intj + 1
                Else
                    lbldragtype2ans(intj).Visible = False
                End If

            End While
        End If
        ansrd.Close()
        'ANS ARE ALREADY CREATED PRE POSITIONED ,PRE MAPPED' IN FENGINE SO NO NEED TO CREATE ANS CTL AGAIN HERE

    End Sub
End Class
