Imports System.IO
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

''' <summary>
''' The paper exam, opened by frmcandlogin once the candidate may start. It shows the question paper
''' (the Questions of the exam database) one question at a time and counts down the exam time of
''' exampaperconf.xml; the candidate writes the answers on paper. Finish is allowed after the minimum
''' time; at the end of the time the exam closes by itself. The exam session is registered with the
''' server at the start (with the location taken at login). At the end the attempt goes to the server's results
''' (op 6) as "Pending", under the answer-sheet file name that the examiner's correction uploads and scores, and
''' the candidate is logged out.
''' </summary>
Public Class frmstartexam
    Dim strquestions() As String 'question texts, in QId order
    Dim intcurques As Integer
    Dim intmaxtime As Integer 'minutes
    Dim intmintime As Integer 'minutes
    Dim intsecleft As Integer
    Dim blnfinished As Boolean

    Private Sub frmstartexam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim strexname As String = functo_ret_examname()
        lblexamname.Text = Replace(strexname, "#", " - ")
        lblcandname.Text = "Candidate: " & gstrcname
        procto_readexamtime()
        procto_readquestions()
        intcurques = 0
        display_question()
        'register the exam session; the location taken at login goes with it
        gstruservidfoldename = Replace(Replace(Replace(gstremailid, ".", ""), "@", ""), "-", "") & "_" & Date.Now.ToString("ddMMyyyyHHmmss")
        save_candexamdetails_toserver()
        Dim strstatus As String = ""
        If gblngeoloc = True Then
            strstatus = "Location: " & If(gstrlat = "NA" Or gstrlat = "", "not available", gstrlat & ", " & gstrlong) & "   "
        End If
        If gblnimgcast = True Then
            gblncameraacc = check_webcamera_ison()
            strstatus = strstatus & If(gblncameraacc, "Image casting: on", "Image casting: the webcam sends no picture")
        End If
        lblstatus.Text = "Write your answers on the answer sheet. " & IIf(intmintime > 0, "You can finish after " & intmintime & " min.", "") & vbCrLf & strstatus
        intsecleft = intmaxtime * 60
        show_timeleft()
        tmrexamtime.Start()
    End Sub

    'exam time (maxtime) and forced time (mintime) in minutes, from exampaperconf.xml, else AdminConfig
    Private Sub procto_readexamtime()
        Dim dsconf As New DataSet
        intmaxtime = 0
        intmintime = 0
        If File.Exists(App_path() & "\exampaperconf.xml") Then
            dsconf.ReadXml(App_path() & "\exampaperconf.xml")
            For Each dr As DataRow In dsconf.Tables(0).Rows
                If dsconf.Tables(0).Columns.Contains("maxtime") AndAlso Not IsDBNull(dr("maxtime")) Then intmaxtime = Val(dr("maxtime"))
                If dsconf.Tables(0).Columns.Contains("mintime") AndAlso Not IsDBNull(dr("mintime")) Then intmintime = Val(dr("mintime"))
            Next
        End If
        If intmaxtime = 0 Then
            Dim cmd As New OleDbCommand("select MaxTime from AdminConfig", con)
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            If dr.Read() AndAlso Not IsDBNull(dr(0)) Then intmaxtime = CInt(dr(0))
            dr.Close()
        End If
    End Sub

    Private Sub procto_readquestions()
        Dim cmd As New OleDbCommand("select * from Questions order by QId", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim strtext, strexhibit As String
        strquestions = New String(-1) {}
        While dr.Read()
            strtext = CStr(IIf(IsDBNull(dr("QName")), "", dr("QName")))
            If CStr(IIf(IsDBNull(dr("QType")), "", dr("QType"))) = "HT" Then
                'HTML question: its text without the tags
                strtext = Net.WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(strtext, "<(br|/p|/div|/li)[^>]*>", vbCrLf, RegexOptions.IgnoreCase), "<[^>]+>", ""))
            End If
            strexhibit = Split(CStr(IIf(IsDBNull(dr("ExhibitPath")), "", dr("ExhibitPath"))), "#")(0)
            If strexhibit <> "" AndAlso strexhibit <> "NA" Then 'NA: no exhibit, as exported packages write it
                strtext = strtext & vbCrLf & vbCrLf & "Attached file: " & strexhibit
            End If
            ReDim Preserve strquestions(strquestions.Length)
            strquestions(strquestions.Length - 1) = strtext.Trim()
        End While
        dr.Close()
    End Sub

    Private Sub display_question()
        If strquestions.Length = 0 Then
            lblquesno.Text = "No questions"
            rtxtquestion.Text = ""
        Else
            lblquesno.Text = "Question " & (intcurques + 1) & " of " & strquestions.Length
            rtxtquestion.Text = strquestions(intcurques)
        End If
        butprevious.Enabled = intcurques > 0
        butnext.Enabled = intcurques < strquestions.Length - 1
    End Sub

    Private Sub butprevious_Click(sender As Object, e As EventArgs) Handles butprevious.Click
        intcurques = intcurques - 1
        display_question()
    End Sub

    Private Sub butnext_Click(sender As Object, e As EventArgs) Handles butnext.Click
        intcurques = intcurques + 1
        display_question()
    End Sub

    Private Sub show_timeleft()
        lbltime.Text = (intsecleft \ 3600).ToString("00") & ":" & ((intsecleft Mod 3600) \ 60).ToString("00") & ":" & (intsecleft Mod 60).ToString("00")
    End Sub

    Private Sub tmrexamtime_Tick(sender As Object, e As EventArgs) Handles tmrexamtime.Tick
        intsecleft = intsecleft - 1
        If intsecleft <= 0 Then
            intsecleft = 0
            show_timeleft()
            procto_endexam("The exam time is over. Hand in your answer sheet to the supervisor.")
        Else
            show_timeleft()
        End If
    End Sub

    Private Sub butfinish_Click(sender As Object, e As EventArgs) Handles butfinish.Click
        If intmaxtime * 60 - intsecleft < intmintime * 60 Then
            MsgBox("You can finish the exam only after " & intmintime & " minutes.", vbOKOnly + vbInformation, "Finish exam")
            Exit Sub
        End If
        If MsgBox("Do you want to finish the exam?", vbYesNo + vbQuestion, "Finish exam") = vbYes Then
            procto_endexam("Your exam is over. Hand in your answer sheet to the supervisor.")
        End If
    End Sub

    Private Sub procto_endexam(strmessage As String)
        tmrexamtime.Stop()
        blnfinished = True
        save_examrecord_toserver()
        MsgBox(strmessage, vbOKOnly + vbInformation, "Exam over")
        update_candidate_loggedout()
        Application.Exit()
    End Sub

    'the attempt, as the result list holds it; score and result come with the examiner's correction
    Private Sub save_examrecord_toserver()
        Dim strexamname As String = functo_ret_examname()
        Dim strsubtest As String = "NA"
        Dim arrname() As String = Split(strexamname, "#")
        If UBound(arrname) > 0 Then
            strexamname = arrname(0)
            strsubtest = arrname(1)
        End If
        Dim intmaxscore As Integer = 0
        Dim intpassperc As Integer = 0
        Dim strexamnum As String = ""
        Dim cmd As New OleDbCommand("select MaxScore, PassPercentage, ExamNum from AdminConfig", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.Read() Then
            intmaxscore = Val(dr(0) & "")
            intpassperc = Val(dr(1) & "")
            strexamnum = dr(2) & ""
        End If
        dr.Close()
        Dim fields(,) As String = {{"adminid", functo_ret_adminid()}, {"exam", strexamname}, {"CandidateName", gstrcname},
            {"UserName", gstremailid}, {"ExamName", strexamname}, {"ExDate", Date.Now.ToString("yyyy/MM/dd")},
            {"ExTime", Date.Now.ToString("hh:mm:ss tt")}, {"Score", "0"}, {"PassScore", CStr(intmaxscore * intpassperc \ 100)},
            {"MaxScore", CStr(intmaxscore)}, {"Percentage", "0"}, {"Result", "Pending"}, {"FileName", gstruservidfoldename & ".pdf"},
            {"ExamNum", strexamnum}, {"Exammode", "PPE"}, {"SubTestName", strsubtest}}
        Dim strpost As String = "&op=6"
        For i As Integer = 0 To fields.GetUpperBound(0)
            strpost = strpost & "&" & fields(i, 0) & "=" & Uri.EscapeDataString(fields(i, 1))
        Next
        Try
            Dim request As Net.HttpWebRequest = CType(Net.WebRequest.Create(New Uri(gserverurl & "/desktop_login.php")), Net.HttpWebRequest)
            Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(strpost)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using stream As Stream = request.GetRequestStream()
                stream.Write(data, 0, data.Length)
            End Using
            request.GetResponse().Close()
        Catch ex As Exception
            MsgBox("The attempt could not be sent to the server: " & ex.Message, vbOKOnly + vbExclamation, "Exam")
        End Try
    End Sub

    Private Sub frmstartexam_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing And blnfinished = False Then
            e.Cancel = True
            butfinish_Click(sender, e)
        End If
    End Sub
End Class
