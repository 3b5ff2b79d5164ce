Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmdragndropmatchtype2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The two TextBox arrays are built with one extra empty slot at the end, so UBound is 12 while
    ''' the boxes sit at indexes 0 to 11; loops over them run to UBound - 1. curqind is the 1-based
    ''' position of the shown question in gstrqids, which Next and Previous step through.
    ''' IntPrevQuestionId keeps the position they are currently trying.
    ''' </summary>
    Dim txtans() As TextBox, txtques() As TextBox, curqind As Short, IntPrevQuestionId As Short
    ''' <summary>
    ''' strtmpquesids holds the raw '#'-separated id list returned by the question-count request and
    ''' is split by insertqidtable; strtmpimgfiles is only reset on load.
    ''' </summary>
    Dim strtmpimgfiles() As String, strtmpquesids As String
    ''' <summary>
    ''' strquesdet keeps the last raw reply of the question lookup, and strtmpques receives the nine
    ''' values read from the downloaded question file. strenteredby and streditedby are the author
    ''' markers shown under the question; Next and Previous blank both before loading.
    ''' </summary>
    Dim strquesdet As String, strtmpques() As String, strenteredby As String, streditedby As String
    ''' <summary>
    ''' strauthname and stradminname receive the server name lookups; strexmessage carries the last
    ''' exhibit upload error, with an empty string meaning no error was recorded.
    ''' </summary>
    Dim strauthname As String, stradminname As String, strexmessage As String = ""
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Dim blnquessaved As Boolean
    ''' <summary>
    ''' Shows more question and answer boxes. It counts the boxes already visible, asks twice for a
    ''' count from 2 to 12, adds each count to its visible count and caps the total at twelve. With
    ''' 3 question boxes showing and 5 entered, 8 are shown; with 10 showing and 5 entered, 15 is
    ''' cut to 12. Cancel at either prompt returns before any box is changed.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim strentry As String = "", intqa As Short, intans As Short, inti As Short, intj As Short
        Dim intcqa As Short = 0, intcans As Short = 0

        'to find the no of visible questions textboxes

        For intj = 0 To UBound(txtques) - 1
            If txtques(intj).Visible Then
                intcqa += 1
            End If
        Next

        'to find the number of visible answer textboxes

        For inti = 0 To UBound(txtans) - 1
            If txtans(inti).Visible Then

                intcans += 1
            End If

        Next

        Do
            ' InputBox returns an empty string on Cancel and the default single space when OK is
            ' pressed without typing, which is why those two strings are tested separately below.
            strentry = InputBox("Enter the number of controls required to enter the question minimum 2 maximum 12", "Enter Controls", " ", 150, 150)
            ' Val reads only the leading number, so '5x' counts as 5 and text with no leading
            ' digits counts as 0 and gets the minimum message; the loop ends only on a value from
            ' 2 to 12 or on Cancel.
            If Val(strentry) <= 12 And Val(strentry) > 1 Then

                Exit Do
            Else
                If strentry = "" Then
                    Exit Sub
                ElseIf strentry = " " Then
                    MsgBox("Enter valid input")
                ElseIf Val(strentry) < 2 Then

                    MsgBox("Minimum number of controls required to enter questions is 2 ")
                ElseIf Val(strentry) > 12 Then

                    MsgBox("Maximum number of controls required to enter questions is 12")
                End If

            End If
        Loop


        ' The total includes boxes already visible, so entering 2 with 4 boxes showing gives 6,
        ' not 2.
        intqa = Val(strentry) + intcqa

        Do
            strentry = InputBox("Enter the number of controls required to enter the answer minimum 2 maximum 12", "Enter Controls", " ", 150, 150)
            If Val(strentry) <= 12 And Val(strentry) > 1 Then

                Exit Do
            Else
                If strentry = "" Then
                    Exit Sub
                ElseIf strentry = " " Then
                    MsgBox("Enter valid input")
                ElseIf Val(strentry) < 2 Then

                    MsgBox("Minimum number of controls required to enter answer is 2 ")
                ElseIf Val(strentry) > 12 Then

                    MsgBox("Maximum number of controls required to enter answer is 12")
                End If



            End If
        Loop


        intans = Val(strentry) + intcans
        ' UBound is 12, the number of real boxes, so the loops below never reach the empty last
        ' slot.
        If intans > UBound(txtans) Then intans = UBound(txtans)
        If intqa > UBound(txtques) Then intqa = UBound(txtques)

        ' Showing boxes 0 to intqa - 1 keeps earlier boxes visible, so the visible boxes always
        ' form a run starting at index 0, which the packed loading in PopulateAnswers also
        ' produces.
        For inti = 0 To intqa - 1

            txtques(inti).Visible = True
            txtques(0).Focus()
        Next


        lblquestions.Visible = True


        For inti = 0 To intans - 1

            txtans(inti).Visible = True
        Next

        lblanswers.Visible = True

        ' The button is disabled after one use; validatedata also disables it after a successful
        ' check.
        butenter.Enabled = False

    End Sub


    ''' <summary>
    ''' When the user closes the window, the author form is opened in its place and this form is
    ''' disposed. e.Cancel is written back with its own value, so the close goes ahead. Closes for
    ''' any other reason skip this block.
    ''' </summary>
    Private Sub frmdragndropmatchtype2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim boolcanceled As Boolean = e.Cancel
        Dim CloseType As System.Windows.Forms.CloseReason = e.CloseReason
        If CloseType = CloseReason.UserClosing Then
            Dim frmauthentry = New Frmauthor()
            frmauthentry.Show()
            Me.Dispose()
            e.Cancel = boolcanceled
        End If
    End Sub

    ''' <summary>
    ''' Load order matters. Question boxes are created before answer boxes because the first answer
    ''' box is placed beside the first question box. Categories load before any question so a stored
    ''' category name has items to match. gstrevent picks the mode: 'e' opens the first listed
    ''' question, 'a' an empty form with a new server id, 'I' an empty form for the caller's id, and
    ''' 'r' the single question gintqid. visibilityofcontrols runs last so its button settings win.
    ''' </summary>
    Private Sub frmdragndropmatchtype2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        create_questextboxes()
        create_anstextboxes()
        ' gstrqids starts with one empty slot, the same trailing-slot layout insertqidtable
        ' builds.
        ReDim gstrqids(0)
        ReDim strtmpimgfiles(0)
        Dim strcurserver As String
        lblenteredby.Visible = False
        lbleditedby.Visible = False
        strcurserver = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strcurserver
        ' Filling categories selects the first one, which also fires the subcategory request
        ' through SelectedIndexChanged.
        fetch_category_details_fromserver()
        filllevel()
        If gstrevent = "e" Then
            insertqidtable()

            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()
            txtquestion.SelectionStart = 0
        ElseIf gstrevent = "a" Then
            insertqidtable()
            ' In add mode curqind is set to the last table entry, so Previous moves back into
            ' existing questions from the end.
            fetchqidandindex_foraddandinsert()
            clearcontrols()
            lblqid.Text = fetch_newqidfromserver()
            If txtquestion.Visible And txtquestion.Enabled Then
                txtquestion.Focus()
            End If
            butexhibit.Text = "Add Exhibit"
        ElseIf gstrevent = "I" Then
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible And txtquestion.Enabled Then
                txtquestion.Focus()
            End If

        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()
        End If
        visibilityofcontrols()

    End Sub
    ''' <summary>
    ''' Resets the editing area. Every TextBox and CheckBox placed directly in panelquesans is
    ''' blanked, and that includes all 24 dynamic boxes. Every TextBox in TableLayoutPanel6 is
    ''' blanked too, and Tag values are cleared. All dynamic boxes are then hidden, the score goes
    ''' back to 1 and the exhibit button offers adding again. Combo boxes are not touched here;
    ''' callers clear and refill them where needed.
    ''' </summary>
    Private Sub clearcontrols()
        Dim objcontrol As Control, objtxtbox As TextBox, objchkbox As CheckBox, inti As Integer

        For Each objcontrol In panelquesans.Controls
            If objcontrol.GetType Is GetType(TextBox) Then
                objtxtbox = objcontrol
                objtxtbox.Text = ""
                ' The dynamic boxes lose the index they were given in Tag when created.
                objtxtbox.Tag = ""
            ElseIf objcontrol.GetType Is GetType(CheckBox) Then
                objchkbox = objcontrol
                objchkbox.CheckState = CheckState.Unchecked
            End If
        Next

        For Each objcontrol In TableLayoutPanel6.Controls
            If objcontrol.GetType Is GetType(TextBox) Then

                objtxtbox = objcontrol
                objtxtbox.Text = ""
                objtxtbox.Tag = ""

            End If
        Next

        Me.txtquestion.Text = ""


        For inti = 0 To UBound(txtans) - 1
            txtans(inti).Visible = False
        Next

        For inti = 0 To UBound(txtques) - 1
            txtques(inti).Visible = False
        Next


        ' The integer 1 is stored as the text "1"; changing the level afterwards replaces it with
        ' that level's score.
        txtScore.Text = 1

        butexhibit.Text = "Add Exhibit"



    End Sub
    ''' <summary>
    ''' Rebuilds gstrqids from the server's id list as 'position#id' entries numbered from 1. For a
    ''' reply '15#16#20#' the table becomes '1#15', '2#16', '3#20' plus one empty slot. Empty pieces
    ''' are skipped without using up a position. A reply with no '#' at all, including a single bare
    ''' id, leaves the table empty.
    ''' </summary>
    Private Sub insertqidtable()
        Dim strquestionids() As String, inti As Short
        Dim shtindex As Short
        ReDim gstrqids(0)
        ' fetchtotnumofques fills strtmpquesids; if that request fails or the network is down, the
        ' previous list is split again.
        fetchtotnumofques()

        strquestionids = Split(strtmpquesids, "#")
        If UBound(strquestionids) > 0 Then

            For inti = 0 To UBound(strquestionids)
                If strquestionids(inti) <> "" Then
                    shtindex += 1
                    ' Each entry is written into the last slot and the array is then grown by one,
                    ' so the table always ends with an empty slot and scans over it stop at UBound
                    ' - 1.
                    gstrqids(UBound(gstrqids)) = shtindex & "#" & strquestionids(inti)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Points navigation at the first table entry: '1#15' sets curqind to 1 and gintqid to 15. An
    ''' empty table leaves both as they were.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim intqid As Integer, shtindex As Short
        Dim strqidind() As String
        Dim strtmp As String
        If UBound(gstrqids) > 0 Then
            strtmp = gstrqids(0)
            strqidind = Split(strtmp, "#")
            intqid = strqidind(1)
            shtindex = strqidind(0)
            curqind = shtindex
            gintqid = intqid

        End If
    End Sub

    ''' <summary>
    ''' The order Beginner, Intermediate, Expert must match the 'BIE' lookup used when a question is
    ''' loaded. Items are appended, so callers clear the list before refilling. Selecting index 0
    ''' fires SelectedIndexChanged, which sets the Beginner score.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills categories from the local Categories table: column 1 is added as the item text, and
    ''' Tag is overwritten on each row, so it ends up holding column 0 of the last row read.
    ''' </summary>
    Private Sub fillcombo()
        Dim objcmdselect As OleDbCommand
        Dim objreader As OleDbDataReader
        objcmdselect = New OleDbCommand("select * from Categories", con)
        objreader = objcmdselect.ExecuteReader()
        Do While objreader.Read()

            cboCategory.Items.Add(objreader.Item(1))
            cboCategory.Tag = objreader.Item(0)

        Loop
        objreader.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Creates twelve answer boxes in a column 20 pixels right of the question column, each placed
    ''' 10 pixels below the previous one. Each box is stored in the last slot and the array then
    ''' grown, leaving UBound at 12 with an empty last slot. Tag keeps the 0-based index. txtques(0)
    ''' must already exist because the first box is positioned from it.
    ''' </summary>
    Private Sub create_anstextboxes()
        Dim inti As Integer
        ReDim txtans(0)
        For inti = 0 To 11
            txtans(inti) = New TextBox
            txtans(inti).Name = "txtans" & inti + 1
            txtans(inti).Visible = False
            txtans(inti).Size = New Size(150, 40)
            txtans(inti).Tag = inti
            If inti = 0 Then
                txtans(inti).Left = txtques(inti).Left + txtques(inti).Width + 20
                txtans(inti).Top = txtques(inti).Top

            Else
                txtans(inti).Left = txtans(inti - 1).Left
                txtans(inti).Top = txtans(inti - 1).Top + txtans(inti - 1).Height + 10
            End If
            txtans(inti).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            txtans(inti).Multiline = True
            txtans(inti).ScrollBars = ScrollBars.Both
            Me.panelquesans.Controls.Add(txtans(inti))
            ReDim Preserve txtans(UBound(txtans) + 1)
        Next
    End Sub
    ''' <summary>
    ''' Creates the twelve question boxes at x = 29, starting 10 pixels below lblquestions and
    ''' stacked 10 pixels apart, with the same trailing empty slot as the answer array.
    ''' </summary>
    Private Sub create_questextboxes()
        Dim sntpnly As Single
        Dim sntpnlx As Single
        sntpnlx = 29
        sntpnly = lblquestions.Top + lblquestions.Height + 10
        Dim inti As Integer
        ReDim txtques(0)
        For inti = 0 To 11
            txtques(inti) = New TextBox
            txtques(inti).Name = "txtans" & inti + 1
            txtques(inti).Visible = False
            txtques(inti).Size = New Size(150, 40)
            txtques(inti).Tag = inti
            If inti = 0 Then
                txtques(inti).Left = sntpnlx
                txtques(inti).Top = sntpnly
            Else
                txtques(inti).Left = sntpnlx
                txtques(inti).Top = txtques(inti - 1).Top + txtques(inti - 1).Height + 10
            End If
            txtques(inti).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            txtques(inti).Multiline = True
            txtques(inti).ScrollBars = ScrollBars.Both
            Me.panelquesans.Controls.Add(txtques(inti))
            ReDim Preserve txtques(UBound(txtques) + 1)
        Next

    End Sub
    ''' <summary>
    ''' Sets buttons per mode. Edit ('e') and review ('r') turn the save button into Edit and allow
    ''' delete. Review also hides Next and Previous, since in that mode no id table is built to step
    ''' through. Add ('a') hides delete and the insert buttons. Insert ('I') shows only the
    ''' insert-here button and disables navigation.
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
            lblquestions.Visible = False
            lblanswers.Visible = False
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
    ''' <summary>
    ''' Returns the next free question id from the local Questions table: with a largest QId of 41
    ''' it returns 42. When boolquestiontbl is False nothing is queried and the default 0 is
    ''' returned.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer
        Dim cmdqsel As OleDbCommand, rdrques As OleDbDataReader

        If boolquestiontbl = True Then

            cmdqsel = New OleDbCommand("select max(QId) from Questions", con)
            rdrques = cmdqsel.ExecuteReader()
            If rdrques.HasRows Then
                rdrques.Read()

                ' MAX over an empty table gives DBNull, which is read as 0, so the first id is 1.
                Dim intmaxqid As Integer = IIf(IsDBNull(rdrques.Item(0)), 0, rdrques.Item(0))
                Getmaxno = intmaxqid + 1
            Else
                Getmaxno = 1
            End If
            rdrques.Close()
        End If

    End Function

    ''' <summary>
    ''' Loads gintqid into the form. proto_sendqid_toserver asks the server for the question and, on
    ''' success, appends the file's values to strtmpques. That array is reset first so an old
    ''' question's values cannot leak in. The form is then cleared and, if values arrived, filled: 0
    ''' is the question, 2 the level, 3 the exhibit field, 4 the score, 5 the category, 6 the
    ''' explanation and 7 the subcategory.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim strar() As String
        Dim strscrpth As String = "", strexhibitpath As String = ""
        ReDim strtmpques(0)
        Dim intqid As Integer, strdifflev As String = ""
        Dim strtmpstr1 As String = ""
        Dim strcatname As String, strtmpsubcat As String = ""
        intqid = gintqid
        proto_sendqid_toserver(intqid)
        clearcontrols()
        If UBound(strtmpques) > 0 Then

            txtquestion.Text = strtmpques(0)
            ' The save path doubles quote marks before sending; this turns doubled marks back into
            ' single ones for display.
            txtquestion.Text = replace_doublequotes1(txtquestion.Text)
            ' InsertUpdatetables1 reads the question id back from this Tag.
            txtquestion.Tag = gintqid
            strdifflev = strtmpques(2)
            ' Maps the first letter of the stored level to a list index: 'I' gives InStr 2 and
            ' index 1, Intermediate; an unknown letter gives InStr 0 and falls back to index 0,
            ' Beginner.
            cboLevel.SelectedIndex = Math.Max(0, InStr("BIE", Strings.Left(strdifflev, 1)) - 1)
            strtmpstr1 = strtmpques(3)
            txtScore.Text = strtmpques(4)
            strcatname = strtmpques(5)
            strscrpth = strtmpques(1)
            txtexpln.Text = strtmpques(6)
            txtexpln.Text = replace_doublequotes1(txtexpln.Text)

            ' Setting Text selects the matching category item, which reloads the subcategory list,
            ' so the subcategory is set only after that.
            cboCategory.Text = strcatname
            strtmpsubcat = strtmpques(7)
            If strtmpsubcat <> "" Then
                cbosubcategory.Text = strtmpsubcat
            End If

        End If
        lblqid.Text = gintqid
        ' The exhibit field is either 'image#second' or a single name. For 'pic.jpg#NA' the
        ' exhibit is pic.jpg; with no '#' the whole field is the exhibit, and 'NA' means there is
        ' none.
        strar = Split(strtmpstr1, "#")
        If UBound(strar) > 0 Then
            strexhibitpath = strar(0)
            strscrpth = strar(1)
        Else
            strscrpth = ""
            strexhibitpath = strtmpstr1
        End If
        If strexhibitpath = "NA" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        Else
            butexhibit.Text = "Remove Exhibit"
            txtExhibitPath.Text = strexhibitpath
            ' The exhibit is downloaded into the folder App_path returns, replacing any local file
            ' of that name.
            procto_download_imagefile(strexhibitpath)


        End If
        populate_matchboxes()
        displayques_enterandeditedby()
    End Sub
    ''' <summary>
    ''' Turns each pair of quote marks back into one: He said ""hi"" becomes He said "hi". This
    ''' undoes replace_doublequotes.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strnew As String = ""
        Dim strold As String = ""
        strold = """"""
        strnew = """"
        strtmpstring = Replace(strtmpstring, strold, strnew)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Doubles every quote mark, so " becomes "". The save paths call it after doubling single
    ''' quotes and before URL encoding.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strnew As String = ""
        Dim strold As String = ""
        strold = """"
        strnew = """"""
        strtmpstring = Replace(strtmpstring, strold, strnew)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Fills the boxes from the local DragNDrop1 rows of one question, ordered by AnsInd. Column 1
    ''' goes to question boxes and column 2 to answer boxes. 'NA' values are skipped, so filled
    ''' boxes are packed from index 0: rows (A, x), (NA, y), (B, NA) give question boxes A, B and
    ''' answer boxes x, y.
    ''' </summary>
    Private Sub PopulateAnswers(ByRef intqid As Short)
        Dim cmdans As OleDbCommand, rdrans As OleDbDataReader
        Dim shtcntque As Short = 0, shtcntans As Short = 0, strques As String
        Dim strans As String
        cmdans = New OleDbCommand("select * from DragNDrop1 where Qid=" & intqid & " order by AnsInd", con)

        rdrans = cmdans.ExecuteReader()

        While rdrans.Read
            strques = rdrans.Item(1)
            strans = rdrans.Item(2)

            If strques <> "NA" Then
                txtques(shtcntque).Visible = True
                txtques(shtcntque).Text = strques
                shtcntque += 1
            End If
            If strans <> "NA" Then
                txtans(shtcntans).Visible = True
                txtans(shtcntans).Text = strans
                shtcntans += 1
            End If
        End While
        rdrans.Close()

    End Sub
    ''' <summary>
    ''' Starts a new question with an id from the server. Both combo lists are cleared before
    ''' refilling because filllevel and fill_category only append.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrols()
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        filllevel()
        fetch_category_details_fromserver()
        txtquestion.Focus()

    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the shown question on the server, then reloads a neighbour from the rebuilt id
    ''' table. If the id is still listed it is reloaded. Otherwise the scan in check_questidexists
    ''' leaves curqind on the last entry's position and check_curqindexists loads that entry. For a
    ''' table 15, 16, 20 with 20 deleted, the rebuilt table is 15, 16 and question 16 is shown. Val
    ''' of an empty label is 0, reported as nothing to delete.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim inttotrec As Integer
        gintqid = Val(lblqid.Text)
        If gintqid <> 0 Then
            Dim msgresult = MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation")
            If msgresult = vbYes Then
                proctosend_qidfor_delete()

                clearcontrols()
                lblqid.Text = ""
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                cbosubcategory.Items.Clear()
                filllevel()
                fetch_category_details_fromserver()
                ' A total of 0 disables navigation and leaves the form empty.
                inttotrec = fetch_totalques()
                If inttotrec = 0 Then
                    butnext.Enabled = False
                    butprevious.Enabled = False
                Else
                    insertqidtable()
                    If check_questidexists = True Then
                        PopulatequestionandAnswer()
                    Else
                        If check_curqindexists() = True Then
                            PopulatequestionandAnswer()
                        End If
                    End If
                End If

            End If
        Else
            MsgBox("No question found for deleting")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Adds or removes the exhibit, depending on the button caption. Adding copies the chosen
    ''' picture into the application folder and keeps only its file name in txtExhibitPath; that
    ''' name is what the save paths send and upload. Removing only clears the name, and the copied
    ''' file stays on disk.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim openDialog = New OpenFileDialog()
        Dim Path As String = ""
        If butexhibit.Text = "Add Exhibit" Then
            openDialog.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|PNG Images (*.png)|*.png|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            openDialog.DefaultExt = ".jpg"
            openDialog.InitialDirectory = App_path()
            If (openDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Path = openDialog.FileName
                txtExhibitPath.Text = openDialog.FileName
                txtExhibitPath.Text = System.IO.Path.GetFileName(Path)
                Dim strimgfile As String
                strimgfile = System.IO.Path.GetFileName(Path)
                ' A name rejected by validate_imagefile resets the exhibit to none before anything
                ' is copied.
                If validate_imagefile(strimgfile) = False Then
                    MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name")
                    butexhibit.Text = "Add Exhibit"
                    txtExhibitPath.Text = ""
                    Exit Sub
                End If
                copy_thefiles(Path, strimgfile)
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen file into the application folder under its own name. If a file of that
    ''' name is already there, it is kept and the copy is skipped. This also covers picking a file
    ''' that already lives in that folder.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdest As String

        strdest = App_path() & "\" & strfilename1

        If System.IO.File.Exists(App_path() & "\" & strfilename1) = False Then
            System.IO.File.Copy(strfilename, strdest)
        End If
    End Sub

    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click

        procto_insert_question()

    End Sub
    Private Function fetchdifflevel() As String
        Dim strdl As String
        Select Case cboLevel.Text
            Case "Beginner"
                strdl = "B"
            Case "Intermediate"
                strdl = "I"
            Case "Expert"
                strdl = "E"
        End Select
        Return strdl
    End Function
    ''' <summary>
    ''' Looks up the local category id by name with a positional ? parameter, since OleDb ignores
    ''' the parameter name. A Nothing name is sent as an empty string, and a name with no row
    ''' returns 0.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim inticatind As Integer
        Dim objcmdselect As OleDbCommand
        Dim objreader As OleDbDataReader
        objcmdselect = New OleDbCommand("select * from Categories where CatName=?", con)
        objcmdselect.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        objreader = objcmdselect.ExecuteReader()
        If objreader.HasRows = True Then
            objreader.Read()
            inticatind = objreader.Item(0)
        End If
        objreader.Close()
        Return inticatind
    End Function
    ''' <summary>
    ''' Checks in order the question text, category, level, visible question boxes and visible
    ''' answer boxes, stopping at the first failure with a message. Hidden boxes are not checked.
    ''' Each early Exit Function returns False, the Boolean default, because the result is only set
    ''' by the final Return. On success the box-count button is disabled.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim inti As Short, boolvalid As Boolean = True
        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Information, "Simulator Question")
            boolvalid = False
            txtquestion.Focus()
            Exit Function
        End If
        If cboCategory.Text = "" Then
            MsgBox("select the category", MsgBoxStyle.Information, "Category")
            boolvalid = False
            cboCategory.Focus()
            Exit Function
        End If
        If cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            boolvalid = False
            cboLevel.Focus()
            Exit Function
        End If

        For inti = 0 To UBound(txtques) - 1
            If txtques(inti).Visible Then
                ' Trim makes a box holding only spaces count as empty.
                If Trim(txtques(inti).Text) = "" Then
                    boolvalid = False
                    Exit For
                End If
            End If

        Next

        If boolvalid = False Then
            MsgBox("Answer option field cannot be empty")
            Exit Function
        End If

        For inti = 0 To UBound(txtans) - 1
            If txtans(inti).Visible Then
                If Trim(txtans(inti).Text) = "" Then
                    boolvalid = False
                    Exit For
                End If
            End If

        Next

        If boolvalid = False Then
            MsgBox("Answer field cannot be empty")
            Exit Function
        Else
            boolvalid = True
            butenter.Enabled = False
        End If
        Return boolvalid
    End Function


    ''' <summary>
    ''' Offers an insert at the shown id. Yes sends the id with operation 11, whose error replies
    ''' mention reordering the question and answer tables, and switches the form to insert mode. No
    ''' opens frminsert with gintqid set to this id and disposes this form. Cancel changes nothing
    ''' on screen, though gstrevent is already 'I'.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        strexmessage = ""
        gstrevent = "I"
        Dim Msg1 As String
        Msg1 = MsgBox("Do you want to perform insert operation for this question type or other question types?" + vbCrLf + "Click yes for inserting this particular question type" + vbCrLf + "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)

        If Msg1 = vbYes Then

            gintqid = CInt(lblqid.Text)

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
        ElseIf Msg1 = vbNo Then

            gintqid = CInt(lblqid.Text)
            Dim frminsertdragntype2 As New frminsert

            frminsertdragntype2.Show()
            Me.Dispose()
        ElseIf Msg1 = vbCancel Then


        End If
    End Sub

    ''' <summary>
    ''' Moves one question forward. curqind is incremented and the id table scanned for that
    ''' position; gintqid is written on every pass, so when a match ends the scan it holds that
    ''' entry's id. With no match, Next is disabled, a message is shown, curqind steps back one and
    ''' the scan repeats. For a table of 3 at position 3, the click tries 4, fails, returns to 3 and
    ''' reloads question 3.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim inti As Integer, strar() As String, introw As Integer, intcol As Integer, boolfoundqid As Boolean
        Dim strtmpforqid As String
        Dim inttotalrec As Integer = fetch_totalques()
        streditedby = ""
        strenteredby = ""

        ' Nothing is tried only when both the position and the server total are 0.
        If curqind = 0 And inttotalrec = 0 Then
            MsgBox("No Records")
        Else

            curqind = curqind + 1
TryNextQuestion:
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If
            IntPrevQuestionId = curqind
            For inti = 0 To UBound(gstrqids) - 1
                strtmpforqid = gstrqids(inti)
                strar = Split(strtmpforqid, "#")
                introw = strar(0)
                intcol = strar(1)
                gintqid = intcol
                If curqind = introw Then
                    boolfoundqid = True
                    Exit For
                End If

            Next

            If boolfoundqid = True Then

                PopulatequestionandAnswer()
            Else
                If curqind > 0 Then
                    IntPrevQuestionId = curqind
                    butnext.Enabled = False
                    MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
                    curqind = IntPrevQuestionId - 1

                    GoTo TryNextQuestion
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like Next in reverse. Below position 1 nothing matches, so Previous is disabled, a
    ''' message is shown and curqind goes back up by one; the repeated scan then reloads position 1.
    ''' In add mode, moving into existing questions hides save and shows the add and insert buttons.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        Dim inti As Integer, strar() As String, introw As Integer, intcol As Integer, boolfoundqid As Boolean
        Dim strtmpforqid As String
        streditedby = ""
        strenteredby = ""
        Dim inttotalrec As Integer = fetch_totalques()

        If curqind = 0 And inttotalrec = 0 Then
            MsgBox("No Records")
        Else
            curqind = curqind - 1
TryPreviousQuestion:
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If

            IntPrevQuestionId = curqind
            For inti = 0 To UBound(gstrqids) - 1
                strtmpforqid = gstrqids(inti)
                strar = Split(strtmpforqid, "#")
                introw = strar(0)
                intcol = strar(1)
                gintqid = intcol
                If curqind = introw Then
                    boolfoundqid = True
                    Exit For
                End If

            Next
            If boolfoundqid = True Then

                PopulatequestionandAnswer()
            Else
                If curqind >= 0 Then
                    IntPrevQuestionId = curqind
                    butprevious.Enabled = False
                    MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
                    curqind = curqind + 1

                    GoTo TryPreviousQuestion
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Nothing reaches the server unless validatedata passes.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        Dim boolvalid As Boolean

        boolvalid = validatedata()
        If boolvalid = False Then
            Exit Sub
        End If

        InsertUpdatetables()

    End Sub
    ''' <summary>
    ''' Saves to the local database. In add mode it inserts a Questions row with the next local id,
    ''' then twelve DragNDrop1 rows. In edit or review mode it updates the Questions row whose id is
    ''' in txtquestion.Tag and the twelve answer rows by Qid and AnsInd. Single quotes are doubled
    ''' inside the SQL literals so that O'Neil is stored as O'Neil.
    ''' </summary>
    Private Sub InsertUpdatetables1()
        Dim intqid As Short, shtcatind As Short, strdifflvl As String
        Dim inti As Short, strqns As String, strans As String, strexpln As String
        Dim cmdinsquestion As OleDbCommand, cmdinsanswers As OleDbCommand

        Select Case gstrevent
            Case "a"

                intqid = Getmaxno(True, 0)
                shtcatind = fetch_categoryindex(cboCategory.SelectedItem)

                strdifflvl = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                Else
                    strexpln = Replace(txtexpln.Text, "'", "''")
                End If

                cmdinsquestion = New OleDbCommand("Insert into Questions values (" & intqid & ",'" & Replace(txtquestion.Text, "'", "''") & "','" & strdifflvl & "','" & gstrqtype & "','" & Replace(IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text), "'", "''") & "'," & Val(txtScore.Text) & "," & shtcatind & ",'" & strexpln & "')", con)
                cmdinsquestion.ExecuteNonQuery()

                ' All twelve pairs are written, hidden boxes included, with AnsInd 1 to 12 and
                ' 'NA' for blanks. PopulateAnswers skips 'NA' when reading, so the filled boxes
                ' come back packed from the top.
                For inti = 0 To UBound(txtques) - 1
                    strqns = IIf(Trim(txtques(inti).Text) = "", "NA", txtques(inti).Text)
                    strans = IIf(Trim(txtans(inti).Text) = "", "NA", txtans(inti).Text)
                    cmdinsanswers = New OleDbCommand("INSERT into DragNDrop1(AnsInd,Question,Answer,Qid)values(" & inti + 1 & ",'" & Replace(strqns, "'", "''") & "','" & Replace(strans, "'", "''") & "'," & intqid & ")", con)
                    cmdinsanswers.ExecuteNonQuery()
                Next

                MsgBox("Added successfully", MsgBoxStyle.Information, "Simulator")
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()
                butenter.Enabled = True

                ' The label shows the id the next local insert would use.
                lblqid.Text = Getmaxno(True, 0)

            Case "e", "r"

                intqid = Val(txtquestion.Tag)

                shtcatind = fetch_categoryindex(cboCategory.SelectedItem)
                strdifflvl = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                Else
                    strexpln = Replace(txtexpln.Text, "'", "''")
                End If
                cmdinsquestion = New OleDbCommand("Update Questions set Qname='" & Replace(txtquestion.Text, "'", "''") & "',DiffLevel='" & strdifflvl & "',ExhibitPath='" & Replace(IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text), "'", "''") & "',Grade=" & Val(txtScore.Text) & ",CatInd=" & shtcatind & ",Expln='" & strexpln & "' where QId=" & intqid, con)

                cmdinsquestion.ExecuteNonQuery()

                For inti = 0 To UBound(txtques) - 1

                    strqns = IIf(Trim(txtques(inti).Text) = "", "NA", txtques(inti).Text)
                    strans = IIf(Trim(txtans(inti).Text) = "", "NA", txtans(inti).Text)
                    cmdinsanswers = New OleDbCommand("update DragNDrop1 set Question='" & Replace(strqns, "'", "''") & "',Answer='" & Replace(strans, "'", "''") & "' where Qid=" & intqid & " and AnsInd=" & inti + 1, con)
                    cmdinsanswers.ExecuteNonQuery()

                Next
                MsgBox("Updated successfully", MsgBoxStyle.Information, "Drag and Drop")

        End Select
    End Sub


    ''' <summary>
    ''' Every key press is swallowed, so the level can only be picked from the list.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Sets the score for the chosen level from the '#'-separated string returned by
    ''' functoret_difflevelscore, read as beginner#intermediate#expert. For '1#2#3', choosing Expert
    ''' gives 3. An empty string, or one without '#', gives 1 for every level.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim strtmpscr As String
        Dim strscores() As String
        Dim shtbegscr As Short, shtintscr As Short, shtexpscr As Short

        strtmpscr = functoret_difflevelscore()
        If strtmpscr = "" Then
            shtbegscr = 1
            shtintscr = 1
            shtexpscr = 1
        Else
            strscores = Split(strtmpscr, "#")
            If UBound(strscores) > 0 Then
                shtbegscr = strscores(0)
                shtintscr = strscores(1)
                shtexpscr = strscores(2)
            Else
                shtbegscr = 1
                shtintscr = 1
                shtexpscr = 1
            End If
        End If

        If cboLevel.Text = "Beginner" Then
            txtScore.Text = shtbegscr
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = shtintscr
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = shtexpscr
        End If
    End Sub

    ''' <summary>
    ''' Both branches mark the key as handled, so no typed character reaches the box. With Delete
    ''' blocked in KeyDown, the category can only change through list selection.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Gets the category list with operation 4 and passes it to fill_category. A reply of '1' means
    ''' none: it shows a message and returns without touching the list. With no network a message is
    ''' shown and nothing is filled. On an exception the message is shown and an empty string is
    ''' passed on, which adds nothing.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strop As String = "4"
        Dim strcategory As String = ""
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                ' ServicePointManager.SecurityProtocol is process-wide, so this setting applies to
                ' every later request in the program, not only this one.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                ' The body starts with '&', which gives an empty first field ahead of op.
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()
                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()
                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strcategory = strresponse
                If strresponse = "1" Then
                    MsgBox("No categories found")
                    strmreader.Close()
                    responseStream.Close()
                    responsehw.Close()
                    Exit Sub
                End If
                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        fill_category(strcategory)
    End Sub
    ''' <summary>
    ''' Adds the '#'-separated names to the category list. The piece after the last '#' is skipped,
    ''' so 'Math#Science#' adds two items, while a reply with no '#' is added whole. Selecting the
    ''' first item then fires SelectedIndexChanged and loads its subcategories.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)
        Dim intcntcat As Integer = 0
        If strcategory <> "" Then
            Dim strinfo() As String = Split(strcategory, "#")
            If UBound(strinfo) > 0 Then
                For intcntcat = 0 To UBound(strinfo) - 1
                    cboCategory.Items.Add(strinfo(intcntcat))
                Next
            ElseIf UBound(strinfo) = 0 Then
                cboCategory.Items.Add(strinfo(0))
            End If
        End If

        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Points navigation at the last table entry, read at UBound - 1 because of the trailing empty
    ''' slot: for '1#15', '2#16', '3#20' it sets curqind to 3 and gintqid to 20.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim intqid As Integer, shtindex As Short
        Dim strqidind() As String
        Dim strtmp As String
        Dim intcnt As Integer = 0
        If UBound(gstrqids) > 0 Then
            intcnt = UBound(gstrqids) - 1
            strtmp = gstrqids(intcnt)
            strqidind = Split(strtmp, "#")
            intqid = strqidind(1)
            shtindex = strqidind(0)
            curqind = shtindex
            gintqid = intqid

        End If
    End Sub

#Region "Server validations"

    ''' <summary>
    ''' Asks the server with operation 9 for the ids of this question type and stores the raw reply
    ''' in strtmpquesids. A reply of '1' means none and clears it. With no network, or on an
    ''' exception, the old value is kept.
    ''' </summary>
    Private Sub fetchtotnumofques()
        Dim strop As String = "9"
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qtype=" & gstrqtype & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()
                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()
                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strtmpquesids = strresponse
                If strresponse = "1" Then
                    strtmpquesids = ""
                    strmreader.Close()
                    responseStream.Close()
                    responsehw.Close()
                    Exit Sub
                End If
                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the server's raw reply to operation 6 as the id for a new question. On an exception
    ''' an empty string is returned. With no network the function exits before the final assignment
    ''' and returns Nothing, which shows as an empty label.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim strop As String = "6"
        Dim stresponse As String = ""
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                stresponse = strresponse

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        fetch_newqidfromserver = stresponse
    End Function
    ''' <summary>
    ''' Downloads the exhibit from the user's server folder into the application folder. The folder
    ''' is 'User' plus the candidate id in mode 1 or the admin id in mode 2, then '_' and
    ''' gfoldername. A name that resolves outside the application folder, such as one containing
    ''' '..\', stops here. An existing local copy is deleted first; with no network it is not
    ''' replaced.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim ftpPath As String = "", FilePath As String = ""
        Dim direcpath As String = ""
        If gstrmode = "1" Then
            direcpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            direcpath = "User" & gstradminid & "_" & gfoldername
        End If

        ftpPath = gserverurl & "/" & direcpath & "/" & strexhibitpath
        FilePath = App_path() & "\" & strexhibitpath
        If is_inside_folder(App_path(), FilePath) = False Then
            Exit Sub
        End If
        If checkfor_fileexists(FilePath) = True Then
            procto_delete_file(FilePath)
        End If
        If My.Computer.Network.IsAvailable Then
            GetFile(ftpPath, FilePath)
        End If


    End Sub
    ''' <summary>
    ''' Reports whether a path lies strictly inside a folder. Both paths are made absolute, and the
    ''' folder gets a trailing backslash so 'C:\app2\x.jpg' does not count as inside 'C:\app'. The
    ''' length test excludes the folder itself. 'C:\app\..\x.jpg' resolves to 'C:\x.jpg' and is
    ''' refused, and a path GetFullPath cannot handle returns False.
    ''' </summary>
    Private Function is_inside_folder(ByVal strfolder As String, ByVal strfile As String) As Boolean
        Try
            Dim strbase As String = System.IO.Path.GetFullPath(strfolder & "\")
            Dim strfull As String = System.IO.Path.GetFullPath(strfile)
            Return strfull.Length > strbase.Length AndAlso strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' A missing file returns the default False, since only the True case is written.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) Then
            Return True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)

        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If

    End Sub
    ''' <summary>
    ''' Downloads a URL into a local file and reports success. The body is read into a buffer of
    ''' 20,000,001 bytes, because New Byte takes an upper bound, then written to newFile; a longer
    ''' body is cut at the buffer size. Any exception, including an HTTP error status, returns
    ''' False. Finally closes the file and response on every path.
    ''' </summary>
    Private Function GetFile(filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim request As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(filename)
        Dim response As System.Net.HttpWebResponse = Nothing
        Dim strmwrite As IO.FileStream = Nothing
        Try

            response = request.GetResponse()
            Dim fileStream As IO.Stream = response.GetResponseStream()

            Dim buffer As Byte() = New Byte(20000000) {}
            Dim totalBytesToRead As Integer = buffer.Length
            Dim totalBytesReadinBuff As Integer = 0
            Dim bytesread As Integer
            ' Read may return fewer bytes than asked, so the offset grows by each count: three
            ' reads of 8192 bytes put the next read at 24576 and leave 24576 fewer bytes of room.
            While totalBytesToRead > 0
                bytesread = fileStream.Read(buffer, totalBytesReadinBuff, totalBytesToRead)
                If bytesread = 0 Then
                    Exit While
                End If
                totalBytesReadinBuff += bytesread
                totalBytesToRead -= bytesread
            End While



            ' OpenOrCreate does not truncate an existing file, which is why both callers delete an
            ' old file of the same name before downloading.
            strmwrite = New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            strmwrite.Write(buffer, 0, totalBytesReadinBuff)
            fileStream.Close()
            strmwrite.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If strmwrite IsNot Nothing Then strmwrite.Close()
            If response IsNot Nothing Then response.Close()
        End Try

    End Function
    ''' <summary>
    ''' Fills the entered-by and edited-by labels. A marker such as 'Admin#3' or 'Author#7' is split
    ''' and the name looked up on the server, with 'No Record Found' shown as 'None'. A marker
    ''' without '#' is shown as it is, with 'NA' becoming 'None'. VB treats an empty string as equal
    ''' to Nothing, so an empty marker leaves its label untouched.
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        Dim strtempfield1() As String, strtempfield2() As String, intadminid As Integer
        Dim strUserName As String, intauthorid As Integer

        If strenteredby <> Nothing Then
            strtempfield1 = Split(strenteredby, "#")
            If UBound(strtempfield1) > 0 Then
                strUserName = strtempfield1(0)
                If strUserName = "Admin" Then
                    intadminid = strtempfield1(1)
                    fetch_adminnameforid(intadminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname
                ElseIf strUserName = "Author" Then
                    intauthorid = strtempfield1(1)
                    fetch_authnameforid(intauthorid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & strauthname
                End If
            Else
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If
                lblenteredby.Text = "Entered By: " & strenteredby
            End If


        End If
        If streditedby <> Nothing Then

            strtempfield2 = Split(streditedby, "#")
            If UBound(strtempfield2) > 0 Then
                strUserName = strtempfield2(0)
                If strUserName = "Admin" Then
                    intadminid = strtempfield2(1)
                    fetch_adminnameforid(intadminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lbleditedby.Text = "Last Edited By: " & stradminname
                ElseIf strUserName = "Author" Then
                    intauthorid = strtempfield2(1)
                    fetch_authnameforid(intauthorid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " & strauthname
                End If
            Else
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " & streditedby
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up an admin name with operation 7 of the author endpoint and stores the raw reply in
    ''' stradminname. Any exception stores 'No Record Found'; with no network the previous name
    ''' stays.
    ''' </summary>
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)
        Dim strop As String = "7"
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorCreatedb.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&adminid=" & intadminid

                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                stradminname = strresponse

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            stradminname = "No Record Found"
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup for an author name, with operation 8, stored in strauthname.
    ''' </summary>
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        Dim strop As String = "8"
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorCreatedb.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&authorid=" & intauthid

                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strauthname = strresponse

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strauthname = "No Record Found"
        End Try
    End Sub

    ''' <summary>
    ''' Asks the server with operation 8 for question shcurqid and keeps the raw reply in
    ''' strquesdet. Replies 1, 2 and 3 report a missing question, category or answers. Reply 4 means
    ''' the question file is ready, so the response is closed and the file downloaded into
    ''' strtmpques. Any other reply loads nothing, and PopulatequestionandAnswer then leaves the
    ''' fields empty.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Integer)
        Dim strop As String = "8"

        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & shcurqid & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strquesdet = strresponse
                If strresponse = "1" Then

                    MsgBox("QId not found")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("could not fetch category name")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    MsgBox("could not fetch answers")
                    Exit Sub
                ElseIf strresponse = "4" Then
                    strmreader.Close()
                    responseStream.Close()
                    responsehw.Close()
                    procto_download_quesdetfile()
                    Exit Sub
                End If

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Downloads Question.xml from the user's server folder into the application folder, replacing
    ''' any local copy. It then appends the first nine child values of the root Question element to
    ''' strtmpques. Setting XmlResolver to Nothing stops the loader from fetching external resources
    ''' named in the file. If the download fails, nothing is added.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim strftppath As String = String.Empty, direcpath As String = String.Empty
        Dim FilePath As String = String.Empty
        Dim inti As Integer = 0, sc As Integer = 0
        direcpath = ""

        If gstrmode = "1" Then
            direcpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            direcpath = "User" & gstradminid & "_" & gfoldername
        End If

        strftppath = gserverurl & "/" & direcpath & "/Question.xml"
        FilePath = App_path() & "\" & "Question.xml"
        Dim strpath As String
        strpath = App_path() & "/"
        If checkfor_fileexists(FilePath) = True Then
            procto_delete_file(FilePath)
        End If
        If My.Computer.Network.IsAvailable Then
            If GetFile(strftppath, FilePath) Then

                Dim xmldoc As New Xml.XmlDocument
                Dim xmlnode As Xml.XmlNodeList
                Dim xElement As Xml.XmlNode
                xmldoc.XmlResolver = Nothing
                xmldoc.Load(FilePath)
                ' SelectNodes on the document matches only a root element named Question.
                xmlnode = xmldoc.SelectNodes("Question")

                For Each xElement In xmlnode
                    sc = xElement.ChildNodes.Count
                    inti = 0
                    ' Exactly nine children are read, leaving strtmpques with indexes 0 to 8 plus
                    ' the trailing slot, so UBound is 9. With fewer children, Item returns
                    ' Nothing, the InnerText access throws, and the caller's Catch shows the
                    ' message.
                    Do
                        strtmpques(UBound(strtmpques)) = xElement.ChildNodes.Item(inti).InnerText
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)

                        inti += 1
                    Loop Until inti > 8
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete is blocked so the selected category cannot be erased from the box.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' As with the category box, every key press is swallowed.
    ''' </summary>
    Private Sub cbosubcategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcategory.KeyPress

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub cbosubcategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each change of category, including one made by code, reloads the subcategory list from the
    ''' server.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        Call procto_listsubcategory()
    End Sub

    ''' <summary>
    ''' Gets the subcategories of the shown category with operation 20, URL-encoding the category
    ''' name. A reply of '1' empties the list and returns. With no network the list is left as it
    ''' was. On an exception an empty reply is passed on, which empties the list.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strstatement As String
        Dim strop As String = "20"
        Dim strresponse As String = ""
        strstatement = cboCategory.Text
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & Net.WebUtility.UrlEncode(strstatement)
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()
                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()
                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim stresponse As String = strmreader.ReadToEnd()
                strresponse = stresponse
                If stresponse = "1" Then
                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    strmreader.Close()
                    responseStream.Close()
                    responsehw.Close()
                    Exit Sub
                End If
                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        fill_subcategory(strresponse)
    End Sub
    ''' <summary>
    ''' Replaces the subcategory list with the '#'-separated names by the same rule as
    ''' fill_category: the piece after the last '#' is dropped, and a reply without '#' is added
    ''' whole. The first item is selected when there is one.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)
        Dim intcntcat As Integer = 0
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        If strcategory <> "" Then
            Dim strinfo() As String = Split(strcategory, "#")

            If UBound(strinfo) > 0 Then

                For intcntcat = 0 To UBound(strinfo) - 1

                    cbosubcategory.Items.Add(strinfo(intcntcat))
                Next
            ElseIf UBound(strinfo) = 0 Then

                cbosubcategory.Items.Add(strinfo(0))
            End If

            If cbosubcategory.Items.Count > 0 Then
                cbosubcategory.SelectedIndex = 0
                Return
            End If

        End If

    End Sub
