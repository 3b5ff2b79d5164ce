' Edits one drag-and-drop matching question with parallel arrays of question boxes (txtques),
' answer boxes (txtans) and correct-answer checkboxes (chkanscor). To load a question,
' PopulatequestionandAnswer resets the form with clearcontrols, reads the row in dtques, then
' hands the per-slot columns to PopulateAnswers and its display_ helpers. Those helpers only ever
' show or check controls, so clearcontrols must run before them. butenter_Click reveals extra
' boxes and validatedata gates saving. The add, insert and save buttons switch modes through the
' shared gintqid and gstrevent values.
Imports System.Data.OleDb

Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form

    Private Sub PopulatequestionandAnswer()
        ReDim strtmpques(0)
        Dim intqid As Integer
        Dim strqtype As String = ""
        Dim strexhibit As String = ""
        Dim strcatname As String
        Dim strdiff As String = ""
        Dim strsubcat As String = ""

        ' The id comes from the shared gintqid and is sent before dtques is read below; lblqid and
        ' txtquestion.Tag also take gintqid directly.
        intqid = gintqid
        proto_sendqid_toserver(intqid)

        ' Clearing must come before the fill, because the display_ helpers called later only turn
        ' controls on and never hide or blank them.
        clearcontrols()

        If dtques.Rows.Count > 0 Then

            ' Every row overwrites the same controls, so if dtques held several rows the last one
            ' would win. Each column is assigned to a String or a Text property, so a DBNull value
            ' raises InvalidCastException; the literal "NA" marks an empty value instead.
            For Each dr As DataRow In dtques.Rows
                txtquestion.Text = dr("QName")

                txtquestion.Text = replace_doublequotes1(txtquestion.Text)
                txtquestion.Tag = gintqid
                strqtype = dr("QType")
                strexhibit = dr("Exhibit")
                ' Maps the first letter of the stored level to an index: "Intermediate" gives "I",
                ' InStr("BIE", "I") = 2, so index 1. A letter not in "BIE" gives InStr 0, then -1,
                ' which Math.Max lifts to 0.
                cboLevel.SelectedIndex = Math.Max(0, InStr("BIE", Strings.Left(dr("Difflevel"), 1)) - 1)
                txtScore.Text = dr("Grade")
                strcatname = dr("CatName")
                strdiff = dr("Difflevel")
                txtexpln.Text = dr("Expln")
                txtexpln.Text = replace_doublequotes1(txtexpln.Text)
                cboCategory.Text = strcatname

                strsubcat = dr("SubCatName")

                ' A subcategory of "NA" or an empty string leaves cbosubcategory as it was.
                If strsubcat <> "" And strsubcat <> "NA" Then
                    cbosubcategory.Text = strsubcat
                End If

                strenteredby = dr("EnteredBy")
                streditedby = dr("LastEditedBy")
            Next
        End If

        lblqid.Text = gintqid

        ' Only the literal "NA" means no exhibit; any other value is shown as the path and passed
        ' on to be downloaded.
        If strexhibit = "NA" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        Else
            butexhibit.Text = "Remove Exhibit"
            txtExhibitPath.Text = strexhibit
            procto_download_imagefile(strexhibit)
        End If

        ' Answers are filled after the header fields, and the entered-by and edited-by display
        ' runs last, after strenteredby and streditedby are set in the loop.
        PopulateAnswers()
        displayques_enterandeditedby()

    End Sub

    ''' <summary>
    ''' Undoes doubled quotes: the text He said ""hi"" becomes He said "hi". Every pair of quote
    ''' characters is collapsed, read from left to right.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        'this function replaces two double quotes in the string with one double quote
        Dim strsearch1 As String = """"""
        Dim strreplace1 As String = """"

        strtmpstring = Replace(strtmpstring, strsearch1, strreplace1)

        Return strtmpstring
    End Function

    ''' <summary>
    ''' The inverse of replace_doublequotes1: each quote becomes two, so a "b turns into a""b.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        'this function replaces the value in the string with """" two double quotes instead of one double quote
        Dim strsearch1 As String = """"
        Dim strreplace1 As String = """"""

        strtmpstring = Replace(strtmpstring, strsearch1, strreplace1)

        Return strtmpstring
    End Function


    Private Sub PopulateAnswers()
        Dim strques As String
        Dim stransv As String
        Dim strquesv As String
        Dim strcor As String
        ' Each row carries six numbered columns per kind, and index k - 1 in the control arrays
        ' takes column k: question text, answer text, question and answer visibility flags, then
        ' the correct flags.
        For Each dr As DataRow In dtques.Rows

            strques = dr("Question1")
            display_ques(0, strques)
            strques = dr("Question2")
            display_ques(1, strques)
            strques = dr("Question3")
            display_ques(2, strques)
            strques = dr("Question4")
            display_ques(3, strques)
            strques = dr("Question5")
            display_ques(4, strques)
            strques = dr("Question6")
            display_ques(5, strques)

            strques = dr("Answer1")
            display_ans(0, strques)
            strques = dr("Answer2")
            display_ans(1, strques)
            strques = dr("Answer3")
            display_ans(2, strques)
            strques = dr("Answer4")
            display_ans(3, strques)
            strques = dr("Answer5")
            display_ans(4, strques)
            strques = dr("Answer6")
            display_ans(5, strques)


            strquesv = dr("Quesctlvisible1")
            display_quesvisible(0, strquesv)
            strquesv = dr("Quesctlvisible2")
            display_quesvisible(1, strquesv)
            strquesv = dr("Quesctlvisible3")
            display_quesvisible(2, strquesv)
            strquesv = dr("Quesctlvisible4")
            display_quesvisible(3, strquesv)
            strquesv = dr("Quesctlvisible5")
            display_quesvisible(4, strquesv)
            strquesv = dr("Quesctlvisible6")
            display_quesvisible(5, strquesv)


            stransv = dr("Ansctlvisible1")
            display_ansvisible(0, stransv)
            stransv = dr("Ansctlvisible2")
            display_ansvisible(1, stransv)
            stransv = dr("Ansctlvisible3")
            display_ansvisible(2, stransv)
            stransv = dr("Ansctlvisible4")
            display_ansvisible(3, stransv)
            stransv = dr("Ansctlvisible5")
            display_ansvisible(4, stransv)
            stransv = dr("Ansctlvisible6")
            display_ansvisible(5, stransv)

            strcor = dr("AnsCor1")
            display_corans(0, strcor)
            strcor = dr("AnsCor2")
            display_corans(1, strcor)
            strcor = dr("AnsCor3")
            display_corans(2, strcor)
            strcor = dr("AnsCor4")
            display_corans(3, strcor)
            strcor = dr("AnsCor5")
            display_corans(4, strcor)
            strcor = dr("AnsCor6")
            display_corans(5, strcor)

        Next

        ' After the flags are applied, a checkbox is also shown beside any answer box that became
        ' visible, for indexes 0 through UBound(txtans) - 1.
        For intcnt As Integer = 0 To UBound(txtans) - 1
            If txtans(intcnt).Visible = True Then
                chkanscor(intcnt).Visible = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' A value of "1" shows and checks checkbox i; any other value leaves it as clearcontrols left
    ''' it, hidden and unchecked. An index outside 0 to 5 does nothing.
    ''' </summary>
    Private Sub display_corans(ByVal i As Integer, ByVal strques As String)
        If i = 0 Then
            If strques = "1" Then
                chkanscor(0).Visible = True
                chkanscor(0).CheckState = CheckState.Checked
            End If
        ElseIf i = 1 Then
            If strques = "1" Then
                chkanscor(1).Visible = True
                chkanscor(1).CheckState = CheckState.Checked
            End If
        ElseIf i = 2 Then
            If strques = "1" Then
                chkanscor(2).Visible = True
                chkanscor(2).CheckState = CheckState.Checked
            End If
        ElseIf i = 3 Then
            If strques = "1" Then
                chkanscor(3).Visible = True
                chkanscor(3).CheckState = CheckState.Checked
            End If
        ElseIf i = 4 Then
            If strques = "1" Then
                chkanscor(4).Visible = True
                chkanscor(4).CheckState = CheckState.Checked
            End If
        ElseIf i = 5 Then
            If strques = "1" Then
                chkanscor(5).Visible = True
                chkanscor(5).CheckState = CheckState.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only "1" makes answer box i visible; this can show a box whose text column was "NA", but it
    ''' never hides one.
    ''' </summary>
    Private Sub display_ansvisible(ByVal i As Integer, ByVal strques As String)
        If i = 0 Then
            If strques = "1" Then
                txtans(0).Visible = True
            End If
        ElseIf i = 1 Then
            If strques = "1" Then
                txtans(1).Visible = True
            End If
        ElseIf i = 2 Then
            If strques = "1" Then
                txtans(2).Visible = True
            End If
        ElseIf i = 3 Then
            If strques = "1" Then
                txtans(3).Visible = True
            End If
        ElseIf i = 4 Then
            If strques = "1" Then
                txtans(4).Visible = True
            End If
        ElseIf i = 5 Then
            If strques = "1" Then
                txtans(5).Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as display_ansvisible, for the question boxes.
    ''' </summary>
    Private Sub display_quesvisible(ByVal i As Integer, ByVal strques As String)
        If i = 0 Then
            If strques = "1" Then
                txtques(0).Visible = True
            End If
        ElseIf i = 1 Then
            If strques = "1" Then
                txtques(1).Visible = True
            End If
        ElseIf i = 2 Then
            If strques = "1" Then
                txtques(2).Visible = True
            End If
        ElseIf i = 3 Then
            If strques = "1" Then
                txtques(3).Visible = True
            End If
        ElseIf i = 4 Then
            If strques = "1" Then
                txtques(4).Visible = True
            End If
        ElseIf i = 5 Then
            If strques = "1" Then
                txtques(5).Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any value other than "NA" shows question box i and puts the value in it, so an empty string
    ''' still shows an empty box.
    ''' </summary>
    Private Sub display_ques(ByVal i As Integer, ByVal strques As String)
        If i = 0 Then
            If Not strques = "NA" Then
                txtques(0).Visible = True
                txtques(0).Text = strques
            End If
        ElseIf i = 1 Then
            If Not strques = "NA" Then
                txtques(1).Visible = True
                txtques(1).Text = strques
            End If
        ElseIf i = 2 Then
            If Not strques = "NA" Then
                txtques(2).Visible = True
                txtques(2).Text = strques
            End If
        ElseIf i = 3 Then
            If Not strques = "NA" Then
                txtques(3).Visible = True
                txtques(3).Text = strques
            End If
        ElseIf i = 4 Then
            If Not strques = "NA" Then
                txtques(4).Visible = True
                txtques(4).Text = strques
            End If
        ElseIf i = 5 Then
            If Not strques = "NA" Then
                txtques(5).Visible = True
                txtques(5).Text = strques
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as display_ques, for the answer boxes.
    ''' </summary>
    Private Sub display_ans(ByVal i As Integer, ByVal strques As String)
        If i = 0 Then
            If Not strques = "NA" Then
                txtans(0).Visible = True
                txtans(0).Text = strques
            End If
        ElseIf i = 1 Then
            If Not strques = "NA" Then
                txtans(1).Visible = True
                txtans(1).Text = strques
            End If
        ElseIf i = 2 Then
            If Not strques = "NA" Then
                txtans(2).Visible = True
                txtans(2).Text = strques
            End If
        ElseIf i = 3 Then
            If Not strques = "NA" Then
                txtans(3).Visible = True
                txtans(3).Text = strques
            End If
        ElseIf i = 4 Then
            If Not strques = "NA" Then
                txtans(4).Visible = True
                txtans(4).Text = strques
            End If
        ElseIf i = 5 Then
            If Not strques = "NA" Then
                txtans(5).Visible = True
                txtans(5).Text = strques
            End If
        End If

    End Sub

    Private Sub clearcontrols()
        For Each ctl As Control In Me.panelans.Controls
            ' The test compares the exact runtime type, so a control derived from TextBox or
            ' CheckBox is skipped.
            If ctl.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = ctl
                txt.Text = ""
                txt.Tag = ""
            ElseIf ctl.GetType Is GetType(CheckBox) Then
                Dim chk As CheckBox = ctl
                chk.CheckState = CheckState.Unchecked
            End If
        Next

        ' Only text boxes are reset in this panel; any checkboxes it holds keep their state.
        For Each ctl As Control In Me.TableLayoutPanel5.Controls
            If ctl.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = ctl
                txt.Text = ""
                txt.Tag = ""


            End If
        Next

        txtquestion.Text = ""
        ' Each array is hidden over indexes 0 through UBound - 1, matching the range that
        ' butenter_Click and validatedata use.
        For intcnt As Integer = 0 To UBound(txtans) - 1
            txtans(intcnt).Visible = False
        Next
        For intcnt As Integer = 0 To UBound(txtques) - 1
            txtques(intcnt).Visible = False
        Next
        For intcnt As Integer = 0 To UBound(chkanscor) - 1
            chkanscor(intcnt).Visible = False
        Next

        ' The score resets to 1, so a new question passes the nonzero score check in validatedata
        ' unless it is changed.
        txtScore.Text = 1
        lblcorans.Visible = False
        txtExhibitPath.Text = ""
        butexhibit.Text = "Add Exhibit"

    End Sub


    ''' <summary>
    ''' Sets the buttons for the mode in gstrevent: "e" and "r" both turn butsave into Edit and show
    ''' Delete, and "r" also hides the previous and next buttons. "I" shows only butins and disables
    ''' navigation, and "a" hides delete, add and insert. Any other value changes nothing.
    ''' </summary>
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
            lblcorans.Visible = False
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


    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim cmdval As String = ""
        Dim shtques As Short
        Dim shtans As Short
        Dim shtcommandval As Short
        Dim shtcommandvalans As Short
        Dim intqnextbox As Short = 0
        Dim intansnextbox As Short = 0

        ' Counts the boxes already shown, so the numbers entered below are added to the current
        ' counts instead of replacing them.
        For shtcommandval = 0 To UBound(txtques) - 1
            If txtques(shtcommandval).Visible = True Then
                intqnextbox = intqnextbox + 1
            End If
        Next

        For shtcommandvalans = 0 To UBound(txtans) - 1
            If txtans(shtcommandvalans).Visible = True Then
                intansnextbox = intansnextbox + 1
            End If
        Next

