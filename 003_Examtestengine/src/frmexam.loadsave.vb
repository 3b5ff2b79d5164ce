Imports System.Data.OleDb
Imports gCursorLib

''' <summary>
''' The Load, FormClosing and KeyDown piece of frmexam, with the answer saving and the helpers the other
''' pieces call: it starts the clock, lists the questions, shows the first one, stores each answer when
''' the candidate leaves a question and opens the grade screen when the exam ends.
''' </summary>
Partial Public Class frmexam

    Private dtquesstart As DateTime = DateTime.Now
    Private blnexamclosing As Boolean

    Private Sub frmexam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        If gintfontsize = 0 Then strsize = 11 Else strsize = gintfontsize
        prevstrsize = strsize
        gintfontsize = strsize
        ReDim numqusbut(0), rdomcsa(0), chkmcma(0), lblmcsaans(0), rdotestsim(0), chktestsim(0), buttestsimques(0)
        ReDim lblfilltypeques(0), txtfillans(0), lblfilltypeques1(0), lblfillans1(0)
        ReDim lbldragtype2qus(12), lbldragtype2ans(12), lbldragtype2qusrev(12), lbldragtype2ansrev(12)
        ReDim dragarray(0), dragarrayname(0)

        'drag cursor of the drag and drop questions
        HotSpot = ContentAlignment.MiddleCenter
        TextAlign = ContentAlignment.MiddleCenter
        TextColor = Color.Black
        TextShadowColor = Color.Gray
        TextBoxColor = Color.AliceBlue
        TextBorderColor = Color.Black
        TextFill = gCursor.eTextFade.Solid

        lblexamtitle.Text = gstrExamName
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png"))
        ElseIf IO.File.Exists(My.Application.Info.DirectoryPath & "\banner.png") Then
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png"))
        End If

        'the exam settings of AdminConfig: previous button, review, bookmark and pause timer
        cmd = New OleDbCommand("select Previous,Review,BookmarkDef,Pausetimerdef from AdminConfig", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            If gblnExamMode Then
                blnprevdisabled = Not CBool(IIf(IsDBNull(dr(0)), True, dr(0)))
                butreview.Visible = CBool(IIf(IsDBNull(dr(1)), True, dr(1)))
                chkbookmarkques.Visible = CBool(IIf(IsDBNull(dr(2)), True, dr(2)))
                butpausetime.Visible = CBool(IIf(IsDBNull(dr(3)), True, dr(3)))
            End If
        End If
        dr.Close()
        butprev.Enabled = False

        'the clock: the exam time, or what remained of it when the resumed exam stopped (the least time left stored)
        mintExamHrs = gintExamTime \ 60
        mintExamMins = gintExamTime Mod 60
        mintExamSec = 0
        If Me.Text = "Previous Exam" Then
            cmd = New OleDbCommand("select time_remained from Question_status where last_attempted=Yes and time_remained<>'' order by time_remained", con)
            dr = cmd.ExecuteReader
            If dr.Read() Then
                Dim arrtime() As String = Split(dr(0), ":")
                If UBound(arrtime) = 2 Then
                    mintExamHrs = Val(arrtime(0))
                    mintExamMins = Val(arrtime(1))
                    mintExamSec = Val(arrtime(2))
                End If
            End If
            dr.Close()
        End If
        lbltime.Text = Format(mintExamHrs, "00") & ":" & Format(mintExamMins, "00") & ":" & Format(mintExamSec, "00")

        If gblnrevbutclk Or gblnResOpen Then
            'review of a graded exam or of a saved result: no clock, nothing is stored
            tmrexamtime.Enabled = False
            butpausetime.Visible = False
            If gblnrevbutclk Then
                review_incorrectquesonly()
                remove_qusbuttons()
                createbutton_forbookmarkques("i")
            Else
                proctodisp_qusinnormalorder()
            End If
        Else
            If Me.Text <> "Previous Exam" Then procto_clear_answers()
            procto_create_questionstatus()
            mintrevquessno = 1
            proctodisp_qusinnormalorder()
            tmrexamtime.Enabled = True
        End If
        dtquesstart = DateTime.Now
        disp_bookmarkedques()
        fetch_usernotes()
        disp_screencoloranddisplaymode()
    End Sub

    ''' <summary>A new exam starts with no answer of an earlier one (as frmsavedres clears them before a reopened result).</summary>
    Private Sub procto_clear_answers()
        For Each strsql As String In {"delete from AnsSelected", "update Testlet_ScAns set AnsSel=0", "update Testlet_ScsubQus set score=0",
                "update DragNDrop set AnsSel=0, AnsRand=0", "update DragDropType1 set AnsSel='0', AnsRnd=0", "update DragNDrop1 set AnsSel=null",
                "delete from HsIconCoord", "update FillNBlankType1 set AnsSel=null"}
            Dim cmd As New OleDbCommand(strsql, con)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>One Question_status row a question: its place, the time spent on it and the time left.</summary>
    Private Sub procto_create_questionstatus()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim cmdins As OleDbCommand
        For Each strsql As String In {"update QuestIds set Incorrect=No where Incorrect is null",
                "update QuestIds set Bookmarked=No", "update QuestIds set Bookmarked=Yes where QId in (select QId from BookMark_lmode)"}
            cmd = New OleDbCommand(strsql, con)
            cmd.ExecuteNonQuery()
        Next
        cmd = New OleDbCommand("select [Index],QId from QuestIds order by [Index]", con)
        dr = cmd.ExecuteReader
        While dr.Read
            'a resumed exam keeps the answers stored before
            cmdins = New OleDbCommand("update QuestIds set Attempted=? where QId=?", con)
            cmdins.Parameters.AddWithValue("@Attempted", functo_quesanswered(dr(1), functo_retqtype(dr(1))))
            cmdins.Parameters.AddWithValue("@QId", dr(1))
            cmdins.ExecuteNonQuery()
            Dim cmdchk As New OleDbCommand("select count(*) from Question_status where Qid=?", con)
            cmdchk.Parameters.AddWithValue("@Qid", dr(1))
            If CInt(cmdchk.ExecuteScalar()) = 0 Then
                cmdins = New OleDbCommand("insert into Question_status(Qind,Qid,timetakentoviewques,last_attempted,time_remained,uemailid) values(?,?,0,?,?,?)", con)
                cmdins.Parameters.AddWithValue("@Qind", dr(0))
                cmdins.Parameters.AddWithValue("@Qid", dr(1))
                cmdins.Parameters.AddWithValue("@last_attempted", gblnExamMode)
                cmdins.Parameters.AddWithValue("@time_remained", lbltime.Text)
                cmdins.Parameters.AddWithValue("@uemailid", If(gstrsuser, ""))
                cmdins.ExecuteNonQuery()
            End If
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Ending the exam (End Exam or the close box) stores the current answer and opens the grade
    ''' screen; in review it goes back to the grade screen. A close by Application.Exit passes through.
    ''' </summary>
    Private Sub frmexam_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Or blnexamclosing Then Exit Sub
        If Not gblnrevbutclk And Not gblnResOpen Then
            If MsgBox("Do you want to end the exam?", MsgBoxStyle.YesNo, "End exam") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
            procto_saveonexamend()
        End If
        blnexamclosing = True
        tmrexamtime.Enabled = False
        Dim gradescreen As New frmgrade
        gradescreen.WindowState = IIf(Me.WindowState = FormWindowState.Minimized, FormWindowState.Normal, Me.WindowState)
        gradescreen.Show()
    End Sub

    ''' <summary>The answer on screen is stored and the exam can no longer be resumed.</summary>
    Private Sub procto_saveonexamend()
        proctofind_tottimetakentoviewtheques()
        insert_bookmarktable()
        insertupdatetables(strQuestType)
        Dim cmd As New OleDbCommand("update Question_status set last_attempted=No", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>Escape leaves the full screen mode, as its picture does.</summary>
    Private Sub frmexam_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg" Then
                picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
                picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))
                proctosetdefvalues()
                gstrscreenmode = "normalscreen"
                ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
            End If
        End If
    End Sub

    ''' <summary>Normal screen layout: the title row back, the caption and the control box.</summary>
    Private Sub proctosetdefvalues()
        TableLayoutPanel1.RowStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(0).Height = 110
        If simsubqtyp <> "" Then Me.Text = simsubqtyp
        Me.ControlBox = True
    End Sub

    ''' <summary>Adds the seconds spent on the question being left to its Question_status row, with the time left.</summary>
    Private Sub proctofind_tottimetakentoviewtheques()
        Dim intsecs As Integer = CInt(Math.Round((DateTime.Now - dtquesstart).TotalSeconds))
        dtquesstart = DateTime.Now
        If gblnrevbutclk Or gblnResOpen Then Exit Sub
        Dim cmd As New OleDbCommand("update Question_status set timetakentoviewques=timetakentoviewques+?, time_remained=? where Qid=?", con)
        cmd.Parameters.AddWithValue("@secs", intsecs)
        cmd.Parameters.AddWithValue("@time_remained", lbltime.Text)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>Stores the bookmark check box of the current question in BookMark_lmode and QuestIds.</summary>
    Private Sub insert_bookmarktable()
        Dim cmd As OleDbCommand
        If gintqid = 0 Then Exit Sub
        cmd = New OleDbCommand("delete from BookMark_lmode where QId=?", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        cmd.ExecuteNonQuery()
        If chkbookmarkques.Checked Then
            cmd = New OleDbCommand("insert into BookMark_lmode(QId,BookMarkDesc,Deleted) values(?,'NA',No)", con)
            cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
            cmd.ExecuteNonQuery()
        End If
        cmd = New OleDbCommand("update QuestIds set Bookmarked=? where QId=?", con)
        cmd.Parameters.AddWithValue("@Bookmarked", chkbookmarkques.Checked)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub disp_bookmarkedques()
        chkbookmarkques.Checked = checkmarkedforreview(gintqid)
    End Sub

    ''' <summary>
    ''' Saves the answer of the current question from its controls into the table its type is graded
    ''' from, and marks the question attempted or not in QuestIds.
    ''' </summary>
    Private Sub insertupdatetables(ByVal strqtype As String)
        Dim cmd As OleDbCommand
        Dim i As Integer
        If gintqid = 0 Then Exit Sub
        Select Case strqtype
            Case "S", "M", "PDF"
                cmd = New OleDbCommand("delete from AnsSelected where QId=?", con)
                cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
                cmd.ExecuteNonQuery()
                For i = 0 To intansopt - 1
                    Dim blnchecked As Boolean = False
                    Dim objtag As Object = Nothing
                    If strqtype = "S" Or (strqtype = "PDF" And strsubquestype = "S") Then
                        If i <= UBound(rdomcsa) AndAlso rdomcsa(i) IsNot Nothing Then blnchecked = rdomcsa(i).Checked : objtag = rdomcsa(i).Tag
                    Else
                        If i <= UBound(chkmcma) AndAlso chkmcma(i) IsNot Nothing Then blnchecked = chkmcma(i).Checked : objtag = chkmcma(i).Tag
                    End If
                    If blnchecked Then
                        cmd = New OleDbCommand("insert into AnsSelected(QId,Answer) values(?,?)", con)
                        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
                        cmd.Parameters.AddWithValue("@Answer", CInt(objtag))
                        cmd.ExecuteNonQuery()
                    End If
                Next
            Case "HT"
                save_HTMLtypequsans()
            Case "TL"
                If scsubqid <> 0 And (subqtype = "S" Or subqtype = "M") Then save_Testlettypequesans()
            Case "FB1"
                Dim arrsrno As New List(Of Integer)
                cmd = New OleDbCommand("select AnsSrNo from FillNBlankType1 where QID=? and AnsCtlVisible = True", con)
                cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
                Dim dr As OleDbDataReader = cmd.ExecuteReader
                While dr.Read
                    arrsrno.Add(dr(0))
                End While
                dr.Close()
                For i = 0 To arrsrno.Count - 1
                    If i > UBound(txtfillans) OrElse txtfillans(i) Is Nothing Then Exit For
                    cmd = New OleDbCommand("update FillNBlankType1 set AnsSel=? where QID=? and AnsSrNo=?", con)
                    cmd.Parameters.AddWithValue("@AnsSel", IIf(Trim(txtfillans(i).Text) = "", "NA", txtfillans(i).Text))
                    cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
                    cmd.Parameters.AddWithValue("@AnsSrNo", arrsrno(i))
                    cmd.ExecuteNonQuery()
                Next
            Case "DT2"
                For i = 0 To 11
                    If lbldragtype2ans(i) Is Nothing Then Exit For
                    If lbldragtype2ans(i).Visible Then
                        cmd = New OleDbCommand("update DragNDrop set AnsSel=? where QID=? and AnsSrno=?", con)
                        cmd.Parameters.AddWithValue("@AnsSel", CInt(Val(lbldragtype2ans(i).Tag & "")))
                        cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
                        cmd.Parameters.AddWithValue("@AnsSrno", i + 1)
                        cmd.ExecuteNonQuery()
                    End If
                Next
            Case "DT3"
                Dim arrind As New List(Of Integer)
                cmd = New OleDbCommand("select AnsInd from DragNDrop1 where Qid=? and Answer<>'NA' order by AnsInd", con)
                cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
                Dim dr As OleDbDataReader = cmd.ExecuteReader
                While dr.Read
                    arrind.Add(dr(0))
                End While
                dr.Close()
                For i = 0 To arrind.Count - 1
                    If lbldragtype2ans(i) Is Nothing Then Exit For
                    cmd = New OleDbCommand("update DragNDrop1 set AnsSel=? where Qid=? and AnsInd=?", con)
                    cmd.Parameters.AddWithValue("@AnsSel", lbldragtype2ans(i).Text)
                    cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
                    cmd.Parameters.AddWithValue("@AnsInd", arrind(i))
                    cmd.ExecuteNonQuery()
                Next
        End Select
        'HS answers are stored on the click, DT1 answers by frmDragandDropImage
        cmd = New OleDbCommand("update QuestIds set Attempted=? where QId=?", con)
        cmd.Parameters.AddWithValue("@Attempted", functo_quesanswered(gintqid, strqtype))
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>True when the stored answer of the question holds anything the candidate chose or typed.</summary>
    Private Function functo_quesanswered(ByVal intqid As Integer, ByVal strqtype As String) As Boolean
        Dim strsql As String
        Select Case strqtype
            Case "TL" : strsql = "select count(*) from Testlet_ScAns where Qid=? and AnsSel<>0"
            Case "DT1" : strsql = "select count(*) from DragDropType1 where Qid=? and AnsSel<>'0' and AnsSel<>''"
            Case "DT2" : strsql = "select count(*) from DragNDrop where Qid=? and AnsSel<>0"
            Case "DT3" : strsql = "select count(*) from DragNDrop1 where Qid=? and AnsSel<>''"
            Case "HS" : strsql = "select count(*) from HsIconCoord where QID=?"
            Case "FB1" : strsql = "select count(*) from FillNBlankType1 where QID=? and AnsSel<>'NA' and AnsSel<>''"
            Case Else : strsql = "select count(*) from AnsSelected where QId=?"
        End Select
        Dim cmd As New OleDbCommand(strsql, con)
        cmd.Parameters.AddWithValue("@Qid", intqid)
        Return CInt(cmd.ExecuteScalar()) > 0
    End Function

    Private Function functo_quesvisited(ByVal intqid As Integer) As Boolean
        Dim cmd As New OleDbCommand("select count(*) from Question_status where Qid=? and timetakentoviewques>0", con)
        cmd.Parameters.AddWithValue("@Qid", intqid)
        Return CInt(cmd.ExecuteScalar()) > 0 Or intqid = gintqid
    End Function

    Private Function functo_retqtype(ByVal intqid As Integer) As String
        Dim cmd As New OleDbCommand("select QType from Questions where QId=?", con)
        cmd.Parameters.AddWithValue("@QId", intqid)
        Return CStr(cmd.ExecuteScalar() & "")
    End Function

    ''' <summary>Colours the number buttons: not visited, visited but not attempted (red), attempted (green), marked for review (violet).</summary>
    Private Sub proctofindquesattempted()
        For i As Integer = 0 To UBound(numqusbut)
            If numqusbut(i) Is Nothing Then Continue For
            Dim intqid As Integer = numqusbut(i).Tag
            If checkmarkedforreview(intqid) Then
                numqusbut(i).BackColor = Color.Violet
            ElseIf functo_quesanswered(intqid, functo_retqtype(intqid)) Then
                numqusbut(i).BackColor = Color.LightGreen
            ElseIf functo_quesvisited(intqid) Then
                numqusbut(i).BackColor = Color.FromArgb(255, 106, 106)
            End If
        Next
    End Sub

    ''' <summary>Review and results colours from the grade: correct green, incorrect red, unanswered left plain.</summary>
    Private Sub proctofindquesattemptedforrevmode()
        For i As Integer = 0 To UBound(numqusbut)
            If numqusbut(i) Is Nothing Then Continue For
            Dim cmd As New OleDbCommand("select Attempted,Incorrect from QuestIds where QId=?", con)
            cmd.Parameters.AddWithValue("@QId", CInt(numqusbut(i).Tag))
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            If dr.Read() Then
                Dim blnatt As Boolean = IIf(IsDBNull(dr(0)), False, dr(0))
                Dim blnincor As Boolean = IIf(IsDBNull(dr(1)), False, dr(1))
                If blnatt And Not blnincor Then
                    numqusbut(i).BackColor = Color.LightGreen
                ElseIf blnatt And blnincor Then
                    numqusbut(i).BackColor = Color.FromArgb(255, 106, 106)
                End If
            End If
            dr.Close()
        Next
    End Sub

    ''' <summary>True when every correct DT2 pair holds its own question.</summary>
    Private Function checkansfor_dragdroptype2ques() As Boolean
        Dim blncor As Boolean = True
        Dim cmd As New OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=? and AnsCor=Yes", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            If IsDBNull(dr(1)) OrElse dr(0) <> dr(1) Then blncor = False
        End While
        dr.Close()
        Return blncor
    End Function

    ''' <summary>True when every DT3 slot holds its answer (case ignored, as the grade does).</summary>
    Private Function checkansfor_dragdroptype3ques() As Boolean
        Dim blncor As Boolean = True
        Dim cmd As New OleDbCommand("select Answer,AnsSel from DragNDrop1 where Qid=? and Answer<>'NA'", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            If UCase(dr(0) & "") <> UCase(IIf(IsDBNull(dr(1)), "", dr(1))) Then blncor = False
        End While
        dr.Close()
        Return blncor
    End Function

    ''' <summary>Results mode: the correct pairs go under the caption, as in review mode.</summary>
    Private Sub arrange_dragtypectlsinresmode()
        For intcntrl As Integer = 0 To 11
            If lbldragtype2qusrev(intcntrl) Is Nothing Then Exit For
            If lbldragtype2qusrev(intcntrl).Visible Then
                If intcntrl = 0 Then
                    lbldragtype2qusrev(intcntrl).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                Else
                    lbldragtype2qusrev(intcntrl).Top = lbldragtype2qusrev(intcntrl - 1).Top + lbldragtype2qusrev(intcntrl - 1).Height + 10
                End If
            End If
        Next
        For intcntrl As Integer = 0 To 11
            If lbldragtype2ansrev(intcntrl) Is Nothing Then Exit For
            If lbldragtype2ansrev(intcntrl).Visible Then
                If intcntrl = 0 Then
                    lbldragtype2ansrev(intcntrl).Top = lbldragtype2qusrev(0).Top
                Else
                    lbldragtype2ansrev(intcntrl).Top = lbldragtype2ansrev(intcntrl - 1).Top + lbldragtype2ansrev(intcntrl - 1).Height + 10
                End If
            End If
        Next
    End Sub

    Private Sub checkfordragtype2quslen(ByVal qi As Integer)
        Dim intquslen As Integer = Len(lbldragtype2qus(qi).Text)
        If intquslen > tmpmaxquslen Then
            tmpmaxquslen = intquslen
            mxquswt = lbldragtype2qus(qi).Width
            mxqusht = lbldragtype2qus(qi).Height
        End If
    End Sub

    Private Sub checkfordragtype2anslen(ByVal qj As Integer)
        Dim intanslen As Integer = Len(lbldragtype2ans(qj).Text)
        If intanslen > tmpmaxanslen Then
            tmpmaxanslen = intanslen
            mxanswt = lbldragtype2ans(qj).Width
            mxansht = lbldragtype2ans(qj).Height
        End If
    End Sub

    ''' <summary>The explanation of the question in a label under everything the question panel shows.</summary>
    Private Sub create_labelforexplninrevmode(ByVal strqtype As String)
        Dim strexpln As String = fetchexplnfromquestbl()
        Dim intbottom As Integer = 0
        If lblexplnrev IsNot Nothing Then panelques.Controls.Remove(lblexplnrev)
        For Each ctl As Control In panelques.Controls
            If ctl.Visible And ctl.Bottom > intbottom Then intbottom = ctl.Bottom
        Next
        lblexplnrev = New Label
        lblexplnrev.AutoSize = True
        lblexplnrev.MaximumSize = New Size(panelques.Width - 50, 0)
        lblexplnrev.Font = New Font("Segoe UI", strsize, FontStyle.Regular)
        lblexplnrev.Text = "Explanation: " & IIf(strexpln Is Nothing, "Not available", strexpln)
        lblexplnrev.Left = 17
        lblexplnrev.Top = intbottom + 15
        lblexplnrev.Visible = True
        panelques.Controls.Add(lblexplnrev)
    End Sub

    Private Sub display_quesans_explnforSandM()
        create_labelforexplninrevmode(strQuestType)
    End Sub

    Private Function remove_spantags(ByVal strinput As String) As String
        Dim index, secondindex As Integer
        Dim strspan As String = ""
        index = strinput.IndexOf("<SPAN", StringComparison.OrdinalIgnoreCase)
        If index = -1 Then
            Return strinput
        End If
        secondindex = strinput.IndexOf("""" & ">", index) + 2
        secondindex = secondindex - index
        If secondindex > 0 Then
            If secondindex > index Then
                strspan = strinput.Substring(index, secondindex)
                strinput = strinput.Replace(strspan, "").Replace("</SPAN>", "")
            End If
        End If
        Return strinput
    End Function

    ''' <summary>HT question: the options checked in the page go to AnsSelected.</summary>
    Private Sub save_HTMLtypequsans()
        If webques.Document Is Nothing Then Exit Sub
        Dim hec As HtmlElementCollection = webques.Document.GetElementsByTagName("input")
        If hec Is Nothing Then Exit Sub
        Dim cmd As New OleDbCommand("delete from AnsSelected where QId=?", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        cmd.ExecuteNonQuery()
        For Each element As HtmlElement In hec
            If element.GetAttribute("checked") = "True" Or element.GetAttribute("id") = "on" Then
                cmd = New OleDbCommand("insert into AnsSelected(QId,Answer) values(?,?)", con)
                cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
                cmd.Parameters.AddWithValue("@Answer", CInt(Val(element.GetAttribute("value"))))
                cmd.ExecuteNonQuery()
            End If
        Next
    End Sub

    Private Function functoret_ansidarray() As Integer()
        Dim lst As New List(Of Integer)
        Dim cmd As New OleDbCommand("select AnsId from AnsIds where Qid=? order by [Index]", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            lst.Add(dr(0))
        End While
        dr.Close()
        Return lst.ToArray()
    End Function

    Private Function functo_ansisselected(ByVal intansid As Integer) As Boolean
        Dim cmd As New OleDbCommand("select count(*) from AnsSelected where QId=? and Answer=?", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        cmd.Parameters.AddWithValue("@Answer", intansid)
        Return CInt(cmd.ExecuteScalar()) > 0
    End Function

    ''' <summary>HT options of the plain test view, the saved choices checked.</summary>
    Private Function functoretanstagfordef(ByVal anscount As Integer) As String
        Dim arr() As Integer = functoret_ansidarray()
        Dim strinput As String = IIf(strsubquestype = "M", "checkbox", "radio")
        Dim outstans As String = ""
        For k As Integer = 1 To Math.Min(anscount, arr.Length)
            Dim strchecked As String = IIf(functo_ansisselected(arr(k - 1)), " checked=""checked"" id=""on""", " id=""off""")
            outstans = outstans & "<tr>" & vbCrLf & "<td><input type=""" & strinput & """ name=""ans"" value=""" & arr(k - 1) & """" & strchecked & " onclick = ""get_radio_value()"" /><label><Answer" & k & "></label></td>" & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
        Next
        Return outstans
    End Function

    ''' <summary>HT options in review and results: the correct one green, a wrong choice red.</summary>
    Private Function functoretanstagforprevresmode(ByVal anscount As Integer) As String
        Dim arr() As Integer = functoret_ansidarray()
        Dim outstans As String = ""
        For k As Integer = 1 To Math.Min(anscount, arr.Length)
            Dim strstate As String = "n"
            If checkcorans_ind(arr(k - 1)) Then
                strstate = "ca"
            ElseIf functo_ansisselected(arr(k - 1)) Then
                strstate = "y"
            End If
            outstans = outstans & "<tr>" & vbCrLf & functoretanstagforresmode(k, strstate, arr(k - 1)) & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
        Next
        Return outstans
    End Function

    ''' <summary>The page style rule at the chosen font size (11, the default, is 14px).</summary>
    Private Function functoret_fonttext() As String
        Return "p {font-family:Segoe UI;font-style: normal;font-size: " & (strsize + 3) & "px;}"
    End Function

End Class
