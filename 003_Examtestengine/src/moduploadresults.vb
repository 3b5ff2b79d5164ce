' Replays each saved result file listed in ResultsBrief into scratch tables, posts a summary of
' that result to the server's desktop_login.php, then builds a detailed report from the tables and
' uploads it over FTPS. procto_upload_results drives the loop: it loads each row into module-level
' fields, fetchfilecontent parses the matching file into QuestIds, AnsIds, AnsSelected, User_Notes
' and Question_status, save_resto_server posts the summary, and procto_upload_filetoserver writes
' and sends the report. The scratch tables and module fields are shared, so a file must be fully
' parsed before its report is built, and both are cleared before the next file. Exceptions inside
' the HTTP and FTP blocks are caught and discarded, so a failed send gives the caller no error.
' update_candidate_loggedout is a separate post carrying the candidate's email, host name and IP
' address.
Imports System
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Object
Imports System.Data
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Net.Mime.MediaTypeNames
Module moduploadresults
    ''' <summary>
    ''' intQid and intQidInd hold the current question id and its 1-based position while a file is
    ''' parsed; timetaken, unotes, ansid and selansid lines attach to whichever qid line came before
    ''' them.
    ''' </summary>
    Dim intQid As Short
    Dim intQidInd As Short
    Dim strcname, struname As String
    Dim strQType As String
    ''' <summary>
    ''' Running Index for AnsIds rows; nothing in this module resets it, so it keeps counting across
    ''' files in one run.
    ''' </summary>
    Dim intansidind As Short
    Dim strexdt As String
    Dim strextime As String
    ''' <summary>
    ''' Summary fields from the current ResultsBrief row; both the server post and the MarksObt
    ''' block of the report read them.
    ''' </summary>
    Dim mstres As String
    Dim mintScoreObt As Integer
    Dim mintpasspercentage As Integer
    Dim mintPerObt As Short
    Dim mintMaxScore As Short
    Dim mintPassScore As Short
    Dim strexamnum As String
    ''' <summary>
    ''' Set from an "Examode" line; fetchfilecontent resets it per file, so it stays "" when the
    ''' file has none.
    ''' </summary>
    Dim strexammode As String = ""
    ''' <summary>
    ''' Last timetaken value parsed; CShort makes any value above 32767 throw an overflow.
    ''' </summary>
    Dim inttimetaken As Integer = 0
    ''' <summary>
    ''' Reset for each file and written into the report's ScreenRecordingFilename line, so it is
    ''' empty when the file had no such line.
    ''' </summary>
    Dim strscrrecpath As String = ""
    ''' <summary>
    ''' Needs the shared connection con to be open. Rows are processed in Index order and are not
    ''' removed here, so a second run sends every row again.
    ''' </summary>
    Public Sub procto_upload_results()
        Dim strtmpfname As String
        ' Clears the scratch tables before the first file; fetchfilecontent clears them again for
        ' each file.
        delete_tableentry()
        intQidInd = 0
        intQid = 0
        strscrrecpath = ""

        ' Item values are assigned to typed fields by implicit conversion, so a null column, or a
        ' PassScore, MaxScore or Percentage outside the Short range, throws and ends the whole
        ' loop.
        Dim cmdgets As New OleDbCommand("SELECT * FROM ResultsBrief order by Index ", con)
        Dim dtrgets As OleDbDataReader = cmdgets.ExecuteReader
        Do While dtrgets.Read
            strtmpfname = dtrgets.Item("FileName")
            strcname = dtrgets.Item("CandidateName")
            struname = dtrgets.Item("UserName")
            strexdt = dtrgets.Item("ExDate")
            strextime = dtrgets.Item("ExTime")
            mintScoreObt = dtrgets.Item("Score")
            mintPassScore = dtrgets.Item("PassScore")
            mintMaxScore = dtrgets.Item("MaxScore")
            mintPerObt = dtrgets.Item("Percentage")
            mstres = dtrgets.Item("Result")
            strexamnum = dtrgets.Item("ExamNum")

            ' Parsing must come first: the post reads strexammode and the report reads the tables
            ' this fills.
            fetchfilecontent(strtmpfname)

            save_resto_server(strtmpfname)

            ' The report is built from the tables filled by fetchfilecontent for this same file.
            procto_upload_filetoserver(strtmpfname)
        Loop
        dtrgets.Close()

    End Sub
    ''' <summary>
    ''' Posts one result as a form body with op value 6. It returns without sending when no network
    ''' interface is up, and any exception during the request is swallowed.
    ''' </summary>
    Private Sub save_resto_server(ByVal strfilename As String)
        Dim strexamname, strsubtestname, stradminid As String
        ' Both names are split from the same AdminConfig value; see functoret_subtestname.
        strexamname = functo_ret_examname()
        strsubtestname = functoret_subtestname()
        stradminid = functo_ret_adminid()
        Dim stropname As String = "6"

        Try

            If NetworkInterface.GetIsNetworkAvailable() = False Then
                Return
            End If
            ' Lets the operating system choose the TLS version for the request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            Dim objHTTP As HttpWebRequest
            Dim objStream As System.IO.Stream = Nothing
            Dim strReply As String
            Dim objUri As Uri
            objUri = New Uri(gserverurl & "/desktop_login.php")

            objHTTP = HttpWebRequest.Create(objUri)

            Dim strpost As String = ""


            ' The body begins with "&", which gives an empty first pair. Text values are
            ' URL-encoded while the numeric fields are appended as plain numbers, and both exam
            ' and ExamName carry the same value.
            strpost = "&op=" & stropname & "&adminid=" & WebUtility.UrlEncode(stradminid) & "&exam=" & WebUtility.UrlEncode(strexamname) & "&CandidateName=" & WebUtility.UrlEncode(strcname) & "&UserName=" & WebUtility.UrlEncode(struname) & "&ExamName=" & WebUtility.UrlEncode(strexamname) & "&ExDate=" & WebUtility.UrlEncode(strexdt) & "&ExTime=" & WebUtility.UrlEncode(strextime) & "&Score=" & mintScoreObt & "&PassScore=" & mintPassScore & "&MaxScore=" & mintMaxScore & "&Percentage=" & mintPerObt & "&Result=" & WebUtility.UrlEncode(mstres) & "&FileName=" & WebUtility.UrlEncode(strfilename) & "&ExamNum=" & WebUtility.UrlEncode(strexamnum) & "&Exammode=" & WebUtility.UrlEncode(strexammode) & "&SubTestName=" & WebUtility.UrlEncode(strsubtestname)


            Dim EncodedPostBytes As Byte() = Encoding.UTF8.GetBytes(strpost)
            objHTTP.Method = "POST"
            objHTTP.ContentType = "application/x-www-form-urlencoded"
            ' The body has to be written and its stream closed before GetResponse sends the
            ' request and waits for the reply.
            objStream = objHTTP.GetRequestStream()
            objStream.Write(EncodedPostBytes, 0, EncodedPostBytes.Length)
            objStream.Close()
            Dim objReply As WebResponse = objHTTP.GetResponse()
            objStream = objReply.GetResponseStream()
            Dim objStreamReader As New IO.StreamReader(objStream)
            strReply = objStreamReader.ReadToEnd

            ' The reply is compared with "0", "1" and "2", but each branch is empty, so the reply
            ' has no effect.
            If strReply = "0" Then

            ElseIf strReply = "1" Then

            ElseIf strReply = "2" Then

            End If
            objStreamReader.Close()
            objStream.Close()
            objReply.Close()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' AdminConfig.ExamName holds "exam#subtest". For example, "Physics#Part A" gives "Part A" here
    ''' and "Physics" from functo_ret_examname. With no "#", this returns "NA" and the exam name is
    ''' the whole value.
    ''' </summary>
    Private Function functoret_subtestname() As String
        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strexamline As String
        Dim strret As String = ""
        Dim arrln As String()

        cmdgets = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        dtrgets = cmdgets.ExecuteReader

        If dtrgets.HasRows Then
            dtrgets.Read()
            strexamline = dtrgets.Item(0)
        End If

        dtrgets.Close()

        ' With no AdminConfig row strexamline stays Nothing; Split then returns one empty element,
        ' so this returns "NA".
        arrln = Split(strexamline, "#")
        If UBound(arrln) > 0 Then
            ' Only the second piece is used, so "a#b#c" gives "b".
            strret = arrln(1)
            Return strret
        Else
            strret = "NA"
            Return strret
        End If

    End Function
    Private Sub procto_upload_filetoserver(ByVal strfilename As String)
        Dim intfilen As Integer = 0
        Dim bfound As Boolean = False
        Dim strtmpfname As String = ""
        checkfor_ftploginfile()
        Dim strfilepath As String
        Dim objfilewrite As StreamWriter
        strfilepath = functoretfinalftppath()
        Dim strquesdet As String = ""
        Dim strexamname, stradminid, strtmpdirpath, strtmpfilepath As String
        strexamname = functo_ret_examname()
        stradminid = functo_ret_adminid()
        strtmpfilepath = App_path() & "\" & strfilename
        Dim strtmppath As String = strtmpfilepath
        ' A copy left by an earlier failed upload is removed before the new report is written.
        If checkfor_fileexists(strtmppath) Then
            procto_delete_filefromlocalpath(strtmppath)

        End If
        ' Writing happens outside the Try, so an IO error here reaches procto_upload_results and
        ' stops the loop.
        objfilewrite = New StreamWriter(strtmppath)
        strquesdet = functo_ret_quesdet()
        objfilewrite.WriteLine(strquesdet)
        objfilewrite.WriteLine("ScreenRecordingFilename - " & strscrrecpath)
        objfilewrite.Close()
        ' For admin id 12 and exam "Physics" the folder is "User12_Physics"; an FTP upload does
        ' not create folders, so this path must already exist on the server.
        Dim strtmpdirname = "User" & stradminid & "_" & strexamname

        Dim strlocalfilepath As String = strtmpfilepath
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim ftpcf As FtpWebRequest
            ftpcf = WebRequest.Create(strfilepath & "/" & strtmpdirname & "/results/" & strfilename)
            ftpcf.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            ' EnableSsl makes this an explicit FTPS session using the global server credentials.
            ftpcf.EnableSsl = True
            ftpcf.Method = WebRequestMethods.Ftp.UploadFile

            Dim strLocalI As String
            Dim bytefile() As Byte
            Dim FileStream As System.IO.Stream

            strLocalI = strlocalfilepath

            bytefile = System.IO.File.ReadAllBytes(strLocalI)
            FileStream = ftpcf.GetRequestStream
            FileStream.Write(bytefile, 0, bytefile.Length)
            FileStream.Close()

            FileStream.Dispose()
            ' GetResponse completes the transfer. The local file is deleted only after it, so a
            ' failed upload leaves the report in place until the next run rewrites it.
            Dim ftpresp As FtpWebResponse = CType(ftpcf.GetResponse(), FtpWebResponse)
            ftpresp.Close()
            procto_delete_filefromlocalpath(strtmpfilepath)

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Does nothing when the file is missing.
    ''' </summary>
    Private Sub procto_delete_filefromlocalpath(ByVal strfilepath As String)
        If IO.File.Exists(strfilepath) = True Then
            IO.File.Delete(strfilepath)
        End If
    End Sub
    ''' <summary>
    ''' bret starts as False, so this returns False unless the file exists.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim bret As Boolean
        If IO.File.Exists(strfname) = True Then
            bret = True
        End If
        Return bret
    End Function
    ''' <summary>
    ''' Returns column 4 (the fifth column in the table's order) of the first Cand_Details row, or
    ''' "" when the table is empty.
    ''' </summary>
    Private Function functo_ret_adminid() As String
        Dim strret As String = ""

        Dim candcmd As OleDbCommand
        Dim candcmdr As OleDbDataReader
        candcmd = New OleDbCommand("select * from Cand_Details", con)
        candcmdr = candcmd.ExecuteReader
        If candcmdr.HasRows Then
            candcmdr.Read()
            strret = candcmdr.Item(4)
        End If
        candcmdr.Close()
        Return strret

    End Function

    ''' <summary>
    ''' Returns the part of AdminConfig.ExamName before the first "#", or the whole value when there
    ''' is no "#". With no AdminConfig row it returns "".
    ''' </summary>
    Private Function functo_ret_examname() As String
        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strexamline As String
        Dim strret As String = ""
        Dim arrln As String()

        cmdgets = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        dtrgets = cmdgets.ExecuteReader

        If dtrgets.HasRows Then
            dtrgets.Read()
            strexamline = dtrgets.Item(0)
        End If

        dtrgets.Close()
        arrln = Split(strexamline, "#")
        If UBound(arrln) > 0 Then
            strret = arrln(0)
            Return strret
        Else
            Return arrln(0)
        End If

    End Function
    ''' <summary>
    ''' Empties the five scratch tables that hold the data for one result file.
    ''' </summary>
    Private Sub delete_tableentry()
        Dim cmddel As OleDbCommand
        cmddel = New OleDbCommand("DELETE * from QuestIds", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("DELETE * from AnsIds", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("DELETE * from AnsSelected", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from User_Notes", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from Question_status", con)
        cmddel.ExecuteNonQuery()
    End Sub
    Private Sub fetchfilecontent(ByVal strfname As String)
        Dim strFPath As String
        Dim strline As String
        Dim sr As StreamReader
        Dim fs As FileStream
        delete_tableentry()
        intQidInd = 0
        intQid = 0
        strscrrecpath = ""
        strexammode = ""
        strQType = ""
        strFPath = App_path() & "\results\" & strfname
        ' When the file is missing the tables stay empty, so the report has no question lines and
        ' zero totals.
        If System.IO.File.Exists(strFPath) = False Then

        Else
            ' Closing the StreamReader also closes this FileStream.
            fs = New FileStream(strFPath, FileMode.Open, IO.FileAccess.Read)
            sr = New StreamReader(fs)
            Do While sr.Peek <> -1
                strline = sr.ReadLine()
                Dim arrln As String()
                strline = Trim(strline)
                ' InStr(...) = 1 means the line starts with that text; "selansid" does not start
                ' with "ansid", so the two prefixes do not collide.
                If InStr(strline, "qid") = 1 Then
                    procto_insertqid(strline)

                ElseIf InStr(strline, "qtype") = 1 Then
                    ' Takes the text after the first ":", so "qtype: HT" gives "HT"; text after a
                    ' second ":" is dropped.
                    arrln = Split(strline, ":")
                    strQType = arrln(1)
                    strQType = Trim(strQType)

                ElseIf InStr(strline, "timetaken") = 1 Then
                    procto_insert_timetaken(strline)

                ElseIf InStr(strline, "unotes") = 1 Then
                    procto_insertunotes(strline)

                ElseIf InStr(strline, "ansid") = 1 Then
                    procto_insertansid(strline)
                ElseIf InStr(strline, "selansid") = 1 Then
                    procto_insertanssel(strline)
                ElseIf InStr(strline, "ScreenRecordingFilename") = 1 Then
                    proctoextract_screenrecordingpath(strline)
                ElseIf InStr(strline, "Examode") = 1 Then
                    proctoextract_exammode(strline)
                End If
            Loop

            sr.Close()

        End If

    End Sub
    ''' <summary>
    ''' "Examode: online" gives "online". A line with no ":" has no arrln(1) and throws, which stops
    ''' the parse and the upload loop.
    ''' </summary>
    Private Sub proctoextract_exammode(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))
        strexammode = arrln(1)

    End Sub
    Private Sub proctoextract_screenrecordingpath(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))
        strscrrecpath = arrln(1)
    End Sub
    ''' <summary>
    ''' Adds one Question_status row per timetaken line, tagged with the current question's position
    ''' and id; fetch_timetaken_forques later reads it back by id.
    ''' </summary>
    Private Sub procto_insert_timetaken(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))
        inttimetaken = CShort(arrln(1))
        Dim cmdins As OleDbCommand
        cmdins = New OleDbCommand("insert into Question_status(Qind,Qid,timetakentoviewques) values(" & intQidInd & "," & intQid & "," & inttimetaken & ")", con)
        cmdins.ExecuteNonQuery()

    End Sub
    Private Sub procto_insertunotes(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))

        Dim strunotes As String = arrln(1)
        strunotes = IIf(IsDBNull(strunotes), "NA", strunotes)
        Dim cmdins As OleDbCommand
        cmdins = New OleDbCommand("INSERT INTO User_Notes(notesfor_ques,Qid)VALUES (?," & intQid & ")", con)
        cmdins.Parameters.AddWithValue("@notes", If(strunotes, ""))
        cmdins.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' "qid: 105" as the first qid line inserts (1, 105) into QuestIds. The id is converted to
    ''' Short implicitly, so a non-numeric value throws.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))
        intQid = arrln(1)


        intQidInd = intQidInd + 1

        Dim cmdins As OleDbCommand
        cmdins = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intQidInd & "," & intQid & ")", con)
        cmdins.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' The index counter advances for every ansid line, but a row is added only for types S, M, HT
    ''' and PDF, so skipped lines leave gaps in Index.
    ''' </summary>
    Private Sub procto_insertansid(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))
        Dim short1 As Short
        short1 = arrln(1)
        Dim cmdins As OleDbCommand
        intansidind = intansidind + 1
        If strQType = "S" Or strQType = "M" Or strQType = "HT" Or strQType = "PDF" Then


            cmdins = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intansidind & "," & short1 & "," & intQid & ")", con)
            cmdins.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Adds one AnsSelected row per selansid line, so a question can hold several selected answers.
    ''' </summary>
    Private Sub procto_insertanssel(ByVal strnline As String)
        Dim arrln() As String
        arrln = Split(strnline, ":")
        arrln(1) = Trim(arrln(1))
        Dim shselansid As Short
        shselansid = arrln(1)
        If strQType = "S" Or strQType = "M" Or strQType = "HT" Or strQType = "PDF" Then
            Dim cmdins As OleDbCommand
            cmdins = New OleDbCommand("INSERT INTO AnsSelected (QId,Answer) VALUES (" & intQid & "," & shselansid & ")", con)
            cmdins.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Builds the report text: one line per asked question, an ExamTime summary, the category lines
    ''' and the marks block. A question's status is the result of functoret_ansselected_forS or
    ''' _forM, and totals are kept separately for statuses 1, 0 and 2.
    ''' </summary>
    Private Function functo_ret_quesdet() As String
        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strques As String = ""
        Dim strmarksobt As String
        Dim shqid As Short
        Dim shqst As Short = 0
        Dim inttimetakentoansques As Integer = 0
        Dim intexamtimeforcorrans As Integer = 0
        Dim intexamtimeforincorrans As Integer = 0
        Dim intexamtimeforunansques As Integer = 0
        Dim inttotcorr As Integer = 0
        Dim inttotincorr As Integer = 0
        Dim inttotunans As Integer = 0
        Dim stravgtimeforcorrans As String
        Dim stravgtimeforincorrans As String
        Dim stravgtimeforunansques As String
        Dim exctimetot As String
        Dim exctimecorr As String
        Dim exctimeincorr As String
        Dim intavgtime As Integer = 0
        ' Category totals are computed first and placed after the ExamTime line in the result.
        Dim strcatscore As String = functo_ret_topicwisescore()
        Dim strQType As String
        Dim strsubtype As String
        Dim stransel As String = ""
        Dim intansasexpected As Integer
        Dim strexamtime As String = ""
        intansasexpected = 0
        cmdgets = New OleDbCommand("select * from QuestIds order by Index", con)
        dtrgets = cmdgets.ExecuteReader
        Do While dtrgets.Read
            ' Column 1 of each QuestIds row is read as the question id; rows come in the order the
            ' qid lines were parsed.
            shqid = CShort(dtrgets.Item(1))
            strQType = functo_ret_qtype(shqid)
            ' The subtype is used only for HT and PDF questions, to choose between the single- and
            ' multiple-answer checks.
            strsubtype = functo_retsubqtype(shqid, strQType)
            inttimetakentoansques = fetch_timetaken_forques(shqid)
            ' Each question starts from the initial values, so questions of any other type do not
            ' reuse the previous question's intansasexpected and stransel.
            intansasexpected = 0
            stransel = ""
            If strQType = "S" Then

                intansasexpected = functoret_ansselected_forS(shqid)
                stransel = fetchansidanssel_fors(shqid)
            ElseIf strQType = "M" Then

                intansasexpected = functoret_ansselected_forM(shqid)
                stransel = fetchansidanssel_forM(shqid)

            ElseIf (strQType = "HT" Or strQType = "PDF") Then

                If strsubtype = "S" Then

                    intansasexpected = functoret_ansselected_forS(shqid)
                    stransel = fetchansidanssel_fors(shqid)
                ElseIf strsubtype = "M" Then

                    intansasexpected = functoret_ansselected_forM(shqid)
                    stransel = fetchansidanssel_forM(shqid)
                End If
            End If

            ' A question whose type matches no branch keeps intansasexpected at 0 and is counted
            ' with the status 0 totals.
            If intansasexpected = 1 Then

                shqst = 1
                intexamtimeforcorrans = intexamtimeforcorrans + inttimetakentoansques
                inttotcorr = inttotcorr + 1

            ElseIf intansasexpected = 0 Then

                shqst = 0
                intexamtimeforincorrans = intexamtimeforincorrans + inttimetakentoansques
                inttotincorr = inttotincorr + 1

            ElseIf intansasexpected = 2 Then
                shqst = 2
                intexamtimeforunansques = intexamtimeforunansques + inttimetakentoansques
                inttotunans = inttotunans + 1
            End If

            ' A question with status 1, 42 seconds and selected answer 3 gives "Qid - 105:1:42:3".
            strques = strques & "Qid - " & shqid & ":" & shqst & ":" & inttimetakentoansques & ":" & stransel & vbNewLine
        Loop
        dtrgets.Close()
        ' exctimetot holds the status 1 time, exctimecorr the status 2 time and exctimeincorr the
        ' status 0 time; the ExamTime line lists them in the order 1, 2, 0.
        exctimetot = converttime_tominandseconds(intexamtimeforcorrans)
        exctimecorr = converttime_tominandseconds(intexamtimeforunansques)
        exctimeincorr = converttime_tominandseconds(intexamtimeforincorrans)

        If inttotcorr = 0 Then
            intavgtime = 0
        Else
            ' This average divides with "/" and rounds on assignment, ties going to the even
            ' number, while the other two use Int and truncate: 35 seconds over 2 questions gives
            ' 18 here but 17 with Int.
            intavgtime = intexamtimeforcorrans / inttotcorr
        End If
        stravgtimeforcorrans = intavgtime & " " & "secs"
        If inttotunans = 0 Then
            intavgtime = 0
        Else
            intavgtime = Int(intexamtimeforunansques / inttotunans)

        End If
        stravgtimeforunansques = intavgtime & " " & "secs"
        If inttotincorr = 0 Then
            intavgtime = 0
        Else

            intavgtime = Int(intexamtimeforincorrans / inttotincorr)
        End If
        stravgtimeforincorrans = intavgtime & " " & "secs"
        ' Nine ":"-separated fields: count, total time and average for status 1, then status 2,
        ' then status 0.
        strexamtime = "ExamTime - " & inttotcorr & ":" & exctimetot & ":" & stravgtimeforcorrans & ":" & inttotunans & ":" & exctimecorr & ":" & stravgtimeforunansques & ":" & inttotincorr & ":" & exctimeincorr & ":" & stravgtimeforincorrans
        ' Min is always written as 0; the other values come from the ResultsBrief row.
        strmarksobt = "MarksObt - " & mintScoreObt & vbNewLine & "Max - " & mintMaxScore & vbNewLine & "Min - 0" & vbNewLine & "PassScore - " & mintPassScore & vbNewLine & "Percentage - " & mintPerObt & vbNewLine & "Result - " & mstres

        Return strques & vbNewLine & strexamtime & vbNewLine & strcatscore & vbNewLine & strmarksobt
    End Function
    ''' <summary>
    ''' Returns the first AnsSelected answer for the question, or "0" when there is none; the Short
    ''' is converted to String on return.
    ''' </summary>
    Private Function fetchansidanssel_fors(ByVal shqid As Short) As String

        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strtoret As String = ""
        Dim shans As Short = 0
        cmdgets = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        dtrgets = cmdgets.ExecuteReader
        If dtrgets.HasRows Then
            dtrgets.Read()
            shans = CShort(dtrgets.Item(0))

        End If
        dtrgets.Close()

        strtoret = shans

        Return shans

    End Function
    ''' <summary>
    ''' Joins all selected answers with " and ": answers 2 and 4 give "2 and 4 and " and, after Trim
    ''' and dropping the last three characters, "2 and 4 " with a trailing space. No answers give
    ''' "0".
    ''' </summary>
    Private Function fetchansidanssel_forM(ByVal shqid As Short) As String

        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strtoret As String = ""
        cmdgets = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        dtrgets = cmdgets.ExecuteReader
        If dtrgets.HasRows Then
            Do While dtrgets.Read
                strtoret = strtoret & dtrgets.Item(0) & " and "
            Loop
        Else
            Dim strh1 As String = "0"
            dtrgets.Close()
            Return strh1
        End If
        dtrgets.Close()
        strtoret = Trim(strtoret)
        If strtoret <> "" Then
            strtoret = Left(strtoret, Len(strtoret) - 3)

        End If
        Return strtoret

    End Function

    ''' <summary>
    ''' Returns the first Question_status time for the question, or 0 when none was recorded.
    ''' </summary>
    Private Function fetch_timetaken_forques(ByVal inttmpqid As Integer) As Integer
        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim inttimetaken As Integer = 0
        cmdgets = New OleDbCommand("select timetakentoviewques from Question_status where Qid=" & inttmpqid, con)
        dtrgets = cmdgets.ExecuteReader
        If dtrgets.HasRows Then
            dtrgets.Read()
            inttimetaken = dtrgets.Item(0)
        End If
        dtrgets.Close()
        Return inttimetaken
    End Function
    ''' <summary>
    ''' Returns Nothing for an id missing from Questions; VB compares Nothing equal to "", so no
    ''' type branch matches it.
    ''' </summary>
    Private Function functo_ret_qtype(ByVal inttmpqid As Integer) As String
        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strtmp As String
        cmdgets = New OleDbCommand("select * from Questions where Qid=" & inttmpqid, con)
        dtrgets = cmdgets.ExecuteReader
        If dtrgets.HasRows Then
            dtrgets.Read()
            strtmp = dtrgets.Item("QType")
        End If
        dtrgets.Close()
        Return strtmp
    End Function
    ''' <summary>
    ''' Returns the question's Subqtype only when its QType matches strqtyp, and "" otherwise.
    ''' </summary>
    Private Function functo_retsubqtype(ByVal shqid As Short, ByVal strqtyp As String)


        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader
        Dim strtmpsub As String = ""
        cmdgets = New OleDbCommand("select * from Questions where QType=? and Qid=" & shqid, con)
        cmdgets.Parameters.AddWithValue("@QType", If(strqtyp, ""))
        dtrgets = cmdgets.ExecuteReader
        If dtrgets.HasRows Then
            dtrgets.Read()
            strtmpsub = dtrgets.Item("Subqtype")
        End If
        dtrgets.Close()
        Return strtmpsub

    End Function
    ''' <summary>
    ''' For each Categories row, looks at that category's questions that also appear in QuestIds and
    ''' sums count and time by status. Each output line is "CategoryN - name:" followed by count,
    ''' total time and average for status 1, then status 2, then status 0, the same order as the
    ''' ExamTime line.
    ''' </summary>
    Private Function functo_ret_topicwisescore()
        Dim cmdgetscatind As OleDbCommand
        Dim dtrgetscatind, dtrgetsq As OleDbDataReader
        Dim strcatnm As String
        Dim intcatind, intqid, inttimetakn, intansselofq As Integer
        Dim straudata As String = ""
        Dim inttottimetakntocompene As Integer
        Dim inttotansconstcatid, inttotansincorrstcatid As Integer
        Dim inttottimetakntocompeneunans, inttottaansquesunans As Integer
        Dim inttotansconstcatidrecunans As Integer
        Dim strtopicavgtimeforcorr, strtopicavgtimeforincc, strtopicavgtimeforunans As String
        Dim intcatcount As Integer = 0
        Dim strqtype As String = ""
        Dim strstype As String = ""
        Dim strexavgtime, strexavgtimeincorr, strexavgtimeunans As String
        cmdgetscatind = New OleDbCommand("select * from Categories", con)
        dtrgetscatind = cmdgetscatind.ExecuteReader
        Do While dtrgetscatind.Read
            ' Totals restart for each category. intansselofq is reset to 0 for each question, so an
            ' unmatched type does not keep the previous value.
            inttottimetakntocompene = 0
            inttotansconstcatid = 0
            inttottimetakntocompeneunans = 0
            inttottaansquesunans = 0
            inttotansconstcatidrecunans = 0
            inttotansincorrstcatid = 0
            intcatind = dtrgetscatind.Item(0)
            strcatnm = dtrgetscatind.Item(1)
            ' The command variable is reused for the inner query while the category reader is
            ' still open.
            cmdgetscatind = New OleDbCommand("select * from Questions where CatInd=" & intcatind, con)
            dtrgetsq = cmdgetscatind.ExecuteReader
            Do While dtrgetsq.Read
                ' Question id and type are read by position (columns 0 and 3), and the subtype by
                ' name.
                intqid = dtrgetsq.Item(0)
                strqtype = dtrgetsq.Item(3)
                strstype = dtrgetsq.Item("Subqtype")
                ' Skips questions of the category that were not in this result file.
                If check_qid_existsin_questids(intqid) = True Then

                    inttimetakn = fetch_timetaken_forques(intqid)
                    intansselofq = 0
                    If strqtype = "S" Then
                        intansselofq = functoret_ansselected_forS(intqid)
                    ElseIf strqtype = "M" Then

                        intansselofq = functoret_ansselected_forM(intqid)
                    ElseIf (strqtype = "HT" Or strqtype = "PDF") Then
                        If strstype = "S" Then

                            intansselofq = functoret_ansselected_forS(intqid)
                        ElseIf strstype = "M" Then

                            intansselofq = functoret_ansselected_forM(intqid)
                        End If
                    End If
                    If intansselofq = 1 Then
                        inttottimetakntocompene = inttottimetakntocompene + inttimetakn

                        inttotansconstcatid = inttotansconstcatid + 1

                    ElseIf intansselofq = 0 Then
                        inttottimetakntocompeneunans = inttottimetakntocompeneunans + inttimetakn

                        inttottaansquesunans = inttottaansquesunans + 1

                    ElseIf intansselofq = 2 Then

                        inttotansconstcatidrecunans = inttotansconstcatidrecunans + inttimetakn
                        inttotansincorrstcatid = inttotansincorrstcatid + 1
                    End If
                End If
            Loop
            dtrgetsq.Close()

            ' Every category gets a number, including those with no asked questions; those print
            ' zero counts and "0 secs".
            intcatcount = intcatcount + 1
            strexavgtime = converttime_tominandseconds(inttottimetakntocompene)
            strexavgtimeincorr = converttime_tominandseconds(inttotansconstcatidrecunans)
            strexavgtimeunans = converttime_tominandseconds(inttottimetakntocompeneunans)

            strtopicavgtimeforcorr = calculate_avg_time(inttotansconstcatid, inttottimetakntocompene)
            strtopicavgtimeforincc = calculate_avg_time(inttotansincorrstcatid, inttotansconstcatidrecunans)
            strtopicavgtimeforunans = calculate_avg_time(inttottaansquesunans, inttottimetakntocompeneunans)
            straudata = straudata & "Category" & intcatcount & " - " & strcatnm & ":" & inttotansconstcatid & ":" & strexavgtime & ":" & strtopicavgtimeforcorr & ":" & inttotansincorrstcatid & ":" & strexavgtimeincorr & ":" & strtopicavgtimeforincc & ":" & inttottaansquesunans & ":" & strexavgtimeunans & ":" & strtopicavgtimeforunans & vbCrLf

        Loop
        dtrgetscatind.Close()
        Return straudata

    End Function
    ''' <summary>
    ''' "/" followed by assignment to Integer rounds to the nearest whole second: 100 seconds over 3
    ''' questions gives "33 secs". Zero questions give "0 secs" instead of dividing by zero.
    ''' </summary>
    Private Function calculate_avg_time(ByVal inttmptotques As Integer, ByVal inttottime As Integer) As String
        Dim inttmpavg As Integer = 0
        If inttmptotques = 0 Then
            inttmpavg = 0
        Else
            inttmpavg = inttottime / inttmptotques
        End If
        Return inttmpavg & " " & "secs"
    End Function
    ''' <summary>
    ''' True when the question id has at least one QuestIds row, that is, when it was in the parsed
    ''' file.
    ''' </summary>
    Private Function check_qid_existsin_questids(ByVal inttmpqid As Integer) As Boolean
        Dim bret As Boolean
        Dim cmdgets As OleDbCommand
        Dim dtrgets As OleDbDataReader

        cmdgets = New OleDbCommand("select * from QuestIds where QId = " & inttmpqid, con)
        dtrgets = cmdgets.ExecuteReader
        If dtrgets.HasRows Then
            bret = True
        End If
        dtrgets.Close()
        Return bret
    End Function

    ''' <summary>
    ''' Posts op value 20 with the admin id, the global email, the host name and the IP address. The
    ''' DNS lookups and the IP fetch run before the Try, so an exception there reaches the caller.
    ''' </summary>
    Public Sub update_candidate_loggedout()
        Dim stradminid As String
        Dim strcandemail As String = gstremailid
        stradminid = functo_ret_adminid()
        Dim hostName As String = System.Net.Dns.GetHostName()
        Dim host As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hostName)
        Dim localMachineName As String = host.HostName
        Dim strip As String = Modrecordvideo.GetIPAddress()
        Dim stropname As String = "20"

        Try

            If NetworkInterface.GetIsNetworkAvailable() = False Then
                Return

            End If

            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            Dim objHTTP As HttpWebRequest
            Dim objStream As System.IO.Stream = Nothing
            Dim strReply As String
            Dim objUri As Uri
            objUri = New Uri(gserverurl & "/desktop_login.php")

            objHTTP = HttpWebRequest.Create(objUri)

            Dim strpost As String = ""

            strpost = "&op=" & stropname & "&adminid=" & stradminid & "&studentemail=" & strcandemail & "&host=" & localMachineName & "&ip=" & strip

            Dim EncodedPostBytes As Byte() = Encoding.UTF8.GetBytes(strpost)
            objHTTP.Method = "POST"
            objHTTP.ContentType = "application/x-www-form-urlencoded"
            objStream = objHTTP.GetRequestStream()
            objStream.Write(EncodedPostBytes, 0, EncodedPostBytes.Length)
            objStream.Close()
            Dim objReply As WebResponse = objHTTP.GetResponse()
            objStream = objReply.GetResponseStream()
            Dim objStreamReader As New IO.StreamReader(objStream)
            strReply = objStreamReader.ReadToEnd

            ' The reply is checked for "1" and "2", but neither branch does anything.
            If strReply = "1" Then

            ElseIf strReply = "2" Then

            End If
            objStreamReader.Close()
            objStream.Close()
            objReply.Close()

        Catch ex As Exception

        End Try

    End Sub
End Module
