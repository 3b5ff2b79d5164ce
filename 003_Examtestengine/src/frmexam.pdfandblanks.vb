' Builds the answer area of the exam form for the current question (gintqid), reading from the OLE
' DB connection con. Two builders lay out single- or multiple-choice options in a two-column grid
' of radio buttons or check boxes with wrapping labels. They pre-check options already stored in
' AnsSelected and colour them in result or review mode. For fill-in-the-blank questions,
' populate_fillinblanktypeques splits the question text into lines, and displaythestring turns
' words into labels and each "********" marker into a text box; both share the cursor fields
' ctrlleft, ctrltop and ctrlheight and the counters IntDragNo and intlblcnt. Saved answers, the
' exhibit image and the correct-answer display are placed afterwards, so they rely on the controls
' and cursor that layout left behind.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one radio button and one label per row of Answers for the current question into
    ''' panelansoption, and checks any option already saved for it.
    ''' </summary>
    Private Sub create_radiobuttonforpdfques()
        Dim cmdfr As OleDbCommand
        Dim drddp As OleDbDataReader
        Dim drddp1 As OleDbDataReader
        Dim strans As String
        strans = ""
        ' Ordering by Index fixes the on-screen order, and the same Index value is later used as
        ' the option's Tag and as its key in AnsSelected.
        cmdfr = New OleDbCommand("SELECT Answer,Index FROM Answers where Qid=? order by Index", con)
        cmdfr.Parameters.AddWithValue("@Qid", gintqid)
        drddp = cmdfr.ExecuteReader
        Do While drddp.Read

            ' ReDim Preserve grows both arrays by one slot per row and keeps the controls already
            ' built; intansopt is a shared counter that is not reset here, so the first option
            ' anchors on lblselquesnum only if intansopt is 0 on entry.
            ReDim Preserve rdomcsa(intansopt)
            ReDim Preserve lblmcsaans(intansopt)

            rdomcsa(intansopt) = New RadioButton
            lblmcsaans(intansopt) = New Label


            rdomcsa(intansopt).AutoSize = True
            rdomcsa(intansopt).BackColor = Color.White
            lblmcsaans(intansopt).AutoSize = True
            lblmcsaans(intansopt).Size = New Size(39, 13)
            rdomcsa(intansopt).Size = New Size(14, 13)


            rdomcsa(intansopt).Font = New System.Drawing.Font("Segoe UI", gintfontsize, FontStyle.Regular)
            lblmcsaans(intansopt).Font = New System.Drawing.Font("Segoe UI", gintfontsize, FontStyle.Regular)



            '------------For Radio button and label control-----------
            If intansopt = 0 Then
                rdomcsa(intansopt).Left = lblselquesnum.Left
                lblmcsaans(intansopt).Top = lblselquesnum.Top
                ' At font sizes 12 and 14 the button sits 5 pixels below the label's top,
                ' otherwise 2, to line it up with the larger text.
                If gintfontsize = 12 Or gintfontsize = 14 Then
                    rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
                Else
                    rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
                End If
                lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20
            Else
                ' Options fill two columns: even slots start a new row in the left column and odd
                ' slots go to the right of the previous label, so slots 0 and 1 share a row, 2 and
                ' 3 the next.
                If intansopt Mod 2 = 0 Then
                    rdomcsa(intansopt).Left = rdomcsa(intansopt - 2).Left
                    ' The new row's top is measured from the left-column label two slots back, so
                    ' only that label's height sets the row spacing.
                    lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 2).Top + lblmcsaans(intansopt - 2).Height + 5
                    If gintfontsize = 12 Or gintfontsize = 14 Then
                        rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
                    Else
                        rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
                    End If
                    lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20
                Else
                    ' Example: if option 0's label starts at 120 and is 80 wide, option 1's button
                    ' goes at 120 + 80 + 50 = 250, and its label at 270.
                    rdomcsa(intansopt).Left = lblmcsaans(intansopt - 1).Left + lblmcsaans(intansopt - 1).Width + 50
                    lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 1).Top
                    If gintfontsize = 12 Or gintfontsize = 14 Then
                        rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
                    Else
                        rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
                    End If
                    lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20
                End If
            End If
            rdomcsa(intansopt).Text = ""
            strans = drddp(0)
            strans = Trim(strans)
            lblmcsaans(intansopt).Text = strans
            ' A zero maximum height with AutoSize lets long answers wrap at the panel width less
            ' 80 and grow downward.
            lblmcsaans(intansopt).MaximumSize = New Size(panelansoption.Width - 80, 0)
            rdomcsa(intansopt).Tag = drddp(1)
            Dim intique As Integer
            intique = CInt(drddp(1))

            rdomcsa(intansopt).Name = "rdomcsa" & intansopt
            panelansoption.Controls.Add(rdomcsa(intansopt))
            panelansoption.Controls.Add(lblmcsaans(intansopt))

            ' A non-zero count means this option's Index was saved as an answer to this question;
            ' the query runs while the outer reader drddp is still open on the same connection.
            cmdfr = New OleDbCommand("select count(*) from AnsSelected WHERE QId = ? and Answer = ?", con)
            cmdfr.Parameters.AddWithValue("@QId", gintqid)
            cmdfr.Parameters.AddWithValue("@Answer", drddp(1))
            drddp1 = cmdfr.ExecuteReader
            drddp1.Read()
            If drddp1(0) <> 0 Then

                rdomcsa(intansopt).Checked = True
                ' In result mode a chosen option is shaded green when checksingtypeansin_resmode
                ' accepts its Index and light red when it does not.
                If gblnResOpen Then
                    If checksingtypeansin_resmode(drddp(1)) = False Then
                        lblmcsaans(intansopt).BackColor = System.Drawing.Color.FromArgb(255, 106, 106)
                    Else
                        lblmcsaans(intansopt).BackColor = Color.PaleGreen
                    End If
                End If
                'Reviewmode changes
                If gblnrevbutclk Then
                    ' This runs after the result-mode colouring, so in review mode every chosen
                    ' option ends up light red.
                    lblmcsaans(intansopt).BackColor = System.Drawing.Color.FromArgb(255, 106, 106)
                End If
            End If
            drddp1.Close()
            ' After the loop intansopt is one past the last option built, which is the array upper
            ' bound plus one.
            intansopt = intansopt + 1

        Loop
        drddp.Close()
    End Sub

    ''' <summary>
    ''' Same layout, numbering and saved-answer check as the radio version, but with check boxes so
    ''' several options can be ticked, and result colouring taken from
    ''' checkmultipletypeansin_resmode.
    ''' </summary>
    Private Sub create_checkboxforrpdfques()
        Dim cmdfr As OleDbCommand
        Dim drddp As OleDbDataReader
        Dim drddp1 As OleDbDataReader
        Dim strans As String
        strans = ""
        cmdfr = New OleDbCommand("SELECT Answer,Index FROM Answers where Qid=? order by Index", con)
        cmdfr.Parameters.AddWithValue("@Qid", gintqid)
        drddp = cmdfr.ExecuteReader
        Do While drddp.Read

            ReDim Preserve chkmcma(intansopt)
            ReDim Preserve lblmcsaans(intansopt)

            chkmcma(intansopt) = New CheckBox
            lblmcsaans(intansopt) = New Label
            chkmcma(intansopt).AutoSize = True
            chkmcma(intansopt).BackColor = Color.White
            lblmcsaans(intansopt).AutoSize = True
            lblmcsaans(intansopt).Size = New Size(39, 13)
            chkmcma(intansopt).Size = New Size(14, 13)


            chkmcma(intansopt).Font = New System.Drawing.Font("Segoe UI", gintfontsize, FontStyle.Regular)
            lblmcsaans(intansopt).Font = New System.Drawing.Font("Segoe UI", gintfontsize, FontStyle.Regular)

            '------------For Radio button and label control-----------
            If intansopt = 0 Then
                chkmcma(intansopt).Left = lblselquesnum.Left
                lblmcsaans(intansopt).Top = lblselquesnum.Top
                If gintfontsize = 12 Or gintfontsize = 14 Then
                    chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
                Else
                    chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
                End If
                lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
            Else
                If intansopt Mod 2 = 0 Then
                    chkmcma(intansopt).Left = chkmcma(intansopt - 2).Left
                    lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 2).Top + lblmcsaans(intansopt - 2).Height + 5
                    If gintfontsize = 12 Or gintfontsize = 14 Then
                        chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
                    Else
                        chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
                    End If
                    lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
                Else
                    chkmcma(intansopt).Left = lblmcsaans(intansopt - 1).Left + lblmcsaans(intansopt - 1).Width + 50
                    lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 1).Top
                    If gintfontsize = 12 Or gintfontsize = 14 Then
                        chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
                    Else
                        chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
                    End If
                    lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
                End If
            End If
            chkmcma(intansopt).Text = ""
            strans = drddp(0)
            strans = Trim(strans)
            lblmcsaans(intansopt).Text = strans
            ' The wrap width here is taken from panelques, while the controls are added to
            ' panelansoption.
            lblmcsaans(intansopt).MaximumSize = New Size(panelques.Width - 80, 0)
            chkmcma(intansopt).Tag = drddp(1)
            Dim intique As Integer
            intique = CInt(drddp(1))

            chkmcma(intansopt).Name = "chkmcma" & intansopt
            panelansoption.Controls.Add(chkmcma(intansopt))
            panelansoption.Controls.Add(lblmcsaans(intansopt))

            cmdfr = New OleDbCommand("select count(*) from AnsSelected WHERE QId = ? and Answer = ?", con)
            cmdfr.Parameters.AddWithValue("@QId", gintqid)
            cmdfr.Parameters.AddWithValue("@Answer", drddp(1))
            drddp1 = cmdfr.ExecuteReader
            drddp1.Read()
            If drddp1(0) <> 0 Then
                chkmcma(intansopt).Checked = True
                If gblnResOpen Then
                    If checkmultipletypeansin_resmode(drddp(1)) = False Then
                        lblmcsaans(intansopt).BackColor = System.Drawing.Color.FromArgb(255, 106, 106)
                    Else
                        lblmcsaans(intansopt).BackColor = Color.PaleGreen
                    End If
                End If
                'Reviewmode changes
                If gblnrevbutclk Then
                    lblmcsaans(intansopt).BackColor = System.Drawing.Color.FromArgb(255, 106, 106)
                End If
            End If
            drddp1.Close()
            intansopt = intansopt + 1
        Loop
        drddp.Close()
    End Sub


    'Populate fillinblank type question with blank textbox for each *********
    Private Sub populate_fillinblanktypeques()
        ' The layout cursor starts 10 pixels below the top of panelques at the caption's left
        ' edge; displaythestring moves it forward as it places each control.
        ctrltop = panelques.Top + 10
        ctrlleft = lblcaption.Left
        Dim cmdfr As OleDbCommand
        Dim drddp As OleDbDataReader

        'Added on 02-02-2016
        Dim strans As String
        Dim strNew, strline As String
        Dim intpos As Short
        Dim ctrlindex As Short = 0
        ' Both counters restart at 0 so the text box and label arrays are refilled from slot 0 for
        ' this question.
        IntDragNo = 0
        intlblcnt = 0

        ' QName holds the question sentence, with each blank written as eight asterisks.
        cmdfr = New OleDbCommand("select QName from Questions where QID=? and QType='FB1'", con)
        cmdfr.Parameters.AddWithValue("@QID", gintqid)
        drddp = cmdfr.ExecuteReader
        drddp.Read()
        strans = drddp(0)

        strNew = strans
        ' Example: "A B" & vbCrLf & "C" gives intpos 4 and line "A B"; the rest starts at the line
        ' feed (vbLf & "C"), which displaythestring strips, and with no break left the loop ends.
        Do While strNew <> ""
            intpos = InStr(1, strNew, vbCrLf)
            strline = Mid(strNew, 1, IIf(intpos = 0, Len(strNew), intpos - 1))
            displaythestring(Trim(strline), ctrlindex)
            If intpos > 0 Then
                strNew = Mid(strNew, intpos + 1)
                ' ctrlindex counts lines, and a value above 0 tells displaythestring to start a
                ' new row for that line's first control.
                ctrlindex = ctrlindex + 1
            Else
                strNew = ""
            End If
        Loop
        ' Saved answers are written into the text boxes just created, so this must follow the line
        ' loop.
        display_fillinblanktype_ansselected()
        panelques.Visible = True
        'End of addition 02-02-2016

        proctoset_tablepanellayoutdef()
        ' The exhibit is placed using the cursor left by the layout, so it has to come after the
        ' text and blanks are placed.
        fetchexhibitforfillinblanktypeques()
    End Sub

    ''' <summary>
    ''' Turns one line of question text into a run of labels and blank text boxes, advancing the
    ''' shared cursor and wrapping before the panel's right edge less 50.
    ''' </summary>
    Private Sub displaythestring(ByRef strline As String, ByRef ctrlindex As Short)
        Dim i As Integer
        Dim strword As String
        Dim pos As Integer
        Dim pos1 As Integer
        Dim strlinebreak As String
        Dim arrword() As String
        pos = 0
        pos1 = 0
        strlinebreak = strline
        strlinebreak = strlinebreak.Replace(vbCr, "").Replace(vbLf, "")
        ' The two trailing spaces make Split return at least three items, so the UBound test below
        ' passes even for a one-word line; an empty line yields only empty words and adds nothing.
        strlinebreak = strlinebreak + Space(2)
        arrword = Split(strlinebreak, " ")
        If UBound(arrword) > 0 Then
            For i = 0 To UBound(arrword)
                strword = arrword(i)
                ' Each occurrence of eight asterisks inside a word becomes one 250 by 20 text box,
                ' and the inner loop repeats for back-to-back markers.
                pos = InStr(strword, "********")
                If pos > 0 Then
                    Do
                        ReDim Preserve txtfillans(IntDragNo)
                        txtfillans(IntDragNo) = New derivedTextBox
                        panelques.Controls.Add(txtfillans(IntDragNo))
                        txtfillans(IntDragNo).Width = 250
                        txtfillans(IntDragNo).Height = 20
                        txtfillans(IntDragNo).Visible = True
                        txtfillans(IntDragNo).Text = ""

                        ' A box that would reach the right margin wraps to a new row, indented 10
                        ' pixels from the caption and moved down by the last control's height plus
                        ' 25.
                        If txtfillans(IntDragNo).Width + ctrlleft >= panelques.Width - 50 Then
                            ctrlleft = lblcaption.Left + 10
                            ctrltop += ctrlheight + 25
                        Else
                            ' pos1 is local to this call, so on every line after the first only
                            ' the first control placed forces a new row at the caption's left
                            ' edge.
                            If ctrlindex > 0 And pos1 = 0 Then
                                ctrlleft = lblcaption.Left
                                ctrltop += ctrlheight + 25
                                pos1 = pos1 + 1
                            End If
                        End If

                        txtfillans(IntDragNo).Left = ctrlleft
                        txtfillans(IntDragNo).Top = ctrltop
                        ' The cursor moves past the box plus a 10-pixel gap, and ctrlheight keeps
                        ' the height of the last control placed for the next row step.
                        ctrlleft += txtfillans(IntDragNo).Width + 10
                        ctrlheight = txtfillans(IntDragNo).Height
                        txtfillans(IntDragNo).BackColor = Color.White
                        txtfillans(IntDragNo).Multiline = True
                        txtfillans(IntDragNo).TextAlign = HorizontalAlignment.Center
                        txtfillans(IntDragNo).ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.ControlText)
                        txtfillans(IntDragNo).BorderStyle = BorderStyle.None
                        txtfillans(IntDragNo).Font = New Font("Segoe UI", 10, FontStyle.Regular)
                        AddHandler txtfillans(IntDragNo).TextChanged, AddressOf txtfillans_TextChanged
                        txtfillans(IntDragNo).BringToFront()
                        ' Example: "ab********cd" gives pos 3 and leaves "cd" for the label; text
                        ' before a marker in the same word is not shown.
                        strword = Mid(strword, pos + 8)
                        IntDragNo += 1
                        pos = InStr(strword, "********")
                        If pos <= 0 Then
                            Exit Do
                        End If
                    Loop
                End If
                ' Empty items from repeated spaces, or a word that was only markers, produce no
                ' label.
                If strword <> "" Then
                    ReDim Preserve lblfilltypeques(intlblcnt)
                    lblfilltypeques(intlblcnt) = New Label
                    panelques.Controls.Add(lblfilltypeques(intlblcnt))
                    lblfilltypeques(intlblcnt).Visible = True
                    lblfilltypeques(intlblcnt).AutoSize = True
                    lblfilltypeques(intlblcnt).Text = ""
                    lblfilltypeques(intlblcnt).Font = New System.Drawing.Font("Segoe UI", 11, FontStyle.Regular)
                    lblfilltypeques(intlblcnt).Text = lblfilltypeques(intlblcnt).Text & IIf(ctrlindex = 0, strword, Mid(strword, 1))
                    lblfilltypeques(intlblcnt).MaximumSize = New Size(panelques.Width - 50, 0)
                    ' A label that would pass the right margin starts a new row at the caption's
                    ' left edge, with no indent.
                    If lblfilltypeques(intlblcnt).Width + ctrlleft > panelques.Width - 50 Then
                        ctrlleft = lblcaption.Left + 0
                        ctrltop += ctrlheight + 25
                    Else
                        If ctrlindex > 0 And pos1 = 0 Then
                            ctrlleft = lblcaption.Left
                            ctrltop += ctrlheight + 25
                            pos1 = pos1 + 1
                        End If
                    End If
                    lblfilltypeques(intlblcnt).Left = ctrlleft
                    lblfilltypeques(intlblcnt).Top = ctrltop
                    ' Labels advance the cursor by their own width with no added gap; the spaces
                    ' removed by Split are not put back.
                    ctrlleft += lblfilltypeques(intlblcnt).Width
                    ctrlheight = lblfilltypeques(intlblcnt).Height
                    intlblcnt += 1
                End If
            Next
        End If
    End Sub

    Private Sub txtfillans_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        'Textfield can have multiple newline
        adding_textscrollbar()
    End Sub

    ''' <summary>
    ''' Runs for every blank on any text change, measuring each box's text at its width and giving
    ''' it a vertical scroll bar only when the wrapped text is taller than the box.
    ''' </summary>
    Private Sub adding_textscrollbar()
        Dim sz As Size
        Dim i As Integer

        For i = 0 To UBound(txtfillans)
            sz = TextRenderer.MeasureText(txtfillans(i).Text, txtfillans(i).Font, New Size(txtfillans(i).Width, Int32.MaxValue), TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
            Try
                txtfillans(i).ScrollBars = IIf(sz.Height > txtfillans(i).Height, ScrollBars.Vertical, ScrollBars.None)
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub display_fillinblanktype_ansselected()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strans As String
        Dim idx As Integer
        idx = 0
        ' Rows are read in the order the database returns and are matched to txtfillans by
        ' position, so the Nth visible row fills the Nth blank created by displaythestring.
        cmd = New OleDbCommand("select * from FillNBlankType1 where QID=? and AnsCtlVisible = True", con)
        cmd.Parameters.AddWithValue("@QID", gintqid)
        dr = cmd.ExecuteReader
        Do While dr.Read
            'Since all the textbox created already....directly reading the ansSelected and displaying in textbox
            strans = IIf(IsDBNull(dr(2)), "", dr(2))
            ' Null, empty or "NA" answers leave the box blank, but idx still advances so later
            ' rows stay aligned with their boxes.
            If strans <> "" And strans <> "NA" Then
                txtfillans(idx).Text = dr(2)
                txtfillans(idx).SelectionStart = 0
            End If
            idx += 1
        Loop
        dr.Close()
        ' In review or result mode the extra answer display is added after the saved text is in
        ' place.
        If gblnrevbutclk = True Or gblnResOpen = True Then
            dispfillinblanktypeansselected_inrevmode()
        End If
    End Sub

    Private Sub fetchexhibitforfillinblanktypeques()
        Dim strspt() As String
        ' "NA" marks a question with no exhibit.
        If strexhibitpath <> "NA" Then
            ' Only the part after the first dot is compared: "demo.swf" shows the simulator
            ' button, and any other value is loaded as an image.
            strspt = Split(strexhibitpath, ".")
            If strspt(1) = "swf" Then
                butsimulator.Visible = True
            Else
                pictestletques.Visible = True
                Try
                    add_imgeto_picbox(strexhibitpath)
                    pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
                    setlocationforexhibitfor_fillinblanktypeques()
                Catch ex As Exception
                End Try
            End If
        Else
            pictestletques.Visible = False
        End If
    End Sub

    Private Sub add_imgeto_picbox(ByVal strimgpath As String)
        Dim savePath As String
        ' The stored path is relative and is joined to the application folder with a backslash.
        savePath = App_path() & "\" & strimgpath
        Dim myFile As Image
        Using imgstream As Stream = File.OpenRead(savePath)
            ' An image from a stream keeps reading it while it is drawn: the box gets a copy, so the
            ' file's stream can close here.
            Using srcimg As Image = Image.FromStream(imgstream)
                myFile = New Bitmap(srcimg)
            End Using
        End Using
        ' The previous image is disposed only after the box holds the new one.
        Dim oldexhibitimg As Image = pictestletques.Image
        pictestletques.Image = myFile
        If oldexhibitimg IsNot Nothing Then oldexhibitimg.Dispose()
    End Sub

    Private Sub setlocationforexhibitfor_fillinblanktypeques()
        pictestletques.Left = lblcaption.Left
        ' The exhibit goes 25 pixels below the last row of the question layout.
        pictestletques.Top = ctrltop + ctrlheight + 25
    End Sub

    ''' <summary>
    ''' Returns the AnsCor value of the first HsIconcoord row for the current question, or False
    ''' when there is no row.
    ''' </summary>
    Private Function check_hstypequesans() As Boolean
        Dim cmdfr As OleDbCommand
        Dim drdr As OleDbDataReader
        cmdfr = New OleDbCommand("select AnsCor from HsIconcoord where Qid=?", con)
        cmdfr.Parameters.AddWithValue("@Qid", gintqid)
        drdr = cmdfr.ExecuteReader
        If drdr.HasRows Then
            drdr.Read()
            check_hstypequesans = drdr(0)
        Else
            check_hstypequesans = False
        End If
        drdr.Close()
    End Function

    'Added on 25-02-2016
    Private Function check_fillinblanktypeans() As Boolean
        Dim cmdfr As OleDbCommand
        Dim drdr As OleDbDataReader
        Dim frstr, selstr As String
        cmdfr = New OleDbCommand("SELECT * from FillNBlankType1 where QId = ? and AnsCtlVisible=yes order by AnsSrNo", con)
        cmdfr.Parameters.AddWithValue("@QId", gintqid)
        drdr = cmdfr.ExecuteReader
        ' The result starts True, so a question with no visible blanks counts as correct.
        check_fillinblanktypeans = True
        Do While drdr.Read
            frstr = IIf(IsDBNull(drdr("Answer")), "", drdr("Answer"))
            selstr = IIf(IsDBNull(drdr("AnsSel")), "", drdr("AnsSel"))
            ' The comparison ignores case and treats nulls as empty: "Paris" matches "PARIS", and
            ' an unanswered blank fails only if its expected answer is non-empty.
            If UCase(frstr) <> UCase(selstr) Then
                check_fillinblanktypeans = False
                Exit Do
            End If
        Loop
        drdr.Close()
    End Function
    'End of addition 02-02-2016


    'fillinblanktype Question-Display answer for review mode....
    Private Sub display_correctanswerfor_fillinblank()
        ' Builds a new heading label on each call and places it 20 pixels below the exhibit, or
        ' below the last row when no exhibit is shown, before handing off to the review-mode
        ' display.
        Dim cmdf As OleDbCommand
        Dim drdr As OleDbDataReader
        Dim strcorans As String

        strcorans = ""
        lblcoransrev = New Label
        lblcoransrev.Visible = True
        lblcoransrev.Text = "Correct answer for this question is as follows"
        lblcoransrev.AutoSize = True
        lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        If pictestletques.Visible Then
            lblcoransrev.Top = pictestletques.Top + pictestletques.Height + 20
        Else
            lblcoransrev.Top = ctrltop + ctrlheight + 20
        End If
        lblcoransrev.Left = lblcaption.Left
        lblcoransrev.Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
        panelques.Controls.Add(lblcoransrev)
        cmdf = New OleDbCommand("select * from FillNBlankType1 where Qid=?", con)
        cmdf.Parameters.AddWithValue("@Qid", gintqid)
        drdr = cmdf.ExecuteReader
        If drdr.HasRows Then
            drdr.Read()
            ' Column 1 of the first FillNBlankType1 row for the question is read into strcorans.
            strcorans = drdr(1)
        End If
        drdr.Close()
        procto_display_fillinblanktypeansin_reviewmode()
    End Sub

    Private Sub dispcorimagefor_hotspot()
        Dim cmdfr As OleDbCommand
        Dim drddp As OleDbDataReader
        'Display Correct answer in review session
        lblcoransrev = New Label
        lblcoransrev.Visible = True
        lblcoransrev.Text = "Correct answer for this question is as follows"
        lblcoransrev.AutoSize = True
        lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        ' The heading goes 25 pixels under the question's exhibit picture, and the correct-answer
        ' image then goes 10 pixels under the heading.
        lblcoransrev.Top = pictestletques.Top + pictestletques.Height + 25
        lblcoransrev.Left = pictestletques.Left
        lblcoransrev.Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
        panelques.Controls.Add(lblcoransrev)

        cmdfr = New OleDbCommand("select * from Hsimgcoord where Qid=?", con)
        cmdfr.Parameters.AddWithValue("@Qid", gintqid)
        drddp = cmdfr.ExecuteReader
        If drddp.HasRows Then
            drddp.Read()
            Dim strcorimgpath As String
            ' CtlPath holds the correct-answer image path relative to the application folder.
            strcorimgpath = drddp("CtlPath")
            picdragdropcorans.Visible = True
            picdragdropcorans.Image = Image.FromFile(IO.Path.GetFullPath(App_path() & "\" & strcorimgpath))
            picdragdropcorans.SizeMode = PictureBoxSizeMode.AutoSize
            picdragdropcorans.Left = pictestletques.Left
            picdragdropcorans.Top = lblcoransrev.Top + lblcoransrev.Height + 10
            picdragdropcorans.BringToFront()
            ' The picture is moved into panelques so it scrolls with the question content.
            picdragdropcorans.Parent = panelques
            ' Called only when a correct-answer image row exists for the question.
            Call fetchcorimgcoord() 'DragNDrop type
        End If
        drddp.Close()
    End Sub

End Class
