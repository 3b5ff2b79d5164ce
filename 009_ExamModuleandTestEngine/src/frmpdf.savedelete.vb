' Implements the question-authoring side of an exam form: it reads a question, its difficulty,
' explanation, exhibit path, category, answer labels and correct-answer flags from the form's
' controls and posts them as URL-encoded form data to a server script to add (op 5), update (op 7)
' or delete (op 10) a question. InsertUpdatetables picks add or update from the global gstrevent,
' and the server answers with a one-character code that each sender turns into a message box. A
' success code starts the follow-up uploads, and the add path checks blnquessaved before it resets
' the form. Navigation and deletion share the global table gstrqids, whose entries are
' "position#id" strings. They also share gintqid (the current question id) and curqind (the
' current position). The lookup helpers and the Previous handler rewrite these as they scan, so
' the order of calls matters.
Imports System.Io
Imports System.Management
Imports System.Data.oledb
Imports Syncfusion.Windows.Forms
Partial Public Class frmpdf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Buttons for moving through saved questions; the delete and Previous handlers enable or
    ''' disable them to match how many questions the server reports.
    ''' </summary>
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button

    ''' <summary>
    ''' Current position in the id table; it is compared with the first field of each "position#id"
    ''' entry in gstrqids, not with the array index.
    ''' </summary>
    Dim curqind As Short
    ''' <summary>
    ''' Records the position the Previous handler last tried; within this code it is only written,
    ''' never read.
    ''' </summary>
    Dim IntPrevQuestionId As Short

    ''' <summary>
    ''' Collects the form's question data and either adds it as a new question (gstrevent "a") or
    ''' hands off to procto_update_questions ("e" or "r"); any other event value does nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strqueslvl As String
        Dim strques As String = ""
        Dim strexpln As String
        Dim blchk As Boolean

        Dim strcat As String = "", strans1 As String = "", strans2 As String = "", strans3 As String = "", strans4 As String = ""
        Dim strans5 As String = "", strans6 As String = "", strcor1 As String = "", strcor2 As String = "", strcor3 As String = "", strcor4 As String = "", strcor5 As String = "", strcor6 As String = ""

        ' The option count combo must hold numeric text, because CInt raises an exception on
        ' anything else before any branch runs.
        Dim intnoofansoption As Integer = CInt(cboselnoofansoption.Text)

        Dim strsubcategory As String
        Dim strexhibitpath As String
        Dim varval As String

        strexmessage = ""
        ' gstrevent is compared exactly, so the event codes are lower-case; an upper-case "A"
        ' falls through to Case Else and saves nothing.
        Select Case gstrevent
            Case Is = "a"
                ' The difficulty value sent to the server carries the audio/video explanation text
                ' after a "#": level "2" with text "clip.mp3" becomes "2#clip.mp3", and with no
                ' text it stays "2".
                varval = fetchdifflevel()
                strqueslvl = varval
                If Not txtaudiovideoexpln.Text = "" Then
                    varval += "#" & txtaudiovideoexpln.Text
                Else
                    varval = strqueslvl
                End If
                ' An empty explanation and the box's placeholder prompt are both sent as "NA", so
                ' the prompt text is never saved as an explanation.
                If txtExpln.Text = "" Then
                    strexpln = "NA"
                ElseIf txtExpln.Text = "Click here to add explanation" Then
                    strexpln = "NA"
                Else
                    ' Single quotes and double quotes are each doubled before sending, e.g. It's
                    ' becomes It''s; the server receives the doubled form.
                    strexpln = Replace(txtExpln.Text, "'", "''")
                    strexpln = Replace(strexpln, Chr(34), Chr(34) & Chr(34))

                End If
                strques = Replace(txtquestion.Text, "'", "''")
                strques = replace_doublequotes(strques)

                ' A blank or whitespace-only exhibit path and an empty subcategory are both sent
                ' as the literal "NA", which the upload step later treats as "no exhibit".
                strexhibitpath = IIf(Trim(txtaudiovideo.Text) = "", "NA", txtaudiovideo.Text)
                strcat = cbocategory.Text
                strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
                ' Labels run A upward for as many options as chosen and the remaining slots become
                ' "NA": 5 options gives A,B,C,D,E,NA. Any count other than 2, 4, 5 or 6 (for
                ' example 3) leaves all six labels as empty strings.
                If intnoofansoption = 2 Then
                    strans1 = "A"
                    strans2 = "B"
                    strans3 = "NA"
                    strans4 = "NA"
                    strans5 = "NA"
                    strans6 = "NA"
                ElseIf intnoofansoption = 4 Then
                    strans1 = "A"
                    strans2 = "B"
                    strans3 = "C"
                    strans4 = "D"
                    strans5 = "NA"
                    strans6 = "NA"
                ElseIf intnoofansoption = 5 Then
                    strans1 = "A"
                    strans2 = "B"
                    strans3 = "C"
                    strans4 = "D"
                    strans5 = "E"
                    strans6 = "NA"

                ElseIf intnoofansoption = 6 Then
                    strans1 = "A"
                    strans2 = "B"
                    strans3 = "C"
                    strans4 = "D"
                    strans5 = "E"
                    strans6 = "F"
                End If

                ' Each of the six answer check boxes maps to "1" when checked and "0" otherwise,
                ' whatever the option count, so with 4 options c5 and c6 still reflect chkans(4)
                ' and chkans(5).
                blchk = IIf(chkans(0).CheckState = CheckState.Checked, True, False)
                If blchk = True Then
                    strcor1 = "1"
                Else
                    strcor1 = "0"
                End If

                blchk = IIf(chkans(1).CheckState = CheckState.Checked, True, False)
                If blchk = True Then
                    strcor2 = "1"
                Else
                    strcor2 = "0"
                End If

                blchk = IIf(chkans(2).CheckState = CheckState.Checked, True, False)
                If blchk = True Then
                    strcor3 = "1"
                Else
                    strcor3 = "0"
                End If
                blchk = IIf(chkans(3).CheckState = CheckState.Checked, True, False)
                If blchk = True Then
                    strcor4 = "1"
                Else
                    strcor4 = "0"
                End If
                blchk = IIf(chkans(4).CheckState = CheckState.Checked, True, False)
                If blchk = True Then
                    strcor5 = "1"
                Else
                    strcor5 = "0"
                End If
                blchk = IIf(chkans(5).CheckState = CheckState.Checked, True, False)
                If blchk = True Then
                    strcor6 = "1"
                Else
                    strcor6 = "0"
                End If

                ' The add request sets blnquessaved to True only when the server replies "3";
                ' every other reply, a missing connection or an exception leaves it False.
                save_question_detailsto_server(strques, varval, strexhibitpath, strexpln, strcat, strans1, strans2, strans3, strans4, strans5, strans6, strcor1, strcor2, strcor3, _
                                              strcor4, strcor5, strcor6, strsubcategory)
                ' The form is reset only once the server has stored the question; a question it
                ' did not store stays on the form for another try.
                If blnquessaved = False Then Exit Sub
                clearcontrols()
                cbolevel.Items.Clear()
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                filllevel()
                fetch_category_details_fromserver()
                ' The id table is refreshed as Load does, so Previous finds the question just saved.
                insertqidtable()
                ' Placing curqind one past UBound means the first Previous click decrements it to
                ' UBound(gstrqids) and looks for that position among the refreshed entries.
                curqind = UBound(gstrqids) + 1

                ' The new id comes back as text and is converted implicitly to Integer; a reply
                ' such as "11" exceeds the limit of 10 and closes the form after the message.
                lblqid.Text = fetch_newqidfromserver()
                Dim intcntcheck As Integer = lblqid.Text
                If intcntcheck > 10 Then
                    MsgBox("Demo version allows to add upto 10 questions only", MsgBoxStyle.Information, "insert questions")
                    Me.Close()
                End If

            ' Edit and the "r" event share one update path, which also sends the current gintqid
            ' as startqid so the server knows which question to change.
            Case Is = "e", "r"
                procto_update_questions()

            ' Unknown event codes leave the form untouched and send nothing.
            Case Else
                Exit Sub
        End Select


    End Sub
    ''' <summary>
    ''' Builds the same field set as the add path from the form's controls and posts it as an
    ''' update. Unlike the add path, it neither checks for success nor resets the form afterwards.
    ''' </summary>
    Private Sub procto_update_questions()


        'code for converting whatever answers are coming as string to 0 and 1
        Dim strqueslvl As String
        Dim strques As String = ""
        Dim strexpln As String
        Dim blchk As Boolean

        Dim strcat As String = "", strans1 As String = "", strans2 As String = "", strans3 As String = "", strans4 As String = ""
        Dim strans5 As String = "", strans6 As String = "", strcor1 As String = "", strcor2 As String = "", strcor3 As String = "", strcor4 As String = "", strcor5 As String = "", strcor6 As String = ""

        Dim inoansopn As Integer = CInt(cboselnoofansoption.Text)


        Dim strsubcategory As String = ""
        Dim strexhibitpath As String
        Dim varval As String

        strexmessage = ""

        ' Same level-plus-"#"-text value as the add path, e.g. "3#note" or just "3".
        varval = fetchdifflevel()
        strqueslvl = varval
        If Me.txtaudiovideoexpln.Text <> "" Then
            varval = strqueslvl & "#" & Me.txtaudiovideoexpln.Text
        Else
            varval = strqueslvl
        End If

        If txtExpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtExpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtExpln.Text, "'", "''")
            ' Here the explanation's double quotes go through replace_doublequotes, while the add
            ' path doubles Chr(34) inline; both double single quotes first.
            strexpln = replace_doublequotes(strexpln)
        End If
        strexhibitpath = IIf(Trim(txtaudiovideo.Text) = "", "NA", txtaudiovideo.Text)
        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)

        strcat = cbocategory.Text
        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        ' Same label rule as the add path: 2 gives A,B,NA,NA,NA,NA and 6 gives A to F; an unlisted
        ' count leaves every label empty.
        If inoansopn = 2 Then
            strans1 = "A"
            strans2 = "B"
            strans3 = "NA"
            strans4 = "NA"
            strans5 = "NA"
            strans6 = "NA"
        ElseIf inoansopn = 4 Then
            strans1 = "A"
            strans2 = "B"
            strans3 = "C"
            strans4 = "D"
            strans5 = "NA"
            strans6 = "NA"
        ElseIf inoansopn = 5 Then
            strans1 = "A"
            strans2 = "B"
            strans3 = "C"
            strans4 = "D"
            strans5 = "E"
            strans6 = "NA"
        ElseIf inoansopn = 6 Then
            strans1 = "A"
            strans2 = "B"
            strans3 = "C"
            strans4 = "D"
            strans5 = "E"
            strans6 = "F"
        End If

        ' All six flags are taken from chkans(0) to chkans(5), so the control array must hold at
        ' least six check boxes or an index exception is raised.
        blchk = IIf(chkans(0).CheckState = CheckState.Checked, True, False)
        If blchk = True Then
            strcor1 = "1"
        Else
            strcor1 = "0"
        End If

        blchk = IIf(chkans(1).CheckState = CheckState.Checked, True, False)
        If blchk = True Then
            strcor2 = "1"
        Else
            strcor2 = "0"
        End If

        blchk = IIf(chkans(2).CheckState = CheckState.Checked, True, False)
        If blchk = True Then
            strcor3 = "1"
        Else
            strcor3 = "0"
        End If
        blchk = IIf(chkans(3).CheckState = CheckState.Checked, True, False)
        If blchk = True Then
            strcor4 = "1"
        Else
            strcor4 = "0"
        End If
        blchk = IIf(chkans(4).CheckState = CheckState.Checked, True, False)
        If blchk = True Then
            strcor5 = "1"
        Else
            strcor5 = "0"
        End If
        blchk = IIf(chkans(5).CheckState = CheckState.Checked, True, False)
        If blchk = True Then
            strcor6 = "1"
        Else
            strcor6 = "0"
        End If

        ' Reports its outcome only through message boxes and strexmessage; the caller receives no
        ' success value.
        update_quesdettoserver(strques, varval, strexhibitpath, strexpln, strcat, strans1, strans2, strans3, strans4, strans5, strans6, _
                               strcor1, strcor2, strcor3, strcor4, strcor5, strcor6, strsubcategory)

    End Sub
    ''' <summary>
    ''' Posts a new question as op 5 and reacts to the server's single-character reply. It sets
    ''' blnquessaved for InsertUpdatetables and runs the exhibit, audio and PDF uploads only after
    ''' the question is stored.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, _
                                               ByVal strcat As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, _
                                               ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, _
                                               ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String, ByVal strsubcategory As String)

        Dim strhosturl As String
        Dim strpostvar As String
        Dim postBytes As Byte()
        Dim objrequest As System.Net.HttpWebRequest
        Dim responsestream As IO.Stream = Nothing
        Dim itempmsg, strresponse As String
        Dim objresponse As System.Net.WebResponse
        Dim objreader As System.IO.StreamReader
        Dim strop, strgrade, strqtype As String

        ' subqtype comes from the trimmed question-type combo, while qtype comes from the global
        ' gstrqtype; the two are sent as separate fields.
        strqtype = cboquesttype.Text
        strqtype = Trim(strqtype)
        strop = "5"
        strgrade = txtscore.Text
        strexmessage = ""
        ' Cleared first so a failed or interrupted request is never mistaken for a save from an
        ' earlier call.
        blnquessaved = False
        Try
            ' Without a network interface no request is attempted; the user gets a message and
            ' blnquessaved stays False.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' Sets the process-wide TLS setting to the operating system's default before each
                ' request, and this affects every later request in the application.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                strhosturl = gserverurl & "/" & strexamscript
                Dim uri As New Uri(strhosturl)
                objrequest = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                strpostvar = ""

                ' Text values are URL-encoded after the quote doubling done by the caller. The body
                ' starts with "&".
                strpostvar = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & _
                             "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & Net.WebUtility.UrlEncode(strans1) & "&ans2=" & Net.WebUtility.UrlEncode(strans2) & "&ans3=" & Net.WebUtility.UrlEncode(strans3) & "&ans4=" & Net.WebUtility.UrlEncode(strans4) & "&ans5=" & Net.WebUtility.UrlEncode(strans5) & "&ans6=" & Net.WebUtility.UrlEncode(strans6) & "&c1=" & strcor1 & "&c2=" & strcor2 & "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype

                ' The body is encoded as UTF-8 bytes so that Length gives the exact byte count to
                ' write.
                postBytes = System.Text.Encoding.UTF8.GetBytes(strpostvar)
                objrequest.Method = "POST"
                objrequest.ContentType = "application/x-www-form-urlencoded"

                ' The body must be written and its stream closed before GetResponse is called,
                ' since HttpWebRequest sends the request when the response is requested.
                responsestream = objrequest.GetRequestStream()
                responsestream.Write(postBytes, 0, postBytes.Length)
                responsestream.Close()

                objresponse = objrequest.GetResponse()

                responsestream = objresponse.GetResponseStream()
                objreader = New System.IO.StreamReader(responsestream)
                strresponse = objreader.ReadToEnd()
                objreader.Close()
                responsestream.Close()
                objresponse.Close()

                ' The whole response body is compared with the codes exactly, so a reply with
                ' extra whitespace matches none of them and ends silently with nothing shown.
                If strresponse = "1" Then
                    itempmsg = "Could not enter question"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "insert questions")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    itempmsg = "Could not enter one of the answer option"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "insert questions")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    blnquessaved = True
                    ' The exhibit is uploaded only for a real path; both "" and the "NA"
                    ' placeholder set by the caller are skipped.
                    If Not ((strexhibitpath = "") Or (strexhibitpath = "NA")) Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    ' Receives the combined level value, e.g. "2#clip.mp3", not the bare level.
                    proctoupload_explnaudiofille(strdifflvl)
                    proctoupload_qus_explnpdffile(strques, strexpln)
                    ' strexmessage was cleared at the start, and only the upload calls run between
                    ' that reset and this test, so a non-empty value means one of them reported a
                    ' problem. The question itself is already stored in either case.
                    If strexmessage = "" Then
                        itempmsg = "Question added successfully"
                        MsgBox(itempmsg, MsgBoxStyle.Information, "insert questions")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "upload failure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' Any failure from URI parsing through reading the reply lands here; blnquessaved
            ' stays False, so the add path keeps the form's contents.
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Posts an edited question as op 7, identified by startqid = gintqid. It shares the add path's
    ''' body layout and the same success handling with uploads.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, _
                                               ByVal strcat As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, _
                                               ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, _
                                               ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String, ByVal strsubcategory As String)

        Dim strhosturl As String
        Dim strpostvar As String
        Dim postBytes As Byte()
        Dim objrequest As System.Net.HttpWebRequest
        Dim responsestream As IO.Stream = Nothing
        Dim itempmsg, strresponse As String
        Dim objresponse As System.Net.WebResponse
        Dim objreader As System.IO.StreamReader
        Dim strqstype As String
        Dim strop, strgrade As String

        ' The grade and subquestion type are read from the form here rather than passed in by the
        ' caller.
        strop = "7"
        strgrade = txtscore.Text
        strexmessage = ""
        strqstype = cboquesttype.Text
        strqstype = Trim(strqstype)

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                strhosturl = gserverurl & "/" & strexamscript
                Dim uri As New Uri(strhosturl)
                objrequest = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                strpostvar = ""

                ' startqid carries gintqid, so gintqid must already point at the question being
                ' edited; a lookup helper that rewrote it beforehand would redirect the update.
                strpostvar = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & _
                                         "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & Net.WebUtility.UrlEncode(strans1) & "&ans2=" & Net.WebUtility.UrlEncode(strans2) & "&ans3=" & Net.WebUtility.UrlEncode(strans3) & "&ans4=" & Net.WebUtility.UrlEncode(strans4) & "&ans5=" & Net.WebUtility.UrlEncode(strans5) & "&ans6=" & _
                                         Net.WebUtility.UrlEncode(strans6) & "&c1=" & strcor1 & "&c2=" & strcor2 & "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&startqid=" & gintqid & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqstype

                postBytes = System.Text.Encoding.UTF8.GetBytes(strpostvar)
                objrequest.Method = "POST"
                objrequest.ContentType = "application/x-www-form-urlencoded"

                responsestream = objrequest.GetRequestStream()
                responsestream.Write(postBytes, 0, postBytes.Length)
                responsestream.Close()

                objresponse = objrequest.GetResponse()

                responsestream = objresponse.GetResponseStream()
                objreader = New System.IO.StreamReader(responsestream)
                strresponse = objreader.ReadToEnd()
                objreader.Close()
                responsestream.Close()
                objresponse.Close()

                If strresponse = "1" Then
                    itempmsg = "Could not update question"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "update questions")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    itempmsg = "Could not enter one of the answer option"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "update questions")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    ' Same exhibit rule as the add path: "" and "NA" skip the upload.
                    If Not ((strexhibitpath = "") Or (strexhibitpath = "NA")) Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    proctoupload_explnaudiofille(strdifflvl)
                    proctoupload_qus_explnpdffile(strques, strexpln)
                    If strexmessage = "" Then
                        MsgBox("Updated successfully", MsgBoxStyle.Information, "update questions")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "upload failure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf strresponse = "4" Then
                    MsgBox("Category not found")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the question whose id is shown in lblqid and then rebuilds the lists and id table.
    ''' It then moves to the same id if it still exists, or else to a position in the refreshed
    ''' table.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Val returns 0 for an empty or non-numeric label, which sends the handler to the "No
        ' question found" branch; "12" becomes 12.
        gintqid = Val(lblqid.Text)

        If gintqid <> 0 Then
            Dim bldelete As DialogResult = MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation")
            If bldelete = vbYes Then

                ' Failures are only reported by message box inside the call; the form is cleared
                ' and reloaded below whether or not the delete succeeded.
                proctosend_qidfor_delete()
                clearcontrols()
                lblqid.Text = ""
                cbolevel.Items.Clear()
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                filllevel()
                fetch_category_details_fromserver()
                ' A count of 0 also results when the count request fails, because fetch_totalques
                ' swallows errors, so the navigation buttons are disabled then too.
                Dim intqcount As Integer = fetch_totalques()

                If intqcount = 0 Then
                    butnext.Enabled = False
                    butprevious.Enabled = False
                Else
                    ' The id table is rebuilt before the lookups, because the server's reply codes
                    ' include a reordering step after a delete.
                    insertqidtable()

                    ' First looks for the deleted id itself, and a hit sets curqind to its
                    ' position. On a miss the scan leaves curqind at the last entry's position, so
                    ' the fallback finds that entry: with entries "1#10","2#11" and id 12 gone,
                    ' curqind becomes 2 and gintqid 11.
                    If check_questidexists() = True Then
                        PopulatequestionandAnswer()
                    Else
                        If check_curqindexists() = True Then
                            PopulatequestionandAnswer()
                        End If
                    End If

                End If
            End If
        Else
            MsgBox("No question found for deleting", MsgBoxStyle.Information, "Delete questions")
        End If

    End Sub
    ''' <summary>
    ''' Searches gstrqids for the entry whose position equals curqind and returns True when found,
    ''' leaving gintqid set to that entry's id.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim blexists As Boolean = False
        Dim x1 As Integer
        Dim i As Integer

        Dim temp() As String
        ' Only entries 0 to UBound-1 are examined, so the last array slot is never read; when
        ' UBound is 0 the loop does not run and the result is False.
        For i = 0 To UBound(gstrqids) - 1
            temp = Split(gstrqids(i), "#")
            x1 = temp(0)
            ' gintqid is overwritten on every pass, so on a miss it ends as the id of the last
            ' scanned entry, not its earlier value.
            gintqid = temp(1)
            If x1 = curqind Then
                blexists = True
                Exit For
            End If
        Next
        Return blexists
    End Function
    ''' <summary>
    ''' Searches gstrqids for the entry whose id equals gintqid and returns True on a match, leaving
    ''' curqind at that entry's position.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim blexists As Boolean = False
        Dim x1 As Integer
        Dim i As Integer

        Dim temp() As String
        For i = 0 To UBound(gstrqids) - 1

            temp = Split(gstrqids(i), "#")
            ' curqind is overwritten on every pass, so a miss leaves it at the last scanned
            ' entry's position; the delete handler depends on this for its fallback.
            curqind = temp(0)
            x1 = temp(1)

            If x1 = gintqid Then
                blexists = True
                Exit For
            End If
        Next
        Return blexists
    End Function
    ''' <summary>
    ''' Asks the preview script for the number of questions in the current exam (op 2) and returns
    ''' it, or 0 when it cannot.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim inttotrecs As Integer = 0
        Dim strop As String
        Dim objrequest As System.Net.HttpWebRequest
        Dim responsestream As IO.Stream = Nothing
        Dim strhosturl As String
        Dim strpostvar As String
        Dim postBytes As Byte()
        Dim strresponse As String
        Dim objresponse As System.Net.WebResponse
        Dim objreader As System.IO.StreamReader

        strop = "2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                ' Unlike the add, update and delete requests, this one goes to a fixed script name
                ' rather than to strexamscript.
                strhosturl = gserverurl & "/AuthorExamPreview.php"
                Dim uri As New Uri(strhosturl)
                objrequest = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                strpostvar = ""

                strpostvar = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername

                postBytes = System.Text.Encoding.UTF8.GetBytes(strpostvar)
                objrequest.Method = "POST"
                objrequest.ContentType = "application/x-www-form-urlencoded"

                responsestream = objrequest.GetRequestStream()
                responsestream.Write(postBytes, 0, postBytes.Length)
                responsestream.Close()

                objresponse = objrequest.GetResponse()

                responsestream = objresponse.GetResponseStream()
                objreader = New System.IO.StreamReader(responsestream)
                strresponse = objreader.ReadToEnd()

                ' The reply must be a bare integer; any other text makes CInt throw, and the empty
                ' Catch turns that into a return value of 0.
                inttotrecs = CInt(strresponse)


                objreader.Close()
                responsestream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Exit Function returns the function's default value, so no connection also yields
                ' 0, the same as an empty exam.
                Exit Function
            End If

        Catch ex As Exception

        End Try
        ' Because errors are swallowed above, callers cannot tell a count of 0 from a failed
        ' request.
        Return inttotrecs
    End Function
    ''' <summary>
    ''' Asks the server (op 10) to delete the question gintqid from the current exam and reports the
    ''' result code by message box.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()

        Dim strhosturl As String
        Dim strpostvar As String
        Dim postBytes As Byte()
        Dim objrequest As System.Net.HttpWebRequest
        Dim responsestream As IO.Stream = Nothing
        Dim itempmsg, strresponse As String
        Dim objresponse As System.Net.WebResponse
        Dim objreader As System.IO.StreamReader
        Dim strop As String
        strop = "10"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                strhosturl = gserverurl & "/" & strexamscript
                Dim uri As New Uri(strhosturl)
                objrequest = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                strpostvar = ""
                ' gintqid is sent unencoded as startqid; the caller sets it from lblqid just
                ' before this call.
                strpostvar = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode & "&qtype=" & gstrqtype

                postBytes = System.Text.Encoding.UTF8.GetBytes(strpostvar)
                objrequest.Method = "POST"
                objrequest.ContentType = "application/x-www-form-urlencoded"

                responsestream = objrequest.GetRequestStream()
                responsestream.Write(postBytes, 0, postBytes.Length)
                responsestream.Close()

                objresponse = objrequest.GetResponse()

                responsestream = objresponse.GetResponseStream()
                objreader = New System.IO.StreamReader(responsestream)
                strresponse = objreader.ReadToEnd()
                objreader.Close()
                responsestream.Close()
                objresponse.Close()

                ' Codes 1 to 4 each name the step that failed, and only "5" confirms the delete;
                ' an unrecognised reply, like any swallowed exception, shows nothing.
                If strresponse = "1" Then
                    itempmsg = "Could not delete data from Questions table"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "Delete questions")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    itempmsg = "Could not reorder Questions table"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "Delete questions")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    itempmsg = "Could not delete data from answers table"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "Delete questions")
                    Exit Sub
                ElseIf strresponse = "4" Then
                    itempmsg = "Could not reorder answers table"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "Delete questions")
                    Exit Sub
                ElseIf strresponse = "5" Then
                    itempmsg = "Question deleted successfully"
                    MsgBox(itempmsg, MsgBoxStyle.Information, "Delete questions")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Steps curqind back by one and loads the question at that position from gstrqids. If no entry
    ''' has that position, it reports the first question and restores the index.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim blfound As Boolean
        Dim x1 As Integer
        Dim i, intid As Integer
        Dim temp() As String
        Dim inttotrecs As Integer = fetch_totalques()
        ' The "No Records" message needs both conditions; with curqind at 0 but questions on the
        ' server, the handler still steps back to -1.
        If curqind = 0 And inttotrecs = 0 Then
            MsgBox("No Records", MsgBoxStyle.Information, "Exam questions")
        Else
            clearinnavmode()

            ' Stepping from 3 to 2 means the entry whose first field is "2" is wanted next.
            curqind = curqind - 1
            Do While True
                ' Going back always leaves a question ahead, so Next is enabled on every pass.
                If butnext.Enabled = False Then
                    butnext.Enabled = True
                End If
                ' In add mode, moving back to an existing question swaps in the buttons for
                ' viewing and inserting: save is hidden, add-new is shown and butinsert replaces
                ' butins.
                If gstrevent = "a" Then
                    butsave.Visible = False
                    butnext.Enabled = True
                    butaddnew.Visible = True
                    butins.Visible = False
                    butinsert.Visible = True

                End If
                IntPrevQuestionId = curqind
                ' gintqid is set from every scanned entry, so after a hit it holds the found
                ' question's id and after a miss the last entry's id.
                For i = 0 To UBound(gstrqids) - 1
                    temp = Split(gstrqids(i), "#")
                    x1 = temp(0)
                    intid = temp(1)
                    gintqid = intid
                    If curqind = x1 Then
                        blfound = True
                        Exit For
                    End If

                Next
                ' PopulatequestionandAnswer reads the gintqid just set by the scan, so it loads
                ' the entry found at curqind.
                If blfound = True Then
                    PopulatequestionandAnswer()
                    Exit Sub
                Else
                    ' A position below 0 (from 0 minus 1) ends the loop without a message, leaving
                    ' curqind at -1.
                    If curqind < 0 Then
                        Exit Do
                    End If
                    ' A miss at a non-negative position disables Previous, undoes the decrement
                    ' and loops again. The next pass then reloads the question at the restored
                    ' position when the table holds it.
                    IntPrevQuestionId = curqind
                    butprevious.Enabled = False
                    MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
                    curqind = curqind + 1
                    ' With no saved question of this type there is none to reload either: the loop
                    ' ends here, and Previous stays for the question saved next.
                    If UBound(gstrqids) = 0 Then butprevious.Enabled = True : Exit Do
                End If
            Loop
        End If


    End Sub

End Class
