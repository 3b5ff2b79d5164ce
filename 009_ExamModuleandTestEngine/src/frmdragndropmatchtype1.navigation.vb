' Maintains one drag-and-drop matching question on the authoring form. It saves the question and
' its answer rows through the shared OleDb connection con, steps between stored questions, deletes
' them, attaches an exhibit image, and fills the level, category and subcategory lists. Navigation
' relies on gstrqids, whose entries have the form index#qid, and on curqind, the index of the
' question on screen; gintqid carries the matched question id to PopulatequestionandAnswer.
' gstrevent picks insert ("a") or update ("e" or "r") when saving. Categories and subcategories
' come from POST requests to AuthorExamOperations.php on gserverurl, and choosing a category sets
' off the subcategory request.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports Syncfusion.Pdf.Interactive

Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the form to the Questions table and one DragNDrop row per answer slot, inserting for
    ''' gstrevent "a" and updating for "e" or "r"; any other value does nothing. Text values have
    ''' single quotes doubled before they go into the SQL text, and blank fields are stored as "NA".
    ''' </summary>
    Private Sub InsertUpdatetables1()
        Dim ind As Int16
        Dim intqsrno As Int16
        Dim IntcatInd As Int16
        Dim strdifflevel As String
        Dim chkCorrect As Boolean
        Dim strQuestion As String
        Dim strExplanation As String
        Dim strAnswer As String
        Dim ad As Boolean
        Dim ans As Boolean
        Dim cmd As OleDbCommand
        Select Case gstrevent
            Case Is = "a"
                'insert button click
                intqsrno = Getmaxno(True, 0)
                ' intqsrno, taken from Getmaxno just above, becomes both the new QId and the Qid
                ' of every DragNDrop row below, which is what links the answer rows to their
                ' question.
                IntcatInd = fetch_categoryindex(cboCategory.SelectedItem)
                strdifflevel = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strExplanation = "NA"
                Else
                    strExplanation = Replace(txtexpln.Text, "'", "''")
                End If

                ' The values are positional, so their order must match the Questions column order:
                ' id, question text, level, question type, exhibit path, score, category index,
                ' explanation. Val turns a blank or non-numeric score into 0.
                cmd = New OleDbCommand("Insert into Questions values (" & intqsrno & ",'" &
                 Replace(txtquestion.Text, "'", "''") & "','" & strdifflevel & "','" &
                 gstrqtype & "','" & Replace(IIf(Trim(txtExhibitPath.Text) = "",
                 "NA", txtExhibitPath.Text), "'", "''") & "'," & Val(txtScore.Text) &
                 "," & IntcatInd & ",'" & strExplanation & "')", con)

                cmd.ExecuteNonQuery()
                'insert into drag and drop table
                For ind = 0 To UBound(txtques) - 1


                    ' The loop stops at UBound - 1, so the slot at the top index is never saved;
                    ' with UBound 5, slots 0 to 4 become AnsSrno 1 to 5.
                    strQuestion = IIf(Trim(txtques(ind).Text) = "", "NA", txtques(ind).Text)
                    chkCorrect = IIf(chkanscor(ind).CheckState = CheckState.Checked, True, False)
                    strAnswer = IIf(Trim(txtans(ind).Text) = "", "NA", txtans(ind).Text)
                    ad = False
                    ans = False
                    ' The flags record whether each question and answer box is shown, so the
                    ' stored layout matches the form; Booleans concatenated into the SQL appear as
                    ' True or False.
                    ad = IIf(txtques(ind).Visible, True, False)
                    ans = IIf(txtans(ind).Visible, True, False)
                    cmd = New OleDbCommand("INSERT into DragNDrop(AnsSrno,Question,Answer,Quesctlvisible,AnsctlVisible,Qid,AnsCor)" &
                                           "values(" & ind + 1 & ",'" & Replace(strQuestion, "'", "''") & "','" & Replace(strAnswer, "'", "''") & "'," &
                                           ad & "," & ans & "," & intqsrno & "," & chkCorrect & ")", con)
                    cmd.ExecuteNonQuery()
                Next
                MsgBox("Added successfully", vbInformation, "Simulator")
                ' After an insert the lists are emptied and refilled for the next question, and
                ' lblqid shows the id the next insert will take.
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()

                filllevel()
                fillcombo()
                butenter.Enabled = True
                lblqid.Text = Getmaxno(True, 0)

            Case "e", "r"
                'update button click
                'update the questions table
                intqsrno = Val(txtquestion.Tag)
                ' The question id comes from txtquestion.Tag rather than lblqid; Val of an empty
                ' Tag gives 0.
                IntcatInd = fetch_categoryindex(cboCategory.SelectedItem)
                strdifflevel = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strExplanation = "NA"
                Else
                    strExplanation = Replace(txtexpln.Text, "'", "''")
                End If
                ' Question type is not part of this update, so an edited question keeps the type
                ' it was first saved with.
                cmd = New OleDbCommand("Update Questions set Qname='" & Replace(txtquestion.Text, "'", "''") &
                                       "',DiffLevel='" & strdifflevel & "',ExhibitPath='" &
                                       Replace(IIf(Trim(txtExhibitPath.Text) = "",
                                                "NA", txtExhibitPath.Text), "'", "''") & "',Grade=" &
                                       Val(txtScore.Text) & ",CatInd=" & IntcatInd &
                                       ",Expln='" & strExplanation & "' where QId=" & intqsrno, con)
                cmd.ExecuteNonQuery()
                'update the drag and drop table
                For ind = 0 To UBound(txtques) - 1
                    strQuestion = IIf(Trim(txtques(ind).Text) = "", "NA", txtques(ind).Text)
                    chkCorrect = IIf(chkanscor(ind).CheckState = CheckState.Checked, True, False)
                    ad = False
                    ' Unlike the insert path, the question flag here comes from whether the box
                    ' has text, not from its visibility.
                    ad = IIf(Trim(txtques(ind).Text) <> "", True, False)
                    strAnswer = IIf(Trim(txtans(ind).Text) = "", "NA", txtans(ind).Text)
                    ans = False
                    ans = IIf(txtans(ind).Visible, True, False)
                    ' Each answer row is matched by Qid and AnsSrNo (slot index + 1), so updates
                    ' depend on the rows the insert wrote with the same numbering; a slot with no
                    ' stored row changes nothing.
                    cmd = New OleDbCommand("update DragNDrop set Question='" & Replace(strQuestion, "'", "''") &
                                            "',Answer='" & Replace(strAnswer, "'", "''") & "',Quesctlvisible=" & ad & ",AnsCtlvisible=" & ans & ", AnsCor=" & chkCorrect & " where Qid=" & intqsrno & " and AnsSrNo=" & ind + 1, con)
                    cmd.ExecuteNonQuery()
                Next
                MsgBox("Updated successfully", vbInformation, "Drag and Drop")
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the question whose id lblqid shows, then reloads the lists and shows a remaining
    ''' question if there is one.
    ''' </summary>
    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim intTotalQues As Int32
        ' Val of an empty label gives 0, which is treated as no question loaded.
        gintqid = Val(lblqid.Text)
        If gintqid = 0 Then
            MsgBox("No question found for deleting", vbInformation, "delete question")
            Exit Sub
        Else
            If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = vbYes Then
                Call proctosend_qidfor_delete()
                clearcontrols()
                lblqid.Text = ""
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                cbosubcategory.Items.Clear()
                filllevel()

                ' fill_category appends to the list, which is why cboCategory is cleared above
                ' first.
                fetch_category_details_fromserver()

                intTotalQues = fetch_totalques()
                If intTotalQues = 0 Then
                    butnext.Enabled = False
                    butprevious.Enabled = False
                Else
                    ' insertqidtable rebuilds the index#qid list; the question at gintqid is shown
                    ' if it still exists, otherwise the one at curqind.
                    Call insertqidtable()
                    If check_questidexists() = True Then
                        Call PopulatequestionandAnswer()
                    Else
                        If check_curqindexists() = True Then
                            Call PopulatequestionandAnswer()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves to the previous question by lowering curqind and looking that index up in gstrqids.
    ''' </summary>
    Private Sub butprevious_Click(sender As Object, e As EventArgs) Handles butprevious.Click
        Dim boolfound As Boolean
        Dim I As Integer
        Dim intqid As Integer
        Dim arrstring() As String
        Dim ind As Integer
        Dim intTotalQues As Int32
        streditedby = ""
        strenteredby = ""
        intTotalQues = fetch_totalques()
        If curqind = 0 And intTotalQues = 0 Then
            MsgBox("No Records", vbInformation, "no questions")
            Exit Sub
        End If

        curqind = curqind - 1
        While True
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            ' In add mode, moving away restores the add-mode button layout.
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            IntPrevQuestionId = curqind
            ' Each entry is split into index and qid, and gintqid is set on every pass, so once a
            ' match ends the scan it holds that question's id. The scan stops at UBound - 1, the
            ' same last entry fetchqidandindex_foraddandinsert uses.
            For I = 0 To UBound(gstrqids) - 1
                arrstring = Split(gstrqids(I), "#")
                ind = arrstring(0)
                intqid = arrstring(1)
                gintqid = intqid
                If curqind = ind Then
                    boolfound = True
                    Exit For
                End If
            Next
            If boolfound = True Then
                Call PopulatequestionandAnswer()
                Exit While
            Else
                ' When no entry matches and the index is -1, the loop ends with curqind left at
                ' -1. Otherwise the index is moved back up and the next pass reloads the question
                ' that was on screen. For example, with indices 1 to 3 and curqind 1, the index
                ' goes to 0, finds no match, shows the message, returns to 1 and shows question 1
                ' again.
                If curqind < 0 Then
                    Exit While
                Else
                    IntPrevQuestionId = curqind
                    butprevious.Enabled = False
                    MsgBox("You are at the First Question", vbInformation, "Exam Questions")
                    curqind = curqind + 1
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Works like butprevious_Click, going forward through gstrqids.
    ''' </summary>
    Private Sub butnext_Click(sender As Object, e As EventArgs) Handles butnext.Click
        Dim boolfound As Boolean
        Dim I As Integer
        Dim intqid As Integer
        Dim arrstring() As String
        Dim ind As Integer
        Dim intTotalQues As Int32
        intTotalQues = fetch_totalques()
        streditedby = ""
        strenteredby = ""
        If curqind = 0 And intTotalQues = 0 Then
            MsgBox("No Records", vbInformation, "Exam question")
            Exit Sub
        End If
        curqind = curqind + 1
        While True
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If
            IntPrevQuestionId = curqind
            For I = 0 To UBound(gstrqids) - 1
                arrstring = Split(gstrqids(I), "#")
                ind = arrstring(0)
                intqid = arrstring(1)
                gintqid = intqid
                If curqind = ind Then
                    boolfound = True
                    Exit For
                End If
            Next
            If boolfound = True Then
                Call PopulatequestionandAnswer()
                Exit While
            Else
                ' Past the last index the next button is disabled and curqind goes back by one, so
                ' the next pass reloads the current question; with indices 1 to 3 and curqind 3,
                ' the index goes to 4, finds no match and returns to 3. A non-positive index ends
                ' the loop with nothing reloaded.
                If curqind > 0 Then
                    IntPrevQuestionId = curqind
                    butnext.Enabled = False
                    MsgBox("You are at the Last Question", vbInformation, "Exam Questions")
                    curqind = IntPrevQuestionId - 1
                Else
                    Exit While
                End If

            End If
        End While


    End Sub

    ''' <summary>
    ''' The button caption doubles as state: "Add Exhibit" opens a file picker, while "Remove
    ''' Exhibit" only clears the path and leaves the copied file alone.
    ''' </summary>
    Private Sub butexhibit_Click(sender As Object, e As EventArgs) Handles butexhibit.Click
        Dim blnvalidfile As Boolean
        Dim openDialog = New OpenFileDialog()
        Dim picfilename As String = ""
        If butexhibit.Text = "Add Exhibit" Then

            openDialog.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|PNG Images (*.png)|*.png|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            openDialog.DefaultExt = ".jpg"
            openDialog.InitialDirectory = App_path()
            If openDialog.ShowDialog() = DialogResult.OK Then
                picfilename = openDialog.FileName
                txtExhibitPath.Text = openDialog.FileName
                ' Only the file name is kept in txtExhibitPath and later stored as ExhibitPath;
                ' the image itself is copied into App_path.
                txtExhibitPath.Text = Path.GetFileName(picfilename)
                Dim strfile As String = Path.GetFileName(picfilename)
                'only alphanumeric character,space,hyphen and underscore are allowed in image name
                blnvalidfile = validate_imagefile(strfile)
                If blnvalidfile = False Then
                    MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name", MsgBoxStyle.Information, "invalid image file")
                    butexhibit.Text = "Add Exhibit"
                    txtExhibitPath.Text = ""
                    Exit Sub
                Else
                    ' copy_thefiles keeps a file of the same name already in App_path, so two
                    ' images sharing a name both resolve to the first copy.
                    copy_thefiles(picfilename, strfile)
                    butexhibit.Text = "Remove Exhibit"
                End If
            Else
                butexhibit.Text = "Add Exhibit"
            End If


        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub

    ''' <summary>
    ''' Stores the current exhibit name, or NA when blank, for the question whose id lblqid shows;
    ''' lblqid.Text is placed into the SQL as it stands.
    ''' </summary>
    Private Sub update_ques_tablefor_exhibit()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update Questions set ExhibitPath='" &
                                Replace(IIf(Trim(txtExhibitPath.Text) = "",
                                          "NA", txtExhibitPath.Text), "'", "''") & "' where QId=" & lblqid.Text, con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Copies strfilename into App_path under the name strfilename1 only when no file of that name
    ''' exists there, since File.Copy without overwrite throws on an existing target.
    ''' </summary>
    Private Sub copy_thefiles(strfilename As String, strfilename1 As String)
        Dim strf As String
        strf = App_path() & "\" & strfilename1
        If System.IO.File.Exists(App_path() & "\" & strfilename1) = False Then
            System.IO.File.Copy(strfilename, strf)
        End If
    End Sub

    ''' <summary>
    ''' Both branches mark the key handled, so no typed key, Backspace included, reaches the combo
    ''' box and a level can only be picked from the drop-down.
    ''' </summary>
    Private Sub cboLevel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboLevel.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the default score for the chosen level from functoret_difflevelscore, read as
    ''' beginner#intermediate#expert; "1#2#3" gives Intermediate a score of 2. An empty result, or
    ''' one with no #, gives 1 for every level.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim strresult As String
        Dim intbeginnerscore As Int16
        Dim intIntermediatescore As Int16
        Dim intExpertscore As Int16
        Dim strresults() As String
        strresult = functoret_difflevelscore()
        If strresult = "" Then
            intbeginnerscore = 1
            intIntermediatescore = 1
            intExpertscore = 1
        Else
            strresults = Split(strresult, "#")
            If UBound(strresults) > 0 Then
                intbeginnerscore = strresults(0)
                intIntermediatescore = strresults(1)
                intExpertscore = strresults(2)
            Else
                intbeginnerscore = 1
                intIntermediatescore = 1
                intExpertscore = 1
            End If
        End If

        ' A level text other than these three leaves txtScore unchanged.
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = intbeginnerscore
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = intIntermediatescore
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = intExpertscore
        End If

    End Sub

    ''' <summary>
    ''' As with cboLevel, every typed key is swallowed so the category comes only from the list.
    ''' </summary>
    Private Sub cboCategory_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboCategory.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete is blocked here because it arrives through KeyDown, not KeyPress.
    ''' </summary>
    Private Sub cboCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every change of category, including SelectedIndex being set in code by fill_category,
    ''' refreshes the subcategory list from the server.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged
        procto_listsubcategory()
    End Sub

    ''' <summary>
    ''' Posts op 20 with the candidate, exam, mode and URL-escaped category name, and fills the
    ''' subcategory list from the reply.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strresult As String = ""
        Dim strcategoryname As String
        Dim op As String
        strcategoryname = cboCategory.Text
        op = "20" 'operation code for fetching the subcategories
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol =
                Net.SecurityProtocolType.Tls12
                Dim stream1 As IO.Stream = Nothing
                Dim serveruri As Uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request As Net.HttpWebRequest = DirectCast(Net.HttpWebRequest.Create(serveruri), Net.HttpWebRequest)
                Dim arrByte1() As Byte
                Dim str As String = ""
                str = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & Uri.EscapeDataString(strcategoryname)
                arrByte1 = System.Text.Encoding.UTF8.GetBytes(str)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream1 = request.GetRequestStream
                stream1.Write(arrByte1, 0, arrByte1.Length)
                stream1.Close()
                Using myHttpWebResponse As System.Net.WebResponse = request.GetResponse()
                stream1 = myHttpWebResponse.GetResponseStream()

                Dim Reader1 As StreamReader = New StreamReader(stream1)
                Dim Webpage1 As String = Reader1.ReadToEnd
                strresult = Webpage1
                ' A reply of "1" means no subcategories, so the list is cleared and the method
                ' returns before fill_subcategory.
                If Webpage1 = "1" Then
                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    Exit Sub
                Else
                    Call Reader1.Close()
                    Call stream1.Close()
                    Call myHttpWebResponse.Close()
                End If
                End Using

            Else

                ' Without a network the subcategory list is left unchanged.
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' After an error the message is shown and fill_subcategory still runs with whatever
            ' reply was read, so an error before the reply clears the list.
            MsgBox(ex.Message)
        End Try

        Call fill_subcategory(strresult)

    End Sub
    ''' <summary>
    ''' Replaces the subcategory items with the #-separated reply. With more than one part, the last
    ''' part is dropped, so a reply ending in # adds no empty item: "A#B#" splits into A, B and an
    ''' empty part and adds A and B. A reply with no # is added whole.
    ''' </summary>
    Private Sub fill_subcategory(strcategory As String)
        Dim intstring As Integer
        Dim arrstring() As String
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()

        intstring = 0
        If strcategory <> "" Then
            arrstring = Split(strcategory, "#")
            If UBound(arrstring) > 0 Then
                For intstring = 0 To UBound(arrstring) - 1
                    cbosubcategory.Items.Add(arrstring(intstring))
                Next
            ElseIf UBound(arrstring) = 0 Then
                cbosubcategory.Items.Add(arrstring(0))
            End If
            ' The first item is selected when there is one.
            If cbosubcategory.Items.Count > 0 Then
                cbosubcategory.SelectedIndex = 0
            End If
        End If

    End Sub


    Private Sub cbosubcategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubcategory_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubcategory.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Posts op 4 for the candidate, exam and mode and passes the reply to fill_category. A reply
    ''' of "1" shows a message and returns without calling fill_category.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strresult As String = ""
        Dim dlversion As String
        dlversion = "4" 'this is for candidate / Exam specific fetching of categories
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol =
                Net.SecurityProtocolType.Tls12
                Dim stream1 As IO.Stream = Nothing
                Dim serveruri As Uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request As Net.HttpWebRequest = DirectCast(Net.HttpWebRequest.Create(serveruri), Net.HttpWebRequest)
                Dim arrByte1() As Byte
                Dim str As String = ""
                str = "&op=" & dlversion & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                arrByte1 = System.Text.Encoding.UTF8.GetBytes(str)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream1 = request.GetRequestStream
                stream1.Write(arrByte1, 0, arrByte1.Length)
                stream1.Close()
                Using myHttpWebResponse As System.Net.WebResponse = request.GetResponse()
                stream1 = myHttpWebResponse.GetResponseStream()

                Dim Reader1 As StreamReader = New StreamReader(stream1)
                Dim Webpage1 As String = Reader1.ReadToEnd
                strresult = Webpage1
                If Webpage1 = "1" Then
                    MsgBox("No categories found", vbInformation, "list of categories")
                    Exit Sub
                Else
                    Call Reader1.Close()
                    Call stream1.Close()
                    Call myHttpWebResponse.Close()
                End If
                End Using
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' After an error fill_category still runs with whatever was read, which adds nothing
            ' if the reply was never received.
            MsgBox(ex.Message)
        End Try
        Call fill_category(strresult)
    End Sub

    ''' <summary>
    ''' Appends the #-separated categories without clearing, using the same last-part rule as
    ''' fill_subcategory.
    ''' </summary>
    Private Sub fill_category(strcategory As String)
        Dim intstring As Integer
        Dim arrstring() As String
        intstring = 0
        If strcategory <> "" Then
            arrstring = Split(strcategory, "#")
            If UBound(arrstring) > 0 Then
                For intstring = 0 To UBound(arrstring) - 1
                    cboCategory.Items.Add(arrstring(intstring))
                Next
            ElseIf UBound(arrstring) = 0 Then
                cboCategory.Items.Add(arrstring(0))
            End If
        End If
        If cboCategory.Items.Count > 0 Then ' to list down the subcategories when category changes, on selecting the item from combobox drop down
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Points curqind and gintqid at the entry at UBound - 1 of gstrqids, taken as the last one in
    ''' use; a last entry of "7#42" sets curqind to 7 and gintqid to 42. With UBound 0 nothing
    ''' changes.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim intlastindex As Integer
        Dim strval As String
        Dim arrstring() As String
        Dim intqid As Integer

        intlastindex = 0
        If UBound(gstrqids) > 0 Then
            intlastindex = UBound(gstrqids) - 1
            strval = gstrqids(intlastindex)
            arrstring = Split(strval, "#")
            intqid = arrstring(1)
            curqind = arrstring(0)
            gintqid = intqid
        End If
    End Sub

End Class
