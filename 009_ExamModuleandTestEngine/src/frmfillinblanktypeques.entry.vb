Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form

    'Questionandanswer Interface Data Entry Form
    Private Sub Create_anstextbox()
        Dim int1 As Integer
        Dim l2 As Single = 7
        Dim t2 As Single = 8

        ReDim txtansopt(0)
        ReDim lblansopt(0)

        For int1 = 0 To 11
            txtansopt(int1) = New TextBox
            lblansopt(int1) = New Label
            txtansopt(int1).Name = "txtans" & int1 + 1
            lblansopt(int1).Name = "lblans" & int1 + 1
            lblansopt(int1).AutoSize = True
            txtansopt(int1).Size = New System.Drawing.Size(250, 35)
            txtansopt(int1).Tag = int1

            If int1 = 0 Then
                lblansopt(int1).Left = l2
                lblansopt(int1).Top = t2
                txtansopt(int1).Left = lblansopt(int1).Left + 20
                txtansopt(int1).Top = lblansopt(int1).Top
            Else
                If int1 Mod 2 = 0 Then
                    t2 = txtansopt(int1 - 2).Top + txtansopt(int1 - 2).Height + 10
                    lblansopt(int1).Left = l2
                    lblansopt(int1).Top = t2
                    txtansopt(int1).Left = lblansopt(int1).Left + 20
                    txtansopt(int1).Top = lblansopt(int1).Top
                Else
                    lblansopt(int1).Left = txtansopt(int1 - 1).Left + txtansopt(int1 - 1).Width + 10
                    lblansopt(int1).Top = t2
                    txtansopt(int1).Left = lblansopt(int1).Left + 20
                    txtansopt(int1).Top = lblansopt(int1).Top
                End If
            End If

            AddHandler txtansopt(int1).TextChanged, AddressOf txtansopt_TextChanged
            txtansopt(int1).Multiline = True
            txtansopt(int1).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            lblansopt(int1).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            txtansopt(int1).Visible = True
            lblansopt(int1).Visible = True
            panelans.Controls.Add(txtansopt(int1))
            panelans.Controls.Add(lblansopt(int1))
            ReDim Preserve txtansopt(UBound(txtansopt) + 1)
            ReDim Preserve lblansopt(UBound(lblansopt) + 1)
        Next
    End Sub

    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim tmpIndex As Integer = 0
        If boolquestiontbl = True Then
            cmd = New OleDb.OleDbCommand("select max(QId) from Questions", con)
            dr = cmd.ExecuteReader
        Else
            cmd = New OleDb.OleDbCommand("select max(AnsSrNo) from FillNBlankType1 where Qid =" & tmpintqid & " and AnsCtlVisible=true", con)
            dr = cmd.ExecuteReader
        End If
        If dr.HasRows Then
            dr.Read()
            tmpIndex = IIf(IsDBNull(dr(0)), 0, dr(0))
            Getmaxno = tmpIndex + 1
        Else
            Getmaxno = 1
        End If
        dr.Close()
    End Function


    Private Sub visibilityofcontrols()
        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
        ElseIf gstrevent = "a" Then
            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
        ElseIf gstrevent = "I" Then
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            butprevious.Enabled = False
            butnext.Enabled = False
        ElseIf gstrevent = "r" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butnext.Visible = False
            butprevious.Visible = False
        End If
    End Sub
    Private Sub fillcombo()
        Dim cmd As New OleDb.OleDbCommand("select * from Categories", con)
        Dim dr As OleDb.OleDbDataReader
        dr = cmd.ExecuteReader
        Do While dr.Read
            cboCategory.Items.Add(dr(1))
            cboCategory.Tag = dr(0)
        Loop
        dr.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub


    Private Sub fillLevel()
        cboLevel.Items.Clear()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    Private Sub FillCategory()
        Dim cmd As New OleDb.OleDbCommand("select * from Categories", con)
        Dim dr As OleDb.OleDbDataReader
        dr = cmd.ExecuteReader
        Do While dr.Read
            cboCategory.Items.Add(dr(1))
            cboCategory.Tag = dr(0)
        Loop
        dr.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrol()
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        fillLevel()
        fetch_category_details_fromserver()

        rtxtquest.Focus()
    End Sub


    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        strexmessage = ""
        gstrevent = "I"
        Dim res As String
        res = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question + MsgBoxStyle.OkCancel)
        If res = vbYes Then
            gintqid = CInt(lblqid.Text)
            proctosend_qidfor_insert()
            clearcontrol()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            fillLevel()
            fetch_category_details_fromserver()
            rtxtquest.Focus()
        ElseIf res = vbNo Then
            gintqid = CInt(lblqid.Text)
            Dim t As New frminsert
            t.Show()
            Me.Dispose()
        ElseIf res = vbCancel Then

        End If
    End Sub

    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub

    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmd As New OleDb.OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        Dim dr As OleDb.OleDbDataReader
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            fetch_categoryindex = dr(0)
        End If
        dr.Close()
    End Function
    Private Function fetchdifflevel() As String
        'Retrieves the difficulty level information

        Select Case cboLevel.Text
            Case "Beginner"
                fetchdifflevel = "B"
            Case "Intermediate"
                fetchdifflevel = "I"
            Case "Expert"
                fetchdifflevel = "E"
        End Select
    End Function
    Private Function validatedata() As Boolean
        Dim flagstatus As Boolean
        Dim tmptxtquest, tmpques As String
        Dim int1 As Integer
        tmptxtquest = ""
        tmpques = ""
        validatedata = True
        If Trim(rtxtquest.Text) = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            validatedata = False
            rtxtquest.Focus()
            Exit Function
        ElseIf cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
            Exit Function
        ElseIf cboCategory.Text = "" Then
            MsgBox("Select the Category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cboCategory.Focus()
            Exit Function
        End If
        Dim int11 As Integer
        For int11 = 0 To UBound(txtansopt) - 1
            If Len(txtansopt(int11).Text) > 100 Then
                MsgBox("No of answer option characters should be less than 100", MsgBoxStyle.Information, "Character")
                validatedata = False
                txtansopt(int11).Focus()
                Exit Function
            End If
        Next
        For int1 = 0 To UBound(txtansopt) - 1
            If txtansopt(int1).Visible = True Then
                flagstatus = True
                Exit For
            End If
        Next
        If flagstatus = False Then
            MsgBox("Please Select the controls to enter answer option", vbInformation, "Control")
            validatedata = False
            cmdAnswer.Focus()
            Exit Function
        End If
        intcountspecialchar = 0
        tmpques = rtxtquest.Text
        tmptxtquest = tmpques
        Do Until InStr(1, tmptxtquest, "**") = 0
            Dim tmp As Integer = InStr(1, tmptxtquest, "**", CompareMethod.Text)
            tmptxtquest = Mid(tmptxtquest, tmp + 2)
            intcountspecialchar += 1
        Loop
        If intcountspecialchar > 0 Then
            Dim intcount As Integer
            intcount = functiontoret_answercount()
            If intcount = 0 Then
                MsgBox("Please enter the answers by clicking Enter Answer button", vbInformation, "answer")
                validatedata = False
                Exit Function
            ElseIf intcount < intcountspecialchar Then
                Call store_answer_inarray()
                MsgBox("The answer options and specical character(**) should match , please enter the answers", vbInformation, "answer")
                validatedata = False
                Exit Function
            ElseIf intcount <> intcountspecialchar Then
                Call reset_ansertextboxes()
                MsgBox("The answer options and specical character(**) do not match your answers will be reset ,please re-enter the answers", vbInformation, "answer")
                validatedata = False
                Exit Function
            Else
                For int1 = 0 To UBound(txtansopt) - 1
                    If txtansopt(int1).Visible = True Then
                        If Trim(txtansopt(int1).Text) = "" Then
                            validatedata = False
                            Exit For
                        End If
                    End If
                Next
                If validatedata = False Then
                    MsgBox("Answer fields cannot be empty", vbInformation, "answer")
                    Exit Function
                End If
            End If

        Else
            MsgBox("Please enter the Special character(*) for choices in the question", vbInformation, "question")
            validatedata = False
            rtxtquest.Focus()
            Exit Function
        End If



    End Function
    Private Sub reset_ansertextboxes()
        Dim intmax, intans As Integer
        intmax = UBound(txtansopt) - 1
        For intans = 0 To intmax
            If txtansopt(intans).Visible Then
                txtansopt(intans).Text = ""
                txtansopt(intans).Visible = False
                lblansopt(intans).Visible = False
            End If
        Next
        intmax = intcountspecialchar - 1
        For intans = 0 To intmax
            txtansopt(intans).Visible = True
            txtansopt(intans).Text = ""
            lblansopt(intans).Visible = True
            lblansopt(intans).Text = intans + 1 & "."

        Next

    End Sub
    Private Function store_answer_inarray()
        Dim intans As Integer
        Dim intans1 As Integer
        Dim arranswers(0) As String
        intans1 = functiontoret_answercount()
        For intans = 0 To intans1 - 1
            If txtansopt(intans).Visible = True Then

                If txtansopt(intans).Text <> "" Then
                    arranswers(UBound(arranswers)) = txtansopt(intans).Text
                    ReDim Preserve arranswers(UBound(arranswers) + 1)

                End If
            End If
        Next
        'replace the answer options with empty string and visibility false
        For intans = 0 To UBound(txtansopt) - 1
            If txtansopt(intans).Visible = True Then
                txtansopt(intans).Text = ""
                txtansopt(intans).Visible = False
                lblansopt(intans).Visible = False
            End If
        Next
        For intans = 0 To intcountspecialchar - 1
            txtansopt(intans).Visible = True
            txtansopt(intans).Text = If(intans <= UBound(arranswers), arranswers(intans), "")
            lblansopt(intans).Visible = True
            lblansopt(intans).Text = intans + 1 & "."
        Next
    End Function

    Private Function functiontoret_answercount() As Integer
        Dim intans As Integer
        Dim intcnt As Integer
        Dim intans1 As Integer
        intans1 = UBound(txtansopt) - 1
        intcnt = 0
        For intans = 0 To intans1
            If txtansopt(intans).Visible = True Then
                intcnt = intcnt + 1
            End If
        Next
        functiontoret_answercount = intcnt
    End Function
    Private Sub butsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsave.Click

        Dim Result As Boolean
        'validating the data before inserting in the table
        Result = validatedata()
        If Result = False Then
            Exit Sub
        End If
        Call InsertUpdatetables()

    End Sub
    Private Sub InsertUpdatetables1()
        'for inserting in the Access Tablesand Updating in the tables
        'inserts values into the tables
        Dim tmpint, tmpint1, inti As Short
        Dim strdiff, tmpstrexpln As String
        Dim cmd As OleDb.OleDbCommand
        Dim strans As String
        Dim tmpboolvariable As Boolean
        Dim tmpstrans As String
        Dim tmpstr As String
        Dim tmpintqid As Integer
        tmpstrans = ""
        tmpstr = ""
        Select Case gstrevent
            Case "a" 'for appendin values to the access tables
                tmpint = CShort(Getmaxno(True, 0))
                tmpint1 = fetch_categoryindex(cboCategory.SelectedItem)
                strdiff = fetchdifflevel()
                If txtexpln.Text = "" Then
                    tmpstrexpln = "NA"
                Else
                    tmpstrexpln = Replace(txtexpln.Text, "'", "''") 'storing ' as space character ' results in an error
                End If
                tmpstr = Replace(rtxtquest.Text, "**", " ********")
                cmd = New OleDb.OleDbCommand("INSERT into Questions (QId,QName,DiffLevel,QType,Grade,CatInd,Expln,ExhibitPath) " & _
                            "values(" & tmpint & ",'" & Replace(tmpstr, "'", "''") & "','" & strdiff & "','" & gstrqtype & "'," & Val(txtScore.Text) & "," & tmpint1 & ",?,?)", con)
                cmd.Parameters.AddWithValue("@Expln", IIf(Trim(txtexpln.Text) = "", "NA", txtexpln.Text))
                cmd.Parameters.AddWithValue("@ExhibitPath", IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text))
                cmd.ExecuteNonQuery()
                For inti = 0 To UBound(txtansopt) - 1
                    strans = IIf(Trim(txtansopt(inti).Text) = "", "NA", txtansopt(inti).Text)
                    tmpboolvariable = False
                    tmpboolvariable = IIf(txtansopt(inti).Visible = True, True, False)
                    cmd = New OleDb.OleDbCommand("INSERT into FillNBlankType1(AnsSrNo,Answer,QID,AnsctlVisible)" & _
                                "values(" & inti + 1 & ",'" & Replace(strans, "'", "''") & "'," & tmpint & "," & tmpboolvariable & ")", con)
                    cmd.ExecuteNonQuery()
                Next
                MsgBox("Added successfully", vbInformation, "New Record")
                clearcontrol()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                fillLevel()
                fillcombo()
                lblqid.Text = Getmaxno(True, 0)

            Case "e", "r"
                tmpint = Val(rtxtquest.Tag)
                tmpint1 = fetch_categoryindex(cboCategory.SelectedItem)
                strdiff = fetchdifflevel()
                If txtexpln.Text = "" Then
                    tmpstrexpln = "NA"
                Else
                    tmpstrexpln = Replace(txtexpln.Text, "'", "''")
                End If
                tmpstr = Replace(rtxtquest.Text, "**", " ********")
                cmd = New OleDb.OleDbCommand("Update Questions set Qname='" & Replace(tmpstr, "'", "''") & "',DiffLevel='" & strdiff & "',Grade=" & Val(txtScore.Text) & ",CatInd=" & tmpint1 & ",Expln='" & tmpstrexpln & "', ExhibitPath=? where QId=" & tmpint, con)
                cmd.Parameters.AddWithValue("@ExhibitPath", IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text))
                cmd.ExecuteNonQuery()
                cmd = New OleDb.OleDbCommand("update FillNBlankType1 set Answer= null , AnsCtlVisible = False where Qid=" & tmpint, con)
                cmd.ExecuteNonQuery()
                For inti = 0 To UBound(txtansopt) - 1

                    If Trim(txtansopt(inti).Text) <> "" Then
                        tmpintqid = Val(txtansopt(inti).Tag)

                        tmpstrans = IIf(Trim(txtansopt(inti).Text) = "", "NA", txtansopt(inti).Text)
                        tmpboolvariable = False
                        tmpboolvariable = IIf(Trim(txtansopt(inti).Text) <> "", True, False)
                        cmd = New OleDb.OleDbCommand("Update FillNBlankType1 set Answer='" & Replace(tmpstrans, "'", "''") & "',AnsCtlVisible=" & tmpboolvariable & " where Qid=" & gintqid & "and AnsSrNo=" & inti + 1, con)
                        cmd.ExecuteNonQuery()
                    End If
                Next
                MsgBox("Updated Successfully", vbInformation, "Update")

        End Select
    End Sub

    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim tmp12 As Integer
        gintqid = Val(lblqid.Text)
        If gintqid = 0 Then
            MsgBox("No question found for deleting", MsgBoxStyle.Information, "delete")
            Exit Sub
        End If
        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = vbYes Then
            proctosend_qidfor_delete()
            clearcontrol()
            lblqid.Text = ""
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            cbosubcategory.Items.Clear()
            fillLevel()
            fetch_category_details_fromserver()
            tmp12 = fetch_totalques()
            If tmp12 = 0 Then
                butnext.Enabled = False
                butprevious.Enabled = False
                Exit Sub
            End If
            insertqidtable()
            If check_questidexists() = True Then
                Call PopulatequestionandAnswer()
            Else
                'get current qid
                If curqind > UBound(gstrqids) Then curqind = UBound(gstrqids)
                If check_curqindexists() = True Then
                    Call PopulatequestionandAnswer()
                End If
            End If
        End If
    End Sub
    Private Function check_questidexists() As Boolean
        Dim int3, qid As Integer
        Dim ctlqid() As String
        check_questidexists = False
        For int3 = 0 To UBound(gstrqids) - 1
            ctlqid = Split(gstrqids(int3), "#")
            qid = ctlqid(1)
            If qid = gintqid Then
                curqind = ctlqid(0)
                check_questidexists = True
                Exit For
            End If
        Next
    End Function
    Private Function check_curqindexists() As Boolean
        'get current qid
        Dim int3, qid As Integer
        Dim ctlqid() As String
        check_curqindexists = False
        For int3 = 0 To UBound(gstrqids) - 1
            ctlqid = Split(gstrqids(int3), "#")
            qid = ctlqid(0)
            gintqid = ctlqid(1)
            If qid = curqind Then
                check_curqindexists = True
                Exit For
            End If
        Next
    End Function

End Class