queslbl:
        ' The default text is a single space. Cancel or a cleared box returns "", which leaves the
        ' handler, while the untouched space is rejected and asked again.
        cmdval = InputBox("Enter the number of controls required to enter the question minimum 2 maximum 6", "Enter Controls", " ", 150, 150)
        ' Val reads only the leading number, so input from "2" to "6" is accepted at once. A value
        ' such as "3x" also passes here as 3, because the digit check below is reached only when
        ' this range test fails.
        If Val(cmdval) <= 6 And Val(cmdval) > 1 Then
            GoTo ques
        Else
            If cmdval = "" Then
                Exit Sub
            ElseIf cmdval = " " Then
                MsgBox("Enter valid input", MsgBoxStyle.Information, "invalid input")
                GoTo queslbl
            ElseIf Not condtocheck_numeric(cmdval) Then
                MsgBox("Enter valid input", MsgBoxStyle.Information, "invalid input")
                GoTo queslbl
            ElseIf cmdval < 2 Then
                MsgBox("Minimum number of controls required to enter questions is 2 ", MsgBoxStyle.Information, "Minimum number of controls")
                GoTo queslbl
            ElseIf cmdval > 6 Then
                MsgBox("Maximum number of controls required to enter questions is 6", MsgBoxStyle.Information, "Maximmum number of controls")
                GoTo queslbl
            End If
        End If
