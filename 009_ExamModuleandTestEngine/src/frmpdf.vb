' Lets a user build one exam question (level, category, option count and correct-answer
' checkboxes), send it to a server script as a form-encoded HTTP POST, and upload the files it
' names over FTPS. Add-new fetches a fresh question id and leaves only Save visible. Insert first
' asks the server (op 11) to reorder its tables from the current id, then the butins button posts
' the question itself (op 14). validatedata runs before both the insert and the save paths and
' stops at the first rule broken. When the server answers "3", the referenced files are uploaded
' from the application folder, and strexmessage carries any FTP error back to choose the final
' message; server URL, candidate, exam folder, mode and FTP credentials are shared through Modcon.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports System.Data
Imports Syncfusion.Pdf.Parsing
Imports System.Threading.Thread

Partial Public Class frmpdf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Answer checkboxes read by index 0 to 5; index n says whether option n+1 (A to F) is correct,
    ''' so the array must hold at least six boxes.
    ''' </summary>
    Private chkans() As CheckBox
    ''' <summary>
    ''' Message of the last failed FTP upload, or empty; each upload clears it on success, and the
    ''' insert routine reads it after all uploads to pick its closing message.
    ''' </summary>
    Private strexmessage As String
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Private blnquessaved As Boolean

    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents cboquesttype As System.Windows.Forms.ComboBox
    Friend WithEvents txtExpln As System.Windows.Forms.TextBox
    Friend WithEvents txtaudiovideoexpln As System.Windows.Forms.TextBox
    Friend WithEvents txtaudiovideo As System.Windows.Forms.TextBox
    Friend WithEvents txtscore As System.Windows.Forms.TextBox
    Friend WithEvents cbosubcategory As System.Windows.Forms.ComboBox
    Friend WithEvents cbocategory As System.Windows.Forms.ComboBox
    Friend WithEvents cbolevel As System.Windows.Forms.ComboBox
    Friend WithEvents cboselnoofansoption As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Every key is marked handled, Backspace or not, so no typed character reaches the level combo
    ''' and a level can only be picked from its list.
    ''' </summary>
    Private Sub cbolevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' As with the level combo, every key press is swallowed so the category cannot be typed.
    ''' </summary>
    Private Sub cbocategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Delete arrives through KeyDown rather than KeyPress, so it is blocked here separately.
    ''' </summary>
    Private Sub cbocategory_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
