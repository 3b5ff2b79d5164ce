' Posts a finished exam's score and result to the exam server, builds a plain-text report of
' per-question answers, timing and per-category statistics from the local OleDb database, and
' handles printing and the category-score layout of the grading form. The report and category
' methods share one pattern: walk QuestIds or Categories, look up each question's type, pick the
' type-specific scorer that returns 1 for correct, 0 for incorrect or 2 for unanswered, and add
' the question's viewing time to the matching total. Every query runs on the form's shared
' connection con, and each helper closes its reader before returning. Score, pass mark, percentage
' and result come from form fields, so both the upload and the report carry whatever those fields
' hold when called.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the result as a URL-encoded form POST with op set to 6. With no network it returns
    ''' without any message. A reply of exactly "1" shows a confirmation, and "0" or any other reply
    ''' shows nothing. Exceptions, including the WebException that GetResponse throws on an HTTP
    ''' error status, are shown in a message box and not rethrown.
    ''' </summary>
    Private Sub save_resto_server(ByVal maxind As Integer, ByVal strexdt As String, ByVal strextime As String)
        Dim strexamname, strsubtestname, stradminid, strop As String
        strexamname = functo_ret_examname()
        strsubtestname = functoret_subtestname()
        stradminid = functo_ret_adminid()
        strop = "6"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' The setting is process-wide on ServicePointManager, so it also applies to any
                ' later web request in the process; SystemDefault leaves the TLS version choice to
                ' the operating system.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim socketstream As Stream = Nothing
                Dim requri As Uri = New Uri(gserverurl & "/desktop_login.php")
                Dim httpWReq As System.Net.HttpWebRequest
                httpWReq = CType(System.Net.WebRequest.Create(requri), System.Net.HttpWebRequest)
                Dim postData As String = ""
                ' Text values pass through WebUtility.UrlEncode so that an "&" or "=" in a name
                ' cannot split a field, while the numeric score fields are appended as their plain
                ' string form. The exam name is sent twice, as exam and as ExamName.
                postData = "&op=" & System.Net.WebUtility.UrlEncode(strop) & "&adminid=" & System.Net.WebUtility.UrlEncode(stradminid) & "&exam=" & System.Net.WebUtility.UrlEncode(strexamname) & "&CandidateName=" & System.Net.WebUtility.UrlEncode(gstrcname) & "&UserName=" & System.Net.WebUtility.UrlEncode(gstrsuser) & "&ExamName=" & System.Net.WebUtility.UrlEncode(strexamname) & "&ExDate=" & System.Net.WebUtility.UrlEncode(strexdt) & "&ExTime=" & System.Net.WebUtility.UrlEncode(strextime) & "&Score=" & mintScoreObt & "&PassScore=" & mintPassScore & "&MaxScore=" & mintMaxScore & "&Percentage=" & mintPerObt & "&Result=" & System.Net.WebUtility.UrlEncode(mstres) & "&FileName=" & System.Net.WebUtility.UrlEncode(strfilename) & "&ExamNum=" & System.Net.WebUtility.UrlEncode(gstrexamcode) & "&Exammode=" & System.Net.WebUtility.UrlEncode(strexammode) & "&SubTestName=" & System.Net.WebUtility.UrlEncode(strsubtestname) & "&activeexamid=" & System.Net.WebUtility.UrlEncode(gstractiveexamid)
                Dim byteData() As Byte
                byteData = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                ' The body has to be fully written and the request stream closed before
                ' GetResponse is called; the Finally closes the stream even if Write throws, and
                ' that exception then reaches the outer Catch.
                socketstream = httpWReq.GetRequestStream()
                Try
                    socketstream.Write(byteData, 0, byteData.Length)
                Finally
                    socketstream.Close()
                End Try
                Dim httpWResponse As System.Net.WebResponse
                httpWResponse = httpWReq.GetResponse()
                Try
                    socketstream = httpWResponse.GetResponseStream()
                    Dim sreader As New StreamReader(socketstream)
                    Dim respones As String
                    respones = sreader.ReadToEnd()

                    ' The comparison is exact, so a reply with surrounding whitespace or a
                    ' trailing newline matches neither branch.
                    If respones = "0" Then
                    ElseIf respones = "1" Then
                        MsgBox("Results saved", MsgBoxStyle.Information, "Results")
                    End If
                    sreader.Close()
                    socketstream.Close()
                Finally
                    ' The response is closed even when reading its body throws.
                    httpWResponse.Close()
                End Try
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Saving results to server")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the report as one "Qid - id:status:seconds:answer" line per question in QuestIds
    ''' order, then an ExamTime summary line, the per-category lines and a marks block. A correct
    ''' single-choice question 12 viewed for 35 seconds with answer 3 gives "Qid - 12:1:35:3".
    ''' </summary>
    Private Function functo_ret_quesdet() As String
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader
        Dim strdet As String = ""
        Dim inttottime As Integer = 0
        Dim shtans As Int16
        Dim shtanssig As Int16 = 0
        Dim inttschoolcorrect As Integer
        Dim inttschoolincorrect As Integer
        Dim inttschoolunanswered As Integer
        Dim inttothercorrect As Integer
        Dim inttotherincorrect As Integer
        Dim inttotherunanswered As Integer
        Dim strtsub As String
        Dim strfbnstime, stransfb As String
        Dim intavg As Integer = 0
        Dim stransforfb As String
        Dim strttmcat As String = ""

        ' The category report runs to completion and closes its own readers before the QuestIds
        ' reader below is opened.
        Dim strtopicwisescore As String = functo_ret_topicwisescore()
        Dim strsec As String
        Dim stransques As String
        Dim strsigques As String

        Dim strquestype As String = ""
        Dim strsubqtype As String = ""
        Dim intchoice1 As Integer
        Dim stransfsel As String = ""
        ' Column 1 of each QuestIds row holds the question id, and ordering by Index fixes the
        ' sequence of lines in the report.
        tmpcmd = New OleDbCommand("select * from QuestIds order by Index", con)
        tmprs = tmpcmd.ExecuteReader()
        While tmprs.Read
            shtans = tmprs(1)
            strquestype = functo_ret_qtype(shtans)
            strsubqtype = functo_retsubqtype(shtans, strquestype)
            inttottime = fetch_timetaken_forques(shtans)
            intchoice1 = 0
            stransfsel = ""
            ' HT and PDF questions are scored by their subtype; a subtype other than S or M leaves
            ' the status at 0.
            If strquestype = "S" Then
                intchoice1 = functoret_ansselected_forS(shtans)
                stransfsel = fetchansidanssel_fors(shtans)
            ElseIf strquestype = "M" Then
                intchoice1 = functoret_ansselected_forM(shtans)
                stransfsel = fetchansidanssel_forM(shtans)
            ElseIf strquestype = "HT" Or strquestype = "PDF" Then
                If strsubqtype = "S" Then
                    intchoice1 = functoret_ansselected_forS(shtans)
                    stransfsel = fetchansidanssel_fors(shtans)
                ElseIf strsubqtype = "M" Then
                    intchoice1 = functoret_ansselected_forM(shtans)
                    stransfsel = fetchansidanssel_forM(shtans)
                End If
            ElseIf strquestype = "FB1" Then
                intchoice1 = functoret_ansselected_forFB1(shtans)
                stransfsel = fetchansidanssel_forFB1(shtans)
            ElseIf strquestype = "DT2" Then
                intchoice1 = functoret_ansselected_forDT2(shtans)
                stransfsel = fetchansidanssel_forDT2(shtans)
            End If
            ' intchoice1 is reset on each row, so a question type not matched above counts as
            ' incorrect, as on the first row, and not with the previous question's status. Status
            ' 1 is correct, 0 is incorrect and 2 is unanswered.
            If intchoice1 = 1 Then
                ' A status other than 0, 1 or 2 matches no branch, so it is added to no total, and
                ' shtanssig keeps the previous question's value in the line written below.
                shtanssig = 1
                inttschoolcorrect = inttschoolcorrect + inttottime
                inttothercorrect = inttothercorrect + 1

            ElseIf intchoice1 = 0 Then
                shtanssig = 0
                inttschoolincorrect = inttschoolincorrect + inttottime
                inttotherincorrect = inttotherincorrect + 1

            ElseIf intchoice1 = 2 Then
                shtanssig = 2
                inttschoolunanswered = inttschoolunanswered + inttottime
                inttotherunanswered = inttotherunanswered + 1

            End If
            ' The answer part is type-specific: a number for S, an " and " list for M, a " $ "
            ' list for FB1 and two "@" lists for DT2.
            strdet = strdet & "Qid - " & shtans & ":" & shtanssig & ":" & inttottime & ":" & stransfsel & vbCrLf
        End While
        tmprs.Close()
        strsec = converttime_tominandseconds(inttschoolcorrect)
        stransques = converttime_tominandseconds(inttschoolunanswered)
        strsigques = converttime_tominandseconds(inttschoolincorrect)
        If inttothercorrect = 0 Then
            intavg = 0
        Else
            ' The "/" result is a Double that is rounded to the nearest whole number, ties to
            ' even, when assigned to the Integer, whereas the unanswered and incorrect averages
            ' below truncate with Int. For 7 seconds over 2 questions this average is 4, but those
            ' two give 3.
            intavg = inttschoolcorrect / inttothercorrect
        End If
        strtsub = intavg & " secs"
        If inttotherunanswered = 0 Then
            intavg = 0
        Else
            intavg = Int(inttschoolunanswered / inttotherunanswered)
        End If
        stransfb = intavg & " secs"
        If inttotherincorrect = 0 Then
            intavg = 0
        Else
            intavg = Int(inttschoolincorrect / inttotherincorrect)
        End If
        stransforfb = intavg & " secs"
        ' Fields appear in the order correct, unanswered, incorrect, each as count, total time
        ' formatted by converttime_tominandseconds and average in secs, matching the order of the
        ' category lines.
        strttmcat = "ExamTime - " & inttothercorrect & ":" & strsec & ":" & strtsub & ":" & inttotherunanswered & ":" & stransques & ":" & stransfb & ":" & inttotherincorrect & ":" & strsigques & ":" & stransforfb

        ' Min is always written as 0.
        strfbnstime = "MarksObt - " & Me.mintScoreObt & vbCrLf & "Max - " & Me.mintMaxScore & vbCrLf & "Min - 0" & vbCrLf & "PassScore - " & mintPassScore & vbCrLf & "Percentage - " & mintPerObt & vbCrLf & "Result - " & mstres

        Return strdet & vbCrLf & strttmcat & vbCrLf & strtopicwisescore & vbCrLf & strfbnstime

    End Function

    ''' <summary>
    ''' Returns the QType of the first Questions row with this id.
    ''' </summary>
    Private Function functo_ret_qtype(ByVal inttmpqid As Integer) As String
        Dim strq As String
        Dim tmpcmd As New OleDbCommand("select * from Questions where Qid=?", con)
        tmpcmd.Parameters.AddWithValue("@Qid", inttmpqid)
        Dim tmprs As OleDbDataReader
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            strq = tmprs("QType")
        End If
        tmprs.Close()
        Return strq
    End Function
    ''' <summary>
    ''' Returns the single chosen answer as text, taken from the first AnsSelected row; "0" when
    ''' nothing is recorded.
    ''' </summary>
    Private Function fetchansidanssel_fors(ByVal shqid As Int16) As String
        Dim strans As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        Dim intchosenans As Int16 = 0
        tmpcmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = ?", con)
        tmpcmd.Parameters.AddWithValue("@QId", shqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            intchosenans = tmprs(0)
        End If
        tmprs.Close()
        strans = intchosenans
        Return intchosenans
    End Function
    ''' <summary>
    ''' Joins every chosen answer with " and ", or returns "0" when none is recorded. For answers 3
    ''' and 5, "3 and 5 and " is trimmed to "3 and 5 and", and dropping the last three characters
    ''' leaves "3 and 5 ".
    ''' </summary>
    Private Function fetchansidanssel_forM(ByVal shqid As Int16) As String
        Dim strans As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        tmpcmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = ?", con)
        tmpcmd.Parameters.AddWithValue("@QId", shqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            While tmprs.Read()
                strans = strans & tmprs(0) & " and "
            End While
        Else
            strans = "0"
            tmprs.Close()
            Return strans
        End If
        tmprs.Close()
        strans = Trim(strans)
        If strans <> "" Then
            strans = Strings.Left(strans, Len(strans) - 3)
        End If
        Return strans
    End Function
    ''' <summary>
    ''' Joins the entries of the visible blanks in AnsSrNo order with " $ ", turning a null entry
    ''' into an empty one; returns "NA" when the question has no visible blank. "x $ y $ " is
    ''' trimmed and its last character removed, leaving "x $ y ".
    ''' </summary>
    Private Function fetchansidanssel_forFB1(ByVal shqid As Int16) As String
        Dim strans As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        tmpcmd = New OleDbCommand("select * from FillNBlankType1 where qid=? and AnsCtlVisible=true order by AnsSrNo", con)
        tmpcmd.Parameters.AddWithValue("@qid", shqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            While tmprs.Read()
                strans = strans & IIf(IsDBNull(tmprs("AnsSel")), "", tmprs("AnsSel")) & " $ "
            End While
        Else
            strans = "NA"
            tmprs.Close()
            Return strans
        End If

        tmprs.Close()
        strans = Trim(strans)
        If strans <> "" And strans <> "NA" Then
            strans = Strings.Left(strans, Len(strans) - 1)
        End If
        Return strans
    End Function
    Private Function fetchansidanssel_forDT2(ByVal shqid As Int16) As String
        Dim strans As String = ""
        Dim strqans As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        tmpcmd = New OleDbCommand("select AnsSrno,AnsRand,AnsSel from DragNDrop where Qid=? and AnsCtlvisible=yes order by AnsSrno", con)
        tmpcmd.Parameters.AddWithValue("@Qid", shqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            While tmprs.Read()
                Dim intsrno As Integer = tmprs("AnsSrno")
                Dim intrand As Integer = tmprs("AnsRand")
                If intrand = 0 Then
                    intrand = intsrno
                End If
                Dim intchosen As Integer = tmprs("AnsSel")
                If intchosen <> 0 Then
                    intchosen = intsrno
                End If
                strqans = strqans & intrand & " @ "
                strans = strans & intchosen & " @ "
            End While
        Else
            strans = "NA"
            tmprs.Close()
            Return strans
        End If
        tmprs.Close()
        strqans = Trim(strqans)
        strans = Trim(strans)
        If strans <> "" And strans <> "NA" Then
            strans = Strings.Left(strans, Len(strans) - 1)
        End If
        If strqans <> "" And strqans <> "NA" Then
            strqans = Strings.Left(strqans, Len(strqans) - 1)
        End If
        Return strqans & "@" & strans
    End Function
    ''' <summary>
    ''' Builds one line per Categories row, counting only questions listed in QuestIds; a category
    ''' with no such question still gets a line with zero counts.
    ''' </summary>
    Private Function functo_ret_topicwisescore()
        Dim strtwsd As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs, tmprsq As OleDbDataReader

        Dim inttcatind As Integer
        Dim strtcat As String
        Dim inttqid As Integer
        Dim inttottimetake As Integer
        Dim intchoice1 As Integer
        Dim inttschoolcorrect As Integer
        Dim inttschoolincorrect As Integer
        Dim inttschoolunanswered As Integer
        Dim inttothercorrect As Integer
        Dim inttotherincorrect As Integer
        Dim inttotherunanswered As Integer
        Dim strtsub, strsig, strsigr As String
        Dim shtquescntprcat As Integer
        Dim strquestype As String = ""
        Dim strsubqtype As String = ""
        tmpcmd = New OleDbCommand("select * from Categories", con)
        tmprs = tmpcmd.ExecuteReader()
        While tmprs.Read()
            ' The totals are reset for each category so that nothing carries over from the
            ' previous one.
            inttschoolcorrect = 0
            inttschoolincorrect = 0
            inttschoolunanswered = 0
            inttothercorrect = 0
            inttotherincorrect = 0
            inttotherunanswered = 0
            inttcatind = tmprs(0)
            strtcat = tmprs(1)
            ' The Questions reader is opened while the Categories reader is still open; tmpcmd is
            ' reassigned, but this does not affect the reader that is already running.
            tmpcmd = New OleDbCommand("select * from Questions where CatInd=?", con)
            tmpcmd.Parameters.AddWithValue("@CatInd", inttcatind)
            tmprsq = tmpcmd.ExecuteReader()
            While tmprsq.Read()
                inttqid = tmprsq(0)
                ' The type is read from column 3 and the subtype by its column name.
                strquestype = tmprsq(3)
                strsubqtype = tmprsq("Subqtype")
                ' Questions that are in the category but not in QuestIds are skipped entirely, so
                ' they add to no count or time.
                If check_qid_existsin_questids(inttqid) = True Then
                    inttottimetake = fetch_timetaken_forques(inttqid)
                    intchoice1 = 0

                    If strquestype = "S" Then
                        intchoice1 = functoret_ansselected_forS(inttqid)
                    ElseIf strquestype = "M" Then
                        intchoice1 = functoret_ansselected_forM(inttqid)
                    ElseIf strquestype = "HT" Or strquestype = "PDF" Then
                        If strsubqtype = "S" Then
                            intchoice1 = functoret_ansselected_forS(inttqid)
                        ElseIf strsubqtype = "M" Then
                            intchoice1 = functoret_ansselected_forM(inttqid)
                        End If
                    ElseIf strquestype = "FB1" Then
                        intchoice1 = functoret_ansselected_forFB1(inttqid)
                    ElseIf strquestype = "DT2" Then
                        intchoice1 = functoret_ansselected_forDT2(inttqid)
                    End If
                    If intchoice1 = 1 Then
                        inttschoolcorrect = inttschoolcorrect + inttottimetake
                        inttothercorrect = inttothercorrect + 1
                    ElseIf intchoice1 = 0 Then
                        inttschoolincorrect = inttschoolincorrect + inttottimetake
                        inttotherincorrect = inttotherincorrect + 1
                    ElseIf intchoice1 = 2 Then
                        inttschoolunanswered = inttschoolunanswered + inttottimetake
                        inttotherunanswered = inttotherunanswered + 1
                    End If
                End If
            End While
            tmprsq.Close()
            ' This is a running number 1, 2, ... in reader order, not the category's own index
            ' from column 0.
            shtquescntprcat = shtquescntprcat + 1
            Dim strsindatt As String = converttime_tominandseconds(inttschoolcorrect)
            Dim strsindattu As String = converttime_tominandseconds(inttschoolunanswered)
            Dim strsindattf As String = converttime_tominandseconds(inttschoolincorrect)
            ' calculate_avg_time takes the count first and the total time second.
            strtsub = calculate_avg_time(inttothercorrect, inttschoolcorrect)
            strsig = calculate_avg_time(inttotherunanswered, inttschoolunanswered)
            strsigr = calculate_avg_time(inttotherincorrect, inttschoolincorrect)

            ' An example line is "Category1 - Algebra:2:<time>:4 secs:...", with the same field
            ' order as the ExamTime line.
            strtwsd = strtwsd & "Category" & shtquescntprcat & " - " & strtcat & ":" & inttothercorrect & ":" & strsindatt & ":" & strtsub & ":" & inttotherunanswered & ":" & strsindattu & ":" & strsig & ":" & inttotherincorrect & ":" & strsindattf & ":" & strsigr & vbCrLf
        End While
        tmprs.Close()
        Return strtwsd
    End Function
    ''' <summary>
    ''' Returns the Answer of the first AnsSelected row for the question, or 0 when none exists.
    ''' </summary>
    Private Function functoret_ansselected(ByVal inttmpqid As Int16) As Int16
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        Dim intchosenans As Int16
        tmpcmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = ?", con)
        tmpcmd.Parameters.AddWithValue("@QId", inttmpqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            intchosenans = tmprs(0)
        End If
        tmprs.Close()

        Return intchosenans
    End Function
    ''' <summary>
    ''' Reads timetakentoviewques from the first Question_status row; 0 when the question has no
    ''' status row.
    ''' </summary>
    Private Function fetch_timetaken_forques(ByVal inttmpqid As Integer) As Integer
        Dim inttottimetake As Integer = 0
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader
        tmpcmd = New OleDbCommand("select timetakentoviewques from Question_status where Qid=?", con)
        tmpcmd.Parameters.AddWithValue("@Qid", inttmpqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            inttottimetake = tmprs(0)
        End If
        tmprs.Close()

        Return inttottimetake
    End Function
    ''' <summary>
    ''' A zero count returns "0 secs" instead of dividing by zero. Otherwise the Double quotient is
    ''' rounded ties-to-even into the Integer, so 5 seconds over 2 gives "2 secs" and 7 over 2 gives
    ''' "4 secs".
    ''' </summary>
    Private Function calculate_avg_time(ByVal inttmptotques As Integer, ByVal inttottime As Integer) As String
        Dim inttmpavg As Integer = 0
        If inttmptotques = 0 Then
            inttmpavg = 0
        Else
            inttmpavg = inttottime / inttmptotques
        End If

        Return inttmpavg & " secs"
    End Function
    ''' <summary>
    ''' Returns True when at least one QuestIds row has this id, and False otherwise.
    ''' </summary>
    Private Function check_qid_existsin_questids(ByVal inttmpqid As Integer) As Boolean
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader
        Dim blnres As Boolean

        tmpcmd = New OleDbCommand("select * from QuestIds where QId = ?", con)
        tmpcmd.Parameters.AddWithValue("@QId", inttmpqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            blnres = True
        End If
        tmprs.Close()
        Return blnres
    End Function
    ''' <summary>
    ''' Returns the Index of the first answer flagged CorrectAns, or 0 when no answer is flagged.
    ''' </summary>
    Private Function fetchcoransid(ByVal inttmpqid As Int16) As Integer
        Dim intidx As Integer
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader
        tmpcmd = New OleDbCommand("select [Index] from Answers where Qid=? and CorrectAns=Yes", con)
        tmpcmd.Parameters.AddWithValue("@Qid", inttmpqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            intidx = tmprs(0)
        End If
        tmprs.Close()
        Return intidx
    End Function
    ''' <summary>
    ''' ExamName from the first AdminConfig row may hold "exam#subtest". "Maths#Paper 1" gives
    ''' "Maths", and a name without "#" is returned whole.
    ''' </summary>
    Private Function functo_ret_examname() As String
        Dim strexamname As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        tmpcmd = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            strexamname = tmprs(0)
        End If
        tmprs.Close()
        Dim strarr() As String
        strarr = Split(strexamname, "#")
        If UBound(strarr) > 0 Then
            strexamname = strarr(0)
            Return strexamname
        Else
            Return strexamname
        End If

    End Function
    ''' <summary>
    ''' Returns the second "#" part of ExamName, so "Maths#Paper 1" gives "Paper 1". Parts after the
    ''' second are ignored, and a name without "#" gives "NA".
    ''' </summary>
    Private Function functoret_subtestname() As String
        Dim strexamname As String = ""
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader

        tmpcmd = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            strexamname = tmprs(0)
        End If
        tmprs.Close()
        Dim strarr() As String
        strarr = Split(strexamname, "#")
        If UBound(strarr) > 0 Then
            strexamname = strarr(1)
            Return strexamname
        Else
            strexamname = "NA"
            Return strexamname
        End If

    End Function
    ''' <summary>
    ''' Reads Grade for the question; a Grade of 0, or no matching question, yields 1.
    ''' </summary>
    Private Function functo_ret_grade(ByVal inttmpqid As Int16) As Int16
        Dim tmpcmd As OleDbCommand
        Dim tmprs As OleDbDataReader
        Dim intgrade As Integer
        tmpcmd = New OleDbCommand("select * from Questions where Qid=?", con)
        tmpcmd.Parameters.AddWithValue("@Qid", inttmpqid)
        tmprs = tmpcmd.ExecuteReader()
        If tmprs.HasRows Then
            tmprs.Read()
            intgrade = tmprs("Grade")
        End If
        tmprs.Close()
        If intgrade = 0 Then
            intgrade = 1
        End If
        Return intgrade
    End Function

    ''' <summary>
    ''' Fits bmp inside the margins without enlarging it, since the scale starts at 1, and centres
    ''' it. With 700x1000 margins and a 1400x800 bitmap, the scale is min(1, 0.5, 1.25) = 0.5, so
    ''' the 700x400 image is offset by 0 horizontally and 300 vertically.
    ''' </summary>
    Private Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fScale As Single = 1
        ' Determine the scale.
        fScale = Math.Min(fScale, e.MarginBounds.Width / bmp.Width)
        fScale = Math.Min(fScale, e.MarginBounds.Height / bmp.Height)

        ' Translate to the position of the first margin.
        e.Graphics.TranslateTransform(e.MarginBounds.Left + _
            (e.MarginBounds.Width - bmp.Width * fScale) / 2, _
            e.MarginBounds.Top + (e.MarginBounds.Height - _
            bmp.Height * fScale) / 2)

        ' Scale the Graphics object.
        e.Graphics.ScaleTransform(fScale, fScale)

        ' Draw the image.
        e.Graphics.DrawImage(bmp, 0, 0)

        ' The watermark transforms stack on the earlier translate and scale, so its 200,200 offset
        ' and 45-point font are in scaled image units; an alpha of 64 out of 255 keeps it faint
        ' over the image.
        If gstrwatermarktext <> "" Then
            Dim graphic As Graphics = e.Graphics
            graphic.TranslateTransform(200, 200)
            ' The text is rotated 30 degrees on landscape pages and 60 degrees on portrait pages.
            graphic.RotateTransform(If(e.PageSettings.Landscape, 30, 60))
            ' Add the watermarktext (if it isn't empty)
            Using fntwatermark As New Font("Arial", 45, FontStyle.Bold), brwatermark As New SolidBrush(Color.FromArgb(64, Color.Black))
                graphic.DrawString(gstrwatermarktext, fntwatermark, brwatermark, 0, 0)
            End Using
        End If

    End Sub

    Private Sub printDocument1_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        ' Forcing landscape here means PrintPage sees Landscape as true and uses the 30-degree
        ' watermark when both handle the same document.
        e.PageSettings.Landscape = True
    End Sub

    ''' <summary>
    ''' Copies viewcatscore from the first AdminConfig row into blnviewcatscore; the flag is left
    ''' unchanged when the table is empty.
    ''' </summary>
    Private Sub enable_showcatscorebutton()
        Dim cmd As OleDbCommand
        Dim rs As OleDbDataReader
        cmd = New OleDbCommand("select * from AdminConfig", con)
        rs = cmd.ExecuteReader()
        If rs.HasRows Then
            rs.Read()
            blnviewcatscore = rs("viewcatscore")

        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Collapses row 0 to 0% to hide the overall grid, splits rows 1 and 2 as 65% and 35%, and
    ''' gives row 3 a fixed 40 pixels. It then moves the panel into panelcategory and docks it to
    ''' fill.
    ''' </summary>
    Private Sub procto_set_tablelayoutpanel_settings()
        dgcatwisescore.Visible = False
        TableLayoutPanel7.RowStyles.Item(0).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(0).Height = 0
        TableLayoutPanel7.RowStyles.Item(1).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(1).Height = 65
        TableLayoutPanel7.RowStyles.Item(2).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(2).Height = 35
        TableLayoutPanel7.RowStyles.Item(3).SizeType = SizeType.Absolute
        TableLayoutPanel7.RowStyles.Item(3).Height = 40
        'the category grid (row 1) and the sub-category grid it fills (row 2) are shown together in the category panel
        TableLayoutPanel7.Controls.Add(dgcatwisescore1, 0, 1) : TableLayoutPanel7.SetColumnSpan(dgcatwisescore1, 2)
        panelcategory.Controls.Add(TableLayoutPanel7) : TableLayoutPanel7.Dock = DockStyle.Fill : TableLayoutPanel7.Visible = True
    End Sub
    ''' <summary>
    ''' Reverses the category layout: row 0 takes 100%, and rows 1 to 3 drop to 0% so that only
    ''' dgcatwisescore shows.
    ''' </summary>
    Private Sub procto_setdeftablepanellayout()
        dgcatwisescore.Visible = True
        lblresanalysis.Visible = False
        TableLayoutPanel7.RowStyles.Item(0).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(0).Height = 100
        TableLayoutPanel7.RowStyles.Item(1).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(1).Height = 0
        TableLayoutPanel7.RowStyles.Item(2).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(2).Height = 0
        TableLayoutPanel7.RowStyles.Item(3).SizeType = SizeType.Percent
        TableLayoutPanel7.RowStyles.Item(3).Height = 0

    End Sub
    ''' <summary>
    ''' The layout is set before display_catwisescore fills dgcatwisescore1, and the grid must be
    ''' filled before its first row can be read below.
    ''' </summary>
    Private Sub lblshowcategoryscore_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblshowcategoryscore.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        procto_set_tablelayoutpanel_settings()
        display_catwisescore()
        lblresanalysis.Visible = True


        If dgcatwisescore1.Rows.Count > 0 Then
            ' The first cell's Tag holds a category index, so the sub-category grid starts out
            ' showing the breakdown for the first category row.
            Dim inttmpcatind As Integer = dgcatwisescore1.Rows(0).Cells(0).Tag
            calculate_subcatwisescore(inttmpcatind)
        End If


        Me.Cursor = Cursors.Default

    End Sub

End Class
