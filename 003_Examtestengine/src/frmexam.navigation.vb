Imports System.Data.OleDb
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Management
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices.marshal
Imports System.Net.NetworkInformation
Imports System.Net
Imports System.Text.regularExpressions


Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim comselques As OleDbCommand
        Dim rdrindexdb As OleDbDataReader

        setdefaultin_navmode()
        ' Each pass records time, bookmark and answer data for the current question before its
        ' controls are removed, then looks for the next question in the active review filter.
        Do  'Read the Indexes in the order from QuestIds table.No need to check the index greater is available as the button is disabled for the last question
            If butprev.Enabled = False And Not blnprevdisabled Then butprev.Enabled = True 'Enable the Previous button
            IntPrevQuestionId = mintCurQuesInd 'Store the current question index in a variable
            proctofind_tottimetakentoviewtheques() 'Find the Total time taken to view the current question
            If Not gblnrevbutclk And Not gblnResOpen Then insert_bookmarktable() 'Store Bookmark infn. to bookmark table
            remove_controls(strQuestType)  'Remove Controls for the current question
            If Not gblnrevbutclk And Not gblnResOpen Then insertupdatetables(strQuestType) 'Store Data sequentiality into table from Historytable 
            ' The filter flags are checked in this order, so if several are set, bookmarked wins
            ' over unanswered, and unanswered over incorrect.
            If gblnrevbookmarkques = True Then
                comselques = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Bookmarked = Yes and [Index] > " & mintCurQuesInd & " ORDER BY Index ", con)
            ElseIf gblnrevunans = True Then
                comselques = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Attempted = No and [Index] > " & mintCurQuesInd & " ORDER BY Index ", con)
            ElseIf gblnrevincorrectques = True Then
                comselques = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] > " & mintCurQuesInd & " ORDER BY Index ", con)
            ElseIf gblnrevbutclk = True Then
                comselques = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] > " & mintCurQuesInd & " ORDER BY Index ", con)
            Else
                comselques = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] > " & mintCurQuesInd & " ORDER BY Index ", con)
            End If
            rdrindexdb = comselques.ExecuteReader
            ' Only the first row is used: the lowest index above the current one within the
            ' filter.
            If rdrindexdb.HasRows Then 'If the next index is present then
                rdrindexdb.Read()
                ' Column 1 is the index and becomes the new position; column 0 is the question id
                ' passed to the display routine.
                mintCurQuesInd = rdrindexdb(1)
                ' Counts the position within a review set; it is reset to 1 when a review set is
                ' opened.
                mintrevquessno = mintrevquessno + 1
                procto_dispquesandansoption(rdrindexdb(0)) 'Procedure to Display the Question and Answer option
                Exit Do 'exit the loop
            Else
                IntPrevQuestionId = mintCurQuesInd
                butnext.Enabled = False
                MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions") 'If the next Index is not available show msgbox
                ' With no later match the question being left is shown again, and the index and
                ' mintrevquessno stay as they are.
                procto_dispquesandansoption(gintqid)
                Exit Do
            End If
        Loop
        disp_bookmarkedques()
        fetch_usernotes() 'Fetch the Usernote for the current question
        ' Reapplies the current colour scheme, chosen by the panel back colour, to the question
        ' now shown.
        If panelques.BackColor = Color.Black Then
            changefrom_whitetoblack()
        ElseIf panelques.BackColor = Color.White Then
            changefrom_blacktowhite()
        End If
        rdrindexdb.Close()
    End Sub

    ''' <summary>
    ''' Clears the highlight on the show answer and flashcard buttons and the answer, explanation
    ''' and reset flags, so a newly shown question does not start with its answer visible.
    ''' </summary>
    Private Sub setdefaultin_navmode()
        Dim comins As OleDbCommand
        If butshowans.BackColor = Color.FromKnownColor(KnownColor.White) Then 'If SHOW ANSWER BUTTON was clicked then set the color and text in reset
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        If butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window) Then 'if flashcard button was clicked then reset color and text in reset
            butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        butnotes.Image = Nothing
        blnexpln = False
        blnshans = False
        blnreset = False
    End Sub

    Private Sub butreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreview.Click
        Dim frmreviw As Form
        ' Stays true while the review dialog and the view it leads to are handled, and is cleared
        ' at the end of this handler.
        mblnRevClk = True 'Variable to hold whether review clicked or not
        If butnext.Enabled = False Then butnext.Enabled = True 'Enable the Next Button
        If butprev.Enabled = False And Not blnprevdisabled Then butprev.Enabled = True ' Enable the Previous Button
        ' All review flags are cleared before the dialog opens, so only the choice made in the
        ' dialog decides the branch below.
        gblnrevbookmarkques = False
        gblnrevincorrectques = False
        gblnrevunans = False
        gblnreviewclk = False
        setdefaultin_navmode() 'This procedure resets parameters
        ' The current answer and bookmark are stored before the dialog, because every branch below
        ' removes and rebuilds the question view.
        insertupdatetables(strQuestType) 'Insert the table with the Data
        insert_bookmarktable() 'This procedure will insert the bookmark table
        frmreview.ShowDialog() 'Open the frmreview swindow
        If gblnrevbookmarkques = True Then
            review_bookmarkquesonly()  'To display only the bookmarked question
        ElseIf gblnrevunans = True Then
            review_unansquesonly() 'To display only the unanswered questions
        ElseIf gblnrevincorrectques = True Then
            review_incorrectquesonly() 'To display only the Incorrectly answered question
        ElseIf gblnreviewclk = True Then
            mintCurQuesInd = gintcurqind 'Entire Questins
            procfor_datagrdreviewclk(mintCurQuesInd)
        Else
            proctodisp_qusinnormalorder() 'Procedure to display questions in normal order from first question
        End If

        If panelques.BackColor = Color.Black Then
            changefrom_whitetoblack() 'Change the font color from white to black in the Question area
        ElseIf panelques.BackColor = Color.White Then
            changefrom_blacktowhite() 'Change the font color from black to white in the Question area
        End If
        mblnRevClk = False
    End Sub

    Private Sub proctodisp_qusinnormalorder()
        Dim comselqus As OleDbCommand
        Dim rdindex As OleDbDataReader
        Dim intindex As Short
        ' With select *, this relies on the table's first two columns being the index and the
        ' question id, in the same order as the explicit queries use.
        comselqus = New OleDbCommand("select * from QuestIds order by Index ", con)
        rdindex = comselqus.ExecuteReader
        ' On an empty table intindex stays 0, and 0 is passed to the display routine.
        If rdindex.HasRows Then
            rdindex.Read()
            mintCurQuesInd = rdindex(0)
            intindex = rdindex(1)
        End If
        rdindex.Close()
        remove_controls(strQuestType)
        remove_qusbuttons()
        create_buttons()
        procto_dispquesandansoption(intindex)
    End Sub


    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    
    Private Sub lblfeedback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmsndfb As New frmsendfeedback()
        frmsndfb.ShowDialog()
    End Sub

    Private Sub mnuincfont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnusetdeffont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' 11 is the default size and 12 is the largest size (see picdeffont_Click). Both the
        ' current and previous size are set, so no change is pending.
        strsize = 11
        prevstrsize = strsize
        ' These types all show their question text in lblmcsaques. The Select below adjusts the
        ' answer area for the types that have their own layout.
        If (strQuestType = "S") Or (strQuestType = "M") Or (strQuestType = "SIM") _
        Or (strQuestType = "SML") Or (strQuestType = "DT2") Or (strQuestType = "DT3") _
        Or (strQuestType = "SIM1") Or (strQuestType = "DT1" Or (strQuestType = "HS")) Then
            lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        End If
        Select Case strQuestType
            Case Is = "S" 'if it is multiple choose single answer type question set the font
                setfontsizeforsingtypeques()
            Case Is = "M"
                setfontsizeformultipletypeques()
            Case Is = "TL"
                setfontfortestlettypeques()
            Case Is = "DT2", "DT3"
                setfontfor_dragtype2ques()
        End Select
    End Sub
    
    Private Sub mnutogglescreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag holds the full path of the image now shown. Unless it equals exactly one of the two
        ' paths, nothing happens.
        If pictogglecolor.Tag = My.Application.Info.DirectoryPath + "\togglewhite.jpg" Then 'if the Pic box in question area contains tag value as togglewhite.jpg then change the text to white by calling a procedure
            pictogglecolor.Tag = My.Application.Info.DirectoryPath + "\toggleblack.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\toggleblack.jpg"))
            changefrom_blacktowhite()
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
        ElseIf pictogglecolor.Tag = My.Application.Info.DirectoryPath + "\toggleblack.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath + "\togglewhite.jpg"
            pictogglecolor.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\togglewhite.jpg"))
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()
        End If
    End Sub

    Private Sub mnufullscreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The picture box gets the normal screen image before the layout changes, and the mode is
        ' recorded after.
        picfullscreen.Tag = My.Application.Info.DirectoryPath + "\normalscreen.jpg" 'the pic box contains tag value as normalscreen.jpg
        picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\normalscreen.jpg")) 'load an image for full screen option
        ' The window title is kept before the form switches to full screen mode.
        simsubqtyp = Me.Text
        proctosetscreenforfullmode() 'calls procedure to set screen for full mode
        gstrscreenmode = "fullscreen"
        ToolTip1.SetToolTip(picfullscreen, "Normal Screen Mode")
    End Sub


    Private Sub mnudisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm1 As Form
        frm1 = New Frmflowchartanddisclaimer("d")
        frm1.ShowDialog() 'Open the flowchart and disclaimer in showdialog mode
    End Sub

    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm2 As Form
        frm2 = New Frmflowchartanddisclaimer("f")
        frm2.ShowDialog()   'Open the flowchart and disclaimer in showdialog mode
    End Sub


    Private Sub mnucont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim chmfile As String
        chmfile = My.Application.Info.DirectoryPath & "\exam_engine_help.chm" ' help file directory
        Help.ShowHelp(Me.ParentForm, chmfile, HelpNavigator.TableOfContents) 'Open in parent form the help file contents
    End Sub


    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmabt As New frmabout()
        frmabt.ShowDialog() 'Open the about in showdialog mode
    End Sub

    Private Sub lstsize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The size in effect before the change is kept in prevstrsize and also copied to
        ' gintfontsize.
        prevstrsize = strsize 'Store the current font size before change
        gintfontsize = strsize
        If (strQuestType = "S") Or (strQuestType = "M") Or (strQuestType = "SIM") _
        Or (strQuestType = "SML") Or (strQuestType = "DT2") Or (strQuestType = "DT3") _
        Or (strQuestType = "SIM1") Or (strQuestType = "DT1" Or (strQuestType = "HS")) Then
            lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular) 'If question is of SS or MS type set the new font
        End If
        Select Case strQuestType
            Case Is = "S" 'if it is multiple choose single answer type question set the font
                setfontsizeforsingtypeques()
            Case Is = "M"
                setfontsizeformultipletypeques()
            Case Is = "TL"
                setfontfortestlettypeques()
            Case Is = "DT2", "DT3"
                setfontfor_dragtype2ques()
        End Select
    End Sub
    
    ''' <summary>
    ''' intcurqid is an index, not a question id. A row with this index must exist, because the
    ''' reader is read without checking for rows.
    ''' </summary>
    Public Sub procfor_datagrdreviewclk(ByVal intcurqid As Short)
        Dim comselindex As OleDbCommand
        Dim rdindex As OleDbDataReader
        remove_controls(strQuestType)
        remove_qusbuttons()
        create_buttons()
        comselindex = New OleDbCommand("SELECT QId FROM QuestIds where Index = " & intcurqid, con)
        rdindex = comselindex.ExecuteReader
        rdindex.Read()
        procto_dispquesandansoption(rdindex(0))
        ' The id label is set after the display call, from gintqid.
        lblqid.Text = gintqid
        disp_bookmarkedques()
        fetch_usernotes()
    End Sub
    Public Sub review_bookmarkquesonly()
        Dim combk As OleDbCommand
        Dim rdbk As OleDbDataReader
        Dim intindex As Short
        inttotrevqus = 0
        mintrevquessno = 0
        ' The total count is read first. It sets the size of the review set, and the first
        ' bookmarked row then becomes position 1.
        combk = New OleDbCommand("select count(*) from QuestIds where Bookmarked=Yes", con)
        rdbk = combk.ExecuteReader
        If rdbk.HasRows Then
            rdbk.Read()
            inttotrevqus = rdbk(0)
        End If
        rdbk.Close()
        ' Column 0 is the index and column 1 is the question id, the reverse of the order in
        ' butnext_Click.
        combk = New OleDbCommand("select Index,Qid from QuestIds where Bookmarked=Yes order by Index ", con)
        rdbk = combk.ExecuteReader
        If rdbk.HasRows Then
            rdbk.Read()
            mintCurQuesInd = rdbk(0)
            mintrevquessno = 1
            intindex = rdbk(1)
            ' The first shown question is bookmarked by this filter, so its checkbox is set to
            ' match.
            chkbookmarkques.CheckState = CheckState.Checked
            rdbk.Close()
        Else
            MsgBox("Bookmarked questions are not available", MsgBoxStyle.Information, "Bookmarked questions")
            ' With nothing bookmarked, the flag is cleared and the full list is shown, so question
            ' buttons are built for every question.
            gblnrevbookmarkques = False
            combk = New OleDbCommand("select * from QuestIds order by Index ", con)
            rdbk = combk.ExecuteReader
            If rdbk.HasRows Then
                rdbk.Read()
                mintCurQuesInd = rdbk(0)
                intindex = rdbk(1)
                rdbk.Close()
            End If
        End If
        remove_controls(strQuestType)
        ' The buttons for the review set are built only while the filter is still active.
        If gblnrevbookmarkques Then
            remove_qusbuttons()
            createbutton_forbookmarkques("b")
        Else
            remove_qusbuttons()
            create_buttons()
        End If
        procto_dispquesandansoption(intindex)
    End Sub
    Private Sub remove_qusbuttons()
        Dim intA As Integer
        ' Removes every question number button from the panel before a new set is built.
        For intA = 0 To UBound(numqusbut) 'Loop for removing the question number buttons
            qusbutpanel.Controls.Remove(numqusbut(intA))
        Next
    End Sub
    Public Sub review_unansquesonly() 'Subroutine to display only unanswered questions
        Dim comunans As OleDbCommand
        Dim rdunans As OleDbDataReader
        Dim intindex As Short
        inttotrevqus = 0
        mintrevquessno = 0
        comunans = New OleDbCommand("select count(*) from QuestIds where Attempted=No", con)
        rdunans = comunans.ExecuteReader
        If rdunans.HasRows Then
            rdunans.Read()
            inttotrevqus = rdunans(0)
        End If
        rdunans.Close()
        ' Same column order as the bookmarked review: index first, then question id.
        comunans = New OleDbCommand("select Index,Qid from QuestIds where Attempted = No order by Index ", con)
        rdunans = comunans.ExecuteReader
        If rdunans.HasRows Then
            rdunans.Read()
            mintCurQuesInd = rdunans(0)
            mintrevquessno = 1
            intindex = rdunans(1)
            rdunans.Close()
        Else
            comunans = New OleDbCommand("select * from QuestIds order by Index ", con)
            rdunans = comunans.ExecuteReader
            If rdunans.HasRows Then
                rdunans.Read()
                mintCurQuesInd = rdunans(0)
                intindex = rdunans(1)
                rdunans.Close()
            End If
            MsgBox("Unanswered questions are not available", MsgBoxStyle.Information, "Unanswered questions")
            ' Clearing the flag makes the view below rebuild buttons for all questions, as for the
            ' bookmarked review.
            gblnrevunans = False
        End If
        remove_controls(strQuestType)
        If gblnrevunans Then
            remove_qusbuttons()
            createbutton_forbookmarkques("u")
        Else
            remove_qusbuttons()
            Create_buttons()
        End If
        procto_dispquesandansoption(intindex)
        disp_bookmarkedques()
        fetch_usernotes()
    End Sub
   
    Private Sub pictestletques_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictestletques.MouseDown
        If strQuestType = "HS" Then 'If the question is hot Spot type
            If e.Button = Windows.Forms.MouseButtons.Left Then
                pichsclk.Visible = True
                ' e.X and e.Y are relative to the picture box, and the marker is parented to it,
                ' so these values place the marker at the click point.
                pichsclk.Left = e.X
                pichsclk.Top = e.Y
                pichsclk.Parent = pictestletques
                pichsclk.BringToFront()
                pichsclk.Image = Image.FromFile(IO.Path.GetFullPath(App_path() & "\" & "hsicon.jpg"))
                pichsclk.SizeMode = PictureBoxSizeMode.AutoSize
                ' Each left click on a hot spot question moves the marker and stores its position
                ' again.
                save_hotspotcoord()
            End If
        End If
    End Sub
    Private Sub save_hotspotcoord()
        Dim iconleft, iconwidth As Single
        Dim iconheight, icontop As Single
        Dim panelleft, paneltop, panelwidth, panelheight As Single
        Dim PicPath As String
        Dim CtlName As String
        Dim CtlType As String
        Dim Ansvalueforcorrchk As Boolean
        ' The previous marker row for this question is deleted first, so only the last click is
        ' kept.
        Dim comdel As OleDbCommand = New OleDbCommand("delete from HsIconCoord where QID=" & gintqid, con)
        comdel.ExecuteNonQuery()
        If pichsclk.Visible = True Then
            icontop = pichsclk.Top                 'Top position of the picbox 1
            iconleft = pichsclk.Left                 'Left of position of the picbox 1
            iconwidth = pichsclk.Width
            iconheight = pichsclk.Height
            PicPath = "hsicon.jpg"
            CtlName = "pichsclk"
            CtlType = "PictureBox"

            Dim cominshsclksts As OleDbCommand
            cominshsclksts = New OleDbCommand("insert into HsIconCoord(CtlName,CtlType,Ctltop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath)values('" & CtlName & "','" & CtlType & "'," & icontop & "," & iconleft & "," & iconwidth & "," & iconheight & "," & gintqid & ",'" & PicPath & "')", con)
            cominshsclksts.ExecuteNonQuery()
        End If
        Dim comselpanel As OleDbCommand
        Dim rdpanel As OleDbDataReader
        ' The hot spot area for the question is read from HSImgCoord. If no panel row exists, the
        ' panel values stay 0.
        comselpanel = New OleDbCommand("select * from HSImgCoord where QID=" & gintqid & " and CtlType='Panel'", con)
        rdpanel = comselpanel.ExecuteReader
        If rdpanel.HasRows Then
            rdpanel.Read()
            panelleft = rdpanel("CtlLeft") 'Left position of the hot spot panel
            paneltop = rdpanel("CtlTop")
            panelheight = rdpanel("CtlHeight")
            panelwidth = rdpanel("CtlWidth") 'width of the hot spot panel
        End If
        If (iconleft >= panelleft And iconleft <= panelwidth And (icontop >= paneltop And icontop <= panelheight)) Then
            Ansvalueforcorrchk = 1  'Assign value to show hot area inside the hot spot area is clicked

        Else
            Ansvalueforcorrchk = 0 'Assign value to show hot area outside the hot spot area is clicked

        End If
        ' AnsCor records whether the click fell inside the area. Because of the delete above, this
        ' updates at most the one marker row.
        Dim comins As OleDbCommand = New OleDbCommand("update HsIconCoord set AnsCor=" & Ansvalueforcorrchk & " where Qid =" & gintqid, con)
        comins.ExecuteNonQuery()
        rdpanel.Close()
    End Sub
    Private Sub picdragdropcorans1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picdragdropcorans1.Paint

        Dim intborderwidth As Integer = 6
        Dim bordercolor As Color = Color.Green
        ' The border is drawn only for hot spot questions, and only while the picture box is
        ' visible.
        If strQuestType = "HS" Then
            If picdragdropcorans1.Visible = True Then
                ControlPaint.DrawBorder(e.Graphics, picdragdropcorans1.DisplayRectangle, Color.DarkGreen, ButtonBorderStyle.Inset)

            End If

        End If
    End Sub
    
    Private Sub panelques_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelques.MouseEnter
    End Sub
   
    Private Sub panelques_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelques.MouseWheel
        If e.Delta > 0 Then 'Move it upwards
            ' Scrolls 2 units per wheel notch and clamps at Minimum and Maximum, because setting
            ' ScrollProperties.Value outside that range throws ArgumentOutOfRangeException.
            If panelques.VerticalScroll.Value - 2 >= panelques.VerticalScroll.Minimum Then  'The value is within limit
                panelques.VerticalScroll.Value -= 2 'Move it
            Else
                panelques.VerticalScroll.Value = panelques.VerticalScroll.Minimum 'Set it to Minimum
            End If
        Else
            If panelques.VerticalScroll.Value + 2 <= panelques.VerticalScroll.Maximum Then
                panelques.VerticalScroll.Value += 2
            Else
                panelques.VerticalScroll.Value = panelques.VerticalScroll.Maximum

            End If
        End If
    End Sub
    Private Sub panelansoption_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelansoption.MouseEnter
        ' Mouse wheel messages go to the focused control, so focusing the panel on entry lets the
        ' wheel scroll it.
        panelansoption.Focus()
    End Sub

    Private Sub panelansoption_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelansoption.MouseWheel
        If e.Delta > 0 Then 'Move it upwards
            ' Same 2 unit step and clamping as the question panel.
            If panelansoption.VerticalScroll.Value - 2 >= panelansoption.VerticalScroll.Minimum Then  'The value is within limit
                panelansoption.VerticalScroll.Value -= 2 'Move it
            Else
                panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Minimum 'Set it to Minimum
            End If
        Else
            If panelansoption.VerticalScroll.Value + 2 <= panelansoption.VerticalScroll.Maximum Then
                panelansoption.VerticalScroll.Value += 2
            Else
                panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
            End If
        End If
    End Sub
   
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Before exit, the product id and host name are posted to a registration service when
            ' a network is available. Any failure is swallowed, so Application.Exit is always
            ' reached.
            If (NetworkInterface.GetIsNetworkAvailable()) Then
                ' Set before the request is created, because ServicePointManager settings apply to
                ' connections opened afterwards.
                ServicePointManager.SecurityProtocol = (SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls)

                Dim reponseString As System.IO.Stream = Nothing
                Dim uriOfAPI As System.Uri
                Dim reponseObject As WebResponse

                uriOfAPI = New Uri("https://www.registration.example/myphp.php")
                ' FtpWebRequest.Create is the shared WebRequest.Create, so the https scheme yields
                ' an HttpWebRequest.
                Dim destinationURI As HttpWebRequest = FtpWebRequest.Create(uriOfAPI)
                Dim strpidval As String = StrPid
                Dim strhostname As String = Dns.GetHostName
                ' The name sent is the one resolved by DNS for this host, not the bare machine
                ' name.
                Dim hostenyr As IPHostEntry = Dns.GetHostEntry(strhostname)
                Dim logstrhostname As String = hostenyr.HostName

                Dim strpostval As String = "productidvalue=" & strpidval & "&hname=" & logstrhostname
                Dim postvalBuffer() As Byte
                postvalBuffer = System.Text.Encoding.UTF8.GetBytes(strpostval)
                destinationURI.Method = "POST"
                destinationURI.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As IO.Stream = destinationURI.GetRequestStream()
                requestStream.Write(postvalBuffer, 0, postvalBuffer.Length)
                requestStream.Close()

                ' The response is read to the end and then closed, and its content is not used.
                reponseObject = destinationURI.GetResponse()
                requestStream = reponseObject.GetResponseStream()
                Dim sr As IO.StreamReader = New IO.StreamReader(requestStream)
                'Response from the server to the above request
                Dim responseFromServer As String = sr.ReadToEnd()

                sr.Close()
                requestStream.Close()
                reponseObject.Close()
            End If
        Catch ex As Exception
        End Try
        Application.Exit()
    End Sub
    Private Sub picdeffont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picdeffont.Click 'This is for applying the highest font size
        strsize = 12
        prevstrsize = strsize
        gintfontsize = strsize
        If (strQuestType = "S") Or (strQuestType = "M") Or (strQuestType = "SIM") _
            Or (strQuestType = "SML") Or (strQuestType = "DT2") Or (strQuestType = "DT3") _
            Or (strQuestType = "SIM1") Or (strQuestType = "DT1" Or (strQuestType = "HS")) Then
            lblmcsaques.Font = New Font("Segoe UI", strsize, FontStyle.Regular) 'If question is of SS or MS type set the new font
        End If
        Select Case strQuestType
            Case Is = "S" 'if it is multiple choose single answer type question set the font
                setfontsizeforsingtypeques()
            Case Is = "M"
                setfontsizeformultipletypeques()
            Case Is = "TL"
                setfontfortestlettypeques()
            Case Is = "DT2", "DT3"
                setfontfor_dragtype2ques()
            ' For HT questions, the content is written again and the show answer and explanation
            ' view is redisplayed, so it is redrawn at the new size.
            Case Is = "HT"
                append_tofile()
                display_quesans_inshowans_expln()
            Case Is = "PDF"
                setfontsizeforpdfquesans()
        End Select
    End Sub

    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        Dim linkad As String
        linkad = "https://www.examhelp.example/BRAVAVIO/Help/engine-exam-screen.html"
        System.Diagnostics.Process.Start("xdg-open", linkad) 'Open the help page
    End Sub

    Private Sub butaudflashcard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaudflashcard.Click
        'Open the audio/video explanation if one is available
        If straudvidexpln <> "" And straudvidexpln <> "NA" Then
            Dim frmaudvideo As New frmaudiovideo(straudvidexpln)
            frmaudvideo.ShowDialog()
        End If
    End Sub
End Class