#Region "Buttons"
    ''' <summary>
    ''' The id shown comes from the server, only Save stays visible, and the level and category
    ''' lists are emptied before refilling so repeated clicks do not duplicate entries.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrols()
        cbolevel.Items.Clear()
        cbocategory.Items.Clear()
        filllevel()
        fetch_category_details_fromserver()
        txtquestion.Focus()
    End Sub

    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim res As String
        Modcon.gstrevent = "I"
        ' The three comparisons below treat Yes as inserting this type on this form, No as handing
        ' over to frminsert, and Cancel as doing nothing.
        res = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", vbOKCancel + vbAbortRetryIgnore + vbQuestion)

        If res = CStr(vbYes) Then
            ' lblqid must hold a number; CInt throws on empty or non-numeric text.
            Modcon.gintqid = CInt(lblqid.Text)
            ' The reorder request goes out before the form is cleared and switched to the butins
            ' button, so the question posted later lands at the id just sent.
            proctosend_qidfor_insert()
            clearcontrols()
            cbolevel.Items.Clear()
            cbocategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()
            fetch_category_details_fromserver()
            txtquestion.Focus()
        ElseIf res = CStr(vbNo) Then ''insert of other question type
            Modcon.gintqid = CInt(lblqid.Text)
            Dim fi As New frminsert()
            fi.Show()
            ' This form is disposed once frminsert is shown, so that insert continues in the new
            ' form using Modcon.gintqid.
            Me.Dispose()
        ElseIf res = CStr(vbCancel) Then

        End If
    End Sub

    ''' <summary>
    ''' Posts op 11 with candidate, exam folder, start id and mode. Replies "1" and "2" name the
    ''' table the server could not reorder, "3" returns quietly, and any exception is caught and
    ''' ignored, so the caller clears the form and carries on in every case.
    ''' </summary>
    Private Sub proctosend_qidfor_insert()
        Dim strempmsg As String
        Dim strsendval As String
        strsendval = "11"
        Try
            ' GetIsNetworkAvailable only reports that some network interface is up; an unreachable
            ' server shows up as an exception from GetRequestStream or GetResponse.
            If (NetworkInterface.GetIsNetworkAvailable()) Then
                ' SystemDefault leaves the choice of TLS version to the operating system.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim remoteStream As System.IO.Stream
                Dim hwrqst As HttpWebRequest
                Dim hwrsps As HttpWebResponse
                Dim sr As System.IO.StreamReader
                Dim uri As Uri
                remoteStream = Nothing
                uri = New Uri(Modcon.gserverurl & "/" & strexamscript)
                hwrqst = CType(System.Net.HttpWebRequest.Create(uri), HttpWebRequest)
                strempmsg = ""
                strempmsg = "&op=" & strsendval & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername & "&startqid=" & Modcon.gintqid & "&as=" & Modcon.gstrmode
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strempmsg)
                hwrqst.Method = "POST"
                hwrqst.ContentType = "application/x-www-form-urlencoded"
                remoteStream = hwrqst.GetRequestStream()
                remoteStream.Write(postBytes, 0, postBytes.Length)
                remoteStream.Close()
                hwrsps = CType(hwrqst.GetResponse(), HttpWebResponse)
                remoteStream = hwrsps.GetResponseStream()

                sr = New System.IO.StreamReader(remoteStream)
                Dim str As String = sr.ReadToEnd()
                If str = "1" Then
                    MsgBox("Could not reorder question table", MsgBoxStyle.Information, "insert question")
                    Return
                ElseIf str = "2" Then
                    MsgBox("Could not reorder answer table", MsgBoxStyle.Information, "insert question")
                    Return
                ElseIf str = "3" Then
                    Return
                End If
                sr.Close()
                remoteStream.Close()
                hwrsps.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Return
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        procto_insert_question()
    End Sub
    ''' <summary>
    ''' Turns the form into the 18 values posted by Insert_question_detailsto_server; nothing is
    ''' sent when validatedata returns False.
    ''' </summary>
    Private Sub procto_insert_question()

        Dim strdifflevel As String
        Dim strques As String
        Dim strexhibitpath As String
        Dim strexp As String
        Dim blncheckstate As Boolean
        Dim strcat As String
        Dim stransdesc As String
        Dim stransopt1 As String
        Dim stransopt2 As String
        Dim stransopt3 As String
        Dim stransopt4 As String
        Dim stransopt5 As String
        Dim stransopt6 As String
        Dim strcorropt1 As String
        Dim strcorropt2 As String
        Dim strcorropt3 As String
        Dim strcorropt4 As String
        Dim strcorropt5 As String
        Dim strcorropt6 As String
        Dim strurAudioVid As String
        Dim strtemp As String
        Dim strtmpaudiovideo As String
        Dim intnoofquestoption As Integer
        ' The option-count combo must hold a number; it decides which letters A to F are sent and
        ' which slots become "NA".
        intnoofquestoption = CInt(cboselnoofansoption.Text)

        strexmessage = ""
        If validatedata() = False Then
            Exit Sub
        End If

        'question
        Modcon.gintqid = CInt(lblqid.Text)
        ''from exe version to server the level and audio and video expln is sent
        strdifflevel = fetchdifflevel()
        strtemp = strdifflevel
        If Not txtaudiovideoexpln.Text = "" Then
            ' Level and audio/video explanation file share one field joined by "#": Intermediate
            ' with clip.mp4 gives "I#clip.mp4". proctoupload_explnaudiofille splits it again after
            ' the insert to find the file to upload.
            strdifflevel = strtemp & "#" & txtaudiovideoexpln.Text
        Else
            strdifflevel = strtemp
        End If

        ' The browse prompt text counts as empty, so both cases send "NA" and no explanation file
        ' is uploaded.
        If txtExpln.Text = "" Then
            strexp = "NA"
        ElseIf txtExpln.Text = "Click here to browse explanation" Then
            strexp = "NA"
        Else
            ' Single quotes are doubled in the explanation and the question before they are sent.
            strexp = Replace(txtExpln.Text, "'", "''")
        End If
        strques = Replace(txtquestion.Text, "'", "''")
        ' Double quotes are doubled as well: a"b becomes a""b.
        strques = replace_doublequotes(strques)
        ' A blank exhibit becomes "NA", which the insert routine treats as no exhibit to upload.
        strtmpaudiovideo = IIf(Trim(txtaudiovideo.Text) = "", "NA", txtaudiovideo.Text)
        strexhibitpath = strtmpaudiovideo

        strcat = cbocategory.Text
        Dim strsubcat As String
        strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        ' Letters fill the slots in order and unused slots become "NA"; with 5 options the slots
        ' are A, B, C, D, E, NA. A count other than 2, 4, 5 or 6 leaves all six unassigned.
        If intnoofquestoption = 2 Then
            stransopt1 = "A"
            stransopt2 = "B"
            stransopt3 = "NA"
            stransopt4 = "NA"
            stransopt5 = "NA"
            stransopt6 = "NA"
        ElseIf intnoofquestoption = 4 Then
            stransopt1 = "A"
            stransopt2 = "B"
            stransopt3 = "C"
            stransopt4 = "D"
            stransopt5 = "NA"
            stransopt6 = "NA"
        ElseIf intnoofquestoption = 5 Then
            stransopt1 = "A"
            stransopt2 = "B"
            stransopt3 = "C"
            stransopt4 = "D"
            stransopt5 = "E"
            stransopt6 = "NA"
        ElseIf intnoofquestoption = 6 Then
            stransopt1 = "A"
            stransopt2 = "B"
            stransopt3 = "C"
            stransopt4 = "D"
            stransopt5 = "E"
            stransopt6 = "F"
        End If

        ' Each of the six boxes maps to "1" when checked and "0" otherwise, so with the first and
        ' third boxes checked c1 to c6 are 1,0,1,0,0,0.
        blncheckstate = IIf(chkans(0).CheckState = CheckState.Checked, True, False)
        If blncheckstate = True Then
            strcorropt1 = "1"
        Else
            strcorropt1 = "0"
        End If

        blncheckstate = IIf(chkans(1).CheckState = CheckState.Checked, True, False)
        If blncheckstate = True Then
            strcorropt2 = "1"
        Else
            strcorropt2 = "0"
        End If

        blncheckstate = IIf(chkans(2).CheckState = CheckState.Checked, True, False)
        If blncheckstate = True Then
            strcorropt3 = "1"
        Else
            strcorropt3 = "0"
        End If

        blncheckstate = IIf(chkans(3).CheckState = CheckState.Checked, True, False)
        If blncheckstate = True Then
            strcorropt4 = "1"
        Else
            strcorropt4 = "0"
        End If
        blncheckstate = IIf(chkans(4).CheckState = CheckState.Checked, True, False)
        If blncheckstate = True Then
            strcorropt5 = "1"
        Else
            strcorropt5 = "0"
        End If
        blncheckstate = IIf(chkans(5).CheckState = CheckState.Checked, True, False)
        If blncheckstate = True Then
            strcorropt6 = "1"
        Else
            strcorropt6 = "0"
        End If

        Insert_question_detailsto_server(strques, strdifflevel, strexhibitpath, strexp, strcat, stransopt1, stransopt2, stransopt3, stransopt4, stransopt5, stransopt6, strcorropt1, strcorropt2, strcorropt3, strcorropt4, strcorropt5, strcorropt6, strsubcat)
    End Sub
    ''' <summary>
    ''' Maps the level text to its one-letter code; any text other than the three names leaves the
    ''' variable unassigned, so Nothing is returned.
    ''' </summary>
    Private Function fetchdifflevel() As String
        Dim strdifflevel As String
        Select Case cbolevel.Text
            Case "Beginner"
                strdifflevel = "B"
            Case "Intermediate"
                strdifflevel = "I"
            Case "Expert"
                strdifflevel = "E"
        End Select
        Return strdifflevel
    End Function

    ''' <summary>
    ''' Doubles every double quote; replace_doublequotes1 reverses it by turning each pair back into
    ''' one.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim stroldstr, strnewstr As String
        stroldstr = Chr(34)
        strnewstr = Chr(34) & Chr(34)
        strtmpstring = Replace(strtmpstring, stroldstr, strnewstr)
        Return strtmpstring
    End Function
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim stroldstr, strnewstr As String
        stroldstr = Chr(34) & Chr(34)
        strnewstr = Chr(34)
        strtmpstring = Replace(strtmpstring, stroldstr, strnewstr)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Checks the form in a fixed order and stops at the first failure with a message. Each Exit
    ''' Function returns the function's default value, False, since Return blnret is reached only at
    ''' the end.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim intnoofcorrectanswer As Integer
        Dim i As Integer
        Dim intnoofquestoption As Integer, blnret As Boolean
        Dim strqtype As String
        Dim strtmperror As String
        strtmperror = ""
        intnoofquestoption = CInt(cboselnoofansoption.Text)
        strqtype = cboquesttype.Text
        blnret = True


        If txtquestion.Text = "" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            blnret = False
            txtquestion.Focus()
            Exit Function
        End If

        ' The placeholder prompt is rejected the same way as an empty question.
        If txtquestion.Text = "Click here to browse question" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            blnret = False
            txtquestion.Focus()
            Exit Function

        End If
        If cbolevel.Text = "" Then
            MsgBox("Select the Level", vbInformation, "Difficulty Level")
            blnret = False
            cbolevel.Focus()
            Exit Function
        End If
        If cbocategory.Text = "" Then
            MsgBox("select the category", vbInformation, "Category")
            blnret = False
            cbocategory.Focus()
            Exit Function
        End If

        ' blnret is reused here and becomes True only if at least one box is checked.
        blnret = False
        For i = 0 To UBound(chkans)
            If chkans(i).CheckState = CheckState.Checked Then
                blnret = True
                Exit For
            End If
        Next
        If blnret = False Then
            MsgBox("Please Select Correct answer", vbInformation, "Correct Answer")
            Exit Function
        End If

        ' For single-answer type "S", more than one checked box is rejected.
        If strqtype = "S" Then
            For i = 0 To UBound(chkans)
                If chkans(i).CheckState = CheckState.Checked Then
                    intnoofcorrectanswer = intnoofcorrectanswer + 1
                End If
            Next
            If intnoofcorrectanswer > 1 Then
                MsgBox("Please select one correct answer", vbInformation, "Correct answer")
                blnret = False
                Exit Function
            End If
        End If
        ' Boxes beyond the chosen option count must stay clear. With 2 options, box 0 or 1 must be
        ' set and boxes 2 to 5 clear; with 4, boxes 4 and 5 clear; with 5, box 5 clear; 6 allows
        ' all.
        If intnoofquestoption = 2 Then
            If chkans(0).Checked = False And chkans(1).Checked = False Then
                MsgBox("Please Select any one Correct answer choice1 or choice2", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
            If chkans(2).Checked = True Then
                MsgBox("Please Select any one Correct answer choice1 or choice2", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
            If chkans(3).Checked = True Then
                MsgBox("Please Select any one Correct answer choice1 or choice2", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
            If chkans(4).Checked = True Then
                MsgBox("Please Select any one Correct answer choice1 or choice2", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
            If chkans(5).Checked = True Then
                MsgBox("Please Select any one Correct answer choice1 or choice2", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
        ElseIf intnoofquestoption = 4 Then
            If chkans(4).Checked = True Then
                MsgBox("Please Select Correct answer choice1,choice2,choice3,choice4", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
            If chkans(5).Checked = True Then
                MsgBox("Please Select Correct answer choice1,choice2,choice3,choice4", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
        ElseIf intnoofquestoption = 5 Then
            If chkans(5).Checked = True Then
                MsgBox("Please Select Correct answer choice1,choice2,choice3,choice4,choice5", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
        End If
        ' For multiple-answer type "M", exactly one checked box is rejected; the counter starts at
        ' zero here because only one of the "S" and "M" branches can run.
        If strqtype = "M" Then
            For i = 0 To UBound(chkans)
                If chkans(i).CheckState = CheckState.Checked Then
                    intnoofcorrectanswer = intnoofcorrectanswer + 1
                End If
            Next
            If intnoofcorrectanswer = 1 Then
                MsgBox("Please select Another correct answer", vbInformation, "Correct Answer")
                blnret = False
                Exit Function
            End If
        End If
        ' Ids above 10 fail validation: Val("11") is 11, so the eleventh question is refused while
        ' ids 1 to 10 pass.
        If Val(lblqid.Text) > 10 Then
            MsgBox("Demo version allows to add upto 10 questions only", vbInformation, "insert question")
            blnret = False
        Else

        End If
        Return blnret
    End Function

    ''' <summary>
    ''' Posts op 14 with question, level field, exhibit, score, category, subcategory, six option
    ''' letters and six correct flags. Free-text fields are URL encoded; qtype comes from
    ''' Modcon.gstrqtype while subqtype is the trimmed combo text. Reply "3" means stored and starts
    ''' the file uploads.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String, ByVal strsubcategory As String)
        Dim strempmsg As String
        Dim strendpath As String
        Dim strexqry As String
        Dim strfalg As String
        Dim sresult As Boolean
        Dim strsql As String
        Dim strqno As String
        Dim strsubmsg As String
        Dim strfoldername As String
        Dim response As Integer
        Dim strsendval As String
        Dim blnftp As Boolean
        Dim strstatus As String
        Dim intcnt As Integer
        Dim stranscheckd As String
        Dim strsql1 As String
        Dim ds As DataSet
        strsendval = "14"
        Dim strscore As String
        Dim stryrresult As String
        strscore = txtscore.Text
        Dim strqtype As String
        strqtype = cboquesttype.Text
        strqtype = Trim(strqtype)
        strexmessage = ""

        Try
            If (NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim remoteStream As System.IO.Stream
                Dim hwrqst As HttpWebRequest
                Dim hwrsps As HttpWebResponse
                Dim sr As System.IO.StreamReader
                Dim uri As Uri
                remoteStream = Nothing
                uri = New Uri(Modcon.gserverurl & "/" & strexamscript)
                hwrqst = CType(System.Net.HttpWebRequest.Create(uri), HttpWebRequest)
                strempmsg = ""
                strempmsg = "&op=" & strsendval & "&candidateid=" & Modcon.gstrcandid & "&startqid=" & Modcon.gintqid & "&examname=" & Modcon.gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & Modcon.gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strscore) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & Net.WebUtility.UrlEncode(strans1) & "&ans2=" & Net.WebUtility.UrlEncode(strans2) & "&ans3=" & Net.WebUtility.UrlEncode(strans3) & "&ans4=" & Net.WebUtility.UrlEncode(strans4) & "&ans5=" & Net.WebUtility.UrlEncode(strans5) & "&ans6=" & Net.WebUtility.UrlEncode(strans6) & "&c1=" & strcor1 & "&c2=" & strcor2 & "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&as=" & Modcon.gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strempmsg)
                hwrqst.Method = "POST"
                hwrqst.ContentType = "application/x-www-form-urlencoded"
                remoteStream = hwrqst.GetRequestStream()
                remoteStream.Write(postBytes, 0, postBytes.Length)
                remoteStream.Close()
                hwrsps = CType(hwrqst.GetResponse(), HttpWebResponse)
                remoteStream = hwrsps.GetResponseStream()

                sr = New System.IO.StreamReader(remoteStream)
                Dim str As String = sr.ReadToEnd()
                ' The reply body is the whole status: "1" question not stored, "2" an answer
                ' option not stored, "3" stored, "4" category unknown; any other reply falls
                ' through to closing the streams with no message.
                If str = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "insert questions")
                    Return
                ElseIf str = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "insert questions")
                    Return
                ElseIf str = "3" Then
                    ' Uploads run only after the server accepts the question, in this order:
                    ' exhibit, audio/video explanation, question file, explanation file. Each
                    ' success resets strexmessage, so the message below reflects the last upload
                    ' that ran.
                    If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    proctoupload_explnaudiofille(strdifflvl)
                    ' The question and explanation texts also serve as file names relative to the
                    ' application folder, after the quote doubling applied earlier.
                    proctoupload_qus_explnpdffile(strques, strexpln)
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully", vbInformation, "insert questions")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf Not strexmessage = "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file,check your ftp login", vbInformation, "upload FTP failure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf str = "4" Then
                    MsgBox("Category not found")
                    Return
                End If
                sr.Close()
                remoteStream.Close()
                hwrsps.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Return
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Takes the combined level field; when it contains "#", the second element of the split is the
    ''' audio/video explanation file and is uploaded. A bare level such as "B" splits into one
    ''' element and nothing is uploaded.
    ''' </summary>
    Private Sub proctoupload_explnaudiofille(ByVal straudvid As String)
        Dim strtemp As String
        Dim strarrval() As String
        Dim strdifflevel As String
        strdifflevel = ""
        strtemp = straudvid
        strarrval = Split(strtemp, "#")

        If UBound(strarrval) > 0 Then ''audiovideo expln
            strdifflevel = strarrval(1)
            upload_exhibit_toftpserver(strdifflevel)
        End If
    End Sub
    ''' <summary>
    ''' Uploads the question file whenever its text is non-empty, and the explanation file unless it
    ''' is empty or "NA".
    ''' </summary>
    Private Sub proctoupload_qus_explnpdffile(ByVal strques As String, ByVal strexpln As String)
        If Not strques = "" Then
            upload_exhibit_toftpserver(strques)
        End If

        If Not strexpln = "" And Not strexpln = "NA" Then
            upload_exhibit_toftpserver(strexpln)
        End If

    End Sub

    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)
        Dim blnretrievefile As Boolean
        Dim intcnt As Integer
        intcnt = 0
        blnretrievefile = False
        checkfor_ftploginfile()
Start:
        If blnretrievefile = True Then
            Dim dlgpro As New frmftplogin
            dlgpro.ShowDialog()
            blnretrievefile = False
            intcnt = intcnt + 1
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim ftppath As String
        ftppath = functoretfinalftppath()
        Dim foldername As String
        foldername = ""
        ' Mode "1" puts the candidate id in the remote folder name and mode "2" the admin id; any
        ' other mode leaves the folder empty, giving an empty path segment.
        If Modcon.gstrmode = "1" Then
            foldername = "User" & Modcon.gstrcandid & "_" & Modcon.gfoldername
        ElseIf Modcon.gstrmode = "2" Then
            foldername = "User" & Modcon.gstradminid & "_" & Modcon.gfoldername
        End If
        Dim exhpath As String
        Dim filename As String
        exhpath = My.Application.Info.DirectoryPath & "\" & strexhibitpath
        filename = strexhibitpath
        Try

            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(ftppath & "/" & foldername & "/" & filename), FtpWebRequest)
            ' Normalize applies Unicode form C to the user name and password before they are sent.
            request.Credentials = New NetworkCredential(Modcon.gstrserusername.Normalize, Modcon.gstrserpasswd.Normalize)
            request.EnableSsl = True
            request.Method = WebRequestMethods.Ftp.UploadFile
            ' Read before the request stream opens; a missing file throws an IOException, which is
            ' not a WebException and so goes to the caller's handler.
            Dim bfile As Byte() = File.ReadAllBytes(exhpath)
            Dim strm As Stream = request.GetRequestStream()
            strm.Write(bfile, 0, bfile.Length)
            strm.Close() : strm.Dispose()
            strexmessage = ""

            Me.Cursor = Cursors.Default
        Catch exp As System.Net.WebException
            ' Every WebException leaves its message in strexmessage; only text containing "(530)"
            ' leads to a retry, and other errors end the upload here.
            strexmessage = exp.Message
            If strexmessage.Contains("(530)") Then
                ' intcnt counts login dialogs shown: after the third dialog it is 3, and a further
                ' 530 ends the loop.
                If intcnt < 3 And Not gblnftplogincancel Then
                    blnretrievefile = True
                    GoTo Start
                Else
                    MsgBox("Login failed or canceled", vbInformation, "Login failure")
                    gblnftplogincancel = False
                    blnretrievefile = False
                    Me.Cursor = Cursors.Default
                End If
            End If
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Save runs the same validation as insert, including the 10-question limit, before calling
    ''' InsertUpdatetables.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ret As Boolean
        ret = validatedata()
        If ret = False Then Exit Sub

        InsertUpdatetables()
    End Sub

End Class
