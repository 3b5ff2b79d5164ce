' Supports the exam form's drag-and-drop answer slots, the exhibit and flashcard controls, the
' per-question reset, and switching between font colour and screen modes. Drop-target labels are
' created at run time, and each one's Tag records whether something has been dropped on it, which
' the drag handlers read to choose highlight colours. Module-level arrays and fields (dragarray,
' dragarrayname, temp, strQuestType, the review flags) are shared between these handlers and the
' rest of the class. visibilityof_controls is meant to run at the start of each question, before
' the display routines here set controls visible again. Colour changes are applied per question
' type and then re-run the answer checks when the form is in review or results mode.
Imports System.Data.OleDb
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    Private Sub dispdragtype3ans()
        'Adding dynamic labels for dragdrop type 2 questions
        ReDim lbldragtype2ans(12)
        Dim i As Integer
        For i = 0 To 11
            lbldragtype2ans(i) = New Label()
            lbldragtype2ans(i).Name = "lbldragtype2ans" + (i + 1).ToString
            lbldragtype2ans(i).Visible = False
            lbldragtype2ans(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(i).AutoSize = True
            ' strsize is a form-level font size, so the slots follow the current text size
            ' setting.
            lbldragtype2ans(i).Font = New Font("Segoe UI", strsize, FontStyle.Regular)
            lbldragtype2ans(i).BackColor = Color.LightGray
            lbldragtype2ans(i).AllowDrop = True
            panelques.Controls.Add(lbldragtype2ans(i))
            AddHandler lbldragtype2ans(i).DragDrop, AddressOf lbldragtype2ans_dragdrop
            AddHandler lbldragtype2ans(i).DragEnter, AddressOf lbldragtype2ans_dragenter
            AddHandler lbldragtype2ans(i).DragOver, AddressOf lbldragtype2ans_dragover
            AddHandler lbldragtype2ans(i).DragLeave, AddressOf lbldragtype2ans_dragleave
            AddHandler lbldragtype2ans(i).MouseDown, AddressOf lbldragtype2ans_mousedown
            AddHandler lbldragtype2ans(i).MouseUp, AddressOf lbldragtype2ans_mouseup
        Next
        ' Rows whose Answer is 'NA' are skipped, and AnsInd orders the rest, so the count of
        ' remaining rows decides how many slots are shown.
        Dim cmd As OleDbCommand = New OleDbCommand("select * from DragNDrop1 where Qid=? and Answer<>'NA' order by AnsInd", con)
        cmd.Parameters.AddWithValue("?", CInt(gintqid))
        Dim reader As OleDbDataReader = cmd.ExecuteReader
        'Displaying the answer in ascending order
        i = 0
        Do While reader.Read
            lbldragtype2ans(i).Visible = True
            i += 1
        Loop
        reader.Close()

    End Sub

    ''' <summary>
    ''' Accepts a drag only when the data carries a Label. Other payloads get no drop effect and the
    ''' slot is reset to grey.
    ''' </summary>
    Private Sub lbldragtype2ans_dragenter(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim lbldragenter As Label = CType(sender, Label)
        If e.Data.GetDataPresent(GetType(Label)) Then
            e.Effect = DragDropEffects.Copy
            lbldragenter.BorderStyle = BorderStyle.FixedSingle
        Else
            e.Effect = DragDropEffects.None
            lbldragenter.BackColor = Color.LightGray
        End If
        ' For DT2, the first 10 visible slots are recoloured. The slot under the cursor turns
        ' AliceBlue, and each other slot turns grey if its Tag is 0 (nothing dropped) or stays
        ' AliceBlue if it has been filled.
        If strQuestType = "DT2" Then
            For i = 0 To 9
                If lbldragtype2ans(i).Visible = True Then
                    If lbldragtype2ans(i).Name = lbldragenter.Name Then
                        lbldragtype2ans(i).BackColor = Color.AliceBlue
                    Else
                        If lbldragtype2ans(i).Tag = 0 Then
                            lbldragtype2ans(i).BackColor = Color.LightGray
                        Else
                            lbldragtype2ans(i).BackColor = Color.AliceBlue
                        End If

                    End If
                End If
            Next
        End If
    End Sub

    Private Sub lbldragtype2ans_dragover(ByVal sender As Object, ByVal e As DragEventArgs)

        ' Scrolls panelques while a drag hovers over a slot, so slots outside the visible area can
        ' be reached.
        Dim lbldrgov As Label = CType(sender, Label)

        ' Cursor.Position is in screen pixels, not panel coordinates, so these bands depend on
        ' where the form sits on screen. From Y 300 upward every band adds 2, and DragOver keeps
        ' firing, so the panel scrolls down steadily while the cursor hovers. For example, holding
        ' at Y 650 for 10 events scrolls 20 pixels. Below 300 the panel scrolls up by 2 instead.
        Dim i As Integer = Cursor.Position.Y
        ' Scrolling happens only when the vertical scroll bar is shown. Math.Min and Math.Max keep
        ' Value between Minimum and Maximum, because setting a ScrollBar value outside that range
        ' raises ArgumentOutOfRangeException.
        If panelques.VerticalScroll.Visible = True Then
            If i >= 1000 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 900 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 800 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 700 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 600 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 543 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 500 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 400 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 300 Then
                panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
            ElseIf i >= 200 Then
                panelques.VerticalScroll.Value = Math.Max(panelques.VerticalScroll.Value - 2, panelques.VerticalScroll.Minimum)
            Else
                panelques.VerticalScroll.Value = Math.Max(panelques.VerticalScroll.Value - 2, panelques.VerticalScroll.Minimum)
            End If
        End If

    End Sub

    Private Sub lbldragtype2ans_dragleave(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbldleav As Label = CType(sender, Label)
        ' The colour is reset only for a slot nothing has been dropped on. Filled slots keep their
        ' highlight.
        If lbldleav.Tag = 0 Then
            lbldleav.BackColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' For DT2, a press on a slot temporarily swaps in text from dragarray, and mouseup puts the
    ''' original text back from temp.
    ''' </summary>
    Private Sub lbldragtype2ans_mousedown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If strQuestType = "DT2" Then
            Dim lblsdr As Object
            Dim i, x As Integer
            'loop to check the text
            'whether the answer is already dragged in the pickup label
            For i = 0 To 9
                If lbldragtype2ans(i).Visible = True Then
                    If dragarrayname(i) = sender.name Then
                        x = i
                    End If
                End If
            Next
            ' sender is held as Object, so .text and .name are resolved by late binding at run
            ' time.
            lblsdr = sender
            'temp variable is used to store the lebel that are going to be clear
            'or going to be cleared.
            temp = lblsdr.text
            'The text is cleared in the pickup label when drag operation begins
            lblsdr.text = dragarray(x)
        End If
    End Sub

    ''' <summary>
    ''' Restores the text that mousedown saved, then empties temp so a later mouseup without a
    ''' matching mousedown writes an empty string.
    ''' </summary>
    Private Sub lbldragtype2ans_mouseup(ByVal sender As Object, ByVal e As MouseEventArgs)
        If strQuestType = "DT2" Then
            Dim lblsdr As Object
            lblsdr = sender
            lblsdr.text = temp
            temp = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills the target slot from the dragged Label, copying both its text and its Tag.
    ''' </summary>
    Private Sub lbldragtype2ans_dragdrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim lbl As Label

        lbl = e.Data.GetData(GetType(Label))
        Dim strlbltext As String = lbl.Text
        Dim lblInside As Label = CType(sender, Label)
        lblInside.BorderStyle = BorderStyle.FixedSingle
        lblInside.Text = strlbltext
        ' Copying Tag marks the slot as filled. dragenter and dragleave test this Tag against 0 to
        ' decide whether to keep the AliceBlue highlight.
        lblInside.Tag = lbl.Tag
        lblInside.BackColor = Color.AliceBlue
        If strQuestType = "DT2" Then
            ' For DT2, tooltips are rebuilt after each drop so they reflect the new slot contents.
            settooltipfordragtypeanswers()
        End If

    End Sub
    ''' <summary>
    ''' Reads the Expln column for the current question id (gintqid). The value "NA" stands for no
    ''' explanation.
    ''' </summary>
    Private Function fetchexplnfromquestbl() As String
        Dim strexpln As String
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT Expln FROM Questions where QId = ?", con)
        cmd.Parameters.AddWithValue("?", CInt(gintqid))
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        reader.Read()
        ' Only the first row is read. Expln is compared to "NA" and, when different, becomes the
        ' function's return value.
        If reader(0) <> "NA" Then
            strexpln = reader(0)
            fetchexplnfromquestbl = strexpln
        Else
            strexpln = ""
        End If
        reader.Close()
    End Function
    ''' <summary>
    ''' Decides how the exhibit named in strexhibitpath is shown: the text after the first dot
    ''' selects a simulator button or an image.
    ''' </summary>
    Private Sub fetchexhibitforsandmques()
        If strexhibitpath <> "NA" Then
            ' Example: "exhibit.swf" splits into {"exhibit", "swf"}, so the simulator button is
            ' shown. "img1.jpg" gives "jpg", so the image is loaded.
            Dim arrstr() As String = Split(strexhibitpath, ".")
            If arrstr(1) = "swf" Then
                butsimulator.Visible = True
                butsimulator.Text = "Simulator"
            Else
                pictestletques.Visible = True
                ' The exhibit path is treated as relative to the application folder, and
                ' GetFullPath normalises the combined path before loading.
                Dim strimagepath As String = App_path() & "\" & strexhibitpath
                pictestletques.Load(IO.Path.GetFullPath(strimagepath))
                ' AutoSize makes the picture box take the image's own size, so the exhibit is
                ' positioned only after loading.
                pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
                setlocationforexhibit()
            End If
        Else
            pictestletques.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Gives the first answer row of TableLayoutPanel2 the full height and collapses the second row
    ''' to zero.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()
        'tablelayoutpanel2 is used to display answers
        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 100
        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(1).Height = 0
    End Sub
    ''' <summary>
    ''' Outside exam mode, a flashcard value other than "NA" shows and enables the flashcard button,
    ''' and "NA" disables it. In exam mode the button is left as visibilityof_controls set it.
    ''' </summary>
    Private Sub fetch_explnforques(ByVal strflashcard As String)
        If gblnExamMode = False Then
            If strflashcard <> "NA" Then
                butflashcard.Visible = True
                butflashcard.Enabled = True
            Else
                butflashcard.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to a neutral state before a question is displayed, so controls and sizes
    ''' from the previous question do not carry over.
    ''' </summary>
    Private Sub visibilityof_controls()
        'unwanted buttons/pictures/panels are hidden at the beginning of each question when it is cick from the tree view
        butflashcard.Visible = False
        butaudflashcard.Visible = False
        butsimulator.Visible = False
        pictestletques.Visible = False
        panelansoption.Visible = False
        ' panelques goes back to a fixed 764 by 248 size each time, because later code can resize
        ' it to fit the question.
        panelques.Width = 764
        panelques.Height = 248
        panelques.Visible = False
        ' The drag arrays shrink to a single element, and the size trackers below restart at 0 so
        ' the new question's sizes are measured from scratch.
        ReDim dragarrayname(0)
        ReDim dragarray(0)
        tmpmaxquslen = 0
        tmpmaxanslen = 0
        mxansht = 0
        mxanswt = 0
        mxquswt = 0
        mxqusht = 0
        butreset.Visible = True
        ' The show-answer button is usable only when not in exam mode.
        If gblnExamMode = True Then
            butshowans.Enabled = False
        Else
            butshowans.Enabled = True
        End If
        panelincorstatus.Visible = False
        lblansstatus.Visible = False
        picdragdropcorans1.Visible = False
        pichsclk.Visible = False
        picdragdropcorans.Visible = False
        straudvidfile = ""
        straudvidexpln = ""
        webques.Visible = False
        WebBrowser2.Visible = False
        pdfvwques.Visible = False
        ' If the browser still holds a document, every input element gets its id set to "off" so
        ' the previous question's inputs no longer carry their original ids.
        If webques.Document IsNot Nothing Then
            Dim hec As HtmlElementCollection = webques.Document.GetElementsByTagName("input")
            If hec IsNot Nothing Then
                For Each element As HtmlElement In hec
                    element.SetAttribute("id", "off")
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Applies the saved font colour and screen mode to the form, loading the toggle images that
    ''' show the state the user can switch to.
    ''' </summary>
    Private Sub disp_screencoloranddisplaymode()
        'ON and OFF pictures are toggled when the color and screen mode is changed
        If gstrfontcolor = "black" Then
            ' Tag keeps the path of the image loaded into the toggle, so other code can read which
            ' image is showing.
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\togglewhite.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\togglewhite.jpg"))
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()
        ElseIf gstrfontcolor = "white" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\toggleblack.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\toggleblack.jpg"))
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_blacktowhite()
        ElseIf gstrfontcolor = "" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "\toggleblack.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\toggleblack.jpg"))
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_blacktowhite()
        End If

        ' "normalscreen" and an empty setting both go through proctosetdefvalues. Before switching
        ' to full screen, the form title is saved in simsubqtyp, because
        ' proctosetscreenforfullmode blanks it.
        If gstrscreenmode = "fullscreen" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg"
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\normalscreen.jpg"))
            ToolTip1.SetToolTip(picfullscreen, "Normal Screen Mode")
            simsubqtyp = Me.Text
            proctosetscreenforfullmode()
        ElseIf gstrscreenmode = "normalscreen" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))
            ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
            proctosetdefvalues()
        ElseIf gstrscreenmode = "" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))
            ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
            proctosetdefvalues()
        End If
    End Sub

    ''' <summary>
    ''' Full screen is produced by collapsing row 0 of TableLayoutPanel1, removing the title and
    ''' control box, and maximising the window.
    ''' </summary>
    Private Sub proctosetscreenforfullmode()
        TableLayoutPanel1.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles(0).Height = 0
        Me.Text = ""
        Me.ControlBox = False
        ' Only a Normal window is maximised; a minimised or already maximised window keeps its
        ' state.
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
    ''' <summary>
    ''' Switches the question area to black text on a white background. It also stores "white" in
    ''' gstrfontcolor so the setting persists.
    ''' </summary>
    Private Sub changefrom_blacktowhite()
        panelques.BackColor = Color.White
        panelansoption.BackColor = Color.White
        gstrfontcolor = "white"
        Dim i As Integer
        Select Case strQuestType
            Case "S"
                lblmcsaques.ForeColor = Color.Black
                ' lblmcsaans is indexed with the radio button array's bounds, so both arrays are
                ' expected to have the same length.
                For i = 0 To UBound(rdomcsa)
                    rdomcsa(i).ForeColor = Color.Black
                    rdomcsa(i).BackColor = Color.White
                    lblmcsaans(i).BackColor = Color.White
                    lblmcsaans(i).ForeColor = Color.Black
                Next
                If lblexplnrev IsNot Nothing Then
                    lblexplnrev.BackColor = Color.White
                    lblexplnrev.ForeColor = Color.Black
                End If
                ' In review or results mode, the answer checks run again after the plain
                ' recolouring. This lets correct and incorrect colouring be drawn over the
                ' black-on-white defaults.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_singleandmultipletypeans_forcolorchange()
                    show_singletypeans()
                End If

            Case "M"
                lblmcsaques.ForeColor = Color.Black
                For i = 0 To UBound(chkmcma)
                    chkmcma(i).ForeColor = Color.Black
                    chkmcma(i).BackColor = Color.White
                    lblmcsaans(i).BackColor = Color.White
                    lblmcsaans(i).ForeColor = Color.Black
                Next
                If lblexplnrev IsNot Nothing Then
                    lblexplnrev.BackColor = Color.White
                    lblexplnrev.ForeColor = Color.Black
                End If
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_singleandmultipletypeans_forcolorchange()
                    show_multipletypeans()
                End If

            ' Testlet questions recolour their header and sub-question labels, then the radio or
            ' check list chosen by subqtype ("S" or "M").
            Case "TL"
                lblselquesnum.BackColor = Color.White
                lblselquesnum.ForeColor = Color.Black
                lbltestletquesdes.ForeColor = Color.Black
                lbltestletquesdes.BackColor = Color.White
                lbltestletques.ForeColor = Color.Black
                lbltestletques.BackColor = Color.White
                lbltestsimsubques.ForeColor = Color.Black
                lbltestsimsubques.BackColor = Color.White
                If subqtype = "S" Then
                    For i = 0 To UBound(rdotestsim)
                        rdotestsim(i).ForeColor = Color.Black
                        rdotestsim(i).BackColor = Color.White
                    Next
                ElseIf subqtype = "M" Then
                    For i = 0 To UBound(chktestsim)
                        chktestsim(i).ForeColor = Color.Black
                        chktestsim(i).BackColor = Color.White
                    Next
                End If
                ' The colour check is chosen by subqtype, and the testlet answers are shown
                ' afterwards in either case.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If subqtype = "S" Then
                        checkfor_testletansforsingletypeques_colorchange()
                    ElseIf subqtype = "M" Then
                        checkfor_testletansformultipletypeques_colorchange()
                    End If
                    show_testlettypequesans()
                End If

            Case "DT1"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White

            Case "DT2"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White
                ' The correct-answer label is reset to black on white only when the check returns
                ' False.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If checkansfor_dragdroptype2ques() = False Then
                        lblcoransrev.ForeColor = Color.Black
                        lblcoransrev.BackColor = Color.White
                    End If
                End If

            Case "DT3"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If checkansfor_dragdroptype3ques() = False Then
                        lblcoransrev.ForeColor = Color.Black
                        lblcoransrev.BackColor = Color.White
                    End If
                End If

            Case "SIM"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White

            Case "SML"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White

            Case "SIM1"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White

            Case "HS"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.White
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If check_hstypequesans() = False Then
                        lblcoransrev.ForeColor = Color.Black
                        lblcoransrev.BackColor = Color.White
                    End If
                End If

            ' Fill-in-the-blank recolours every question label and answer box. In review mode the
            ' selected answers are shown first, and when the check fails lblfilltypeques1 is
            ' recoloured as well.
            Case "FB1"
                For i = 0 To UBound(lblfilltypeques)
                    lblfilltypeques(i).ForeColor = Color.Black
                    lblfilltypeques(i).BackColor = Color.White
                Next
                For i = 0 To UBound(txtfillans)
                    txtfillans(i).ForeColor = Color.Black
                    txtfillans(i).BackColor = Color.White
                Next
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    dispfillinblanktypeansselected_inrevmode()
                    If check_fillinblanktypeans() = False Then
                        lblcoransrev.ForeColor = Color.Black
                        lblcoransrev.BackColor = Color.White
                        For i = 0 To UBound(lblfilltypeques1)
                            lblfilltypeques1(i).ForeColor = Color.Black
                            lblfilltypeques1(i).BackColor = Color.White
                        Next
                    End If
                End If

            ' HTML questions delegate to the browser colour routine, and PDF questions delegate to
            ' the method below.
            Case "HT"
                change_browsercolorto_white()

            Case "PDF"
                changefrom_blacktowhiteforpdfques()
        End Select
    End Sub

    ''' <summary>
    ''' Does the "S" and "M" recolouring for PDF questions, chosen by strsubquestype instead of
    ''' strQuestType. Only the option controls are recoloured, not the question label or
    ''' explanation.
    ''' </summary>
    Private Sub changefrom_blacktowhiteforpdfques()
        Dim i As Integer
        Select Case strsubquestype
            Case "S"
                For i = 0 To UBound(rdomcsa)
                    rdomcsa(i).ForeColor = Color.Black
                    rdomcsa(i).BackColor = Color.White
                    lblmcsaans(i).BackColor = Color.White
                    lblmcsaans(i).ForeColor = Color.Black
                Next
                ' In review or results mode the PDF answer colours are recomputed, then the single
                ' or multiple answer display is rebuilt.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_pdftypequesans_forcolorchange()
                    showsingletypepdfans()
                End If

            Case "M"
                For i = 0 To UBound(chkmcma)
                    chkmcma(i).ForeColor = Color.Black
                    chkmcma(i).BackColor = Color.White
                    lblmcsaans(i).BackColor = Color.White
                    lblmcsaans(i).ForeColor = Color.Black
                Next
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_pdftypequesans_forcolorchange()
                    showmultipletypepdfans()
                End If
        End Select
    End Sub

End Class
