' Loads one exam question from the OLE DB database by its id and shows it on the exam form
' according to its question type code, then, in result or review mode, shows the stored answer
' status on top. procto_dispquesandansoption is the entry point: it reads the question row into
' form-level fields (type, subtype, exhibit path) that the later helpers read, parses exhibit and
' audio/video settings, then calls a type-specific populate routine. HTML-style questions are
' built by filling placeholders in a text template, writing the result to testexpln.html and
' pointing the web browser control at it, and a one-shot DocumentCompleted handler then applies
' the colour scheme. PDF questions load a PDF file into the viewer with radio buttons or check
' boxes below it. Outside result and review mode, the numbered question buttons are recoloured up
' to the current question to show answered and review-marked states.
Imports System.Data.OleDb
Imports System.IO
Imports Syncfusion.Windows.Forms.PdfViewer

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows question shqid: reads its row, sets shared fields, builds the type-specific display,
    ''' updates the counter labels, and in result mode (gblnResOpen) or review mode (gblnrevbutclk)
    ''' also reveals answers; result mode is checked first, so it wins when both flags are set.
    ''' </summary>
    Private Sub procto_dispquesandansoption(ByVal shqid As Short)
        Dim cmdpop As OleDbCommand
        Dim drpop As OleDbDataReader = Nothing
        Dim strpartname As String = ""
        Dim strexpln As String = ""
        Dim strflashcard As String = ""
        Dim strqname As String = ""
        Dim strqlevel As String = ""
        ' Resets the answer-option count before the populate routines run for the new question.
        intansopt = 0

        Call visibilityof_controls()

        ' gintqid is set before any helper runs because the answer, review and browser routines
        ' all read it instead of taking the id as a parameter.
        gintqid = shqid


        Try
            cmdpop = New OleDbCommand("SELECT Categories.CatName, Questions.QName, Questions.DiffLevel, Questions.QType,Questions.ExhibitPath,Questions.Expln,Questions.Subqtype FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & shqid, con)
            drpop = cmdpop.ExecuteReader
            ' The result of Read is not checked; if no row matches, the first Item access throws,
            ' the Catch absorbs it, strpartname stays empty, and no populate branch below runs.
            drpop.Read()
            strQuestType = drpop.Item(3)

            ' strpartname keeps a local copy of the type code so the Select blocks below get an
            ' empty value when the read failed before this point.
            strpartname = strQuestType
            strexhibitpath = drpop.Item("ExhibitPath")

            strexpln = drpop.Item("Expln")

            strqname = drpop.Item(1)
            strsubquestype = drpop.Item("Subqtype")
            strqlevel = drpop.Item("DiffLevel")
            ' Column 2 (DiffLevel) is passed below as the second argument of the audio helpers,
            ' which split it on "#" to find the explanation audio/video file.
            Call fetch_explnforques(strexpln)

            ' Only the HT, PDF, S and M codes get audio or exhibit handling; for other types the
            ' simulator and flashcard buttons keep their previous state unless the populate
            ' routine changes them.
            If strQuestType = "HT" Or strQuestType = "PDF" Then
                Call fetchaudioforquesexpln(strexhibitpath, strqlevel)
            ElseIf strQuestType = "S" Or strQuestType = "M" Then
                Call fetchexhibitandaudvidforsandm(strexhibitpath, strqlevel)
            End If

            drpop.Close()
        Catch ex As Exception
        Finally
            ' Runs on both success and failure, so the reader is closed even when an Item read
            ' throws partway through.
            If drpop IsNot Nothing AndAlso Not drpop.IsClosed Then drpop.Close()
        End Try

        ' Each type code maps to one populate routine; an unknown or empty code leaves the
        ' question area as visibilityof_controls set it.
        Select Case strpartname
            Case "TL"
                Call populatetestlettypequestions()
            Case "HT"
                Call populate_htmltypeques(strqname, strexpln)
            Case "S"
                Call poplatesingletypeans()
            Case "M"
                Call populatemultipletypeans()
            ' DT1 reuses the simulator button as a Drag & Drop launcher; the doubled ampersand
            ' stops WinForms from treating the "&" as a mnemonic prefix.
            Case "DT1"
                Call populatesimulatorques()
                butsimulator.Visible = True
                butsimulator.Text = "Drag && Drop"
                butflashcard.Visible = False
                butreset.Visible = False
                butshowans.Enabled = False
            Case "DT2"
                Call populatedragndropquesans()
            Case "DT3"
                Call populate_dragtype3ques()
            Case "HS"
                Call populatehstypeques()
            Case "FB1"
                Call populate_fillinblanktypeques()
            Case "PDF"
                Call populate_pdftypeques(strqname)
        End Select
        lblqid.Text = gintqid
        ' Any review filter or the review button switches the counter to review numbering, for
        ' example "3 of 12" among the review subset instead of the full exam's position and total.
        If gblnrevbookmarkques = True Or gblnrevincorrectques = True Or gblnrevunans = True Or gblnrevbutclk Then
            lblqidslno.Text = mintrevquessno & " of " & inttotrevqus
        Else
            lblqidslno.Text = mintCurQuesInd & " of " & gintExTotQues
        End If

        If gblnResOpen = True Then
            Call procto_dispstatus()
            Select Case strpartname
                Case "S"
                    Call show_singletypeans()

                Case "M"
                    Call show_multipletypeans()
                ' In result mode the drag-and-drop and hotspot checkers decide the display: when
                ' the answer check returns False, the correct answer is drawn, and for DT2 a True
                ' result shows the explanation label instead.
                Case "DT2"
                    Dim strcheck As Boolean
                    strcheck = checkansfor_dragdroptype2ques()
                    If strcheck = False Then
                        Call show_dragtype2ansinresmode()
                    Else
                        Call create_labelforexplninrevmode(strQuestType)
                    End If

                Case "DT3"
                    Dim strcheck As Boolean
                    strcheck = checkansfor_dragdroptype3ques()
                    If strcheck = False Then
                        Call show_dragtype3ansinresmode()
                    Else

                    End If
                Case "HS"
                    Dim strcheck As Boolean
                    strcheck = check_hstypequesans()
                    If strcheck = False Then
                        Call dispcorimagefor_hotspot()
                    End If

                ' Fill-in-the-blank always gets the explanation label, and shows the correct
                ' answer only when the check returns False.
                Case "FB1"
                    If check_fillinblanktypeans() = False Then
                        Call display_correctanswerfor_fillinblank()
                    End If
                    Call create_labelforexplninrevmode(strQuestType)
                Case "HT"
                    Call showansstatus_inrevresmode()
                Case "PDF"
                    Call show_pdftypequesans()
            End Select
            ' Runs for every type after the type-specific display, so HT questions reach
            ' showansstatus_inrevresmode twice.
            Call showansstatus_inrevresmode()

        ElseIf gblnrevbutclk = True Then
            ' Review mode shows the stored answers for DT2 and DT3 directly, with no correctness
            ' check, unlike result mode.
            Call procto_dispbutstatus_inrevmode()
            Select Case strpartname
                Case "S"
                    Call show_singletypeans()

                Case "M"
                    Call show_multipletypeans()
                Case "DT2"
                    Call show_dragtype2ansinrevmode()

                Case "DT3"

                    Call show_dragtype3ansinrevmode()
                Case "HS"
                    If check_hstypequesans() = False Then
                        Call dispcorimagefor_hotspot()
                    End If

                Case "FB1"
                    If check_fillinblanktypeans() = False Then
                        Call display_correctanswerfor_fillinblank()
                    End If
                    Call create_labelforexplninrevmode(strQuestType)
                Case "HT"
                    Call showansstatus_inrevresmode()
                Case "PDF"
                    Call show_pdftypequesans()
            End Select
            Call showansstatus_inrevresmode()

        End If

    End Sub

    ''' <summary>
    ''' Re-reads the current question (gintqid), strips span tags from its text and explanation, and
    ''' redraws it in the browser with the explanation, but only when the shared subtype is S or M.
    ''' </summary>
    Private Sub display_quesans_inshowans_expln()
        Dim drshowex As OleDbDataReader = Nothing
        Dim cmdshowex As OleDbCommand
        Dim strques_answerspart As String = ""
        Dim strexpln As String = ""
        Dim strques As String = ""
        Try

            ' Only the QName (index 1) and Expln columns are used; the type code comes from
            ' strQuestType, set earlier by procto_dispquesandansoption.
            cmdshowex = New OleDbCommand("SELECT Categories.CatName, Questions.QName, Questions.DiffLevel, Questions.QType,Questions.ExhibitPath,Questions.Expln FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
            drshowex = cmdshowex.ExecuteReader
            drshowex.Read()
            strques_answerspart = strQuestType
            strexpln = drshowex.Item("Expln").ToString()
            strexpln = remove_spantags(strexpln)

            strques = drshowex.Item(1)
            strques = remove_spantags(strques)

            drshowex.Close()
            ' The reader is already closed here because display_SandMques_inbrowser opens its own
            ' readers on the same connection.
            Select Case strsubquestype
                Case "S", "M"
                    Call display_SandMques_inbrowser(strques, strexpln)
            End Select

        Catch ex As Exception
        Finally
            If drshowex IsNot Nothing AndAlso Not drshowex.IsClosed Then drshowex.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows an HTML-type question: strflashcard receives the question's explanation text, which is
    ''' embedded in the page only when the explanation is on or result/review mode is active.
    ''' </summary>
    Private Sub populate_htmltypeques(ByVal strqname As String, ByVal strflashcard As String)

        ' The scroll position is reset so a long previous question does not leave the new one
        ' scrolled down.
        Call append_tofile()
        panelques.Visible = True

        panelques.VerticalScroll.Value = 0

        strqname = remove_spantags(strqname)
        strflashcard = remove_spantags(strflashcard)
        Dim intlen As Short
        intlen = Len(strqname)

        Call display_SandMques_inbrowser(strqname, strflashcard)
        Call proctoset_tablepanellayoutdef()

    End Sub

    ''' <summary>
    ''' Builds the question page from the Question1.txt template, fills in answers in AnsIds order,
    ''' optionally inserts the explanation, writes testexpln.html and navigates the browser to it.
    ''' </summary>
    Private Sub display_SandMques_inbrowser(ByVal strquname As String, ByVal strflashcard As String)
        Dim cmdshowex As OleDbCommand
        Dim drshowex As OleDbDataReader
        Dim intansid As Integer
        Dim cmdansids As OleDbCommand
        Dim drAnsIds As OleDbDataReader
        Dim strhtmlcontent As String
        Dim strhtmlcontent1 As String = ""
        Dim inti As Integer
        Dim strqtext As String
        ' strtemparr is form-level; resetting it to one slot clears answers left over from the
        ' previous question.
        ReDim strtemparr(0)
        Dim strfilename As String
        Dim strhtmlfile As String
        strhtmlfile = File.ReadAllText(App_path & "\Question1.txt")
        strhtmlcontent = strhtmlfile.Replace("<Question></Question>", strquname)

        ' AnsIds sets the display order; each AnsId is then looked up as an Index in Answers, so
        ' answers appear in AnsIds order, not Answers order.
        cmdansids = New OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & gintqid & " Order by Index ", con)
        drAnsIds = cmdansids.ExecuteReader
        While drAnsIds.Read
            intansid = drAnsIds.Item(0)
            cmdshowex = New OleDbCommand("Select * from Answers where Qid=" & gintqid & " and Index=" & intansid, con)
            drshowex = cmdshowex.ExecuteReader
            If drshowex.HasRows Then
                drshowex.Read()
                ' The array always keeps one spare empty slot at the end: with three answers found
                ' it has four slots, and only indices 0 to 2 hold text.
                strtemparr(UBound(strtemparr)) = drshowex.Item(1)
                ReDim Preserve strtemparr(UBound(strtemparr) + 1)
            End If
            drshowex.Close()
        End While
        drAnsIds.Close()

        ' The upper bound minus one skips the spare slot, so placeholders <Answer1> to <Answer3>
        ' get elements 0 to 2 in the three-answer case.
        For inti = 0 To UBound(strtemparr) - 1

            strtemparr(inti) = Replace(strtemparr(inti), "<P>", " ")
            strtemparr(inti) = Replace(strtemparr(inti), "</P>", " ")
            strtemparr(inti) = replace_doublequotes(strtemparr(inti))
            ' Doubled quotes are first collapsed to one, then every remaining quote character is
            ' removed, so answer text ends up with no double quotes at all.
            strtemparr(inti) = Replace(strtemparr(inti), Chr(34), "")
            strtemparr(inti) = remove_spantags(strtemparr(inti))
            strhtmlcontent1 = strhtmlcontent.Replace("<Answer" & inti + 1 & ">", strtemparr(inti))
            strhtmlcontent = strhtmlcontent1

        Next
        ' The explanation placeholder is filled only when explanations are on or in result or
        ' review mode; otherwise the template's empty <expln></expln> tag stays.
        If blnexpln = True Or gblnResOpen = True Or gblnrevbutclk = True Then
            strqtext = strhtmlcontent.Replace("<expln></expln>", strflashcard)
        Else
            strqtext = strhtmlcontent
        End If
        strfilename = App_path & "\" & "testexpln.html"
        ' The page is written only if testexpln.html already exists; otherwise the browser is
        ' still pointed at that path.
        If File.Exists(strfilename) Then
            Dim wrs As New StreamWriter(strfilename)
            wrs.Write(strqtext)
            wrs.Close()
        End If
        panelques.Visible = True
        panelques.VerticalScroll.Value = 0
        Call proctoset_tablepanellayoutdef()
        webques.Visible = True
        webques.Dock = DockStyle.Fill
        ' Removing before adding keeps exactly one subscription, so a repeated call cannot make
        ' the colour handler run twice for one page load.
        RemoveHandler webques.DocumentCompleted, AddressOf procto_colordoc_oncompleted
        AddHandler webques.DocumentCompleted, AddressOf procto_colordoc_oncompleted
        webques.Navigate(strfilename)
        ' Button recolouring applies only outside result and review mode.
        If gblnResOpen = False And gblnrevbutclk = False Then
            Call proctocheck_quesmarkedforreview()
        End If
    End Sub
    ''' <summary>
    ''' Unsubscribes itself first, so the colour change runs once per navigation started by
    ''' display_SandMques_inbrowser.
    ''' </summary>
    Private Sub procto_colordoc_oncompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
        RemoveHandler webques.DocumentCompleted, AddressOf procto_colordoc_oncompleted
        Call proctochange_colorforhtmltypeques()
    End Sub
    Private Sub proctochange_colorforhtmltypeques()
        Dim objwebdoc As HtmlDocument

        objwebdoc = webques.Document
        ' Without a loaded page (Mono's browser loads none) there is nothing to colour.
        If objwebdoc Is Nothing Then Exit Sub
        ' Only the exact lowercase values "black" and "white" change the page; any other value
        ' leaves its own colours.
        If gstrfontcolor = "black" Then
            objwebdoc.BackColor = System.Drawing.Color.Black
            objwebdoc.ForeColor = System.Drawing.Color.White
        ElseIf gstrfontcolor = "white" Then
            objwebdoc.BackColor = System.Drawing.Color.White
            objwebdoc.ForeColor = System.Drawing.Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Recolours the numbered question buttons for QuestIds rows in Index order under the active
    ''' review filter, assuming button i matches the i-th row; it stops at the current question, so
    ''' later buttons keep their colours.
    ''' </summary>
    Private Sub proctocheck_quesmarkedforreview()
        Dim intincreq As Integer
        Dim intqid As Short
        Dim drchkqidref As OleDbDataReader
        Dim cmdchkqidref As OleDbCommand
        Dim drquesattmpted As OleDbDataReader = Nothing
        Dim strmarkedrevques As String = ""


        intincreq = 0
        intqid = 0
        If gblnrevbookmarkques = True Then
            strmarkedrevques = "select * from QuestIds where Bookmarked=Yes order by Index"
        ElseIf gblnrevunans = True Then
            strmarkedrevques = "select * from QuestIds where Attempted = No order by Index"
        ElseIf gblnrevincorrectques = True Then
            strmarkedrevques = "select * from QuestIds where Incorrect = Yes order by Index"
        Else
            strmarkedrevques = "Select * from QuestIds order by Index "
        End If
        cmdchkqidref = New OleDbCommand(strmarkedrevques, con)
        drchkqidref = cmdchkqidref.ExecuteReader
        ' intincreq counts rows read and is used as the index into numqusbut.
        While drchkqidref.Read
            ' Column 1 of QuestIds holds the question id, used both for the AnsSelected lookup and
            ' for comparison with gintqid.
            intqid = drchkqidref.Item(1)
            cmdchkqidref = New OleDbCommand("Select * from AnsSelected where Qid=" & drchkqidref.Item(1), con)
            drquesattmpted = cmdchkqidref.ExecuteReader
            ' Any AnsSelected row for the question counts as answered: violet if marked for
            ' review, light green otherwise; unanswered questions turn violet only when marked,
            ' and otherwise keep their colour.
            If drquesattmpted.HasRows Then
                If checkmarkedforreview(intqid) = True Then
                    numqusbut(intincreq).BackColor = Color.Violet
                    If intqid = gintqid Then
                        Exit While
                    End If
                Else
                    numqusbut(intincreq).BackColor = Color.LightGreen
                    If intqid = gintqid Then
                        Exit While
                    End If
                End If


            Else
                If checkmarkedforreview(intqid) = True Then
                    numqusbut(intincreq).BackColor = Color.Violet
                    If intqid = gintqid Then
                        Exit While
                    End If
                Else
                    If intqid = gintqid Then
                        Exit While
                    End If
                End If
            End If
            ' Exit While skips this close and the counter increment, which is why the inner reader
            ' is closed again after the loop.
            drquesattmpted.Close()
            intincreq = intincreq + 1
        End While
        If drquesattmpted IsNot Nothing AndAlso Not drquesattmpted.IsClosed Then drquesattmpted.Close()
        drchkqidref.Close()

    End Sub
    ''' <summary>
    ''' Collapses each pair of double-quote characters into one, for example the text a""b becomes
    ''' a"b; a lone quote is unchanged.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strtmp As String = Chr(34) & Chr(34)
        Dim stradd As String = Chr(34)
        strtmpstring = Replace(strtmpstring, strtmp, stradd)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Shows a PDF question: the question name is treated as a file path relative to App_path, the
    ''' viewer gets 75 percent of the height, and the answer panel below gets radio buttons or check
    ''' boxes.
    ''' </summary>
    Private Sub populate_pdftypeques(ByVal strtmpques As String)
        Call proctoset_tablepanellayoutforotherques()
        panelques.Visible = True


        pdfvwques.Visible = True
        pdfvwques.Dock = DockStyle.Fill
        pdfvwques.Load(IO.Path.GetFullPath(App_path & "\" & strtmpques))
        pdfvwques.ShowToolBar = False
        panelansoption.Visible = True

        panelansoption.Dock = DockStyle.Fill

        Call populate_pdftypeques_ans()
    End Sub
    ''' <summary>
    ''' Sets up the audio/video buttons for HT and PDF questions: the exhibit path itself is the
    ''' question's audio/video file unless it is empty or "NA".
    ''' </summary>
    Private Sub fetchaudioforquesexpln(ByVal straudqus As String, ByVal straudexpln As String)


        If straudqus <> "" And straudqus <> "NA" Then
            butsimulator.Visible = True
            butsimulator.Text = "Audio/Video"
            straudvidfile = straudqus
        Else
            butsimulator.Visible = False
            butsimulator.Text = "Simulator"
            straudvidfile = ""
        End If
        Dim strtemparr() As String
        ' For a value like "x#y", element 1 ("y") becomes the explanation audio/video in both
        ' modes; exam mode only hides the flashcard button, and with no "#" straudvidexpln keeps
        ' its previous value.
        strtemparr = Split(straudexpln, "#")
        If UBound(strtemparr) > 0 Then
            If gblnExamMode = False Then
                butaudflashcard.Visible = True

                straudvidexpln = strtemparr(1)
            Else
                butaudflashcard.Visible = False
                straudvidexpln = strtemparr(1)
            End If

        Else
            butaudflashcard.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Sets up exhibit and audio/video buttons for S and M questions, whose ExhibitPath may hold
    ''' both parts separated by "#".
    ''' </summary>
    Private Sub fetchexhibitandaudvidforsandm(ByVal straudqus As String, ByVal straudexpln As String)
        Dim strtemparr() As String

        Dim straudvidfilename As String = ""
        ' "a#b" makes a the exhibit and b the audio/video file; without "#" the whole value is the
        ' exhibit, and the empty file name hides the simulator button.
        strtemparr = Split(straudqus, "#")
        If UBound(strtemparr) > 0 Then
            strexhibitpath = strtemparr(0)
            straudvidfilename = strtemparr(1)
        Else
            strexhibitpath = straudqus
        End If
        If straudvidfilename <> "" And straudvidfilename <> "NA" Then
            butsimulator.Visible = True
            butsimulator.Text = "Audio/Video"
            straudvidfile = straudvidfilename
        Else
            butsimulator.Visible = False
            butsimulator.Text = "Simulator"
            straudvidfile = ""
        End If
        ' Same explanation split as in fetchaudioforquesexpln: element 1 after "#" is stored, and
        ' only the button's visibility depends on exam mode.
        strtemparr = Split(straudexpln, "#")
        If UBound(strtemparr) > 0 Then
            If gblnExamMode = False Then
                butaudflashcard.Visible = True

                straudvidexpln = strtemparr(1)
            Else
                butaudflashcard.Visible = False
                straudvidexpln = strtemparr(1)
            End If

        Else
            butaudflashcard.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the Audio/Video button only when the value contains "#", taking the part after the
    ''' first "#" as the file; otherwise nothing changes.
    ''' </summary>
    Private Sub procto_endisaudio(ByVal straudvid As String)
        Dim strtemparr() As String
        strtemparr = Split(straudvid, "#")
        If UBound(strtemparr) > 0 Then
            butsimulator.Visible = True
            butsimulator.Text = "Audio/Video"
            straudvidfile = strtemparr(1)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Splits TableLayoutPanel2 into a 75 percent question row and a 25 percent answer row; both
    ''' rows are switched to Percent first so the heights are read as percentages.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutforotherques()
        TableLayoutPanel2.RowStyles.Item(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles.Item(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles.Item(0).Height = 75
        TableLayoutPanel2.RowStyles.Item(1).Height = 25
    End Sub

    ''' <summary>
    ''' Chooses answer controls by the shared subtype: radio buttons for S, check boxes for M, none
    ''' for any other value.
    ''' </summary>
    Private Sub populate_pdftypeques_ans()
        If strsubquestype = "S" Then
            Call create_radiobuttonforpdfques()
        ElseIf strsubquestype = "M" Then
            Call create_checkboxforrpdfques()
        End If
    End Sub

End Class
