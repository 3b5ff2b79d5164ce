' Builds, restores and scores the scenario-based testlet question on the exam form. It reads
' question, subquestion and answer rows through the shared OleDb connection con, keyed by gintqid.
' populatetestlettypequestions lays out the scenario and loads subquestion 1. The numbered buttons
' then switch subquestions: each press saves the current choices, rescores that subquestion, and
' rebuilds the option controls for the chosen one. The fields scsubqid and subqtype carry the
' current subquestion between these steps. gblnrevbutclk and gblnResOpen switch the display to
' shaded, read-only review; a separate helper stacks checkbox answer rows for a multiple-answer
' question.
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form


#Region "Attempt"

#Region "testlettypequestion"
    ''' <summary>
    ''' Adds one answer row to panelques at slot intansopt: a checkbox and a wrapping label. The
    ''' text comes from the Answers row matching shansind and shqqid, and the checkbox Tag keeps
    ''' that row's Index. Slot 0 is placed relative to the question, so intansopt must be 0 for a
    ''' question's first option; the counter then advances so later calls stack downward.
    ''' </summary>
    Private Sub create_checkboxctls(ByVal shansind As Short, ByVal shqqid As Short)
        Dim sqlcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand()
        Dim reader, tempreader As OleDb.OleDbDataReader
        Dim strans As String
        strans = ""
        sqlcommand = New OleDb.OleDbCommand("SELECT Answer,Index FROM Answers WHERE Index = ? and Qid=?", con)
        sqlcommand.Parameters.AddWithValue("?", shansind)
        sqlcommand.Parameters.AddWithValue("?", shqqid)
        reader = sqlcommand.ExecuteReader
        ' reader stays open to the end because reader(1), the answer Index, is needed again for
        ' the AnsSelected lookup and the result-mode check.
        reader.Read()
        ' ReDim Preserve grows both control arrays to intansopt + 1 slots and keeps the earlier
        ' options, so index intansopt is always the new, empty slot.
        ReDim Preserve chkmcma(intansopt)
        ReDim Preserve lblmcsaans(intansopt)
        chkmcma(intansopt) = New CheckBox
        lblmcsaans(intansopt) = New Label
        chkmcma(intansopt).Size = New System.Drawing.Size(15, 14)
        chkmcma(intansopt).AutoSize = True
        lblmcsaans(intansopt).AutoSize = True
        lblmcsaans(intansopt).Size = New System.Drawing.Size(39, 13)
        chkmcma(intansopt).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
        lblmcsaans(intansopt).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
        chkmcma(intansopt).BackColor = Color.White

        ' The first option sits 10 pixels below the testlet picture when it is shown, otherwise 10
        ' pixels below the question label; later options sit 5 pixels under the previous label.
        If intansopt = 0 Then
            If pictestletques.Visible = True Then
                chkmcma(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = pictestletques.Top + pictestletques.Height + 10
            Else
                chkmcma(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = lblmcsaques.Top + lblmcsaques.Height + 10
            End If
            ' At font size 12 or 14 the checkbox drops 5 pixels below the label top, at other
            ' sizes 2 pixels, to line the box up with the text.
            If strsize = 12 Or strsize = 14 Then
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            ' The label starts 20 pixels right of the checkbox so the box and its text do not
            ' overlap.
            lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
        Else
            chkmcma(intansopt).Left = chkmcma(intansopt - 1).Left
            lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 5
            If strsize = 12 Or strsize = 14 Then
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
        End If

        strans = reader(0)
        strans = Trim(strans)
        lblmcsaans(intansopt).Text = strans
        ' A maximum width with height 0 lets the AutoSize label wrap inside the panel, 80 pixels
        ' narrower than it, with no height limit; the next option reads this label's Height, so
        ' wrapping pushes later rows down.
        lblmcsaans(intansopt).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
        chkmcma(intansopt).Tag = reader(1)
        chkmcma(intansopt).Name = "chkmcma" & intansopt
        panelques.Controls.Add(chkmcma(intansopt))
        panelques.Controls.Add(lblmcsaans(intansopt))

        'Checking the Multiple checkbox if its  Selected already when it is respondedMode
        sqlcommand = New OleDb.OleDbCommand("select count(*) from AnsSelected WHERE QId = ? and Answer = ?", con)
        ' Any AnsSelected row for the current gintqid and this answer Index means the option was
        ' chosen earlier, so its box is checked again.
        sqlcommand.Parameters.AddWithValue("?", gintqid)
        sqlcommand.Parameters.AddWithValue("?", reader(1))
        tempreader = sqlcommand.ExecuteReader()
        tempreader.Read()
        If tempreader(0) <> 0 Then
            chkmcma(intansopt).CheckState = CheckState.Checked
            ' In result mode a checked option is shaded light red when checksingtypeansin_resmode
            ' returns False for its Index and pale green otherwise; in review mode the red below
            ' is applied afterwards, so it replaces any green.
            If gblnResOpen = True Then
                If checksingtypeansin_resmode(reader(1)) = False Then
                    lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    lblmcsaans(intansopt).BackColor = Color.PaleGreen
                End If
            End If
            If gblnrevbutclk = True Then
                lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
            End If
        End If
        ' Advancing only after both controls are stored keeps intansopt equal to the number of
        ' rows built for this question.
        intansopt = intansopt + 1
        tempreader.Close()
        reader.Close()
    End Sub


    ''' <summary>
    ''' Builds the testlet screen for gintqid: it shows the scenario text and optional image,
    ''' resizes the panels and table rows, creates the subquestion buttons and loads subquestion 1.
    ''' nooftestqus, read from the third column, decides how many buttons become visible.
    ''' </summary>
    Private Sub populatetestlettypequestions()
        panelques.Visible = True
        Dim sqlcommand As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Dim testletqid As Integer
        Dim testletstatement As String
        Dim imgtestlet As Image = Nothing
        Dim strtestletimage As String
        Dim strexpln As String
        testletstatement = ""
        ' getting the details from Testlet_Scmqus table

        sqlcommand = New OleDb.OleDbCommand("select * from Testlet_Scmqus where Qid = ?", con)
        sqlcommand.Parameters.AddWithValue("?", gintqid)
        reader = sqlcommand.ExecuteReader
        ' With no matching row, testletstatement stays empty, imgtestlet stays Nothing and
        ' nooftestqus keeps its previous value.
        If reader.HasRows Then
            reader.Read()
            testletqid = reader(0)
            testletstatement = reader(1)
            nooftestqus = reader(2)
            strtestletimage = reader(3)
            ' The fourth column names an image file under App_path; an empty value or NA means the
            ' scenario has no image.
            If strtestletimage <> "" And strtestletimage <> "NA" Then
                imgtestlet = Image.FromFile(IO.Path.GetFullPath(App_path() & "\" & reader(3)))
            End If
        End If
        reader.Close()
        ' image handling
        pictestletques.Visible = True
        ' The new image is assigned before the old one is disposed, so the PictureBox never holds
        ' a disposed Image and each replaced image's resources are released.
        Dim oldtestletimg As Image = pictestletques.Image
        pictestletques.Image = imgtestlet
        If oldtestletimg IsNot Nothing Then oldtestletimg.Dispose()
        pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
        'Label for description  of testlet type
        lbltestletquesdes = New Label()

        lbltestletquesdes.Location = New System.Drawing.Point(17, 19)
        lbltestletquesdes.Size = New System.Drawing.Size(39, 13)
        lbltestletquesdes.AutoSize = True

        lbltestletquesdes.Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Italic)

        ' The count is embedded in the text, e.g. nooftestqus 3 gives "It contains 3 questions";
        ' the two trailing line breaks leave a gap before the statement.
        lbltestletquesdes.Text = "This kind of task involves a scenario based testlet. It consists of the description of the scenario and questions based on the scenario. It contains " & nooftestqus & " questions that relate to the scenario below" & vbCrLf + vbCrLf
        strexpln = fetchexplnfromquestbl()

        panelques.Controls.Add(lbltestletquesdes) ' adding the control name to the panel
        ' The wrap width is set after the text so the AutoSize label wraps 50 pixels inside the
        ' panel's current width; the statement label below takes its Top from this wrapped height.
        lbltestletquesdes.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        ' Label for question in testlet
        lbltestletques = New Label()
        lbltestletques.AutoSize = True
        lbltestletques.Size = New System.Drawing.Size(39, 13)
        ' The statement starts right at the bottom of the description, so it relies on the
        ' description's wrap width being set first.
        lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
        lbltestletques.Left = lbltestletquesdes.Left
        lbltestletques.Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)

        lbltestletques.Text = testletstatement
        panelques.Controls.Add(lbltestletques) ' adding the control name to the panel
        lbltestletques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        'setting the image's top and left
        pictestletques.Top = lbltestletques.Top + lbltestletques.Height + 10
        ' The picture goes 10 pixels under the statement; create_checkboxctls also positions its
        ' first option under the picture whenever the picture is visible.
        pictestletques.Left = lbltestletques.Left

        ' division of space for table layouts
        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        ' The upper table row gets 65 percent of the height and the lower row 35 percent, giving
        ' the scenario the larger share.
        TableLayoutPanel2.RowStyles(0).Height = 65
        TableLayoutPanel2.RowStyles(1).Height = 35

        panelansoption.Visible = True
        panelansoption.Width = 760
        panelansoption.Height = 120

        ' changing QuesPanel's size
        panelques.Width = 765
        panelques.Height = 130

        ' panelansoption holds the subquestion buttons, the subquestion text and its answer
        ' controls, all placed relative to lblselquesnum inside it.
        panelansoption.Location = New System.Drawing.Point(10, 310)

        'radio button for subquestion 
        createbuttonfortestsimques()

        ' Label for subquestion
        populatetestletsubquesandans(1)

        ' changing the visibility of radio buttons
        For i As Integer = 0 To nooftestqus - 1
            ' Only the first nooftestqus buttons are shown, enabled and numbered from 1.
            ' butestsimques_click reads this Text back as the subquestion id, so button i shows i
            ' + 1.
            buttestsimques(i).Visible = True
            buttestsimques(i).Text = i + 1
            buttestsimques(i).Enabled = True

        Next
        ' Button 1 starts highlighted because subquestion 1 was just loaded.
        buttestsimques(0).BackColor = Color.PaleGreen
    End Sub
    ''' <summary>
    ''' Makes sqid the current subquestion, reads its text and type from Testlet_ScsubQus, adds its
    ''' label and builds its options; the type is S for single choice or M for multiple. scsubqid is
    ''' set first because the option, save and score methods all key on it.
    ''' </summary>
    Private Sub populatetestletsubquesandans(ByVal sqid As Integer)

        scsubqid = sqid ' initializting subqid
        Dim sqlcommand As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        sqlcommand = New OleDb.OleDbCommand("select  * from Testlet_ScsubQus where Qid=? and SubQid=?", con)
        sqlcommand.Parameters.AddWithValue("?", gintqid)
        sqlcommand.Parameters.AddWithValue("?", sqid)
        reader = sqlcommand.ExecuteReader
        ' Without a matching row, scsubqname and subqtype keep the values of the previously shown
        ' subquestion.
        If reader.HasRows Then
            reader.Read()
            scsubqname = reader(1)
            subqtype = reader(2)
        End If
        reader.Close()
        lbltestsimsubques = New Label()
        lbltestsimsubques.AutoSize = True
        lbltestsimsubques.Size = New System.Drawing.Size(39, 13)
        ' The label sits 25 pixels below lblselquesnum, the row holding the numbered buttons, and
        ' wraps 50 pixels inside the answer panel.
        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        lbltestsimsubques.Left = lblselquesnum.Left
        lbltestsimsubques.Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
        lbltestsimsubques.Text = scsubqname
        panelansoption.Controls.Add(lbltestsimsubques)
        lbltestsimsubques.MaximumSize = New System.Drawing.Size(panelansoption.Width - 50, 0)

        'handling control array
        populatetestletsubquesansoption()
    End Sub

    ''' <summary>
    ''' Rebuilds the answer controls for the current subquestion in AnsId order: radio buttons for
    ''' type S, checkboxes for type M, each Tag holding its AnsId. Stored AnsSel values restore
    ''' earlier selections. In review or result mode each selected option is also shaded by
    ''' correctness.
    ''' </summary>
    Private Sub populatetestletsubquesansoption()
        Dim sqlcommand As OleDb.OleDbCommand
        Dim reader, reader1, reader2 As OleDb.OleDbDataReader

        sqlcommand = New OleDb.OleDbCommand("select * from Testlet_ScAns where Qid=? and SubQid = ? order by AnsId ", con)
        sqlcommand.Parameters.AddWithValue("?", gintqid)
        sqlcommand.Parameters.AddWithValue("?", scsubqid)
        reader = sqlcommand.ExecuteReader
        ' Both arrays are cut back to one slot so options of the previous subquestion are dropped;
        ' ReDim Preserve in the loop then grows only the array for the current type.
        ReDim rdotestsim(0)
        ReDim chktestsim(0)

        'code to populate answer for Single and Multiple 
        Dim i As Integer
        i = 0
        While reader.Read()
            'SCSUBQUESTYPES -S
            If subqtype = "S" Then
                ReDim Preserve rdotestsim(i)
                rdotestsim(i) = New RadioButton()
                rdotestsim(i).AutoSize = True
                rdotestsim(i).BackColor = Color.White
                rdotestsim(i).Size = New System.Drawing.Size(100, 20)
                rdotestsim(i).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
                rdotestsim(i).Left = lbltestsimsubques.Left
                rdotestsim(i).Text = reader(1)
                rdotestsim(i).Tag = reader(0)
                panelansoption.Controls.Add(rdotestsim(i))

                ' The first option sits 15 pixels under the subquestion label and each later one
                ' 15 pixels under the bottom of the previous option.
                If i = 0 Then
                    rdotestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    rdotestsim(i).Top = rdotestsim(i - 1).Top + rdotestsim(i - 1).Height + 15
                End If
                ' changing color according to whether correct or not as well as checked the real answer
                sqlcommand = New OleDb.OleDbCommand("select AnsSel from Testlet_ScAns where Qid=? and SubQid=? and AnsId=? and AnsSel<>0", con)
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                sqlcommand.Parameters.AddWithValue("?", reader(0))
                reader1 = sqlcommand.ExecuteReader
                ' A row here means this option was saved as selected. save_Testlettypequesans
                ' stores an option's own AnsId in AnsSel, so reader1(0) is the selected AnsId.
                If reader1.HasRows Then
                    reader1.Read()
                    rdotestsim(i).Checked = True

                    If gblnrevbutclk = True Or gblnResOpen = True Then
                        sqlcommand = New OleDb.OleDbCommand("select AnsId from Testlet_ScAns where Qid=? and SubQid=? and CorrectAns=Yes order by AnsId", con)
                        sqlcommand.Parameters.AddWithValue("?", gintqid)
                        sqlcommand.Parameters.AddWithValue("?", scsubqid)
                        reader2 = sqlcommand.ExecuteReader
                        reader2.Read()
                        ' Only the first correct AnsId is compared. For example, with correct
                        ' AnsId 3 and saved selection 2, 3 differs from 2 and the option turns
                        ' light red; selecting 3 gives pale green.
                        If reader2(0) <> reader1(0) Then
                            rdotestsim(i).BackColor = Color.FromArgb(255, 106, 106)
                        Else
                            rdotestsim(i).BackColor = Color.PaleGreen
                        End If
                        reader2.Close()
                    End If


                End If
                reader1.Close()
                'SCSUBQUESTYPES -M
            ElseIf subqtype = "M" Then
                ReDim Preserve chktestsim(i)
                chktestsim(i) = New CheckBox()
                chktestsim(i).AutoSize = True
                chktestsim(i).BackColor = Color.White
                chktestsim(i).Size = New System.Drawing.Size(87, 20)
                chktestsim(i).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
                chktestsim(i).Left = lbltestsimsubques.Left
                chktestsim(i).Text = reader(1)
                chktestsim(i).Tag = reader(0)
                panelansoption.Controls.Add(chktestsim(i))
                If i = 0 Then
                    chktestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    chktestsim(i).Top = chktestsim(i - 1).Top + chktestsim(i - 1).Height + 15
                End If

                ' changing color according to whether correct or not as well as checked the real answer
                sqlcommand = New OleDb.OleDbCommand("select AnsSel from Testlet_ScAns where Qid=? and SubQid=? and AnsId=? and AnsSel<>0", con)
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                sqlcommand.Parameters.AddWithValue("?", reader(0))
                reader1 = sqlcommand.ExecuteReader
                If reader1.HasRows Then
                    reader1.Read()
                    chktestsim(i).CheckState = CheckState.Checked

                    ' Each selected checkbox is judged alone: pale green if its own row is marked
                    ' CorrectAns, light red otherwise, so a correct option left unchecked gets no
                    ' shading here.
                    If gblnrevbutclk = True Or gblnResOpen = True Then
                        sqlcommand = New OleDb.OleDbCommand("select AnsId from Testlet_ScAns where Qid=? and SubQid=? and AnsId=? and CorrectAns=Yes", con)
                        sqlcommand.Parameters.AddWithValue("?", gintqid)
                        sqlcommand.Parameters.AddWithValue("?", scsubqid)
                        sqlcommand.Parameters.AddWithValue("?", reader(0))
                        reader2 = sqlcommand.ExecuteReader
                        If Not reader2.HasRows Then
                            chktestsim(i).BackColor = Color.FromArgb(255, 106, 106)
                        Else
                            chktestsim(i).BackColor = Color.PaleGreen
                        End If
                        reader2.Close()
                    End If
                End If
                reader1.Close()
            End If
            i = i + 1

        End While

        reader.Close()
        ' Once all options exist, review and result modes pass on to show_testlettypequesans.
        If gblnrevbutclk = True Or gblnResOpen = True Then
            show_testlettypequesans()
        End If

    End Sub
    ''' <summary>
    ''' Creates five hidden, disabled buttons in one row to the right of lblselquesnum and wires
    ''' each to butestsimques_click; populatetestlettypequestions then shows as many as the testlet
    ''' has subquestions.
    ''' </summary>
    Private Sub createbuttonfortestsimques()
        ReDim buttestsimques(5)
        Dim xcordi As Integer
        xcordi = 205
        For btnindex As Integer = 0 To 4
            buttestsimques(btnindex) = New Button
            buttestsimques(btnindex).Name = "buttestsimques" & (btnindex + 1).ToString
            buttestsimques(btnindex).Visible = False
            buttestsimques(btnindex).Enabled = False
            buttestsimques(btnindex).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
            buttestsimques(btnindex).Size = New System.Drawing.Size(40, 27)
            buttestsimques(btnindex).BackColor = Color.FromKnownColor(KnownColor.Control)
            buttestsimques(btnindex).AutoSize = True
            panelansoption.Controls.Add(buttestsimques(btnindex))
            ' The handler is attached to MouseDown, so a subquestion switch happens on mouse
            ' press; keyboard activation of a button does not raise it.
            AddHandler buttestsimques(btnindex).MouseDown, AddressOf butestsimques_click
            If btnindex = 0 Then
                buttestsimques(btnindex).Left = lblselquesnum.Left + lblselquesnum.Width + 10
                buttestsimques(btnindex).Top = lblselquesnum.Top
            Else
                buttestsimques(btnindex).Top = lblselquesnum.Top
                ' Each later button starts 10 pixels after the previous button's right edge, using
                ' its Width, so a larger font size widens the row.
                buttestsimques(btnindex).Left = buttestsimques(btnindex - 1).Left + buttestsimques(btnindex - 1).Width + 10
            End If
        Next btnindex
    End Sub

    ''' <summary>
    ''' Switches to the subquestion numbered on the pressed button. Outside review and result modes
    ''' the current choices are saved first, while scsubqid, subqtype and the controls still
    ''' describe the old subquestion. Clearing and rebuilding must follow that save, or the answers
    ''' would be lost or written under the new SubQid.
    ''' </summary>
    Private Sub butestsimques_click(sender As Object, e As EventArgs)
        ' A White butshowans goes back to the normal control color when another subquestion is
        ' chosen.
        If butshowans.BackColor = Color.White Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        Dim butestsimques As Button = CType(sender, Button)
        Select Case strQuestType
            Case "TL"
                If gblnrevbutclk = False And gblnResOpen = False Then
                    save_Testlettypequesans()
                End If
                cleartestsimansoption_controls()
                ' Button Text holds the subquestion number set in populatetestlettypequestions, so
                ' pressing the button labelled 2 loads SubQid 2.
                scsubqid = butestsimques.Text
                ' changing the backcolor of butsimques
                For i As Integer = 0 To nooftestqus - 1
                    ' Only the pressed button stays pale green; every other visible button returns
                    ' to the control color.
                    If (scsubqid = buttestsimques(i).Text) Then
                        buttestsimques(i).BackColor = Color.PaleGreen
                        buttestsimques(i).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
                    Else
                        buttestsimques(i).BackColor = Color.FromKnownColor(KnownColor.Control)
                        buttestsimques(i).Font = New System.Drawing.Font("Segoe UI", strsize, FontStyle.Regular)
                    End If
                Next
                'Displaying the labels and radio buttons if there is answer
                populatetestletsubquesandans(scsubqid)

                ' In review or result mode the rebuilt options are disabled so stored answers
                ' cannot be changed; the save above is skipped in those modes too.
                If gblnResOpen = True Or gblnrevbutclk = True Then
                    'In Result mode not changing the existance of the answer options according to the user seleciton
                    disabletest_simletctls()
                End If
                ' panelques's back color picks which color routine is rerun, so the freshly
                ' created white controls follow the scheme already shown.
                If panelques.BackColor = Color.Black Then
                    changefrom_whitetoblack()
                ElseIf panelques.BackColor = Color.White Then
                    changefrom_blacktowhite()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Disables every option control of the current subquestion's type; it expects that array to
    ''' have just been filled by populatetestletsubquesansoption.
    ''' </summary>
    Private Sub disabletest_simletctls()
        Select Case strQuestType
            Case "TL"
                Dim ctlindex As Integer
                If subqtype = "S" Then
                    For ctlindex = 0 To UBound(rdotestsim)
                        rdotestsim(ctlindex).Enabled = False
                    Next
                ElseIf subqtype = "M" Then
                    For ctlindex = 0 To UBound(chktestsim)
                        chktestsim(ctlindex).Enabled = False
                    Next
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Writes the current subquestion's choices into Testlet_ScAns and rescores it. Every AnsSel is
    ''' first reset to 0, so an unchecked option is cleared. Each checked control's row then gets
    ''' AnsSel equal to its own AnsId from the Tag; calculate_testletscore and the restore queries
    ''' read these values.
    ''' </summary>
    Private Sub save_Testlettypequesans()
        Dim sqlcommand As OleDb.OleDbCommand
        Dim ctlindex As Integer
        Dim chkans As Integer
        Dim flagques As Boolean
        flagques = False
        sqlcommand = New OleDb.OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=? and SubQid=?", con)
        sqlcommand.Parameters.AddWithValue("?", gintqid)
        sqlcommand.Parameters.AddWithValue("?", scsubqid)
        sqlcommand.ExecuteNonQuery()
        If subqtype = "S" Then
            For ctlindex = 0 To UBound(rdotestsim)
                If rdotestsim(ctlindex).Checked = True Then
                    ' Val turns the Tag, an AnsId, into a number; the same value is written to
                    ' AnsSel and used to pick the row.
                    chkans = Val(rdotestsim(ctlindex).Tag)
                    sqlcommand = New OleDb.OleDbCommand("update Testlet_ScAns set AnsSel =? where Qid=? and SubQid = ? and AnsId=?", con)
                    sqlcommand.Parameters.AddWithValue("?", chkans)
                    sqlcommand.Parameters.AddWithValue("?", gintqid)
                    sqlcommand.Parameters.AddWithValue("?", scsubqid)
                    sqlcommand.Parameters.AddWithValue("?", chkans)
                    sqlcommand.ExecuteNonQuery()
                End If
            Next
        ElseIf subqtype = "M" Then
            For ctlindex = 0 To UBound(chktestsim)
                If chktestsim(ctlindex).CheckState = CheckState.Checked Then
                    chkans = Val(chktestsim(ctlindex).Tag)
                    sqlcommand = New OleDb.OleDbCommand("update Testlet_ScAns set AnsSel =? where Qid=? and SubQid = ? and AnsId=?", con)
                    sqlcommand.Parameters.AddWithValue("?", chkans)
                    sqlcommand.Parameters.AddWithValue("?", gintqid)
                    sqlcommand.Parameters.AddWithValue("?", scsubqid)
                    sqlcommand.Parameters.AddWithValue("?", chkans)
                    sqlcommand.ExecuteNonQuery()
                    flagques = True
                End If
            Next
        End If
        calculate_testletscore()
    End Sub
    ''' <summary>
    ''' Computes a score of 0 or 1 for the current subquestion from the AnsSel values just saved,
    ''' and writes it to the score column of Testlet_ScsubQus.
    ''' </summary>
    Private Sub calculate_testletscore()
        Dim sqlcommand As OleDb.OleDbCommand
        Dim reader, reader1 As OleDb.OleDbDataReader
        Dim score As Integer
        Dim correctanswerid, selanswerid As Integer

        Dim count1, count2 As Integer
        count1 = 0
        count2 = 0
        Select Case subqtype

            Case "S"
                ' Single Subq Type 
                sqlcommand = New OleDb.OleDbCommand("select AnsId,AnsSel from Testlet_ScAns where Qid=? and SubQid=? and CorrectAns =Yes", con)
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                reader = sqlcommand.ExecuteReader
                ' Only the first correct row is read; because a selected row stores its own AnsId,
                ' AnsSel equals AnsId only when that option was chosen. Correct AnsId 4 with
                ' option 4 chosen gives 4 = 4 and score 1; choosing option 2 leaves row 4's AnsSel
                ' at 0, so the score is 0. With no correct row the score stays 0.
                If reader.HasRows Then
                    reader.Read()
                    correctanswerid = reader(0)
                    selanswerid = reader(1)
                    If correctanswerid = selanswerid Then
                        score = 1
                    Else
                        score = 0
                    End If
                End If
                ' updating the score in the Testlet_ScsubQUestions
                sqlcommand = New OleDb.OleDbCommand("update Testlet_ScsubQus set score=? where Qid=? and SubQid=?", con)
                sqlcommand.Parameters.AddWithValue("?", score)
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                sqlcommand.ExecuteNonQuery()
                reader.Close()
            Case "M"

                ' Multiple Subq Type 
                score = 1
                ' counting the no of correct ans in the Testlet_ScAns for a Subq
                sqlcommand = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid=? and SubQid=? and CorrectAns=Yes", con)
                ' Multiple choice starts at 1 and drops to 0 unless two things hold: the number of
                ' selected options equals the number of correct ones, and every correct option is
                ' selected. Together these mean no wrong option was chosen.
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                reader = sqlcommand.ExecuteReader
                If reader.HasRows Then
                    reader.Read()
                    count1 = reader(0)
                End If
                reader.Close()

                ' counting the no of checked ans in the Testlet_ScAns for a Subq
                sqlcommand = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid=? and SubQid=? and AnsSel<>0", con)
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                reader = sqlcommand.ExecuteReader
                If reader.HasRows Then
                    reader.Read()
                    count2 = reader(0)
                End If
                reader.Close()
                ' Example: correct options 1 and 3 with 1 and 2 chosen give counts 2 and 2, but
                ' row 3 is unselected, so the score is 0. Choosing 1 and 3 scores 1; choosing 1, 2
                ' and 3 fails the count test. With no correct and no selected options the score
                ' stays 1.
                If count1 <> count2 Then
                    score = 0
                Else
                    sqlcommand = New OleDb.OleDbCommand("select AnsId,AnsSel from Testlet_ScAns where Qid=? and SubQid=? and CorrectAns =Yes", con)
                    sqlcommand.Parameters.AddWithValue("?", gintqid)
                    sqlcommand.Parameters.AddWithValue("?", scsubqid)
                    reader = sqlcommand.ExecuteReader
                    Dim correctansid As Integer
                    While reader.Read()
                        correctansid = reader(0)
                        sqlcommand = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid=? and SubQid=? and AnsId= ? and AnsSel<>0", con)
                        sqlcommand.Parameters.AddWithValue("?", gintqid)
                        sqlcommand.Parameters.AddWithValue("?", scsubqid)
                        sqlcommand.Parameters.AddWithValue("?", correctansid)
                        reader1 = sqlcommand.ExecuteReader
                        reader1.Read()
                        ' The first correct option without a selection settles the score, so the
                        ' loop closes its inner reader and stops there.
                        If reader1(0) = 0 Then
                            score = 0
                            reader1.Close()
                            Exit While
                        End If
                        reader1.Close()
                    End While
                End If
                reader.Close()
                ' updating the score in the Testlet_ScsubQUestions
                sqlcommand = New OleDb.OleDbCommand("update Testlet_ScsubQus set score=? where Qid=? and SubQid=?", con)
                sqlcommand.Parameters.AddWithValue("?", score)
                sqlcommand.Parameters.AddWithValue("?", gintqid)
                sqlcommand.Parameters.AddWithValue("?", scsubqid)
                sqlcommand.ExecuteNonQuery()

        End Select
    End Sub

#End Region

#End Region

End Class
