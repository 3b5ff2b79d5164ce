' Sends fill-in-the-blank question data to the server script AuthorExamOperations.php as
' form-encoded POSTs and reports each single-character reply in a message box. InsertUpdatetables
' picks the path from gstrevent. "a" prepares the question text and calls
' save_question_detailsto_server (op 29), while "e" and "r" go through procto_update_questions to
' update_quesdettoserver (op 30). Both of those read twelve answer boxes through functoret_answer
' and twelve flags through functo_retctlvisible. On reply "3" they call proctoupload_exhibit,
' which reports failure through the shared strexmessage field. save_question_detailsto_server also
' sets blnquessaved, which InsertUpdatetables reads to decide whether to reset the form.
' Insert_question_detailsto_server is a separate op 14 path whose six answers come from the caller
' instead of the answer boxes.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Management
Imports System.Math
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts op 14 with the caller's six answers and reports the reply: "1", "2" and "4" show
    ''' errors, and "3" uploads the exhibit. This method never touches blnquessaved, so callers
    ''' cannot learn from it whether the row was stored.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String,
                                             ByVal strexhibitpath As String, ByVal strexpln As String,
                                             ByVal strcat As String, ByVal strans1 As String,
                                             ByVal strans2 As String, ByVal strans3 As String,
                                             ByVal strans4 As String, ByVal strans5 As String,
                                             ByVal strans6 As String, ByVal strsubcategory As String)


        Dim strop As String
        Dim strqtype As String
        Dim strscore As String
        ' The server script reads the "op" value to choose its action; 14, 29 and 30 are the codes
        ' used in this class.
        strop = "14" 'operation 14: insert new question
        strqtype = "NA"
        ' The score is taken raw from the text box and only URL-encoded, so any validation happens
        ' elsewhere or on the server.
        strscore = txtScore.Text
        ' Cleared before the request so that only a message left by this call's
        ' proctoupload_exhibit can trigger the "could not upload" branch.
        strexmessage = ""
        Try
            ' GetIsNetworkAvailable only reports that some network interface is up. An unreachable
            ' server still gets past this check and fails inside the Try instead.
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ' SystemDefault lets the operating system choose the TLS version for an HTTPS
                ' server URL.
                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim inStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim req As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                Dim parameters As String = ""

                ' This operation sends only six answers and no c1..c12 flags, unlike operations 29
                ' and 30.
                parameters = "&op=" & strop & "&candidateid=" & gstrcandid & "&startqid=" & gintqid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strscore) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & Net.WebUtility.UrlEncode(strans1) & "&ans2=" & Net.WebUtility.UrlEncode(strans2) & "&ans3=" & Net.WebUtility.UrlEncode(strans3) & "&ans4=" & Net.WebUtility.UrlEncode(strans4) & "&ans5=" & Net.WebUtility.UrlEncode(strans5) & "&ans6=" & Net.WebUtility.UrlEncode(strans6) & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&as=" & gstrmode & "&subqtype=" & strqtype
                ' Only user-entered fields go through UrlEncode. Values such as candidateid,
                ' examname, difflevel, qtype and as are concatenated as they are, so they must not
                ' contain "&" or "=". Note that "qtype" carries gstrqtype and the local "NA"
                ' travels as "subqtype".
                Dim postByte() As Byte = System.Text.Encoding.UTF8.GetBytes(parameters)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                ' The whole body is written and the request stream closed before GetResponse,
                ' which is the point where the request is actually completed.
                Dim requestStream As stream = req.GetRequestStream()
                requestStream.Write(postByte, 0, postByte.Length)
                requestStream.Close()

                ' GetResponse throws a WebException on an HTTP error status. That lands in the
                ' Catch, which shows only the exception message.
                Dim response As WebResponse = req.GetResponse()
                ' The requestStream variable is reused to hold the response stream.
                requestStream = response.GetResponseStream()
                Dim dataReader As StreamReader = New StreamReader(requestStream)
                Dim strdata As String = dataReader.ReadToEnd()
                ' The whole reply body is compared with single digits. A reply with extra
                ' whitespace or an unknown code matches no branch and shows nothing.
                If strdata = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "Insert question")
                ElseIf strdata = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "Insert question")
                ElseIf strdata = "3" Then

                    ' The exhibit is uploaded only after the server confirms the row. A non-empty
                    ' strexmessage afterwards means the question is stored but the file is not.
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully")


                    ElseIf strexmessage <> "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file", MsgBoxStyle.Information, "Insert question")

                    End If
                ElseIf strdata = "4" Then
                    MsgBox("Category not found", MsgBoxStyle.Information, "Insert question")
                End If

                ' The reader, stream and response are closed only on the normal path. An exception
                ' jumps straight to the Catch.
                dataReader.Close()
                requestStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")


            End If
        Catch ex As Exception
            ' Every failure ends in a message box; nothing is retried.
            MsgBox(ex.Message)

        End Try


    End Sub


    ''' <summary>
    ''' Dispatches on gstrevent: "a" adds a new question, and "e" or "r" update the current one. Any
    ''' other value does nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strdifflvl As String
        Dim rtfcontent As String = ""
        Dim strexhibitpath As String = ""
        Dim strexpln As String
        Dim strop As String
        Dim numques As String = ""
        Dim strcat As String = ""
        Dim strsubcat As String = ""
        Dim intnumques As Integer = 0
        strexmessage = ""
        Select Case gstrevent

            Case "a"
                strdifflvl = fetchdifflevel() 'fetch difficulty level
                numques = strdifflvl
                ' A blank or whitespace-only exhibit path is sent as "NA"; otherwise the untrimmed
                ' text is sent.
                strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)

                ' The placeholder prompt text counts as no explanation, so it is never stored as a
                ' real explanation.
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                ElseIf txtexpln.Text = "Click here to add explanation" Then
                    strexpln = "NA"
                Else
                    ' Single quotes are doubled and each double quote is doubled inline, so O'Neil
                    ' says "hi" becomes O''Neil says ""hi"". The update path uses
                    ' replace_doublequotes instead.
                    strexpln = Replace(txtexpln.Text, "'", "''")
                    Dim strvchar As String = ControlChars.Quote
                    Dim strdb As String = ControlChars.Quote + ControlChars.Quote
                    strexpln = Replace(strexpln, strvchar, strdb)
                End If

                rtfcontent = Replace(rtxtquest.Text, "'", "''")
                rtfcontent = replace_doublequotes(rtfcontent)
                ' Each non-overlapping "**" becomes " ********", scanning left to right. "Capital
                ' is **." becomes "Capital is  ********.", and "****" becomes two such markers.
                rtfcontent = Replace(rtfcontent, "**", " ********")
                strcat = cboCategory.Text

                ' An empty subcategory is sent as "NA"; the category is sent exactly as typed or
                ' selected.
                strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

                save_question_detailsto_server(rtfcontent,
                                               strdifflvl, strexhibitpath, strexpln,
                                               strcat, strsubcat)
                ' A question the server did not store stays on the form for another try.
                If blnquessaved = False Then Exit Sub
                ' After a successful save the form is cleared, and the level, category and
                ' subcategory lists are emptied before being refilled. This keeps the lists from
                ' holding duplicate entries.
                clearcontrol()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fillLevel()
                fetch_category_details_fromserver()
                ' The new id text is assigned to an Integer by implicit conversion. A non-numeric
                ' reply throws InvalidCastException here, outside any Try.
                lblqid.Text = fetch_newqidfromserver()
                intnumques = lblqid.Text
                ' Any id above 10 ends authoring. For example, a returned id of 11 shows the limit
                ' message and closes the form.
                If intnumques > 10 Then

                    MsgBox(" Demo version allows to add upto 10 questions only", MsgBoxStyle.Information, "Add questions")
                    Me.Close()

                End If
            Case "e", "r"
                ' Edit and review share one update path that sends op 30 and does not reset the
                ' form afterwards.
                procto_update_questions()
        End Select
    End Sub
    ''' <summary>
    ''' Prepares the same fields as the add branch of InsertUpdatetables, then calls
    ''' update_quesdettoserver. It does not clear the form or fetch a new id, and it does not check
    ''' any saved flag.
    ''' </summary>
    Private Sub procto_update_questions()
        Dim strdifflvl As String
        Dim rtfcontent As String = ""
        Dim strexhibitpath As String = ""
        Dim strexpln As String
        Dim strop As String
        Dim numques As String = ""
        Dim strcat As String = ""
        Dim strsubcat As String = ""
        strexmessage = ""

        strdifflvl = fetchdifflevel()
        numques = strdifflvl
        ' As when adding, a blank exhibit path is sent as "NA".
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)

        ' The empty explanation and the placeholder text are both treated as no explanation.
        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''")
            ' Here double quotes go through replace_doublequotes rather than the inline doubling
            ' used when adding.
            strexpln = replace_doublequotes(strexpln)
        End If


        rtfcontent = Replace(rtxtquest.Text, "'", "''")
        rtfcontent = replace_doublequotes(rtfcontent)
        ' This is the same "**" to " ********" blank marker conversion used when adding.
        rtfcontent = Replace(rtfcontent, "**", " ********")
        strcat = cboCategory.Text

        ' An empty subcategory is sent as "NA" here too.
        strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        update_quesdettoserver(rtfcontent, strdifflvl, strexhibitpath, strexpln, strcat, strsubcat)

    End Sub
    'when editing
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String,
                                       ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)

        ' Posts op 30 with the form's twelve answers and twelve flags. The body uses the same keys
        ' as op 29 plus startqid, whose value gintqid identifies the question being changed.
        Dim strop As String
        Dim strscore As String
        Dim strqtype As String

        strop = "30" 'operation code for updating question details
        strscore = txtScore.Text
        strqtype = "NA"
        strexmessage = ""

        ' Index i reads answer box i. Each blank box comes back as "NA", and quotes are escaped as
        ' in functoret_answer.
        Dim strans1 As String = functoret_answer(0)
        Dim strans2 As String = functoret_answer(1)

        Dim strans3 As String = functoret_answer(2)
        Dim strans4 As String = functoret_answer(3)

        Dim strans5 As String = functoret_answer(4)
        Dim strans6 As String = functoret_answer(5)
        Dim strans7 As String = functoret_answer(6)
        Dim strans8 As String = functoret_answer(7)
        Dim strans9 As String = functoret_answer(8)
        Dim strans10 As String = functoret_answer(9)
        Dim strans11 As String = functoret_answer(10)
        Dim strans12 As String = functoret_answer(11)


        ' The twelve flags come from functo_retctlvisible for indexes 0 to 11 and are sent
        ' unencoded as c1 to c12.
        Dim strcontrol1 As String = functo_retctlvisible(0)
        Dim strcontrol2 As String = functo_retctlvisible(1)

        Dim strcontrol3 As String = functo_retctlvisible(2)
        Dim strcontrol4 As String = functo_retctlvisible(3)

        Dim strcontrol5 As String = functo_retctlvisible(4)
        Dim strcontrol6 As String = functo_retctlvisible(5)
        Dim strcontrol7 As String = functo_retctlvisible(6)
        Dim strcontrol8 As String = functo_retctlvisible(7)
        Dim strcontrol9 As String = functo_retctlvisible(8)
        Dim strcontrol10 As String = functo_retctlvisible(9)
        Dim strcontrol11 As String = functo_retctlvisible(10)
        Dim strcontrol12 As String = functo_retctlvisible(11)

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim inStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim req As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                Dim parameters As String = ""
                ' Answer n and flag n share the same index n-1, so ans3 and c3 describe the same
                ' answer box.
                parameters = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strscore) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & Net.WebUtility.UrlEncode(strans1) & "&ans2=" & Net.WebUtility.UrlEncode(strans2) & "&ans3=" & Net.WebUtility.UrlEncode(strans3) & "&ans4=" & Net.WebUtility.UrlEncode(strans4) & "&ans5=" & Net.WebUtility.UrlEncode(strans5) & "&ans6=" & Net.WebUtility.UrlEncode(strans6) & "&ans7=" & Net.WebUtility.UrlEncode(strans7) & "&ans8=" & Net.WebUtility.UrlEncode(strans8) & "&ans9=" & Net.WebUtility.UrlEncode(strans9) & "&ans10=" & Net.WebUtility.UrlEncode(strans10) & "&ans11=" & Net.WebUtility.UrlEncode(strans11) & "&ans12=" & Net.WebUtility.UrlEncode(strans12) & "&c1=" & strcontrol1 & "&c2=" & strcontrol2 & "&c3=" & strcontrol3 & "&c4=" & strcontrol4 & "&c5=" & strcontrol5 & "&c6=" & strcontrol6 & "&c7=" & strcontrol7 & "&c8=" & strcontrol8 & "&c9=" & strcontrol9 & "&c10=" & strcontrol10 & "&c11=" & strcontrol11 & "&c12=" & strcontrol12 & "&startqid=" & gintqid & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype
                Dim postByte() As Byte = System.Text.Encoding.UTF8.GetBytes(parameters)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As stream = req.GetRequestStream()
                requestStream.Write(postByte, 0, postByte.Length)
                requestStream.Close()

                Dim response As WebResponse = req.GetResponse()
                requestStream = response.GetResponseStream()
                Dim dataReader As StreamReader = New StreamReader(requestStream)
                Dim strdata As String = dataReader.ReadToEnd()
                ' Reply codes here match op 14: "1" and "2" are failures, "3" is success and "4"
                ' means the category is unknown.
                If strdata = "1" Then
                    MsgBox("Could not update question", MsgBoxStyle.Information, "update question")
                ElseIf strdata = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "update question")
                ElseIf strdata = "3" Then
                    ' The exhibit upload runs only after the server accepts the update;
                    ' strexmessage was cleared above for this check.
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then


                        MsgBox("Updated successfully", MsgBoxStyle.Information, "update question")
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "update question")

                    End If
                ElseIf strdata = "4" Then
                    MsgBox("Category not found", MsgBoxStyle.Information, "update question")
                End If
                ' The streams are closed only on the normal path, as in the insert methods.
                dataReader.Close()
                requestStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")


            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The cursor is reset only in the Catch; the success branches here leave it unchanged.
            Me.Cursor = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Posts op 29 with the form's twelve answers and flags, and records success in blnquessaved
    ''' for InsertUpdatetables.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String,
                                       ByVal strexhibitpath As String, ByVal strexpln As String,
                                       ByVal strcat As String, ByVal strsubcategory As String)

        Dim strop As String
        Dim strscore As String
        Dim strqtype As String
        strqtype = "NA"
        strop = "29" 'operation code for inserting question details
        ' Cleared before anything else. A missing network, an exception, or any reply other than
        ' "3" leaves it False, and InsertUpdatetables then keeps the form filled for another try.
        blnquessaved = False
        strscore = txtScore.Text
        Dim strans1 As String = functoret_answer(0)
        Dim strans2 As String = functoret_answer(1)

        Dim strans3 As String = functoret_answer(2)
        Dim strans4 As String = functoret_answer(3)

        Dim strans5 As String = functoret_answer(4)
        Dim strans6 As String = functoret_answer(5)
        Dim strans7 As String = functoret_answer(6)
        Dim strans8 As String = functoret_answer(7)
        Dim strans9 As String = functoret_answer(8)
        Dim strans10 As String = functoret_answer(9)
        Dim strans11 As String = functoret_answer(10)
        Dim strans12 As String = functoret_answer(11)


        ' The visibility flags are read for all twelve boxes regardless of how many answers hold
        ' text.
        Dim strcontrol1 As String = functo_retctlvisible(0)
        Dim strcontrol2 As String = functo_retctlvisible(1)

        Dim strcontrol3 As String = functo_retctlvisible(2)
        Dim strcontrol4 As String = functo_retctlvisible(3)

        Dim strcontrol5 As String = functo_retctlvisible(4)
        Dim strcontrol6 As String = functo_retctlvisible(5)
        Dim strcontrol7 As String = functo_retctlvisible(6)
        Dim strcontrol8 As String = functo_retctlvisible(7)
        Dim strcontrol9 As String = functo_retctlvisible(8)
        Dim strcontrol10 As String = functo_retctlvisible(9)
        Dim strcontrol11 As String = functo_retctlvisible(10)
        Dim strcontrol12 As String = functo_retctlvisible(11)

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim inStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim req As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                Dim parameters As String = ""

                ' Unlike op 30, no startqid is sent, so which id is assigned is left to the
                ' server.
                parameters = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strscore) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & Net.WebUtility.UrlEncode(strans1) & "&ans2=" & Net.WebUtility.UrlEncode(strans2) & "&ans3=" & Net.WebUtility.UrlEncode(strans3) & "&ans4=" & Net.WebUtility.UrlEncode(strans4) & "&ans5=" & Net.WebUtility.UrlEncode(strans5) & "&ans6=" & Net.WebUtility.UrlEncode(strans6) & "&ans7=" & Net.WebUtility.UrlEncode(strans7) & "&ans8=" & Net.WebUtility.UrlEncode(strans8) & "&ans9=" & Net.WebUtility.UrlEncode(strans9) & "&ans10=" & Net.WebUtility.UrlEncode(strans10) & "&ans11=" & Net.WebUtility.UrlEncode(strans11) & "&ans12=" & Net.WebUtility.UrlEncode(strans12) & "&c1=" & strcontrol1 & "&c2=" & strcontrol2 & "&c3=" & strcontrol3 & "&c4=" & strcontrol4 & "&c5=" & strcontrol5 & "&c6=" & strcontrol6 & "&c7=" & strcontrol7 & "&c8=" & strcontrol8 & "&c9=" & strcontrol9 & "&c10=" & strcontrol10 & "&c11=" & strcontrol11 & "&c12=" & strcontrol12 & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype
                Dim postByte() As Byte = System.Text.Encoding.UTF8.GetBytes(parameters)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As stream = req.GetRequestStream()
                requestStream.Write(postByte, 0, postByte.Length)
                requestStream.Close()

                Dim response As WebResponse = req.GetResponse()
                requestStream = response.GetResponseStream()
                Dim dataReader As StreamReader = New StreamReader(requestStream)
                Dim strdata As String = dataReader.ReadToEnd()
                ' Only "1", "2" and "3" are handled. A "4" reply shows nothing and leaves
                ' blnquessaved False.
                If strdata = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "Insert question")
                ElseIf strdata = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "Insert question")
                ElseIf strdata = "3" Then
                    ' Set before the upload because the row already exists on the server. A failed
                    ' exhibit upload still counts as saved, so the form is reset.
                    blnquessaved = True
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then

                        MsgBox("Question added successfully", MsgBoxStyle.Information, "Insert question")
                        ' The cursor is restored on both upload outcomes and in the Catch. The "1"
                        ' and "2" branches do not touch it.
                        Me.Cursor = Cursors.Default
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "Insert question")
                        Me.Cursor = Cursors.Default
                    End If
                End If
                dataReader.Close()
                requestStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")


            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Indexes 0 to 11 map to answer boxes txtansopt(0) to txtansopt(11). Any other index returns
    ''' "" rather than "NA".
    ''' </summary>
    Private Function functoret_answer(ByVal i As Integer) As String
        Dim strans As String = ""
        If i = 0 Then
            ' A whitespace-only box becomes "NA", but non-blank text keeps its surrounding spaces.
            ' For example, " it's " becomes " it''s " before replace_doublequotes runs.
            strans = IIf(Trim(txtansopt(0).Text) = "", "NA", txtansopt(0).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
        ElseIf i = 1 Then
            strans = IIf(Trim(txtansopt(1).Text) = "", "NA", txtansopt(1).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
        ElseIf i = 2 Then
            strans = IIf(Trim(txtansopt(2).Text) = "", "NA", txtansopt(2).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
        ElseIf i = 3 Then
            strans = IIf(Trim(txtansopt(3).Text) = "", "NA", txtansopt(3).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
        ElseIf i = 4 Then
            strans = IIf(Trim(txtansopt(4).Text) = "", "NA", txtansopt(4).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 5 Then
            strans = IIf(Trim(txtansopt(5).Text) = "", "NA", txtansopt(5).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 6 Then
            strans = IIf(Trim(txtansopt(6).Text) = "", "NA", txtansopt(6).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 7 Then
            strans = IIf(Trim(txtansopt(7).Text) = "", "NA", txtansopt(7).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 8 Then
            strans = IIf(Trim(txtansopt(8).Text) = "", "NA", txtansopt(8).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 9 Then
            strans = IIf(Trim(txtansopt(9).Text) = "", "NA", txtansopt(9).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 10 Then
            strans = IIf(Trim(txtansopt(10).Text) = "", "NA", txtansopt(10).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)

        ElseIf i = 11 Then
            strans = IIf(Trim(txtansopt(11).Text) = "", "NA", txtansopt(11).Text)
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
        End If
        ' The result still needs URL encoding, which the callers apply when building the POST
        ' body.
        Return strans
    End Function
End Class
