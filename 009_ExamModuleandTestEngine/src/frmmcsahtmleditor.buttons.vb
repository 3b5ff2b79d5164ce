Imports System.IO
Imports System.Net

''' <summary>
''' Load, buttons, server calls and navigation of the single/multiple choice editor (HT; frmmcsa
''' uses it for S and M). Questions go to the server script strexamscript (the paper exam editors
''' set PaperExamScripts.php).
''' </summary>
Partial Public Class frmmcsahtmleditor

    Protected strexamscript As String = "AuthorExamOperations.php"
    Dim curqind As Integer

    Private Sub frmmcsahtmleditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        create_answerboxes()
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboquesttype.Items.AddRange(New Object() {"S", "M"})
        cboquesttype.Text = IIf(gstrqtype = "M", "M", "S")
        cboquesttype.Enabled = (gstrqtype <> "S" And gstrqtype <> "M")
        filllevel()
        fetch_category_details_fromserver()
        butins.Visible = False
        Select Case gstrevent
            Case "e"
                gstrqids = functoret_qidarray(strexamscript, gstrqtype)
                If UBound(gstrqids) > 0 Then
                    curqind = 1
                    gintqid = Split(gstrqids(0), "#")(1)
                    PopulatequestionandAnswer()
                End If
                butsave.Text = "Update"
                butprevious.Enabled = False
            Case "a"
                gstrqids = functoret_qidarray(strexamscript, gstrqtype)
                curqind = UBound(gstrqids) + 1
                clearcontrols()
                lblqid.Text = fetch_newqidfromserver()
                butaddnew.Visible = False
                butinsert.Visible = False
                butdelete.Enabled = False
            Case "I"
                ' Opened from frminsert: room is made at the chosen position first.
                functo_posttoserver(strexamscript, functoret_exambody("11") & "&startqid=" & gintqid)
                clearcontrols()
                lblqid.Text = gintqid
                butsave.Visible = False
                butins.Visible = True
                butaddnew.Visible = False
                butinsert.Visible = False
                butdelete.Enabled = False
            Case "r"
                lblqid.Text = gintqid
                PopulatequestionandAnswer()
                butsave.Text = "Update"
                butnext.Enabled = False
                butprevious.Enabled = False
                butinsert.Visible = False
                butaddnew.Visible = False
        End Select
    End Sub

    Private Sub create_answerboxes()
        ReDim txtans(5)
        ReDim chkans(5)
        For i As Integer = 0 To 5
            chkans(i) = New CheckBox With {.Name = "chkans" & (i + 1), .Text = "Choice " & (i + 1), .Left = 10, .Top = 180 + i * 32, .Width = 80}
            txtans(i) = New TextBox With {.Name = "txtans" & (i + 1), .Left = 95, .Top = 178 + i * 32, .Width = 775}
            Me.Controls.Add(chkans(i))
            Me.Controls.Add(txtans(i))
        Next
    End Sub

    Private Sub frmmcsahtmleditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If strexamscript = "PaperExamScripts.php" Then
                Dim objppe As New frmauthorpenpaper
                objppe.Show()
            Else
                Dim objauth As New Frmauthor
                objauth.Show()
            End If
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub butsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsave.Click, butins.Click
        If validatedata() = False Then Exit Sub
        InsertUpdatetables()
    End Sub

    Private Sub butaddnew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        gstrevent = "a"
        clearcontrols()
        lblqid.Text = fetch_newqidfromserver()
        curqind = UBound(gstrqids) + 1
        butsave.Text = "Save"
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        butdelete.Enabled = False
    End Sub

    Private Sub butinsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butinsert.Click
        If Val(lblqid.Text) = 0 Then Exit Sub
        Dim res As MsgBoxResult = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        gintqid = Val(lblqid.Text)
        If res = MsgBoxResult.Yes Then
            gstrevent = "I"
            functo_posttoserver(strexamscript, functoret_exambody("11") & "&startqid=" & gintqid)
            clearcontrols()
            butsave.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = True
            butdelete.Enabled = False
        ElseIf res = MsgBoxResult.No Then
            gstrevent = "I"
            Dim fi As New frminsert()
            fi.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        gintqid = Val(lblqid.Text)
        If gintqid = 0 Then
            MsgBox("No question found for deleting", MsgBoxStyle.Information, "Delete questions")
            Exit Sub
        End If
        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        If functo_posttoserver(strexamscript, functoret_exambody("10") & "&startqid=" & gintqid & "&qtype=" & gstrqtype) = "5" Then
            MsgBox("Question deleted successfully", MsgBoxStyle.Information, "Delete questions")
        Else
            MsgBox("Could not delete the question", MsgBoxStyle.Information, "Delete questions")
        End If
        gstrqids = functoret_qidarray(strexamscript, gstrqtype)
        clearcontrols()
        lblqid.Text = ""
        If UBound(gstrqids) = 0 Then Exit Sub
        If curqind > UBound(gstrqids) Then curqind = UBound(gstrqids)
        If curqind < 1 Then curqind = 1
        gintqid = Split(gstrqids(curqind - 1), "#")(1)
        PopulatequestionandAnswer()
    End Sub

    Private Sub butnext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butnext.Click
        move_toquestion(curqind + 1)
    End Sub

    Private Sub butprevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butprevious.Click
        move_toquestion(curqind - 1)
    End Sub

    ''' <summary>
    ''' Shows the question at position intpos (1-based) of gstrqids; at either end only a message.
    ''' </summary>
    Private Sub move_toquestion(ByVal intpos As Integer)
        If gstrqids Is Nothing OrElse UBound(gstrqids) = 0 Then
            MsgBox("No Records", MsgBoxStyle.Information, "Exam questions")
        ElseIf intpos < 1 Then
            MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
        ElseIf intpos > UBound(gstrqids) Then
            MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
        Else
            curqind = intpos
            gintqid = Split(gstrqids(intpos - 1), "#")(1)
            If gstrevent = "a" Or gstrevent = "I" Then gstrevent = "e"
            butsave.Text = "Update"
            butsave.Visible = True
            butins.Visible = False
            butaddnew.Visible = True
            butinsert.Visible = True
            butdelete.Enabled = True
            butprevious.Enabled = True
            butnext.Enabled = True
            PopulatequestionandAnswer()
        End If
    End Sub

    Private Sub butexhibit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim strname As String = functo_pickfile("All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;*.png", True)
        If strname <> "" Then txtaudiovideo.Text = strname
    End Sub

    Private Sub butremoveexhibit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butremoveexhibit.Click
        txtaudiovideo.Text = ""
    End Sub

    Private Sub butaudioexpln_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butaudioexpln.Click
        txtaudiovideoexpln.Text = functo_pickfile("Audio/Video|*.mp3;*.mp4;*.wav;*.wmv;*.avi", False)
    End Sub

    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
        cbosubcategory.Items.Clear()
        cbosubcategory.Items.AddRange(functoret_subcategories(strexamscript, cbocategory.Text).ToArray())
    End Sub

    Private Sub cbolevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbolevel.SelectedIndexChanged
        txtscore.Text = functoret_levelscore(cbolevel.SelectedIndex)
    End Sub

    Private Function fetchdifflevel() As String
        Return Mid("BIE", Math.Max(1, cbolevel.SelectedIndex + 1), 1)
    End Function

    Private Function replace_doublequotes(ByVal strtmpstring As String) As String
        Return Replace(strtmpstring, Chr(34), Chr(34) & Chr(34))
    End Function

    Private Sub clearcontrols()
        txtquestion.Text = ""
        txtExpln.Text = ""
        txtaudiovideo.Text = ""
        txtaudiovideoexpln.Text = ""
        lblenteredby.Text = ""
        lbleditedby.Text = ""
        For i As Integer = 0 To 5
            txtans(i).Text = ""
            chkans(i).Checked = False
        Next
        If cbolevel.Items.Count > 0 Then cbolevel.SelectedIndex = 0
    End Sub

    Private Sub filllevel()
        procto_filllevel(cbolevel, "B")
    End Sub

    Private Sub fetch_category_details_fromserver()
        cbocategory.Items.Clear()
        cbocategory.Items.AddRange(functoret_categories(strexamscript).ToArray())
    End Sub

    Private Function fetch_newqidfromserver() As String
        Return functo_posttoserver(strexamscript, functoret_exambody("6"))
    End Function

    ''' <summary>
    ''' Loads question gintqid from the server's Question.xml into the form, with its stored
    ''' level, category, choices and ticks, and downloads its exhibit.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        clearcontrols()
        lblqid.Text = gintqid
        Dim dr As DataRow = functoret_questionrow(strexamscript, gintqid)
        If dr Is Nothing Then
            MsgBox("Could not load the question", MsgBoxStyle.Information, "Exam questions")
            Exit Sub
        End If
        txtquestion.Text = functo_unquote(functoret_field(dr, "QName"))
        Dim strlevel() As String = Split(functoret_field(dr, "Difflevel"), "#")
        procto_filllevel(cbolevel, strlevel(0))
        If UBound(strlevel) > 0 Then txtaudiovideoexpln.Text = strlevel(1)
        txtscore.Text = functoret_field(dr, "Grade")
        cbocategory.Text = functoret_field(dr, "CatName")
        If functoret_field(dr, "SubCatName") <> "NA" Then cbosubcategory.Text = functoret_field(dr, "SubCatName")
        If functoret_field(dr, "SubQType") <> "" Then cboquesttype.Text = functoret_field(dr, "SubQType")
        If functoret_field(dr, "Expln") <> "NA" Then txtExpln.Text = functo_unquote(functoret_field(dr, "Expln"))
        Dim strexhibit As String = functoret_field(dr, "Exhibit")
        If strexhibit <> "" And strexhibit <> "NA" Then
            txtaudiovideo.Text = strexhibit
            functo_downloadfile(functoret_examfolder() & "/" & strexhibit, App_path() & "\" & strexhibit)
        End If
        For i As Integer = 0 To 5
            Dim strans As String = functoret_field(dr, "Answer" & (i + 1))
            txtans(i).Text = IIf(strans = "NA", "", functo_unquote(strans))
            chkans(i).Checked = (functoret_field(dr, "AnsCor" & (i + 1)) = "1" Or functoret_field(dr, "Correct" & (i + 1)) = "1")
        Next
        lblenteredby.Text = "Entered by: " & functoret_field(dr, "EnteredBy")
        lbleditedby.Text = "Last edited by: " & functoret_field(dr, "LastEditedBy")
    End Sub

    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String, ByVal strsubcat As String)
        ' A question typed in insert mode goes in at gintqid (op 14); otherwise it is added (op 5).
        Dim strop As String = IIf(gstrevent = "I", "14&startqid=" & gintqid, "5")
        post_question(strop, IIf(gstrevent = "I", "inserted", "added"), strques, strdifflvl, strexhibitpath, strexpln, strcat, New String() {strans1, strans2, strans3, strans4, strans5, strans6}, New String() {strcor1, strcor2, strcor3, strcor4, strcor5, strcor6}, strsubcat)
        If gstrevent = "I" Then
            gstrevent = "a"
            butins.Visible = False
            butsave.Visible = True
        End If
        gstrqids = functoret_qidarray(strexamscript, gstrqtype)
    End Sub

    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String, ByVal strsubcat As String)
        gintqid = Val(lblqid.Text)
        post_question("7&startqid=" & gintqid, "updated", strques, strdifflvl, strexhibitpath, strexpln, strcat, New String() {strans1, strans2, strans3, strans4, strans5, strans6}, New String() {strcor1, strcor2, strcor3, strcor4, strcor5, strcor6}, strsubcat)
    End Sub

    ''' <summary>
    ''' Posts one question (op 5 add, 7 update, 14 insert) and, on reply "3", uploads its exhibit and
    ''' audio/video explanation.
    ''' </summary>
    Private Sub post_question(ByVal strop As String, ByVal strdone As String, ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strans() As String, ByVal strcor() As String, ByVal strsubcat As String)
        Dim strbody As String = functoret_exambody(strop) & "&qname=" & WebUtility.UrlEncode(strques) & "&difflevel=" & WebUtility.UrlEncode(strdifflvl) & "&qtype=" & gstrqtype & "&exhibit=" & WebUtility.UrlEncode(strexhibitpath) & "&grade=" & WebUtility.UrlEncode(txtscore.Text) & "&catid=" & WebUtility.UrlEncode(strcat) & "&expln=" & WebUtility.UrlEncode(strexpln)
        For i As Integer = 0 To 5
            strbody &= "&ans" & (i + 1) & "=" & WebUtility.UrlEncode(strans(i)) & "&c" & (i + 1) & "=" & strcor(i)
        Next
        strbody &= "&subcatid=" & WebUtility.UrlEncode(strsubcat) & "&subqtype=" & Trim(cboquesttype.Text)
        Dim strreply As String = functo_posttoserver(strexamscript, strbody)
        blnquessaved = (strreply = "3")
        If strreply = "3" Then
            strexmessage = ""
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then strexmessage = functo_uploadfile(strexhibitpath, functoret_examfolder())
            If txtaudiovideoexpln.Text <> "" And strexmessage = "" Then strexmessage = functo_uploadfile(txtaudiovideoexpln.Text, functoret_examfolder())
            If strexmessage = "" Then
                MsgBox("Question " & strdone & " successfully", MsgBoxStyle.Information, "questions")
            Else
                MsgBox("Question " & strdone & ", could not upload exhibit/audio/video file, check your ftp login", MsgBoxStyle.Information, "upload failure")
            End If
        ElseIf strreply = "4" Then
            MsgBox("Category not found")
        ElseIf strreply = "" Then
            MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
        Else
            MsgBox("Could not save the question", MsgBoxStyle.Information, "questions")
        End If
    End Sub
End Class
