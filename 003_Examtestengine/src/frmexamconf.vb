' Lets the user view and edit the single exam configuration row (Index 1) of AdminConfig through
' the OleDb connection con, which must already be open. On load it hides the start-time controls
' and fills text boxes, check boxes and the online/offline radios from that row. It then rebuilds
' the Exam1..ExamN checked list from the #-joined ExamsEnabled string; the defaults button refills
' the same controls from AdminDef instead. OK validates, recomputes the exam count from the
' question total and writes every control back with one positional UPDATE, so the controls, the
' list and tmplogin are the state shared between load and save. A separate path copies the author
' database to a temporary folder and uploads it by FTP.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net


Public Class frmexamconf

    Dim tval As String
    ''' <summary>
    ''' Set by fetch_admin_logindetails: True when at least one admin_login row has logged = True.
    ''' </summary>
    Dim blnlogin As Boolean
    ' EnableLogin as loaded, written back unchanged: the form has no box for it.
    Dim tmplogin As Boolean

    ''' <summary>
    ''' The form is always built with a string argument; InitializeComponent runs first so the
    ''' designer controls exist before anything else touches them.
    ''' </summary>
    Public Sub New(ByVal tmpval As String)
        InitializeComponent()
        tval = tmpval
    End Sub

    Private Sub butcancel_Click(sender As System.Object, e As System.EventArgs) Handles butcancel.Click
        ' Closing raises frmexamconf_FormClosing, which decides whether the program ends too.
        Me.Close()
    End Sub

    Private Sub frmexamconf_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When the close counts as UserClosing, Application.Exit ends the whole program rather
        ' than just this form; other close reasons only close the form.
        If e.CloseReason = CloseReason.UserClosing Then
            Application.Exit()
        End If
    End Sub

    Private Sub frmexamconf_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Start-time controls are hidden before the saved values load, so they stay hidden unless
        ' a later step shows them.
        proctosetdefvalues()
        disp_adminconf_det()
    End Sub

    ''' <summary>
    ''' The start-time label and picker begin hidden; chkscheduletime_Click is what shows them.
    ''' </summary>
    Private Sub proctosetdefvalues()
        lblstarttime.Visible = False
        dtstarttime.Visible = False
    End Sub


    Private Sub vis_invis_ctls()
    End Sub

    ''' <summary>
    ''' Copies AdminConfig row 1 into the controls. If the table has no such row, the controls keep
    ''' their designer values and ExamsEnabled is treated as empty. Only starttime is guarded
    ''' against DBNull.
    ''' </summary>
    Private Sub disp_adminconf_det()
        Dim cmd As New OleDbCommand("SELECT ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,FinalExam,BookmarkedQues,IncorrectQues,CustomiseExam,Previous,Review,Exams,ExamNum,BookmarkDef,Pausetimerdef,default_user,ExamsEnabled,MinTime,Enablescheduletime,starttime,geolocation,otp,imagecasting,videocasting,examstatus,EnableLogin,viewcatscore FROM AdminConfig where Index = 1 ", con)
        Dim r As OleDbDataReader
        Dim strexams As String = ""
        Dim strexname As String = ""
        ' ExecuteReader needs con to be open already; it fails on a closed connection.
        r = cmd.ExecuteReader
        If r.HasRows Then
            r.Read()
            strexname = r.Item("ExamName")
            ' The stored name may carry # markers; only the part between the first and second # is
            ' shown in the box.
            txtexamname.Text = procto_extractexname(strexname)
            txtnoofexams.Text = r.Item("Exams")
            txtnoofqusperexam.Text = r.Item("NofQues")
            txtpasspercentage.Text = r.Item("PassPercentage")
            txtmaxtime.Text = r.Item("MaxTime")
            txtmaxscore.Text = r.Item("MaxScore")
            ' Held until the reader is closed; display_numberof_exams uses it to decide which
            ' exams start ticked.
            strexams = r.Item("ExamsEnabled")
            txtmintime.Text = r.Item("MinTime")
            ' Each Boolean column maps to its check box as Checked for True and Unchecked
            ' otherwise.
            If r.Item("FinalExam") = True Then
                chkfinalexam.CheckState = CheckState.Checked
            Else
                chkfinalexam.CheckState = CheckState.Unchecked
            End If
            If r.Item("BookmarkedQues") = True Then
                chkbookmarkedques.CheckState = CheckState.Checked
            Else
                chkbookmarkedques.CheckState = CheckState.Unchecked
            End If
            If r.Item("IncorrectQues") = True Then
                chkincorrectques.CheckState = CheckState.Checked
            Else
                chkincorrectques.CheckState = CheckState.Unchecked
            End If
            If r.Item("CustomiseExam") = True Then
                chkcustomiseexam.CheckState = CheckState.Checked
            Else
                chkcustomiseexam.CheckState = CheckState.Unchecked
            End If
            'Setting in enabled modes
            If r.Item("LearnMode") = True Then
                chklearnmode.CheckState = CheckState.Checked
            Else
                chklearnmode.CheckState = CheckState.Unchecked
            End If
            If r.Item("ExamMode") = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If
            'End Enabled modes
            If r.Item("Previous") = True Then
                chkprev.CheckState = CheckState.Checked
            Else
                chkprev.CheckState = CheckState.Unchecked
            End If
            If r.Item("Review") = True Then
                chkreview.CheckState = CheckState.Checked
            Else
                chkreview.CheckState = CheckState.Unchecked
            End If
            If r.Item("BookmarkDef") = True Then
                chkbookmarkallowed.CheckState = CheckState.Checked
            Else
                chkbookmarkallowed.CheckState = CheckState.Unchecked
            End If
            If r.Item("Pausetimerdef") = True Then
                chkpausetimer.CheckState = CheckState.Checked
            Else
                chkpausetimer.CheckState = CheckState.Unchecked
            End If
            If r.Item("default_user") = True Then
                chkdefaultuser.CheckState = CheckState.Checked
            Else
                chkdefaultuser.CheckState = CheckState.Unchecked
            End If

            Dim strtime As String
            ' With scheduling off the start-time controls are hidden; with it on, the stored start
            ' time is passed to proctovis_timecontrols.
            If r.Item("Enablescheduletime") = True Then
                chkscheduletime.Checked = True
                ' A null start time becomes an empty string before it is passed on.
                strtime = IIf(IsDBNull(r.Item("starttime")), "", r.Item("starttime"))
                proctovis_timecontrols(strtime)
            Else
                chkscheduletime.Checked = False
                dtstarttime.Visible = False
                lblstarttime.Visible = False
            End If

            If r.Item("viewcatscore") = True Then
                chkviewcatscore.CheckState = CheckState.Checked
            Else
                chkviewcatscore.CheckState = CheckState.Unchecked
            End If


            ' The five flags are read into typed locals, so the Boolean conversion happens at
            ' these assignments.
            Dim tempvid As Boolean = r.Item("videocasting")
            Dim tempotp As Boolean = r.Item("otp")
            Dim tempgeoloc As Boolean = r.Item("geolocation")
            Dim tempimage As Boolean = r.Item("imagecasting")
            Dim tempexamstatrvmode As Boolean = r.Item("examstatus")
            ' Kept in the field so save_adminconf can write the same EnableLogin value back
            ' unchanged.
            tmplogin = r.Item("EnableLogin")

            If tempvid = True Then
                chkvideocasting.CheckState = CheckState.Checked
            Else
                chkvideocasting.CheckState = CheckState.Unchecked
            End If

            If tempotp = True Then
                chkotp.CheckState = CheckState.Checked
            Else
                chkotp.CheckState = CheckState.Unchecked
            End If

            If tempgeoloc = True Then
                chkgeoloc.CheckState = CheckState.Checked
            Else
                chkgeoloc.CheckState = CheckState.Unchecked
            End If

            If tempimage = True Then
                chkimagecasting.CheckState = CheckState.Checked
            Else
                chkimagecasting.CheckState = CheckState.Unchecked
            End If

            ' examstatus True selects the online radio, False the offline one.
            If tempexamstatrvmode = True Then
                rdoonline.Checked = True
            Else
                rdooffline.Checked = True
            End If

        End If
        ' The list is built after the reader closes and after txtnoofexams is filled, because
        ' display_numberof_exams reads the exam count from that box.
        r.Close()
        display_numberof_exams(strexams)
    End Sub
    Private Sub proctovis_timecontrols(ByVal strtime As String)
    End Sub
    ''' <summary>
    ''' Fills the same controls from the AdminDef defaults row instead of AdminConfig; nothing is
    ''' stored until OK is pressed. The column-to-control mapping mirrors disp_adminconf_det, except
    ''' that most columns carry a Def suffix.
    ''' </summary>
    Private Sub admin_defconfdet()
        Dim cmd As New OleDbCommand("Select ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,FinalExamDef,BookmarkedQuesDef,IncorrectQuesDef,CustomiseExamDef,PreviousDef,ReviewDef,ExamsDef,ExamNum,BookmarkDef,Pausetimerdef,default_user, ExamsEnabled,EnableLogin,MinTime,Enablescheduletime,starttime,geolocation,otp,imagecasting,videocasting,examstatus,viewcatscore FROM AdminDef where Index = 1 ", con)
        Dim str1 As String
        Dim r1 As OleDbDataReader
        Dim intval As Integer = 0
        Dim tmpenname As String = ""
        Dim tmpetype As String
        Dim strexams As String = ""

        r1 = cmd.ExecuteReader
        If r1.HasRows Then
            r1.Read()
            tmpenname = r1.Item("ExamNameDef")
            txtexamname.Text = procto_extractexname(tmpenname)
            txtnoofexams.Text = r1.Item("ExamsDef")
            ' The same ExamsDef value goes both to the text box and to intval.
            intval = r1.Item("ExamsDef")

            txtnoofqusperexam.Text = r1.Item("NofQuesDef")
            txtpasspercentage.Text = r1.Item("PassPercentageDef")
            txtmaxtime.Text = r1.Item("MaxTimeDef")
            txtmaxscore.Text = r1.Item("MaxScoredef")
            txtmintime.Text = r1.Item("MinTime")
            If r1.Item("FinalExamDef") = True Then
                chkfinalexam.CheckState = CheckState.Checked
            Else
                chkfinalexam.CheckState = CheckState.Unchecked
            End If
            If r1.Item("BookmarkedQuesDef") = True Then
                chkbookmarkedques.CheckState = CheckState.Checked
            Else
                chkbookmarkedques.CheckState = CheckState.Unchecked
            End If
            If r1.Item("IncorrectQuesDef") = True Then
                chkincorrectques.CheckState = CheckState.Checked
            Else
                chkincorrectques.CheckState = CheckState.Unchecked
            End If
            If r1.Item("CustomiseExamDef") = True Then
                chkcustomiseexam.CheckState = CheckState.Checked
            Else
                chkcustomiseexam.CheckState = CheckState.Unchecked
            End If
            'Setting in enabled modes
            If r1.Item("LearnModeDef") = True Then
                chklearnmode.CheckState = CheckState.Checked
            Else
                chklearnmode.CheckState = CheckState.Unchecked
            End If
            If r1.Item("ExamModeDef") = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If
            If r1.Item("ExamModeDef") = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If
            'end
            If r1.Item("PreviousDef") = True Then
                chkprev.CheckState = CheckState.Checked
            Else
                chkprev.CheckState = CheckState.Unchecked
            End If

            If r1.Item("ReviewDef") = True Then
                chkreview.CheckState = CheckState.Checked
            Else
                chkreview.CheckState = CheckState.Unchecked
            End If
            If r1.Item("BookmarkDef") = True Then
                chkbookmarkallowed.CheckState = CheckState.Checked
            Else
                chkbookmarkallowed.CheckState = CheckState.Unchecked
            End If
            If r1.Item("Pausetimerdef") = True Then
                chkpausetimer.CheckState = CheckState.Checked
            Else
                chkpausetimer.CheckState = CheckState.Unchecked
            End If
            If r1.Item("default_user") = True Then
                chkdefaultuser.CheckState = CheckState.Checked
            Else
                chkdefaultuser.CheckState = CheckState.Unchecked
            End If

            strexams = r1.Item("ExamsEnabled")

            Dim strtime As String
            If r1.Item("Enablescheduletime") = True Then
                chkscheduletime.Checked = True
                strtime = IIf(IsDBNull(r1.Item("starttime")), "", r1.Item("starttime"))
                proctovis_timecontrols(strtime)
            Else
                chkscheduletime.Checked = False
                dtstarttime.Visible = False
                lblstarttime.Visible = False
            End If

            If r1.Item("viewcatscore") = True Then
                chkviewcatscore.CheckState = CheckState.Checked
            Else
                chkviewcatscore.CheckState = CheckState.Unchecked
            End If


            Dim tempvid As Boolean = r1.Item("videocasting")
            Dim tempotp As Boolean = r1.Item("otp")
            Dim tempgeoloc As Boolean = r1.Item("geolocation")
            Dim tempimage As Boolean = r1.Item("imagecasting")
            Dim tempexamstatrvmode As Boolean = r1.Item("examstatus")
            ' tmplogin now holds the default row's EnableLogin, so a following save writes that
            ' value into AdminConfig.
            tmplogin = r1.Item("EnableLogin")

            If tempvid = True Then
                chkvideocasting.CheckState = CheckState.Checked
            Else
                chkvideocasting.CheckState = CheckState.Unchecked
            End If

            If tempotp = True Then
                chkotp.CheckState = CheckState.Checked
            Else
                chkotp.CheckState = CheckState.Unchecked
            End If

            If tempgeoloc = True Then
                chkgeoloc.CheckState = CheckState.Checked
            Else
                chkgeoloc.CheckState = CheckState.Unchecked
            End If

            If tempimage = True Then
                chkimagecasting.CheckState = CheckState.Checked
            Else
                chkimagecasting.CheckState = CheckState.Unchecked
            End If

            If tempexamstatrvmode = True Then
                rdoonline.Checked = True
            Else
                rdooffline.Checked = True
            End If

        End If
        r1.Close()
        ' ExamsEnabled here comes from AdminDef, so the list ticks follow the defaults.
        display_numberof_exams(strexams)

    End Sub

    Private Sub butshowdef_Click(sender As System.Object, e As System.EventArgs) Handles butshowdef.Click
        admin_defconfdet()
    End Sub

    ''' <summary>
    ''' Order matters: validation first, then the exam count is recomputed from the question total,
    ''' so the saved Exams value is the derived one rather than what was typed. The form closes only
    ''' after the update has run.
    ''' </summary>
    Private Sub butok_Click(sender As System.Object, e As System.EventArgs) Handles butok.Click
        If validate_data() = False Then Exit Sub
        validate_noofquesperexam()
        save_adminconf()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works out how many whole exams the question bank fills at the typed questions-per-exam size
    ''' and writes that number to txtnoofexams. The first checks repeat those in validate_data, so
    ''' the LostFocus path shows the same messages.
    ''' </summary>
    Private Sub validate_noofquesperexam()
        Dim cmd2 As OleDbCommand
        Dim r2 As OleDbDataReader
        Dim shtnumexams, shtexnum, shtpassper, shtques, shtnumexΑams, shtquesexams As Int16
        Dim intquestot, intnumexams As Integer
        Dim shtlearnmode, shtexmode As Int16

        ' This total is used for the upper-bound check; the same count is queried again below into
        ' shtques.
        intquestot = functionto_rettotalques()

        If txtnoofqusperexam.Text = "" Then
            MsgBox("Please Enter the questions per exams", MsgBoxStyle.Information, "Exam Questions")
            txtnoofqusperexam.Focus()
            Exit Sub
        End If
        If Val(txtnoofqusperexam.Text) = 0 Then
            MsgBox("Number Of questions per exams cannot be zero", MsgBoxStyle.Information, "Exam Questions")
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
            Exit Sub
        End If
        If Val(txtnoofqusperexam.Text) > intquestot Then
            MsgBox("Number of questions per exam cannot be greater than total question", MsgBoxStyle.Information, "Exam Questions")
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
            Exit Sub
        End If

        cmd2 = New OleDbCommand("select count(*) from questions", con)
        r2 = cmd2.ExecuteReader
        r2.Read()
        shtques = r2.Item(0)
        r2.Close()
        ' This reader stays open through the division and is closed at the end; only NofQuesDef is
        ' taken from it.
        cmd2 = New OleDbCommand("select ExamsDef,NofQuesDef from AdminDef", con)
        r2 = cmd2.ExecuteReader
        r2.Read()
        intnumexams = r2.Item(1)
        shtexnum = CType(txtnoofqusperexam.Text, Int16)

        Try
            ' Here / is floating division and the assignment to Int16 rounds to the nearest value,
            ' ties to even, so the quotient can round up. Example: 35 questions at 10 per exam
            ' gives 3.5, which rounds to 4; 4 × 10 = 40 exceeds 35, so the next step drops it to
            ' 3. For 50 at 15 the quotient 3.33 rounds to 3, 45 fits, and 3 stays.
            shtnumexams = shtques / CType(txtnoofqusperexam.Text, Int16)
            If (shtnumexams * shtexnum) > shtques Then
                shtnumexams -= 1
            End If
            txtnoofexams.Text = shtnumexams
        Catch ex As Exception

        End Try

        r2.Close()
    End Sub


    ''' <summary>
    ''' Reads every control and writes them all to AdminConfig row 1 in one UPDATE. The exam name,
    ''' start time and schedule flag are not in the SET list, so their stored values are left as
    ''' they are.
    ''' </summary>
    Private Sub save_adminconf()
        Dim learnmode, exammode, prev, rev, bok, pause, deusr, geoloc, ptoi As Boolean
        Dim tmpexams As String
        Dim otp As Boolean
        Dim imagecasting As Boolean, videocasting As Boolean
        Dim cmd As OleDbCommand
        Dim tmpstatus As String = ""
        Dim onlinemode As Boolean
        Dim fnlexam, bkques, incorrques, cusexam As Boolean
        Dim viewcatscore As Boolean

        ' Each check box becomes a Boolean; an Indeterminate state counts as False.
        learnmode = IIf(chklearnmode.CheckState = CheckState.Checked, True, False)
        exammode = IIf(chkexammode.CheckState = CheckState.Checked, True, False)
        prev = IIf(chkprev.CheckState = CheckState.Checked, True, False)
        rev = IIf(chkreview.CheckState = CheckState.Checked, True, False)
        bok = IIf(chkbookmarkallowed.CheckState = CheckState.Checked, True, False)
        pause = IIf(chkpausetimer.CheckState = CheckState.Checked, True, False)
        deusr = IIf(chkdefaultuser.CheckState = CheckState.Checked, True, False)
        fnlexam = IIf(chkfinalexam.CheckState = CheckState.Checked, True, False)
        bkques = IIf(chkbookmarkedques.CheckState = CheckState.Checked, True, False)
        incorrques = IIf(chkincorrectques.CheckState = CheckState.Checked, True, False)
        cusexam = IIf(chkcustomiseexam.CheckState = CheckState.Checked, True, False)
        videocasting = IIf(chkvideocasting.CheckState = CheckState.Checked, True, False)
        imagecasting = IIf(chkimagecasting.CheckState = CheckState.Checked, True, False)
        otp = IIf(chkotp.CheckState = CheckState.Checked, True, False)
        geoloc = IIf(chkgeoloc.CheckState = CheckState.Checked, True, False)
        ' Assigning 0 or 1 to the Boolean stores False or True; with neither radio checked the
        ' value stays False.
        If rdooffline.Checked = True Then
            onlinemode = 0
        ElseIf rdoonline.Checked = True Then
            onlinemode = 1
        End If
        viewcatscore = IIf(chkviewcatscore.CheckState = CheckState.Checked, True, False)

        ' With no exams ticked the result is empty and is stored as the marker UA; the load path
        ' treats UA like empty, so every exam then shows unticked.
        tmpexams = fetch_examnum_enabled()
        If tmpexams = "" Then
            tmpexams = "UA"
        End If

        ' OleDb binds ? placeholders by position, not by name, so the array below must list its 25
        ' values in exactly the order of the SET columns. Adding or moving a column means changing
        ' both together.
        cmd = New OleDbCommand("UPDATE AdminConfig SET NofQues=?, Passpercentage=?, MaxScore=?, MaxTime=?,FinalExam=?, BookmarkedQues=?,IncorrectQues=?, CustomiseExam=?,Exams=?,LearnMode=?, ExamMode=?, Previous=?, Review=?,BookmarkDef=?,Pausetimerdef=?, default_user=?,ExamsEnabled=?,MinTime=?,geolocation=?,otp=?,imagecasting=?,videocasting=?,examstatus=?,EnableLogin=?,viewcatscore=? where [Index]=1 ", con)
        ' Val turns each text box into a Double and gives 0 for text that does not start with a
        ' number.
        For Each pval As Object In New Object() {Val(txtnoofqusperexam.Text), Val(txtpasspercentage.Text), Val(txtmaxscore.Text), Val(txtmaxtime.Text), fnlexam, bkques, incorrques, cusexam, Val(txtnoofexams.Text), learnmode, exammode, prev, rev, bok, pause, deusr, tmpexams, Val(txtmintime.Text), geoloc, otp, imagecasting, videocasting, onlinemode, tmplogin, viewcatscore}
            cmd.Parameters.AddWithValue("?", pval)
        Next
        cmd.ExecuteNonQuery()
        MsgBox("Configuration Updated Successfully", MsgBoxStyle.OkOnly, "Update")
    End Sub
    ''' <summary>
    ''' Turns the ticked list items into the ExamsEnabled string. Each item is named Exam plus a
    ''' number, the number is taken from character 5 on, and the numbers are joined with #. Example:
    ''' with Exam1, Exam3 and Exam10 ticked the loop builds 1#3#10#, and the final step trims it to
    ''' 1#3#10.
    ''' </summary>
    Private Function fetch_examnum_enabled() As String
        Dim cntr As Integer
        Dim tmpexname As String
        Dim tmpenexam As String = ""
        Dim tmpexamnum As String = ""
        Dim intexnum As Integer
        For cntr = 0 To chknumexams.Items.Count - 1
            Dim bst As CheckState = chknumexams.GetItemCheckState(cntr)
            If bst = CheckState.Checked Then
                tmpexname = chknumexams.Items.Item(cntr)
                If tmpexname <> "" Then
                    ' The text after "Exam" is the exam number, so Exam10 gives 10.
                    tmpexamnum = Microsoft.VisualBasic.Mid(tmpexname, 5)
                End If
                ' CType throws if the suffix is not a whole number, so item text must keep the
                ' ExamN form built by the list-filling methods.
                intexnum = CType(tmpexamnum, Integer)
                tmpenexam = tmpenexam & intexnum & "#"
            Else
            End If
        Next
        ' Drops the trailing # left by the loop; an empty result means nothing was ticked.
        If tmpenexam <> "" Then
            tmpenexam = Microsoft.VisualBasic.Left(tmpenexam, Len(tmpenexam) - 1)
        End If
        Return tmpenexam
    End Function
    ''' <summary>
    ''' Counts every row in questions. The count is narrowed to Int16, so a total above 32767 makes
    ''' the conversion throw.
    ''' </summary>
    Private Function functionto_rettotalques() As Int16
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select count(*) from questions", con)
        Dim reader As OleDbDataReader
        reader = cmd.ExecuteReader
        reader.Read()
        Dim shtquestot As Int16 = reader.Item(0)
        reader.Close()
        Return shtquestot
    End Function
    ''' <summary>
    ''' Checks the text boxes in a fixed order and stops at the first failure with a message,
    ''' returning False. A True result means every check passed.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim cmd As OleDbCommand
        Dim intques, intnumexams, intexnum, intexam As Integer
        Dim r As OleDbDataReader
        Dim shtnumexams, shtpassper As Int16


        intques = functionto_rettotalques()


        ' ExamsDef is kept for the exam-count check below, so r is closed before any check can leave.
        cmd = New OleDbCommand("select ExamsDef,NofQuesDef from AdminDef", con)
        r = cmd.ExecuteReader
        r.Read()
        intnumexams = CShort(r.Item(1))
        intexam = r.Item(0)
        r.Close()

        ' The result is taken as valid until one of the checks below clears it.
        validate_data = True

        If txtexamname.Text = "" Then
            MsgBox("Please enter a exam name", MsgBoxStyle.Information, "Exam Name")
            validate_data = False
            Exit Function
        End If

        If txtnoofqusperexam.Text = "" Then
            MsgBox("Please Enter the questions per exams", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Focus()
            Exit Function
        End If
        If Val(txtnoofqusperexam.Text) = 0 Then
            MsgBox("Number of questions per exams cannot be zero", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
            Exit Function
        End If
        ' The per-exam size is capped by the question total: with 40 questions, 41 is rejected and
        ' 40 passes.
        If Val(txtnoofqusperexam.Text) > intques Then
            MsgBox("Number of questions per exam cannot be greater than total question", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Focus()
            Exit Function
        End If

        If txtnoofexams.Text = "" Then
            MsgBox("Please Enter the Number of Exams", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            Exit Function
        End If

        If Val(txtnoofexams.Text) = 0 Then
            MsgBox("Number of Exams cannot be zero", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            Exit Function
        End If

        ' With And, only a count that is both below ExamsDef and above 10 is rejected. For
        ' example, with ExamsDef 20 the value 15 is rejected, while 5 and 25 pass.
        If Val(txtnoofexams.Text) < intexam And Val(txtnoofexams.Text) > 10 Then
            MsgBox("Number of exams should be less than the default number of exams", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
            Exit Function
        End If

        If txtpasspercentage.Text = "" Then
            MsgBox("Please Enter the Pass score", MsgBoxStyle.Information, "Pass Score")
            validate_data = False
            txtpasspercentage.Focus()
            Exit Function
        End If

        ' Together with the zero check that follows, the accepted pass percentage is 1 to 100.
        If Val(txtpasspercentage.Text) > 100 Then
            MsgBox("Pass Percentage should be Less than or Equal to 100", MsgBoxStyle.Information, "Pass Percentage")
            validate_data = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
            Exit Function
        End If
        If Val(txtpasspercentage.Text) = 0 Then
            MsgBox("Pass Percentage cannot be zero", MsgBoxStyle.Information, "Pass Percentage")
            validate_data = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
            Exit Function

        End If


        If txtmaxscore.Text = "" Then
            MsgBox("Please Enter the Maximum score", MsgBoxStyle.Information, "Maximim Score")
            validate_data = False
            txtmaxscore.Focus()
            Exit Function
        End If


        If Val(txtmaxscore.Text) = 0 Then
            MsgBox("Maximum score cannot be zero", MsgBoxStyle.Information, "Maximim Score")
            txtmaxscore.Text = ""
            validate_data = False
            txtmaxscore.Focus()
            Exit Function
        End If
        ' The accepted maximum score is 1 to 1000.
        If Val(txtmaxscore.Text) > 1000 Then
            MsgBox("Maximum score cannot be greater than 1000", MsgBoxStyle.Information, "Maximim Score")
            validate_data = False
            txtmaxscore.Text = ""
            txtmaxscore.Focus()
            Exit Function
        End If
        If txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Focus()
            Exit Function
        End If
        ' The accepted maximum time is 1 to 999 minutes, counting the zero-or-less check below.
        If Val(txtmaxtime.Text) > 999 Then
            'More than 999 maxtime
            MsgBox("Please Specify the Time Less than 1000 Minutes", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
            Exit Function
        End If

        ' Comparing the text with 0 converts it to a number, so a value of 0 fails here.
        If txtmaxtime.Text <= 0 Then
            MsgBox("Maximum time cannot be less than or equal to zero", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
            Exit Function
        End If

        If txtmintime.Text = "" Then
            MsgBox("Please Enter the forced exam time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmintime.Focus()
            Exit Function
        End If

        ' The text-box operand is converted to a number, so this comparison is numeric. A minimum
        ' of 30 with a maximum of 120 passes, 130 with 120 fails, and equal values pass.
        If Val(txtmintime.Text) > txtmaxtime.Text Then
            MsgBox("Please Specify the Time Less than or equal to maximum time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmintime.Text = ""
            txtmintime.Focus()
            Exit Function
        End If

        ' The forced time may be zero; only negative values fail.
        If txtmintime.Text < 0 Then
            MsgBox("Forced exam time cannot be less than zero", MsgBoxStyle.Information, "Forced Exam Time")
            validate_data = False
            txtmintime.Text = ""
            txtmintime.Focus()
            Exit Function
        End If

        ' Reached only when every check passed, so the function returns the True set earlier.
        r.Close()


    End Function

    ''' <summary>
    ''' Drops any keystroke that is neither a digit nor a control key such as Backspace and explains
    ''' why. Only typed characters go through this filter.
    ''' </summary>
    Private Sub txtnoofqusperexam_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofqusperexam.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, Title:="Invalid digit")
        Else
        End If
    End Sub


    ''' <summary>
    ''' Same digit-only key filter, applied to the pass percentage box.
    ''' </summary>
    Private Sub txtpasspercentage_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtpasspercentage.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, Title:="Invalid digit")
        Else
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only key filter, applied to the maximum time box.
    ''' </summary>
    Private Sub txtmaxtime_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxtime.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, Title:="Invalid digit")
        Else
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only key filter, applied to the maximum score box.
    ''' </summary>
    Private Sub txtmaxscore_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxscore.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, Title:="Invalid digit")
        Else
        End If
    End Sub



    ''' <summary>
    ''' Rebuilds the checked list as Exam1..ExamN, with N taken from txtnoofexams, and ticks the
    ''' numbers found in strexams. CType throws if the box is empty or not a number, and an N of 0
    ''' or less leaves the list empty.
    ''' </summary>
    Private Sub display_numberof_exams(ByVal strexams As String)
        Dim i As Integer
        Dim tmpstr As String
        Dim st As String = txtnoofexams.Text
        Dim no As Integer = CType(st, Integer)
        Dim exnam As String

        Dim exnum As Integer = 0
        chknumexams.Items.Clear()
        ' For a single exam i is still 0, so item 0 is ticked whenever strexams holds anything
        ' other than empty or UA, whatever number it names.
        If no = 1 Then
            exnam = "Exam1"
            chknumexams.Items.Add(exnam)
            If strexams <> "" And strexams <> "UA" Then
                chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Checked)
            Else
                chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Unchecked)
            End If

        ElseIf no > 1 Then
            For i = 0 To no - 1
                exnam = "Exam" & i + 1
                exnum = i + 1
                chknumexams.Items.Add(exnam)
                ' Example: strexams 1#3 with N = 4 ticks Exam1 and Exam3 and leaves Exam2 and
                ' Exam4 unticked.
                If check_exams_exists(strexams, exnum) Then
                    chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Checked)
                Else
                    chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Unchecked)
                End If

            Next
        End If
    End Sub
    ''' <summary>
    ''' Always shows a single ticked Exam1, because i is 0 here; the value of intnumexams does not
    ''' change the result.
    ''' </summary>
    Private Sub display_defnumberof_exams(ByVal intnumexams As Integer)
        Dim i As Integer
        Dim tmpstr As String
        Dim exnam As String
        chknumexams.Items.Clear()
        exnam = "Exam" & i + 1
        chknumexams.Items.Add(exnam)
        chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Checked)
    End Sub
    ''' <summary>
    ''' Tells whether exam number intexnum appears in a #-joined list. With several parts each part
    ''' is compared with the number, so 1#3#10 matches 3 but not 2. A single part is converted and
    ''' compared unless it is empty or the UA marker, which match nothing.
    ''' </summary>
    Private Function check_exams_exists(ByVal strexams As String, ByVal intexnum As Integer) As Boolean
        Dim strtmp() As String
        Dim tmppos As Integer
        Dim intexam As Integer
        strtmp = Split(strexams, "#")
        check_exams_exists = False
        If UBound(strtmp) > 0 Then
            For tmppos = 0 To UBound(strtmp)
                ' The string part and the Integer are compared as numbers, so a part such as 03
                ' also matches 3.
                If strtmp(tmppos) = intexnum Then
                    check_exams_exists = True
                    Exit For
                End If
            Next
        Else
            If strexams <> "" And strexams <> "UA" Then
                intexam = CType(strexams, Integer)
                If intexam = intexnum Then
                    check_exams_exists = True
                Else
                End If
            Else

            End If

        End If

    End Function

    ''' <summary>
    ''' Leaving the box recomputes the exam count and then rebuilds the list with every exam ticked,
    ''' which discards any earlier unticking.
    ''' </summary>
    Private Sub txtnoofqusperexam_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnoofqusperexam.LostFocus
        Dim shtexnum, shtpassper As Int16
        Dim shtques As Int16


        validate_noofquesperexam()
        update_numofexams_listbox()
    End Sub
    ''' <summary>
    ''' Works like display_numberof_exams but ticks every item; it throws if txtnoofexams is empty
    ''' or not a number.
    ''' </summary>
    Private Sub update_numofexams_listbox()
        Dim tmpstr As String
        Dim txt As String = txtnoofexams.Text
        Dim no As Integer = CType(txt, Integer)
        Dim exnam As String = ""
        Dim i As Integer
        chknumexams.Items.Clear()
        If no = 1 Then
            exnam = "Exam1"
            chknumexams.Items.Add(exnam)
            chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Checked)
        ElseIf no > 1 Then
            For i = 0 To no - 1
                exnam = "Exam" & i + 1
                chknumexams.Items.Add(exnam)
                chknumexams.SetItemCheckState(i, Windows.Forms.CheckState.Checked)
            Next
        End If
    End Sub
    Private Sub procto_exportdb()
        'Uploads the db to the webserver.
        upload_filetoserver()
    End Sub
    ''' <summary>
    ''' Sets blnlogin from whether admin_login has any row with logged = True; only the presence of
    ''' such a row matters, not its contents.
    ''' </summary>
    Private Sub fetch_admin_logindetails()
        Dim cmd As OleDbCommand
        Dim r As OleDbDataReader

        cmd = New OleDbCommand("select * from admin_login where logged =True", con)
        r = cmd.ExecuteReader
        If r.HasRows Then
            r.Read()
            blnlogin = True
        Else
            blnlogin = False
        End If
        r.Close()
    End Sub

    ''' <summary>
    ''' The steps run in order: copy the database next to the program into a temporary local folder,
    ''' make sure the two remote folders exist (parent first), upload the copy's bytes over FTP with
    ''' SSL, then delete the temporary folder. The whole file is read into memory before it is sent.
    ''' </summary>
    Private Sub upload_filetoserver()
        'This function uploads the author_db file to the webserver
        Cursor = Cursors.WaitCursor
        Dim appdir, readdir As String
        appdir = App_path() & "\author_db.mdb"
        Dim srcpath As String = appdir
        Dim tmdestpath As String = "c:\results\"
        Dim destpath As String = "c:\results\author_db.mdb"
        Dim strtmpfile As String
        ' Copies the single file into the temporary folder, creating that folder if needed; the
        ' upload reads the copy, not the original.
        CopyDirectory(srcpath, tmdestpath)
        strtmpfile = "author_db.mdb"
        ' The parent folder is created before the child, since the child path sits under it. The
        ' results are not checked, so a folder that already exists does not stop the upload.
        FtpFolderCreate("Adminconf", "uploader@mail.example", "<FTP_PASSWORD>")
        FtpFolderCreate1("ExamSim", "uploader@mail.example", "<FTP_PASSWORD>")
        Dim studentListFTP As FtpWebRequest = CType(FtpWebRequest.Create("ftp://ftp.example/Adminconf/ExamSim/" & strtmpfile), FtpWebRequest)
        studentListFTP.Credentials = New NetworkCredential("uploader@mail.example", "<FTP_PASSWORD>")
        studentListFTP.EnableSsl = True
        studentListFTP.Method = WebRequestMethods.Ftp.UploadFile
        ' Reads the copied file from the temporary folder, which is the one CopyDirectory just
        ' filled.
        Dim byteBuffer As Byte() = System.IO.File.ReadAllBytes(destpath)
        Dim ftpStream As Stream = studentListFTP.GetRequestStream
        ' Writing the bytes and then closing the request stream is what sends the file.
        ftpStream.Write(byteBuffer, 0, byteBuffer.Length)
        ftpStream.Close()
        ftpStream.Dispose()
        ' Removes the whole temporary folder and everything in it, not only the copied file.
        procto_delete_folder(tmdestpath)
        MsgBox("Files uploaded")
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Deletes recursively, and does nothing if the folder does not exist.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)
        Dim dir As New IO.DirectoryInfo(strfoldername)
        If dir.Exists Then
            dir.Delete(True)
        End If
    End Sub
    ''' <summary>
    ''' Copies one file, sourcePath, into destPath under its own name. destPath is created when
    ''' absent, and an existing file of that name is overwritten.
    ''' </summary>
    Private Shared Sub CopyDirectory(ByVal sourcePath As String, ByVal destPath As String)
        'Copy files into copy folder
        If Not Directory.Exists(destPath) Then
            Directory.CreateDirectory(destPath)
        End If

        Dim fi As FileInfo = New FileInfo(sourcePath)
        fi.CopyTo(Path.Combine(destPath, fi.Name), True)


    End Sub

    ''' <summary>
    ''' Creates folder_name under the Adminconf folder. Returns False only when the server answers
    ''' with the file-unavailable status; success and any other WebException both give True, and
    ''' other exception types propagate.
    ''' </summary>
    Private Function FtpFolderCreate1(ByVal folder_name As String, ByVal username As String, ByVal password As String) As Boolean

        Dim fileUploadRequest As FtpWebRequest = WebRequest.Create("ftp://ftp.example/Adminconf/" + folder_name)
        fileUploadRequest.Credentials = New NetworkCredential(username, password)
        fileUploadRequest.EnableSsl = True
        fileUploadRequest.Method = WebRequestMethods.Ftp.MakeDirectory
        Try
            Using resp As FtpWebResponse = CType(fileUploadRequest.GetResponse(), FtpWebResponse)
            End Using
        Catch ex As WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                'Does not exist
                Return False
            End If
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Same as FtpFolderCreate1, but creates folder_name at the server root.
    ''' </summary>
    Private Function FtpFolderCreate(ByVal folder_name As String, ByVal username As String, ByVal password As String) As Boolean

        Dim fileUploadRequest As FtpWebRequest = WebRequest.Create("ftp://ftp.example/" + folder_name)
        fileUploadRequest.Credentials = New NetworkCredential(username, password)
        fileUploadRequest.EnableSsl = True
        fileUploadRequest.Method = WebRequestMethods.Ftp.MakeDirectory
        Try
            Using resp As FtpWebResponse = CType(fileUploadRequest.GetResponse(), FtpWebResponse)
            End Using
        Catch ex As WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                'Does not exist
                Return False
            End If
        End Try
        Return True

    End Function

    Private Sub txtmintime_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtmintime.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, Title:="Invalid digit")
        End If
    End Sub
    ''' <summary>
    ''' Example: #Math# splits into an empty part, Math and another empty part, so Math is returned;
    ''' a name with no # comes back unchanged.
    ''' </summary>
    Private Function procto_extractexname(ByVal strtmpexname As String) As String
        'This function removes the word #Endorrsement# and returns just exname
        Dim strtmp() As String
        Dim tmppos As Integer
        procto_extractexname = ""

        strtmp = Split(strtmpexname, "#")
        If UBound(strtmp) > 0 Then
            Return strtmp(1)
        Else
            Return strtmpexname
        End If


    End Function

    ''' <summary>
    ''' Shows the start-time label and picker only while scheduling is ticked.
    ''' </summary>
    Private Sub chkscheduletime_Click(sender As System.Object, e As System.EventArgs) Handles chkscheduletime.Click
        If chkscheduletime.Checked = True Then
            lblstarttime.Visible = True
            dtstarttime.Visible = True
        ElseIf chkscheduletime.Checked = False Then
            lblstarttime.Visible = False
            dtstarttime.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Opens the help page by handing its address to the xdg-open launcher through Process.Start.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        Process.Start("xdg-open", "https://docs.example/Help/engine-exam-config.html")
    End Sub

End Class
