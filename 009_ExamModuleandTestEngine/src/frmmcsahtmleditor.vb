' Collects one exam question with up to six answer choices and their correct-answer check boxes.
' It checks the entries against the rules for single-answer ("S") and multiple-answer ("M")
' questions, then sends them to the server as a new or edited question. validatedata reports only
' the first broken rule. InsertUpdatetables reads Modcon.gstrevent to choose between adding,
' through save_question_detailsto_server, and editing, through procto_update_questions and
' update_quesdettoserver. Both paths turn every field into an escaped string, send blanks and
' "Click here to add ..." prompt text as "NA", and turn each check box into "1" or "0". After an
' add that the server stored, the form is cleared, its lists are refilled and the next question id
' is fetched.
Imports System
Imports System.Drawing.Image
Imports System.Drawing.Imaging

Partial Public Class frmmcsahtmleditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the id of the question being entered. Both the validation limit and the check after
    ''' saving compare its numeric value with 10.
    ''' </summary>
    Friend WithEvents lblqid As Label
    Friend WithEvents cbolevel As System.Windows.Forms.ComboBox
    Friend WithEvents cbocategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtaudiovideo As System.Windows.Forms.TextBox
    Friend WithEvents cbosubcategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents txtExpln As System.Windows.Forms.TextBox
    Friend WithEvents txtaudiovideoexpln As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its text selects the rule set in validatedata: "S" allows exactly one correct answer, "M"
    ''' needs choices 1 to 4 and at least two correct answers, and any other text gets only the
    ''' shared checks.
    ''' </summary>
    Friend WithEvents cboquesttype As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Choice text boxes indexed 0 to 5 for choices 1 to 6. Every routine here pairs txtans(i) with
    ''' chkans(i) by index.
    ''' </summary>
    Dim txtans() As TextBox
    ''' <summary>
    ''' Correct-answer check boxes. The number that are ticked decides the "S" and "M" rules, and
    ''' each box is sent as a "1" or "0" flag.
    ''' </summary>
    Dim chkans() As CheckBox
    ''' <summary>
    ''' Reset to an empty string at the start of both save routines.
    ''' </summary>
    Dim strexmessage As String
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Dim blnquessaved As Boolean

    ''' <summary>
    ''' Returns True only if every check passes. The function's own name holds the result, so each
    ''' failing branch sets it False, shows a message, usually moves focus to the offending control
    ''' and exits at once. The checks run in this order: question, level, category, the "S" choice
    ''' rules, choice 5 against choice 6, the "M" choices, the correct-answer count and the id
    ''' limit.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim idx As Integer
        Dim i As Integer
        Dim s As String = ""
        Dim ty As String = cboquesttype.Text

        validatedata = True
        ' Empty text and the prompt text both count as no question.
        If txtquestion.Text = "" Then
            MsgBox("Please Enter the Question", MsgBoxStyle.Information, "Question")
            validatedata = False
            txtquestion.Focus()
            Exit Function
        ElseIf txtquestion.Text = "Click here to add question" Then
            MsgBox("Please Enter the Question", MsgBoxStyle.Information, "Question")
            validatedata = False
            txtquestion.Focus()
            Exit Function
        End If
        If cbolevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cbolevel.Focus()
            Exit Function
        End If
        If cbocategory.Text = "" Then
            MsgBox("select the category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cbocategory.Focus()
            Exit Function
        End If
        ' Single-answer questions require choices 1 and 2, and the later choices may not leave
        ' gaps.
        If ty = "S" Then
            s = "Click here to add choice1"
            If txtans(0).Text = "" Or txtans(0).Text = s Then
                MsgBox("Please enter the choice 1", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(0).Focus()
                Exit Function
            End If
            s = "Click here to add choice2"
            If txtans(1).Text = "" Or txtans(1).Text = s Then
                MsgBox("Please enter the choice 2", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(1).Focus()
                Exit Function
            End If
            ' Choice 3 may not be skipped while choice 5 holds something. The prompt form and the
            ' empty form are tested as separate pairs.
            If txtans(2).Text = "Click here to add choice3" And txtans(4).Text <> "Click here to add choice5" Then
                MsgBox("Please enter the choice 3", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(2).Focus()
                Exit Function
            ElseIf txtans(2).Text = "" And txtans(4).Text <> "" Then
                MsgBox("Please enter the choice 3", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(2).Focus()
                Exit Function
            End If
            ' When choices 3 and 4 are both blank or still show their prompts, the user may accept
            ' a two-choice question. Answering Yes unticks boxes 3 to 5, and then box 1 or box 2
            ' must be ticked.
            If (txtans(2).Text = "" Or txtans(2).Text = "Click here to add choice3") And (txtans(3).Text = "" Or txtans(3).Text = "Click here to add choice4") Then
                If MsgBox("Do you want to continue with only 2 answer options", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    MsgBox("Please enter the choice 3 and 4", MsgBoxStyle.Information, "Choice")
                    validatedata = False
                    txtans(2).Focus()
                    Exit Function
                Else
                    chkans(2).CheckState = CheckState.Unchecked
                    chkans(3).CheckState = CheckState.Unchecked
                    chkans(4).CheckState = CheckState.Unchecked

                    If chkans(0).Checked = False And chkans(1).Checked = False Then
                        MsgBox("Please select any one correct answer choice 1 or 2", MsgBoxStyle.Information, "Choice")
                        validatedata = False
                        Exit Function
                    End If
                End If
            End If
            ' Choices 3 and 4 must be filled together: a filled choice 4 needs choice 3, and a
            ' filled choice 3 needs choice 4.
            If txtans(2).Text = "Click here to add choice3" And txtans(3).Text <> "Click here to add choice4" Then
                MsgBox("Please enter the choice 3", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(2).Focus()
                Exit Function
            ElseIf txtans(2).Text = "" And txtans(3).Text <> "" Then
                MsgBox("Please enter the choice 3", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(2).Focus()
                Exit Function
            End If
            If txtans(2).Text <> "Click here to add choice3" And txtans(3).Text = "Click here to add choice4" Then
                MsgBox("Please enter the choice 4", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(3).Focus()
                Exit Function
            ElseIf txtans(2).Text <> "" And txtans(3).Text = "" Then
                MsgBox("Please enter the choice 4", MsgBoxStyle.Information, "Choice")
                validatedata = False
                txtans(3).Focus()
                Exit Function
            End If
        End If
        ' Applies to every question type: choice 5 is required whenever choice 6 holds anything.
        If txtans(4).Text = "Click here to add choice5" And txtans(5).Text <> "Click here to add choice6" Then
            MsgBox("Choice5 cannot be empty")
            validatedata = False
            txtans(4).Focus()
            Exit Function
        ElseIf (txtans(4).Text = "" And txtans(5).Text <> "") Then
            MsgBox("Choice5 cannot be empty")
            validatedata = False
            txtans(4).Focus()
            Exit Function
        End If
        ' Multiple-answer questions need all of choices 1 to 4. The prompt text is built from the
        ' index, e.g. idx 2 gives "Click here to add choice3".
        If ty = "M" Then

            For idx = 0 To 3
                s = "Click here to add choice" & idx + 1
                If txtans(idx).Text = "" Or txtans(idx).Text = s Then
                    MsgBox("Please enter the choice" & idx + 1, MsgBoxStyle.Information, "Choice")
                    validatedata = False
                    txtans(idx).Focus()
                    Exit Function
                End If
            Next
        End If
        ' The result is reset to False here and set to True only if some box is ticked, so the
        ' True set at the start does not carry over.
        validatedata = False
        For i = 0 To UBound(chkans)
            If chkans(i).CheckState = CheckState.Checked Then
                validatedata = True
                Exit For
            End If
        Next i
        If validatedata = False Then
            MsgBox("Please Select Correct answer", MsgBoxStyle.Information, "Correct Answer")
            Exit Function
        Else
            ' Counts the ticked boxes. "S" fails when more than one is ticked, e.g. boxes 1 and 3
            ' ticked gives chk = 2.
            If ty = "S" Then
                Dim chk As Integer = 0


                For i = 0 To UBound(chkans)
                    If chkans(i).CheckState = CheckState.Checked Then chk = chk + 1
                Next i

                If chk > 1 Then
                    MsgBox("Please select one correct answer")
                    validatedata = False
                    Exit Function
                End If
            End If
            ' "M" fails when exactly one box is ticked. Zero was already rejected above, so at
            ' least two are required.
            If ty = "M" Then
                Dim chk As Integer
                For i = 0 To UBound(chkans)
                    If chkans(i).CheckState = CheckState.Checked Then chk = chk + 1
                Next i
                If chk = 1 Then
                    MsgBox("Please select Another correct answer", MsgBoxStyle.Information, "Correct Answer")
                    validatedata = False
                    Exit Function
                End If

            End If

            ' Val reads the leading number of the id label, so any id above 10 is refused, e.g.
            ' "11" gives 11 > 10.
            If Val(lblqid.Text) > 10 Then
                MsgBox("Demo version allows to add upto 10 questions only", MsgBoxStyle.Information, "Add questions")
                validatedata = False
                Exit Function
            End If

        End If

    End Function
    ''' <summary>
    ''' Dispatches on Modcon.gstrevent: "a" or "I" adds a new question, "e" or "r" edits the shown
    ''' one through procto_update_questions, and any other value does nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strdiff As String
        Dim strreplace As String = ""
        Dim strreplaceoption As String = ""
        Dim strcomexpl As String
        Dim blnvalue As Boolean
        Dim strdifflevel As String = ""
        Dim strqset As String = ""
        Dim strcategory As String = ""
        Dim stropt1, stropt2, stropt3, stropt4, stropt5, stropt6 As String
        Dim strquesttype, strquestion As String
        Dim strans1, strans2, strans3, strans4, strans5, strans6 As String
        Dim stractive As String = ""
        Dim strsub_cat As String = ""
        Dim lngnewqid As Integer = 0
        strexmessage = ""
        Select Case Modcon.gstrevent
            Case "a", "I"
                strdiff = fetchdifflevel()
                strdifflevel = strdiff

                ' The audio/video explanation travels inside the difficulty string after a "#".
                ' For example, level text L with explanation "clip" sends "L#clip", and with no
                ' explanation only the level is sent.
                If txtaudiovideoexpln.Text <> "" Then
                    strdiff = strdifflevel & "#" & txtaudiovideoexpln.Text
                Else
                    strdiff = strdifflevel
                End If

                ' An empty or still-prompted explanation is sent as "NA". Otherwise apostrophes
                ' and double quotes are each doubled inline, e.g. it's becomes it''s.
                If txtExpln.Text = "" Then
                    strcomexpl = "NA"
                ElseIf txtExpln.Text = "Click here to add explanation" Then
                    strcomexpl = "NA"
                Else
                    strcomexpl = Replace(txtExpln.Text, "'", "''")
                    strcomexpl = Replace(strcomexpl, Chr(34), Chr(34) & Chr(34))
                End If

                ' Apostrophes are doubled first and replace_doublequotes runs second. The same two
                ' steps are applied to every choice text.
                strquestion = Replace(txtquestion.Text, "'", "''")

                strquestion = replace_doublequotes(strquestion)

                ' A blank media name, subcategory or choice 1 or 2 becomes "NA", and choices 3 to
                ' 6 also become "NA" while they still show their prompts. Trim is used only in the
                ' test, so a value that is not blank is sent with its spaces.
                stractive = IIf(Trim(txtaudiovideo.Text) = "", "NA", txtaudiovideo.Text)

                strcategory = cbocategory.Text
                strsub_cat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

                strans1 = IIf(Trim(txtans(0).Text) = "", "NA", txtans(0).Text)
                strans1 = Replace(strans1, "'", "''")

                strans1 = replace_doublequotes(strans1)

                strans2 = IIf(Trim(txtans(1).Text) = "", "NA", txtans(1).Text)
                strans2 = Replace(strans2, "'", "''")
                strans2 = replace_doublequotes(strans2)


                strans3 = IIf(Trim(txtans(2).Text) = "" Or Trim(txtans(2).Text) = "Click here to add choice3", "NA", txtans(2).Text)
                strans3 = Replace(strans3, "'", "''")
                strans3 = replace_doublequotes(strans3)

                strans4 = IIf(Trim(txtans(3).Text) = "" Or Trim(txtans(3).Text) = "Click here to add choice4", "NA", txtans(3).Text)
                strans4 = Replace(strans4, "'", "''")
                strans4 = replace_doublequotes(strans4)

                strans5 = IIf(Trim(txtans(4).Text) = "" Or Trim(txtans(4).Text) = "Click here to add choice5", "NA", txtans(4).Text)
                strans5 = Replace(strans5, "'", "''")
                strans5 = replace_doublequotes(strans5)

                strans6 = IIf(Trim(txtans(5).Text) = "" Or Trim(txtans(5).Text) = "Click here to add choice6", "NA", txtans(5).Text)
                strans6 = Replace(strans6, "'", "''")
                strans6 = replace_doublequotes(strans6)

                ' Each ticked box becomes "1" and any other state "0", in choice order, so the
                ' server receives six texts followed by six flags.
                blnvalue = IIf(chkans(0).CheckState = CheckState.Checked, True, False)
                If blnvalue = True Then
                    stropt1 = "1"
                Else
                    stropt1 = "0"
                End If

                blnvalue = IIf(chkans(1).CheckState = CheckState.Checked, True, False)
                If blnvalue = True Then
                    stropt2 = "1"
                Else
                    stropt2 = "0"
                End If
                blnvalue = IIf(chkans(2).CheckState = CheckState.Checked, True, False)
                If blnvalue = True Then
                    stropt3 = "1"
                Else
                    stropt3 = "0"
                End If
                blnvalue = IIf(chkans(3).CheckState = CheckState.Checked, True, False)
                If blnvalue = True Then
                    stropt4 = "1"
                Else
                    stropt4 = "0"
                End If
                blnvalue = IIf(chkans(4).CheckState = CheckState.Checked, True, False)
                If blnvalue = True Then
                    stropt5 = "1"
                Else
                    stropt5 = "0"
                End If
                blnvalue = IIf(chkans(5).CheckState = CheckState.Checked, True, False)
                If blnvalue = True Then
                    stropt6 = "1"
                Else
                    stropt6 = "0"
                End If

                ' The arguments go in this order: question, difficulty string, media, explanation,
                ' category, six choice texts, six flags and subcategory. update_quesdettoserver
                ' takes the same order.
                save_question_detailsto_server(strquestion, strdiff, stractive, strcomexpl, strcategory, strans1, strans2, strans3, strans4, strans5, strans6, stropt1, stropt2, stropt3, stropt4, stropt5, stropt6, strsub_cat)

                ' A question the server did not store stays on the form for another try.
                If blnquessaved = False Then Exit Sub
                ' The level and category lists are emptied before they are refilled, so the reload
                ' does not add duplicate items.
                clearcontrols()
                Me.cbolevel.Items.Clear()
                Me.cbocategory.Items.Clear()
                Me.cbosubcategory.Items.Clear()

                filllevel()
                fetch_category_details_fromserver()

                ' The next id is fetched only after a stored save. Assigning the label text to an
                ' Integer converts it implicitly, so the fetched value must be numeric text.
                lblqid.Text = fetch_newqidfromserver()

                lngnewqid = lblqid.Text

                ' An id above 10 closes the form. For example, if the fetched id is 11, entry ends
                ' with a message.
                If lngnewqid > 10 Then
                    MsgBox("Demo version allows to add upto 10 questions only", MsgBoxStyle.Information, "Add question")
                    Me.Close()
                    Exit Sub
                End If
            Case "e", "r"
                procto_update_questions()
        End Select
    End Sub
    ''' <summary>
    ''' Builds the same values as the add path and sends them with update_quesdettoserver. Here
    ''' stropt1 to stropt6 hold the choice texts and strans1 to strans6 hold the 1/0 flags, the
    ''' reverse of the names in InsertUpdatetables, but the argument positions match. Unlike the add
    ''' path, it neither checks blnquessaved nor resets the form afterwards.
    ''' </summary>
    Private Sub procto_update_questions()
        Dim strdiff As String
        Dim strreplace As String = ""
        Dim strreplaceoption As String = ""
        Dim strcomexpl As String
        Dim blnvalue As Boolean
        Dim strdifflevel As String = ""
        Dim strqset As String = ""
        Dim strcategory As String = ""
        Dim stropt1, stropt2, stropt3, stropt4, stropt5, stropt6 As String
        Dim strquesttype, strquestion As String
        Dim strans1, strans2, strans3, strans4, strans5, strans6 As String
        Dim stractive As String = ""
        Dim strsub_cat As String = ""
        strexmessage = ""

        strdiff = fetchdifflevel()
        strdifflevel = strdiff

        If txtaudiovideoexpln.Text <> "" Then
            strdiff = strdifflevel & "#" & txtaudiovideoexpln.Text
        Else
            strdiff = strdifflevel
        End If

        If txtExpln.Text = "" Then
            strcomexpl = "NA"
        ElseIf txtExpln.Text = "Click here to add explanation" Then
            strcomexpl = "NA"
        Else
            strcomexpl = Replace(txtExpln.Text, "'", "''")
            ' Double quotes in the explanation go through replace_doublequotes here, while the add
            ' path doubles Chr(34) inline.
            strcomexpl = replace_doublequotes(strcomexpl)
        End If


        strquestion = Replace(txtquestion.Text, "'", "''")

        strquestion = replace_doublequotes(strquestion)

        stractive = IIf(Trim(txtaudiovideo.Text) = "", "NA", txtaudiovideo.Text)
        strcategory = cbocategory.Text
        strsub_cat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        stropt1 = IIf(Trim(txtans(0).Text) = "", "NA", txtans(0).Text)
        stropt1 = Replace(stropt1, "'", "''")

        stropt2 = IIf(Trim(txtans(1).Text) = "", "NA", txtans(1).Text)
        stropt2 = Replace(stropt2, "'", "''")

        stropt3 = IIf(Trim(txtans(2).Text) = "" Or Trim(txtans(2).Text) = "Click here to add choice3", "NA", txtans(2).Text)
        stropt3 = Replace(stropt3, "'", "''")

        stropt4 = IIf(Trim(txtans(3).Text) = "" Or Trim(txtans(3).Text) = "Click here to add choice4", "NA", txtans(3).Text)
        stropt4 = Replace(stropt4, "'", "''")

        stropt5 = IIf(Trim(txtans(4).Text) = "" Or Trim(txtans(4).Text) = "Click here to add choice5", "NA", txtans(4).Text)
        stropt5 = Replace(stropt5, "'", "''")

        stropt6 = IIf(Trim(txtans(5).Text) = "" Or Trim(txtans(5).Text) = "Click here to add choice6", "NA", txtans(5).Text)
        stropt6 = Replace(stropt6, "'", "''")

        ' Double quotes are handled only after every apostrophe is doubled, the same order used
        ' for the question text.
        stropt1 = replace_doublequotes(stropt1)
        stropt2 = replace_doublequotes(stropt2)
        stropt3 = replace_doublequotes(stropt3)
        stropt4 = replace_doublequotes(stropt4)
        stropt5 = replace_doublequotes(stropt5)
        stropt6 = replace_doublequotes(stropt6)


        blnvalue = IIf(chkans(0).CheckState = CheckState.Checked, True, False)
        If blnvalue = True Then
            strans1 = "1"
        Else
            strans1 = "0"
        End If

        blnvalue = IIf(chkans(1).CheckState = CheckState.Checked, True, False)
        If blnvalue = True Then
            strans2 = "1"
        Else
            strans2 = "0"
        End If
        blnvalue = IIf(chkans(2).CheckState = CheckState.Checked, True, False)
        If blnvalue = True Then
            strans3 = "1"
        Else
            strans3 = "0"
        End If
        blnvalue = IIf(chkans(3).CheckState = CheckState.Checked, True, False)
        If blnvalue = True Then
            strans4 = "1"
        Else
            strans4 = "0"
        End If
        blnvalue = IIf(chkans(4).CheckState = CheckState.Checked, True, False)
        If blnvalue = True Then
            strans5 = "1"
        Else
            strans5 = "0"
        End If
        blnvalue = IIf(chkans(5).CheckState = CheckState.Checked, True, False)
        If blnvalue = True Then
            strans6 = "1"
        Else
            strans6 = "0"
        End If

        update_quesdettoserver(strquestion, strdiff, stractive, strcomexpl, strcategory, stropt1, stropt2, stropt3, stropt4, stropt5, stropt6, strans1, strans2, strans3, strans4, strans5, strans6, strsub_cat)
    End Sub
    Private Sub InsertUpdatetables1()
    End Sub
End Class