ques:

        ' Example: with 2 question boxes already visible and 3 entered, shtques is 5, so boxes 0
        ' to 4 are shown, capped below at UBound(txtques).
        shtques = Val(cmdval) + intqnextbox

anslbl:
        cmdval = InputBox("Enter the number of controls required to enter the answer minimum 2 maximum 6", "Enter Controls", " ", 150, 150)
        If Val(cmdval) <= 6 And Val(cmdval) > 1 Then
            GoTo ans
        Else
            If cmdval = "" Then
                Exit Sub
            ElseIf cmdval = " " Then
                MsgBox("Enter valid input", MsgBoxStyle.Information, "invalid input")
                GoTo anslbl
            ElseIf Not condtocheck_numeric(cmdval) Then
                MsgBox("Enter valid input")
                GoTo anslbl
            ElseIf cmdval < 2 Then
                MsgBox("Minimum number of controls required to enter answer is 2 ", MsgBoxStyle.Information, "Minimum number of controls")
                GoTo anslbl
            ElseIf cmdval > 6 Then
                MsgBox("Maximum number of controls required to enter answer is 6", MsgBoxStyle.Information, "Maximum number of controls")
                GoTo anslbl
            End If
        End If
ans:
        shtans = Val(cmdval) + intansnextbox
        If shtans > UBound(txtans) Then shtans = UBound(txtans)
        If shtques > UBound(txtques) Then shtques = UBound(txtques)

        ' The correct-answer checkboxes are shown for the same indexes as the question boxes, not
        ' the answer boxes.
        For shtcommandval = 0 To shtques - 1
            chkanscor(shtcommandval).Visible = True
            txtques(shtcommandval).Visible = True
            txtques(0).Focus()
        Next

        lblcorans.Visible = True

        For shtcommandvalans = 0 To shtans - 1
            txtans(shtcommandvalans).Visible = True

        Next

        ' Disabled so the boxes are added once; validatedata also disables it when the data
        ' passes.
        butenter.Enabled = False

    End Sub

    ''' <summary>
    ''' Checks that every character is an ASCII digit (codes 48 to 57), taking the first character
    ''' and then dropping it with Right each pass. "12" gives True and "1a" stops False on its
    ''' second character. "-3" and " 5" also give False, and an empty string skips the loop and
    ''' returns False.
    ''' </summary>
    Private Function condtocheck_numeric(ByVal cmdval As String) As Boolean
        condtocheck_numeric = False
        Dim strtmpval As String
        Dim strtmp As String
        Dim intcnt As Integer
        Dim strasc As Integer

        strtmpval = cmdval
        For intcnt = 1 To Len(cmdval)
            strtmp = Strings.Left(strtmpval, 1)
            strasc = Asc(strtmp)
            If strasc >= 48 And strasc <= 57 Then
                condtocheck_numeric = True
            Else
                condtocheck_numeric = False
                Exit Function
            End If
            strtmpval = Strings.Right(strtmpval, Len(strtmpval) - 1)
        Next intcnt
        Return condtocheck_numeric
    End Function

    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        ' A fresh id from the server replaces the shown one before the form is cleared for new
        ' entry.
        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrols()
        ' The level and category lists are emptied before they are refilled, so they hold only
        ' what the refill adds.
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()

        filllevel()
        fetch_category_details_fromserver()
        txtquestion.Focus()
    End Sub

    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        strexmessage = ""
        ' The shared mode becomes "I" before the user chooses, so it stays set even if Cancel is
        ' pressed.
        gstrevent = "I"
        Dim strres As String
        ' OkCancel (1) plus AbortRetryIgnore (2) adds up to YesNoCancel (3), and Question adds the
        ' question icon, so the box offers Yes, No and Cancel.
        strres = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question)
        If strres = vbYes Then
            ' Yes keeps the current id in gintqid, sends it, then clears the form and shows only
            ' butins for entering the new question of this type.
            gintqid = lblqid.Text
            proctosend_qidfor_insert()
            clearcontrols()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()

            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()
            fetch_category_details_fromserver()
            txtquestion.Focus()
        ElseIf strres = vbNo Then
            ' No passes the id through gintqid to frminsert and then disposes this form; Cancel
            ' does nothing.
            gintqid = lblqid.Text
            Dim frm As New frminsert
            frm.Show()
            MyBase.Dispose()
        ElseIf strres = vbCancel Then

        End If
    End Sub

    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub

    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmd As OleDbCommand
        Dim datrd As OleDbDataReader
        ' OleDb binds parameters by position to the ?, so the name "@CatName" is only a label; a
        ' Nothing name is sent as "". The shared connection con must already be open for
        ' ExecuteReader.
        cmd = New OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        datrd = cmd.ExecuteReader
        ' Returns the first column of the first matching row; with no match the function returns
        ' the Integer default, 0.
        If datrd.HasRows Then
            datrd.Read()
            fetch_categoryindex = datrd(0)
        End If
        datrd.Close()
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message, focuses the
    ''' control where there is one, and returns False. Val turns non-numeric score text into 0, so
    ''' "abc" fails the score check and the box is emptied.
    ''' </summary>
    Private Function validatedata() As Boolean
        validatedata = True

        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Information, "add Question")
            validatedata = False
            txtquestion.Focus()
            Exit Function
        End If

        If cboCategory.Text = "" Then
            MsgBox("select the category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cboCategory.Focus()
            Exit Function
        End If

        If cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
            Exit Function
        End If

        If Val(txtScore.Text) = 0 Then
            MsgBox("Score cannot be zero", MsgBoxStyle.Information, "Score")
            txtScore.Text = ""
            validatedata = False
            txtScore.Focus()
            Exit Function
        End If

        Dim shtcnt As Short
        ' Only visible boxes are checked, and text that is only spaces counts as empty.
        For shtcnt = 0 To UBound(txtques) - 1
            If txtques(shtcnt).Visible = True Then
                If Trim(txtques(shtcnt).Text) = "" Then
                    validatedata = False
                    Exit For
                End If
            End If
        Next

        If validatedata = False Then
            MsgBox("Answer option field cannot be empty", MsgBoxStyle.Information, "add answer option")
            Exit Function
        End If

        For shtcnt = 0 To UBound(txtans) - 1
            If txtans(shtcnt).Visible = True Then
                If Trim(txtans(shtcnt).Text) = "" Then
                    validatedata = False
                    Exit For
                End If
            End If
        Next

        If validatedata = False Then
            MsgBox("Answer field cannot be empty", MsgBoxStyle.Information, "add answer option")
            Exit Function
        End If

        ' The result is reset to False so that it passes only if at least one checkbox in range is
        ' checked; the check reads CheckState and does not look at visibility.
        validatedata = False
        For shtcnt = 0 To UBound(chkanscor) - 1
            If chkanscor(shtcnt).CheckState = CheckState.Checked Then
                validatedata = True
                Exit For
            End If
        Next

        If validatedata = False Then
            MsgBox("Please Select atleat one Correct answer", MsgBoxStyle.Information, "Correct Answer")
            Exit Function
        End If

        ' On success the result stays True and adding more boxes is turned off.
        butenter.Enabled = False

    End Function

    Private Function fetchdifflevel() As String
        Select Case cboLevel.Text
            Case "Beginner"
                fetchdifflevel = "B"
            Case "Intermediate"
                fetchdifflevel = "I"
            Case "Expert"
                fetchdifflevel = "E"
        End Select
    End Function

    ''' <summary>
    ''' In "e" and "r" modes this same button is labelled Edit; either way nothing is written unless
    ''' validatedata returns True.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsave.Click
        If Not validatedata() Then
            Exit Sub
        End If
        InsertUpdatetables()
    End Sub

End Class
