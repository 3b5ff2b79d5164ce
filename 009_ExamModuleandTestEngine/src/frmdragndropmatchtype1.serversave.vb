' Sends the form's question data to the exam server and uploads exhibit files. InsertUpdatetables
' branches on gstrevent: an add goes through save_question_detailsto_server with op 31, while an
' edit or reorder goes through procto_update_questions and update_quesdettoserver with op 32. Both
' paths escape quotes first and POST six slots of question, answer, visibility and correct-answer
' values to AuthorExamOperations.php. After a "3" reply both call proctoupload_exhibit and pick
' their message from the shared strexmessage, which upload_exhibit_toftpserver clears and fills
' with a WebException message when an FTP upload fails. Other helpers delete a question, count
' questions and look up "#"-separated entries of gstrqids.
Imports System.Net
Imports System.IO

Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the file at strexhibitpath, taken relative to the application folder, on the FTP
    ''' server over SSL under a per-user folder with the same relative name. Label 1 is the retry
    ''' point: after a (530) reply the code jumps back there, shows frmftplogin and tries again,
    ''' with up to three dialogs and so at most four upload attempts. Exceptions other than
    ''' WebException, such as one from File.ReadAllBytes for a missing local file, are not caught
    ''' here and reach the caller.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)

        Dim flUpload As FileStream
        ' Counts the login dialogs shown; the (530) handler allows another retry only while this
        ' is below 3.
        Dim nmcount As Integer = 0
        ' Local, so it starts False and the dialog is skipped on the first pass; only the (530)
        ' handler sets it before jumping back to label 1.
        Dim blnflg As Boolean = False
        Dim strftppath As String
        Dim commonpath As String
        Dim strfileext As String

        ' Cleared first so strexmessage is empty after a successful upload and holds the
        ' WebException message after a failed one.
        strexmessage = ""
        checkfor_ftploginfile()
1:      If blnflg = True Then
            Dim fn As New frmftplogin
            fn.ShowDialog()
            blnflg = False
            nmcount += 1
        End If
        ' Success and each WebException that ends the upload restore the cursor in this method.
        Me.Cursor = Cursors.WaitCursor
        ' The FTP root comes from functoretfinalftppath and forms the first part of the target
        ' URL.
        strftppath = functoretfinalftppath()

        ' Per-user folder: for example, mode "1" with candidate id 7 and folder Exam1 gives
        ' User7_Exam1. For a mode other than "1" or "2" it stays empty, and the URL then has an
        ' empty segment between two slashes.
        commonpath = ""

        If gstrmode = "1" Then '1 for learner

            commonpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then  '2 for administrator
            commonpath = "User" & gstradminid & "_" & gfoldername
        End If
        Dim strexhibitpathonftp As String

        ' The local file is resolved against the application's folder, while strexhibitpath itself
        ' is reused unchanged as the file name on the server.
        strexhibitpathonftp = My.Application.Info.DirectoryPath & "\" & strexhibitpath

        Dim FilePathName As String = strexhibitpath

        Dim FTP As FtpWebRequest
        Try
            ' The setting is process-wide and lets the operating system choose the TLS version, so
            ' it applies to every later web and FTP request the application makes.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            ' The target is the FTP root, then the user folder, then the exhibit path, joined with
            ' "/".
            FTP = CType(FtpWebRequest.Create(strftppath & "/" & commonpath & "/" & FilePathName), FtpWebRequest)
            ' Normalize applies Unicode normalization form C to the stored user name and password
            ' before they are sent.
            FTP.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
            FTP.EnableSsl = True
            FTP.Method = "STOR"
            ' The whole file is loaded into memory and written to the request stream in one call.
            Dim b() As Byte = File.ReadAllBytes(strexhibitpathonftp)
            Using s As Stream = FTP.GetRequestStream()
                s.Write(b, 0, b.Length)
                s.Close()
            End Using
            strexmessage = ""
            Me.Cursor = Cursors.Default
        Catch wex As WebException
            strexmessage = wex.Message
            ' The match is on the (530) status in the message, whatever its wording. Only this reply leads to a login
            ' retry, and any other WebException just leaves its message in strexmessage, restores
            ' the cursor and returns.
            If strexmessage.Contains("(530)") Then
                ' The count is checked together with the cancel flag. Example: rejected retries
                ' take nmcount from 0 to 1, 2 and then 3, and the next (530) reply goes to the
                ' message box even if the user never canceled.
                If nmcount < 3 And gblnftplogincancel = False Then
                    blnflg = True
                    GoTo 1
                Else
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "login failure")
                    blnflg = False
                    ' Cleared so that a cancel here does not block login retries in a later
                    ' upload.
                    gblnftplogincancel = False
                    Me.Cursor = Cursors.Default
                End If
            Else
                Me.Cursor = Cursors.Default
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Asks the server to delete the current question (gintqid) of the current exam and reorder
    ''' what remains, then shows a message chosen by the reply digit. Replies "1" to "4" name the
    ''' step that failed, "5" means deleted, and any other reply shows nothing. Errors are shown in
    ''' a message box and not rethrown, so callers get no result to check.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim strop As String
        Dim strExamName As String
        Dim strqtype As String
        Dim struser As String
        Dim strqid As String

        strop = "10" ' to delete question
        Try
            ' GetIsNetworkAvailable only reports whether some network interface is up; it does not
            ' prove the server is reachable, so the request still runs inside the Try.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault


                Dim _objWebReq As HttpWebRequest
                Dim _ReceiveStream As System.IO.Stream
                Dim _objUri As Uri = Nothing
                Dim bytResp() As Byte
                Dim strParam As String

                _objUri = New Uri(gserverurl & "/AuthorExamOperations.php")
                _objWebReq = DirectCast(System.Net.HttpWebRequest.Create(_objUri), HttpWebRequest)
                strParam = ""
                ' Text values are URL-encoded before being joined as name=value pairs. candidateid
                ' always carries gstrcandid, while the as field carries gstrmode.
                strParam = "&op=" & strop & "&candidateid=" & WebUtility.UrlEncode(gstrcandid) & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&startqid=" & gintqid & "&as=" & WebUtility.UrlEncode(gstrmode) & "&qtype=" & WebUtility.UrlEncode(gstrqtype)
                ' The UTF-8 bytes of the encoded text form the request body, matching the form
                ' url-encoded content type set below.
                bytResp = System.Text.Encoding.UTF8.GetBytes(strParam)
                _objWebReq.Method = "POST"
                _objWebReq.ContentType = "application/x-www-form-urlencoded"
                _ReceiveStream = _objWebReq.GetRequestStream()
                _ReceiveStream.Write(bytResp, 0, bytResp.Length)
                _ReceiveStream.Close()

                Dim objWebResp As WebResponse = _objWebReq.GetResponse()
                _ReceiveStream = objWebResp.GetResponseStream()
                Dim objReader As StreamReader = New StreamReader(_ReceiveStream)
                Dim strResp As String
                strResp = objReader.ReadToEnd()
                objReader.Close()
                _ReceiveStream.Close()
                objWebResp.Close()

                If strResp = "1" Then
                    MsgBox("Could not delete data from Questions table", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete questions")
                    Exit Sub
                ElseIf strResp = "2" Then
                    MsgBox("Could not reorder Questions table", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete questions")
                    Exit Sub
                ElseIf strResp = "3" Then
                    MsgBox("Could not delete data from answers table", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete questions")
                    Exit Sub
                ElseIf strResp = "4" Then
                    MsgBox("Could not reorder answers table", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete questions")
                    Exit Sub
                ElseIf strResp = "5" Then
                    MsgBox("Question deleted successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete questions")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Entry point for saving the form: gstrevent "a" adds a new question, "e" or "r" updates the
    ''' current one, and any other value does nothing. For an add it prepares the text fields and
    ''' saves them, and only after a successful save does it reset the form and fetch the next
    ''' question id.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strExhibitpath As String
        Dim strexpln As String
        Dim strques As String
        Dim strcategory As String
        Dim strSubCategory As String
        Dim strop As String
        Dim strdifflvl As String
        Dim strsubqtype As String
        Dim intqid As Integer = 0
        strexmessage = ""
        strop = gstrevent
        Select Case strop
            Case "a" 'add

                strdifflvl = fetchdifflevel() 'for difficulty level

                ' Blank or whitespace-only exhibit text is sent as "NA"; IIf evaluates both
                ' branches, but both are plain reads here.
                strExhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)

                'replace double quotes with extra double quotes in explanation
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                ElseIf txtexpln.Text = "Click here to add explanation" Then
                    strexpln = "NA"
                Else

                    ' The placeholder text counts as empty. Otherwise single quotes are doubled
                    ' first and double quotes after, so O'Neil said "hi" becomes O''Neil said
                    ' ""hi"".
                    strexpln = Replace(txtexpln.Text, "'", "''") 'for explanation
                    Dim str1 As String = ControlChars.Quote 'This places quotation mark into the value of str1
                    Dim str2 As String = ControlChars.Quote & ControlChars.Quote 'This places two quotation marks in str2

                    strexpln = Replace(strexpln, str1, str2)
                End If
                ' The question text gets the same doubling of single quotes before
                ' replace_doublequotes is applied.
                strques = Replace(txtquestion.Text, "'", "''") 'for question

                'replace double quotes with extra double quotes before inserting into database
                strques = replace_doublequotes(strques)

                strcategory = cboCategory.Text 'for category
                ' An empty subcategory is sent as "NA"; the category is sent as typed, even when
                ' it is empty.
                strSubCategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text) 'for subcategory
                save_question_detailsto_server(strques, strdifflvl, strExhibitpath, strexpln, strcategory, strSubCategory)


                ' This reset runs only once the server has stored the question, so a question it did
                ' not store stays on the form for another try.
                If blnquessaved = False Then Exit Sub
                Call clearcontrols()
                ' The level, category and subcategory lists are emptied before refilling, so
                ' reloaded items do not pile onto the old ones.
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                cbosubcategory.Items.Clear()
                Call filllevel()
                fetch_category_details_fromserver()
                ' The new id shown in lblqid must be numeric text: CInt converts it, and a
                ' non-numeric value raises an exception that this method does not catch.
                lblqid.Text = fetch_newqidfromserver()
                intqid = CInt(lblqid.Text)
                ' An id of 10 or less keeps the form open; 11 or more shows the limit message and
                ' closes the form.
                If intqid > 10 Then
                    MsgBox("Demo version allows to add upto 10 questions only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Add questions")
                    Me.Close()
                End If


            ' Edit and reorder share one path, and the server receives gintqid as the current
            ' question.
            Case "e", "r" 'edit ,reorder
                Call procto_update_questions()

        End Select
    End Sub

    ''' <summary>
    ''' Builds the same escaped fields as the add path and passes them to update_quesdettoserver.
    ''' Here the explanation goes through replace_doublequotes, where the add path doubles double
    ''' quotes inline.
    ''' </summary>
    Private Sub procto_update_questions()
        Dim strExhibitpath As String
        Dim strexpln As String
        Dim strques As String
        Dim strcategory As String
        Dim strSubCategory As String
        Dim strop As String
        Dim strdifflvl As String
        Dim strsubqtype As String
        strexmessage = ""
        strdifflvl = fetchdifflevel() 'for difficulty level
        strExhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)


        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else

            strexpln = Replace(txtexpln.Text, "'", "''")
            'replace double quotes with extra double quotes before inserting into database
            strexpln = replace_doublequotes(strexpln)
        End If

        strques = Replace(txtquestion.Text, "'", "''") 'for question

        'replace double quotes with extra double quotes before inserting into database
        strques = replace_doublequotes(strques)
        strcategory = cboCategory.Text 'for category
        strSubCategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text) 'for subcategory

        update_quesdettoserver(strques, strdifflvl, strExhibitpath, strexpln, strcategory, strSubCategory)

    End Sub

    ''' <summary>
    ''' Sends op 32 with the question, its settings and six answer slots so that the server rewrites
    ''' the current question. Unlike the add request, this one carries startqid with gintqid. Reply
    ''' "3" means updated and is followed by the exhibit upload; "1", "2" and "4" report failures,
    ''' and any other reply shows nothing.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String,
                                              ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String
        Dim strqtype1 As String
        Dim st_token1 As String
        Dim strExamName As String
        Dim struser As String
        Dim strques1, strques2, strques3, strques4, strques5, strques6 As String
        Dim strqtype As String
        Dim stranscorrectoption, stranswritten1, stranswritten2, stranswritten3, stranswritten4, stranswritten5, stranswritten6 As String

        Dim strqctlvisible1, strqctlvisible2, strqctlvisible3, strqctlvisible4, strqctlvisible5, strqctlvisible6 As String
        Dim strexhibitpath1 As String
        Dim strexpln1 As String
        Dim strcategory As String
        Dim strans1anscor, strans2anscor, strans3anscor, strans4anscor, strans5anscor, strans6anscor As String
        Dim strgrade As String
        Dim strans1ctlvisible, strans2ctlvisible, strans3ctlvisible, strans4ctlvisible, strans5ctlvisible, strans6ctlvisible As String
        Dim strsubqtype As String
        strop = "32" '32 for update questions
        ' The grade is sent as typed in txtScore; no numeric check is made here.
        strgrade = txtScore.Text
        strsubqtype = "NA"
        strexmessage = ""
        ' Indexes 0 to 5 are read through the helper functions, and index i feeds the field
        ' numbered i+1 in each of the ques, ans, qv, av and cor groups of the request.
        strques1 = functoret_ques(0)
        strques2 = functoret_ques(1)
        strques3 = functoret_ques(2)
        strques4 = functoret_ques(3)
        strques5 = functoret_ques(4)
        strques6 = functoret_ques(5)
        stranswritten1 = functoret_answer(0)
        stranswritten2 = functoret_answer(1)
        stranswritten3 = functoret_answer(2)
        stranswritten4 = functoret_answer(3)
        stranswritten5 = functoret_answer(4)
        stranswritten6 = functoret_answer(5)

        strqctlvisible1 = functo_retquesctlvisible(0)
        strqctlvisible2 = functo_retquesctlvisible(1)
        strqctlvisible3 = functo_retquesctlvisible(2)
        strqctlvisible4 = functo_retquesctlvisible(3)
        strqctlvisible5 = functo_retquesctlvisible(4)
        strqctlvisible6 = functo_retquesctlvisible(5)

        strans1ctlvisible = functo_retansctlvisible(0)
        strans2ctlvisible = functo_retansctlvisible(1)
        strans3ctlvisible = functo_retansctlvisible(2)
        strans4ctlvisible = functo_retansctlvisible(3)
        strans5ctlvisible = functo_retansctlvisible(4)
        strans6ctlvisible = functo_retansctlvisible(5)


        strans1anscor = functo_retanscor(0)
        strans2anscor = functo_retanscor(1)
        strans3anscor = functo_retanscor(2)
        strans4anscor = functo_retanscor(3)
        strans5anscor = functo_retanscor(4)
        strans6anscor = functo_retanscor(5)


        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim _objWebReq As HttpWebRequest
                Dim _ReceiveStream As System.IO.Stream
                Dim _objUri As Uri = Nothing
                Dim bytResp() As Byte

                Dim strParam As String
                _objUri = New Uri(gserverurl & "/AuthorExamOperations.php")
                _objWebReq = DirectCast(System.Net.HttpWebRequest.Create(_objUri), HttpWebRequest)
                strParam = ""
                ' Every text value is URL-encoded so that quotes, ampersands and spaces survive
                ' the form body; the quote doubling done earlier stays inside the encoded values.
                strParam = "&op=" & strop & "&candidateid=" & WebUtility.UrlEncode(gstrcandid) & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&qname=" & WebUtility.UrlEncode(strques) & "&difflevel=" & WebUtility.UrlEncode(strdifflvl) & "&qtype=" & WebUtility.UrlEncode(gstrqtype) & "&exhibit=" & WebUtility.UrlEncode(strexhibitpath) & "&grade=" & WebUtility.UrlEncode(strgrade) & "&catid=" & WebUtility.UrlEncode(strcat) & "&expln=" & WebUtility.UrlEncode(strexpln) & "&startqid=" & gintqid & "&as=" & WebUtility.UrlEncode(gstrmode) & "&subcatid=" & WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & WebUtility.UrlEncode(strsubqtype) & "&ques1=" & WebUtility.UrlEncode(strques1) &
                    "&ques2=" & WebUtility.UrlEncode(strques2) & "&ques3=" & WebUtility.UrlEncode(strques3) & "&ques4=" & WebUtility.UrlEncode(strques4) & "&ques5=" & WebUtility.UrlEncode(strques5) & "&ques6=" & WebUtility.UrlEncode(strques6) & "&ans1=" & WebUtility.UrlEncode(stranswritten1) & "&ans2=" & WebUtility.UrlEncode(stranswritten2) & "&ans3=" & WebUtility.UrlEncode(stranswritten3) & "&ans4=" & WebUtility.UrlEncode(stranswritten4) & "&ans5=" & WebUtility.UrlEncode(stranswritten5) & "&ans6=" & WebUtility.UrlEncode(stranswritten6) &
                    "&qv1=" & WebUtility.UrlEncode(strqctlvisible1) & "&qv2=" & WebUtility.UrlEncode(strqctlvisible2) & "&qv3=" & WebUtility.UrlEncode(strqctlvisible3) & "&qv4=" & WebUtility.UrlEncode(strqctlvisible4) & "&qv5=" & WebUtility.UrlEncode(strqctlvisible5) & "&qv6=" & WebUtility.UrlEncode(strqctlvisible6) & "&av1=" & WebUtility.UrlEncode(strans1ctlvisible) & "&av2=" & WebUtility.UrlEncode(strans2ctlvisible) & "&av3=" & WebUtility.UrlEncode(strans3ctlvisible) & "&av4=" & WebUtility.UrlEncode(strans4ctlvisible) & "&av5=" & WebUtility.UrlEncode(strans5ctlvisible) & "&av6=" & WebUtility.UrlEncode(strans6ctlvisible) &
                   "&cor1=" & WebUtility.UrlEncode(strans1anscor) & "&cor2=" & WebUtility.UrlEncode(strans2anscor) & "&cor3=" & WebUtility.UrlEncode(strans3anscor) & "&cor4=" & WebUtility.UrlEncode(strans4anscor) & "&cor5=" & WebUtility.UrlEncode(strans5anscor) & "&cor6=" & WebUtility.UrlEncode(strans6anscor)

                bytResp = System.Text.Encoding.UTF8.GetBytes(strParam)
                _objWebReq.Method = "POST"
                _objWebReq.ContentType = "application/x-www-form-urlencoded"
                _ReceiveStream = _objWebReq.GetRequestStream()
                _ReceiveStream.Write(bytResp, 0, bytResp.Length)
                _ReceiveStream.Close()

                Dim objWebResp As WebResponse = _objWebReq.GetResponse()
                _ReceiveStream = objWebResp.GetResponseStream()
                Dim objReader As StreamReader = New StreamReader(_ReceiveStream)
                Dim strResp As String
                strResp = objReader.ReadToEnd()
                objReader.Close()
                _ReceiveStream.Close()
                objWebResp.Close()

                If strResp = "1" Then
                    MsgBox("Could not update question", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update questions")
                    Exit Sub
                ElseIf strResp = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update questions")
                    Exit Sub
                ElseIf strResp = "3" Then
                    ' The exhibit upload runs only after the server has accepted the update, and
                    ' its outcome is read back from strexmessage; a failed upload still leaves the
                    ' question updated.
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then
                        MsgBox("Updated successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update questions")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update questions")
                        Exit Sub
                    End If
                ElseIf strResp = "4" Then
                    MsgBox("Category not found", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update questions")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception is shown and swallowed, including the WebException that GetResponse
            ' raises for an HTTP error status, and the cursor is put back to default.
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Sends op 31 to add a new question, with the same fields as the update request but without
    ''' startqid. blnquessaved tells InsertUpdatetables whether to reset the form: it is cleared at
    ''' the start and set only on reply "3", so a failure reply, a missing network or an exception
    ''' raised earlier leaves it False.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String,
                                              ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String
        Dim strqtype1 As String
        Dim st_token1 As String
        Dim strExamName As String
        Dim struser As String
        Dim strques1, strques2, strques3, strques4, strques5, strques6 As String
        Dim strqtype As String
        Dim stranscorrectoption, stranswritten1, stranswritten2, stranswritten3, stranswritten4, stranswritten5, stranswritten6 As String

        Dim strqctlvisible1, strqctlvisible2, strqctlvisible3, strqctlvisible4, strqctlvisible5, strqctlvisible6 As String
        Dim strexhibitpath1 As String
        Dim strexpln1 As String
        Dim strcategory As String
        Dim strans1anscor, strans2anscor, strans3anscor, strans4anscor, strans5anscor, strans6anscor As String
        Dim strgrade As String
        Dim strans1ctlvisible, strans2ctlvisible, strans3ctlvisible, strans4ctlvisible, strans5ctlvisible, strans6ctlvisible As String
        Dim strsubqtype As String
        strsubqtype = "NA"
        strop = "31" '31 for add a question
        blnquessaved = False
        strgrade = txtScore.Text
        strques1 = functoret_ques(0)
        strques2 = functoret_ques(1)
        strques3 = functoret_ques(2)
        strques4 = functoret_ques(3)
        strques5 = functoret_ques(4)
        strques6 = functoret_ques(5)
        stranswritten1 = functoret_answer(0)
        stranswritten2 = functoret_answer(1)
        stranswritten3 = functoret_answer(2)
        stranswritten4 = functoret_answer(3)
        stranswritten5 = functoret_answer(4)
        stranswritten6 = functoret_answer(5)

        strqctlvisible1 = functo_retquesctlvisible(0)
        strqctlvisible2 = functo_retquesctlvisible(1)
        strqctlvisible3 = functo_retquesctlvisible(2)
        strqctlvisible4 = functo_retquesctlvisible(3)
        strqctlvisible5 = functo_retquesctlvisible(4)
        strqctlvisible6 = functo_retquesctlvisible(5)

        strans1ctlvisible = functo_retansctlvisible(0)
        strans2ctlvisible = functo_retansctlvisible(1)
        strans3ctlvisible = functo_retansctlvisible(2)
        strans4ctlvisible = functo_retansctlvisible(3)
        strans5ctlvisible = functo_retansctlvisible(4)
        strans6ctlvisible = functo_retansctlvisible(5)

        strans1anscor = functo_retanscor(0)
        strans2anscor = functo_retanscor(1)
        strans3anscor = functo_retanscor(2)
        strans4anscor = functo_retanscor(3)
        strans5anscor = functo_retanscor(4)
        strans6anscor = functo_retanscor(5)

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim _objWebReq As HttpWebRequest
                Dim _ReceiveStream As System.IO.Stream
                Dim _objUri As Uri = Nothing
                Dim bytResp() As Byte

                Dim strParam As String
                _objUri = New Uri(gserverurl & "/AuthorExamOperations.php")
                _objWebReq = DirectCast(System.Net.HttpWebRequest.Create(_objUri), HttpWebRequest)
                strParam = ""
                strParam = "&op=" & strop & "&candidateid=" & WebUtility.UrlEncode(gstrcandid) & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&qname=" & WebUtility.UrlEncode(strques) & "&difflevel=" & WebUtility.UrlEncode(strdifflvl) & "&qtype=" & WebUtility.UrlEncode(gstrqtype) & "&exhibit=" & WebUtility.UrlEncode(strexhibitpath) & "&grade=" & WebUtility.UrlEncode(strgrade) & "&catid=" & WebUtility.UrlEncode(strcat) & "&expln=" & WebUtility.UrlEncode(strexpln) & "&as=" & WebUtility.UrlEncode(gstrmode) & "&subcatid=" & WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & WebUtility.UrlEncode(strsubqtype) & "&ques1=" & WebUtility.UrlEncode(strques1) &
                    "&ques2=" & WebUtility.UrlEncode(strques2) & "&ques3=" & WebUtility.UrlEncode(strques3) & "&ques4=" & WebUtility.UrlEncode(strques4) & "&ques5=" & WebUtility.UrlEncode(strques5) & "&ques6=" & WebUtility.UrlEncode(strques6) & "&ans1=" & WebUtility.UrlEncode(stranswritten1) & "&ans2=" & WebUtility.UrlEncode(stranswritten2) & "&ans3=" & WebUtility.UrlEncode(stranswritten3) & "&ans4=" & WebUtility.UrlEncode(stranswritten4) & "&ans5=" & WebUtility.UrlEncode(stranswritten5) & "&ans6=" & WebUtility.UrlEncode(stranswritten6) &
                    "&qv1=" & WebUtility.UrlEncode(strqctlvisible1) & "&qv2=" & WebUtility.UrlEncode(strqctlvisible2) & "&qv3=" & WebUtility.UrlEncode(strqctlvisible3) & "&qv4=" & WebUtility.UrlEncode(strqctlvisible4) & "&qv5=" & WebUtility.UrlEncode(strqctlvisible5) & "&qv6=" & WebUtility.UrlEncode(strqctlvisible6) & "&av1=" & WebUtility.UrlEncode(strans1ctlvisible) & "&av2=" & WebUtility.UrlEncode(strans2ctlvisible) & "&av3=" & WebUtility.UrlEncode(strans3ctlvisible) & "&av4=" & WebUtility.UrlEncode(strans4ctlvisible) & "&av5=" & WebUtility.UrlEncode(strans5ctlvisible) & "&av6=" & WebUtility.UrlEncode(strans6ctlvisible) &
                   "&cor1=" & WebUtility.UrlEncode(strans1anscor) & "&cor2=" & WebUtility.UrlEncode(strans2anscor) & "&cor3=" & WebUtility.UrlEncode(strans3anscor) & "&cor4=" & WebUtility.UrlEncode(strans4anscor) & "&cor5=" & WebUtility.UrlEncode(strans5anscor) & "&cor6=" & WebUtility.UrlEncode(strans6anscor)

                bytResp = System.Text.Encoding.UTF8.GetBytes(strParam)
                _objWebReq.Method = "POST"
                _objWebReq.ContentType = "application/x-www-form-urlencoded"
                _ReceiveStream = _objWebReq.GetRequestStream()
                _ReceiveStream.Write(bytResp, 0, bytResp.Length)
                _ReceiveStream.Close()

                Dim objWebResp As WebResponse = _objWebReq.GetResponse()
                _ReceiveStream = objWebResp.GetResponseStream()
                Dim objReader As StreamReader = New StreamReader(_ReceiveStream)
                Dim strResp As String
                strResp = objReader.ReadToEnd()
                objReader.Close()
                _ReceiveStream.Close()
                objWebResp.Close()

                ' Replies are "1" for a failed question row, "2" for a failed answer row and "3"
                ' for saved. Any other reply shows no message.
                If strResp = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add questions")
                    Exit Sub
                ElseIf strResp = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add questions")
                    Exit Sub
                ElseIf strResp = "3" Then
                    ' Set before the exhibit upload, so a question the server has stored counts as
                    ' saved, and the form is still reset, even if the upload then fails.
                    blnquessaved = True
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then
                        MsgBox("Question added successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add questions")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "upload imagefailure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' blnquessaved keeps the value it had when the exception was raised, so an exception
            ' during the exhibit upload after reply "3" still counts as saved.
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Asks AuthorExamPreview.php for the number of questions in the current exam (op 2) and
    ''' converts the reply with CInt. With no network, an unconvertible reply or any other error, it
    ''' shows a message and returns 0, the default of an Integer function that was never assigned.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strop As String
        Dim intqtotal As Integer = 0

        strop = "2" '2 for total questions 
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim _objWebReq As HttpWebRequest
                Dim _ReceiveStream As System.IO.Stream
                Dim _objUri As Uri = Nothing
                Dim bytResp() As Byte
                Dim strParam As String

                _objUri = New Uri(gserverurl & "/AuthorExamPreview.php")
                _objWebReq = DirectCast(System.Net.HttpWebRequest.Create(_objUri), HttpWebRequest)
                strParam = ""
                strParam = "&op=" & strop & "&candidateid=" & WebUtility.UrlEncode(gstrcandid) & "&examname=" & WebUtility.UrlEncode(gfoldername)
                bytResp = System.Text.Encoding.UTF8.GetBytes(strParam)
                _objWebReq.Method = "POST"
                _objWebReq.ContentType = "application/x-www-form-urlencoded"
                _ReceiveStream = _objWebReq.GetRequestStream()
                _ReceiveStream.Write(bytResp, 0, bytResp.Length)
                _ReceiveStream.Close()

                Dim objWebResp As WebResponse = _objWebReq.GetResponse()
                _ReceiveStream = objWebResp.GetResponseStream()
                Dim objReader As StreamReader = New StreamReader(_ReceiveStream)
                Dim strResp As String
                strResp = objReader.ReadToEnd()

                ' The reply must be integer text: "12" gives 12, while an empty reply makes CInt
                ' throw, and control lands in the Catch.
                intqtotal = CInt(strResp)
                fetch_totalques = intqtotal

                objReader.Close()
                _ReceiveStream.Close()
                objWebResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Searches gstrqids for an entry whose part after "#" equals gintqid and returns True on the
    ''' first match. As a side effect curqind takes the part before "#" of every entry examined, so
    ''' it ends as the matching entry's first part, or as the last examined entry's first part when
    ''' nothing matches. Example: with {"1#14", "2#15", ""} and gintqid 15, the entry at index 1
    ''' matches and curqind ends as "2".
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim i As Integer
        Dim str1() As String
        Dim strvalue As String
        Dim qid As Integer
        check_questidexists = False
        ' The loop ends at UBound - 1, so the final element of gstrqids is never examined; with a
        ' single element the loop does not run and the result is False. Each examined entry must
        ' contain "#", or str1(1) is out of range.
        For i = 0 To UBound(gstrqids) - 1
            str1 = Split(gstrqids(i), "#")
            curqind = str1(0)
            qid = CInt(str1(1))
            If qid = gintqid Then
                check_questidexists = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Reverse lookup that returns True when an entry's part before "#" equals curqind. It writes
    ''' the part after "#" of each examined entry into gintqid, so on a match gintqid is that
    ''' entry's id, and on no match gintqid is left holding the last examined id. Example: with
    ''' {"1#14", "2#15", ""} and curqind 2, gintqid becomes 14 and then 15, and the result is True.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim i As Integer
        Dim str1() As String
        Dim strvalue As String
        Dim qid As Integer
        check_curqindexists = False
        For i = 0 To UBound(gstrqids) - 1
            str1 = Split(gstrqids(i), "#")
            ' str1(0) is converted implicitly to Integer, so a non-numeric part before "#" raises
            ' an exception.
            qid = str1(0)
            gintqid = CInt(str1(1))
            If qid = curqind Then
                check_curqindexists = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Marks the Delete key as handled in the level list; every other key is left to normal
    ''' processing.
    ''' </summary>
    Private Sub cboLevel_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboLevel.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

End Class