#End Region

#Region "Insert Update tables"

    ''' <summary>
    ''' Reports whether gintqid is in the id table. The scan writes each entry's position into
    ''' curqind, so on a match curqind points at that entry. On a miss it is left at the last
    ''' entry's position, which butdelete relies on.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim inti As Integer, strar() As String, boolrec As Boolean = False
        Dim intcol As Integer, strtmpforqid As String
        For inti = 0 To UBound(gstrqids) - 1
            strtmpforqid = gstrqids(inti)
            strar = Split(strtmpforqid, "#")
            curqind = strar(0)
            intcol = strar(1)

            If intcol = gintqid Then
                boolrec = True
                Exit For
            End If

        Next
        Return boolrec
    End Function
    ''' <summary>
    ''' Reports whether position curqind is in the id table. gintqid is written on every pass, so on
    ''' a match it holds that entry's id and on a miss the last entry's id.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim inti As Integer, strar() As String, boolrec As Boolean = False
        Dim introw As Integer, strtmpforqid As String
        For inti = 0 To UBound(gstrqids) - 1
            strtmpforqid = gstrqids(inti)
            strar = Split(strtmpforqid, "#")
            introw = strar(0)
            gintqid = strar(1)

            If introw = curqind Then
                boolrec = True
                Exit For
            End If

        Next
        Return boolrec
    End Function

    ''' <summary>
    ''' Sends gintqid with operation 11 before an insert at that position. Replies 1 and 2 report
    ''' that the question or answer table could not be reordered, and 3 returns quietly.
    ''' </summary>
    Private Sub proctosend_qidfor_insert()
        Dim strop As String = "11"
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()
                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()
                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                If strresponse = "1" Then
                    MsgBox("Could not reorder question table")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not reorder answer table")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    Exit Sub
                End If

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the form and sends a new question for the id in lblqid. The explanation
    ''' placeholder text counts as empty and becomes 'NA'. Single quotes are doubled, then double
    ''' quotes are doubled: It's "x" becomes It''s ""x"" before URL encoding. A blank exhibit or
    ''' subcategory is sent as 'NA'.
    ''' </summary>
    Private Sub procto_insert_question()
        Dim strques As String, strdifflvl As String, strcat As String
        Dim strexhibitpath As String
        Dim strexpln As String, strsubcategory As String
        strexmessage = ""
        If validatedata() = False Then Exit Sub
        gintqid = CInt(lblqid.Text)
        strdifflvl = fetchdifflevel()
        strsubcategory = strdifflvl
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''")
        End If

        strexpln = replace_doublequotes(strexpln)

        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)
        strcat = cboCategory.Text
        Dim strsubcat As String, strfsubcat As String
        strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        strfsubcat = strsubcat
        Insert_question_detailsto_server(strques, strdifflvl, strexhibitpath, strexpln, strcat, strfsubcat)

    End Sub
    ''' <summary>
    ''' Posts an insert with operation 14, with the position in startqid and each text field
    ''' URL-encoded. The return of functoret_matchboxes is appended to the end of the body. Reply 3
    ''' means stored; the exhibit is then uploaded and the message depends on strexmessage. Replies
    ''' 1, 2 and 4 report what failed.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String = "14"
        Dim strsubqtype As String = "NA"
        Dim strgrade As String = txtScore.Text
        strexmessage = ""
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&startqid=" & gintqid & "&as=" & gstrmode & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype & functoret_matchboxes()
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                If strresponse = "1" Then

                    MsgBox("Could not enter question")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not enter one of the answer option")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    ' The exhibit is uploaded only after the server has stored the question.
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file")
                        Exit Sub
                    End If

                ElseIf strresponse = "4" Then
                    MsgBox("Category not found")
                    Exit Sub
                End If

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uploads the exhibit files named in the field. For 'pic.jpg#clip.mp3' both names are
    ''' uploaded, for 'pic.jpg#NA' only the first, and a plain name is uploaded alone. Empty and
    ''' 'NA' names are skipped.
    ''' </summary>
    Private Sub proctoupload_exhibit(ByVal strexhibitpath As String)
        Dim strarexhpath() As String, strexhimgpath As String = ""
        strarexhpath = Split(strexhibitpath, "#")
        If UBound(strarexhpath) > 0 Then
            strexhimgpath = strarexhpath(0)
            Dim strexhaudpath1 As String = strarexhpath(1)
            If strexhimgpath <> "" And strexhimgpath <> "NA" Then
                upload_exhibit_toftpserver(strexhimgpath)
            End If
            If strexhaudpath1 <> "" And strexhaudpath1 <> "NA" Then
                upload_exhibit_toftpserver(strexhaudpath1)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uploads one file from the application's directory to the FTP path, user folder and file
    ''' name, with SSL, recording any WebException message in strexmessage. A not-logged-in reply
    ''' shows frmftplogin and retries while fewer than 3 retries were made and login was not
    ''' cancelled: at most four uploads and three dialogs. Other exceptions, such as a missing local
    ''' file, reach the caller's Catch.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)

        Dim ftpPath As String
        Dim direcpath As String = ""
        Dim inttrycnt As Integer = 0
        Dim blnftplogin As Boolean = False
        strexmessage = ""
        checkfor_ftploginfile()
TryUploadFtp:

        If blnftplogin = True Then
            Dim objFrmlogin As New frmftplogin
            objFrmlogin.ShowDialog()
            blnftplogin = False
            inttrycnt += 1
        End If

        Me.Cursor = Cursors.WaitCursor
        ftpPath = functoretfinalftppath()

        direcpath = ""
        If gstrmode = "1" Then
            direcpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            direcpath = "User" & gstradminid & "_" & gfoldername
        End If

        Dim strLocalfile As String = My.Application.Info.DirectoryPath & "\" & strexhibitpath
        Dim remotefile As String = strexhibitpath



        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
            Dim ftpReq As System.Net.FtpWebRequest
            ftpReq = CType(Net.WebRequest.Create(ftpPath & "/" & direcpath & "/" & remotefile), Net.FtpWebRequest)
            ftpReq.Credentials = New System.Net.NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
            ftpReq.EnableSsl = True
            ftpReq.Method = Net.WebRequestMethods.Ftp.UploadFile
            ' The whole file is read into memory before the request stream is opened.
            Dim bFile() As Byte = System.IO.File.ReadAllBytes(strLocalfile)
            Dim serverStream As IO.Stream = ftpReq.GetRequestStream()
            serverStream.Write(bFile, 0, bFile.Length)
            serverStream.Close()
            serverStream.Dispose()
            strexmessage = ""

            Me.Cursor = Cursors.Default
        Catch myerror As System.Net.WebException
            strexmessage = myerror.Message
            ' FTP status 530 means not logged in; the test relies on that code appearing in the
            ' WebException message.
            If strexmessage.Contains("(530)") Then
                If inttrycnt < 3 And gblnftplogincancel = False Then
                    blnftplogin = True
                    GoTo TryUploadFtp
                Else
                    MsgBox("Login failed or canceled")
                    blnftplogin = False
                    gblnftplogincancel = False
                    Me.Cursor = Cursors.Default
                End If

            Else
                Me.Cursor = Cursors.Default
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Saves the form. In add mode the fields are prepared the same way as in
    ''' procto_insert_question and sent as a new question; once stored, the form is reset and a new
    ''' id fetched. When gblndefserv is True and the new id is above 1000, a message is shown and
    ''' the form closes, so id 1001 is the first refused. Edit and review modes go through
    ''' procto_update_questions.
    ''' </summary>
    Private Sub InsertUpdatetables()

        Dim strdifflvl As String, strexhibitpath As String, strques As String
        Dim strexpln As String, strcat As String, intlstqid As Integer = 0
        Dim strsubcategory As String
        strexmessage = ""
        Select Case gstrevent
            Case "a"


                strdifflvl = fetchdifflevel()
                strsubcategory = strdifflvl
                strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                ElseIf txtexpln.Text = "Click here to add explanation" Then
                    strexpln = "NA"
                Else
                    strexpln = Replace(txtexpln.Text, "'", "''")
                    ' The same doubling as replace_doublequotes, written inline.
                    strexpln = Replace(strexpln, """", """""")
                End If
                strques = Replace(txtquestion.Text, "'", "''")
                strques = replace_doublequotes(strques)
                strcat = cboCategory.Text
                Dim strsubcat As String, strfsubcat As String
                strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
                strfsubcat = strsubcat
                save_question_detailsto_server(strques, strdifflvl, strexhibitpath, strexpln, strcat, strfsubcat)
                ' A question the server did not store stays on the form for another try.
                If blnquessaved = False Then Exit Sub
                ' The combo lists are cleared before refilling because the fill routines only
                ' append.
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                cbosubcategory.Items.Clear()
                filllevel()
                fetch_category_details_fromserver()
                lblqid.Text = fetch_newqidfromserver()

                ' The id text is converted to Integer here for the limit test.
                intlstqid = lblqid.Text
                If gblndefserv = True Then
                    If intlstqid > 1000 Then
                        MsgBox("Standard edition allows to add upto 1000 questions only")

                        Me.Close()

                    End If
                End If



            Case "e", "r"

                procto_update_questions()

        End Select

    End Sub
    ''' <summary>
    ''' Prepares the fields as the add path does and sends them as an update of gintqid.
    ''' </summary>
    Private Sub procto_update_questions()
        Dim strdifflvl As String, strexhibitpath As String, strques As String
        Dim strexpln As String, strcat As String
        Dim strsubcategory As String
        strexmessage = ""

        strdifflvl = fetchdifflevel()
        strsubcategory = strdifflvl
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''")
            strexpln = replace_doublequotes(strexpln)
        End If
        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)
        strcat = cboCategory.Text
        Dim strsubcat As String, strfsubcat As String
        strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        strfsubcat = strsubcat
        update_quesdettoserver(strques, strdifflvl, strexhibitpath, strexpln, strcat, strfsubcat)
    End Sub
    ''' <summary>
    ''' Posts an update of question gintqid with operation 7, using the same fields as an add. The
    ''' response is closed before its text is checked. Reply 3 means stored and triggers the exhibit
    ''' upload; replies 1, 2 and 4 report what failed.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String = "7"
        Dim strsubqtype As String = "NA"
        Dim strgrade As String = txtScore.Text
        strexmessage = ""
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&startqid=" & gintqid & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype & functoret_matchboxes()
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
                If strresponse = "1" Then

                    MsgBox("Could not update question")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not enter one of the answer option")
                    Exit Sub
                ElseIf strresponse = "3" Then

                    proctoupload_exhibit(strexhibitpath)

                    If strexmessage = "" Then
                        MsgBox("Updated successfully")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login")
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
    ''' Posts a new question with operation 5 and no startqid. blnquessaved is cleared first, so
    ''' only reply 3 sets it; other replies, no network and exceptions leave it False.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String = "5"
        Dim strsubqtype As String = "NA"
        Dim strgrade As String = txtScore.Text
        blnquessaved = False

        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype & functoret_matchboxes()

                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()

                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()

                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
                If strresponse = "1" Then

                    MsgBox("Could not enter question")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not enter one of the answer option")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    blnquessaved = True
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then
                        MsgBox("Question added successfully")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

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
    ''' Asks the server to delete question gintqid with operation 10. Replies 1 to 4 name the step
    ''' that failed and 5 confirms; any other reply shows nothing.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim strop As String = "10"
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()
                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()
                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
                If strresponse = "1" Then

                    MsgBox("Could not delete data from Questions table")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not reorder Questions table")
                    Exit Sub
                ElseIf strresponse = "3" Then

                    MsgBox("Could not delete data from answers table")
                    Exit Sub
                ElseIf strresponse = "4" Then
                    MsgBox("Could not reorder answers table")
                    Exit Sub
                ElseIf strresponse = "5" Then
                    MsgBox("Question deleted successfully")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Gets the total number of questions with operation 2 of the preview endpoint. The reply is
    ''' converted to Integer. A non-numeric reply throws, shows the message and returns the default
    ''' 0, and so does a missing network.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strop As String = "2"
        Dim totrecord As Integer = 0
        Try
            Dim strposts As String
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objhttprequest As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim responseStream As IO.Stream = Nothing
                uri = New System.Uri(gserverurl & "/AuthorExamPreview.php")
                objhttprequest = System.Net.WebRequest.Create(uri)
                strposts = ""
                strposts = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername
                Dim encoding As New System.Text.UTF8Encoding
                Dim postdata() As Byte = encoding.GetBytes(strposts)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                responseStream = objhttprequest.GetRequestStream()
                responseStream.Write(postdata, 0, postdata.Length)
                responseStream.Close()
                Dim responsehw As System.Net.WebResponse = objhttprequest.GetResponse()
                responseStream = responsehw.GetResponseStream()
                Dim strmreader As New IO.StreamReader(responseStream)
                Dim strresponse As String = strmreader.ReadToEnd()
                totrecord = strresponse

                fetch_totalques = totrecord

                strmreader.Close()
                responseStream.Close()
                responsehw.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

#End Region



End Class
