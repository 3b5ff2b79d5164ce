Imports System.Data.OleDb
Public Class frmtestlet
    ''' <summary>
    ''' After create_ansopttextbox runs, txtans and chkans each have UBound 6. Slots 0 to 5 hold the
    ''' six answer controls and slot 6 is Nothing. Every loop over them therefore runs 0 To UBound -
    ''' 1, and indexing slot 6 fails.
    ''' </summary>
    Dim txtans() As TextBox             'text box array to hold answer options
    Dim chkans() As CheckBox            'check box array to hold correct answer
    ''' <summary>
    ''' Holds an [Index] value from QuestIds, not a QId. A value of 0 means no position is loaded,
    ''' and Previous and Next then report "No Records".
    ''' </summary>
    Dim curqind As Int16               'current question id index 
    Dim IntPrevQuestionId As Int16      'This will hold the previous question index  in table QuestsIds
    Dim scsubqid As Int16               'current sub question id 
    Dim stsubqtype As String            'sub question type
    Dim nosqus As Int16
    ''' <summary>
    ''' Every testlet's Questions.QName is stored as this fixed text.
    ''' </summary>
    Dim mqus As String
    Dim strexpln As String
    ''' <summary>
    ''' For a user close, Frmauthor is shown and e.Cancel keeps its incoming value. Other close
    ''' reasons skip this.
    ''' </summary>
    Private Sub frmtestlet_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim fc As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim f As New Frmauthor
                f.Show()
                Me.Dispose()
                e.Cancel = fc
        End Select
    End Sub

   
    ''' <summary>
    ''' The answer boxes are created before anything that indexes txtans, and both combos are filled
    ''' before PopulatequestionandAnswer sets their Text.
    ''' </summary>
    Private Sub frmtestlet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        procto_openexamdb()
        mqus = "Answer the following Testlets"
        create_ansopttextbox()              'creating the dynamic text box for putting answers for sub questions
        fillcombo()         'filling the category combo box
        filllevel()         'inserting items to level combo box

        If gstrevent = "e" Then
            insertqidtable()            'insert question id into quest id table after deleting all records from the table
            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            insertqidtable()            'insert question id into quest id table after deleting all records from the table
            fetchqidandindex()
            clearcontrols()
            gintqid = CStr(Getmaxno(True, 0))
            lblqid.Text = gintqid
            lblScsubqid.Text = subqidgen()
            If txtscqus.Visible = True And txtscqus.Enabled = True Then txtscqus.Focus()
            butexhibit.Text = "Add Exhibit"
        ElseIf gstrevent = "I" Then
            clearcontrols()
            lblqid.Text = gintqid
            If txtscqus.Visible = True And txtscqus.Enabled = True Then txtscqus.Focus()
            lblScsubqid.Text = subqidgen()
        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            PopulatequestionandAnswer()
            butprevious.Enabled = False
        End If
        ' In mode "I", this clears and refills both combos a second time.
        visibilityofcontrols()
    End Sub
    'get max question number from a specified table
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Int16) As Integer
        ' With boolquestiontbl False, the next answer id of question tmpintqid is returned.
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        If boolquestiontbl = True Then
            scom = New OleDbCommand("select max(QId) from Questions", con)
            sdr = scom.ExecuteReader()
            If sdr.HasRows Then
                sdr.Read()
                'check for null
                Dim t As Integer = IIf(IsDBNull(sdr(0)), 0, sdr(0))
                Getmaxno = t + 1
            Else
                Getmaxno = 1
            End If
            sdr.Close()
        Else
            scom = New OleDbCommand("select max(AnsId) from Testlet_ScAns where Qid=?", con)
            scom.Parameters.AddWithValue("?", tmpintqid)
            sdr = scom.ExecuteReader()
            sdr.Read()
            Getmaxno = IIf(IsDBNull(sdr(0)), 0, sdr(0)) + 1
            sdr.Close()
        End If
    End Function
    'set visibility of required controls
    Private Sub visibilityofcontrols()
        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butprevious.Enabled = False
            butnext.Enabled = False

        ElseIf gstrevent = "a" Then
            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butscnext.Visible = False
            butscprev.Enabled = False
            butscprev.Visible = False
            butsave.Visible = True
            butsave.Enabled = True
            butnext.Visible = True
            butnext.Enabled = True
            butprevious.Visible = True
            butprevious.Enabled = True
        ElseIf gstrevent = "I" Then
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()             'filling level in combo box
            fillcombo()           'Fills category combo
            butprevious.Enabled = False
            butnext.Enabled = False
        ElseIf gstrevent = "r" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butprevious.Visible = False
            butnext.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Controls are cleared first. If no Questions row matches gintqid and gstrqtype, the form
    ''' stays blank.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        clearcontrols()    'first to clear values of all controls
        Dim sdr, sdr1 As OleDbDataReader
        Dim scom As OleDbCommand
        Dim catname As String
        scom = New OleDbCommand("select * from Questions where Qid=" & gintqid & " and QType=?", con)
        scom.Parameters.AddWithValue("?", If(gstrqtype, ""))
        sdr = scom.ExecuteReader()
        If sdr.HasRows Then
            sdr.Read()
            'assigning the values for Main question table
            txtscqus.Tag = sdr("Qid")
            ' Testlet_ScmQus.Exp_path replaces this value below whenever that row exists; the
            ' testlet's own Questions row leaves ExhibitPath empty.
            txtexhibit.Text = sdr("ExhibitPath") & ""
            txtexpln.Text = sdr("Expln")
            ' Grade holds the sub question count written on save, so the score box shows that
            ' count here.
            txtScore.Text = sdr("Grade")
            Dim sval As Object = sdr("DiffLevel")
            If sval = "B" Then
                cboLevel.Text = "Beginner"
            ElseIf sval = "I" Then
                cboLevel.Text = "Intermediate"
            ElseIf sval = "E" Then
                cboLevel.Text = "Expert"
            End If
            catname = fetch_categoryname(sdr("catInd"))
            cboCategory.Text = catname          'populating the category combo box

            lblqid.Text = gintqid
            'this section fills the main testlet question details fetched from the tables
            scom = New OleDbCommand("select * from Testlet_ScmQus where Qid =" & gintqid, con)
            sdr1 = scom.ExecuteReader()
            If sdr1.HasRows Then
                sdr1.Read()
                'to get the main question details
                txtscqus.Text = sdr1("ScQname")
                txtnosubqus.Text = sdr1("NoofQus")
                txtexhibit.Text = sdr1("Exp_path")
            End If
            sdr1.Close()
            If txtexhibit.Text = "NA" Then txtexhibit.Text = ""
            If txtexhibit.Text <> "" And txtexhibit.Text <> "NA" Then
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
            'this section fills the testlet sub questions and answers
            populate_scenariosubquestions()
        End If
        sdr.Close()

    End Sub
    'To get the first sub question and populate it with its answers
    Private Sub populate_scenariosubquestions()
        ' The query has no ORDER BY, so the sub question shown first follows the database's row
        ' order. scsubqid becomes the cursor used by the sub question Next and Prev buttons.
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        scom = New OleDbCommand("select * from Testlet_ScsubQus where Qid=" & gintqid, con)     'first fetch sub question 
        sdr = scom.ExecuteReader()
        If sdr.HasRows Then
            sdr.Read()
            txtscsubqus.Text = sdr("SubQname")
            lblScsubqid.Text = sdr("SubQid")
            scsubqid = sdr("SubQid")
            stsubqtype = sdr("SubQtype")

            If stsubqtype = "S" Then
                optsingans.Checked = True
            ElseIf stsubqtype = "M" Then
                optmultans.Checked = True
            End If
            PopulateScAnstbldata()
        End If
        sdr.Close()
    End Sub
    'This is to populate Answer table
    Private Sub PopulateScAnstbldata()
        ' Answers fill slots in AnsId order. A seventh row would reach slot 6, which holds no
        ' control.
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        Dim intno As Int16
        scom = New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and subQid = " & scsubqid & " order by AnsId", con)     'first fetch answer for sub question
        sdr = scom.ExecuteReader()
        intno = 0                   'intno is used for answer text box array index
        Do While sdr.Read
            txtans(intno).Text = sdr("Answer")
            ' A nonzero tag makes InsertUpdatetables update this row rather than insert a new one.
            txtans(intno).Tag = sdr("AnsId")                        'to hold answer id to keep track of the answers
            chkans(intno).CheckState = IIf(sdr("CorrectAns") = True, CheckState.Checked, CheckState.Unchecked)
            intno = intno + 1
        Loop
        sdr.Close()
    End Sub
    'Clearing the values from controls
    Private Sub clearcontrols()
        ' Only text boxes and check boxes in the answer table are cleared, and labels are left
        ' alone. The TableLayoutPanel5 loop covers txtScore, txtexhibit and txtexpln. The combos
        ' and option buttons keep their values.
        Dim ctl As Control
        Dim ctl1 As TextBox
        Dim ctl2 As CheckBox
        For Each ctl In TableLayoutPanel7.Controls          'Clearing control from answer panel
            If ctl.GetType Is GetType(TextBox) Then
                ctl1 = CType(ctl, TextBox)
                ctl1.Text = ""
                ctl1.Tag = ""
            ElseIf ctl.GetType Is GetType(CheckBox) Then
                ctl2 = CType(ctl, CheckBox)
                ctl2.CheckState = CheckState.Unchecked
            End If
        Next
        For Each ctl In TableLayoutPanel5.Controls          'Clearing control level 4 and category panel
            If ctl.GetType Is GetType(TextBox) Then
                ctl1 = CType(ctl, TextBox)
                ctl1.Text = ""
                ctl1.Tag = ""
            End If
        Next
        txtnosubqus.Text = ""
        txtscqus.Text = ""
        txtscsubqus.Text = ""
        ' This sets 1 after the loop above has emptied txtScore.
        txtScore.Text = 1
        butexhibit.Text = "Add Exhibit"
    End Sub
    'function to fetch first record from Questids table
    Private Sub fetchqidandindex()
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        ' select * relies on the column order [Index], QId, which matches the insert in
        ' insertqidtable. If QuestIds is empty, curqind and gintqid keep their earlier values.
        scom = New OleDbCommand("select * from QuestIds order by [Index]", con)
        sdr = scom.ExecuteReader()
        If sdr.HasRows Then
            sdr.Read()
            curqind = sdr(0)
            gintqid = sdr(1)
        End If
        sdr.Close()
    End Sub
    'Procedure inserts Question id into a new table after deleteing all the records of the table
    Private Sub insertqidtable()
        ' Rebuilds the QuestIds table that Previous, Next and Delete use to find their position.
        ' Index values are 1, 2, 3 and so on, in QId order, for the current gstrqtype only. For
        ' example, QIds 3, 7 and 12 become rows (1,3), (2,7) and (3,12). The whole table is
        ' emptied on every call.
        Dim sdr As OleDbDataReader
        Dim scom As OleDbCommand
        Dim intnorecords As Int16
        intnorecords = 1
        scom = New OleDbCommand("delete * from QuestIds", con)     'delete all records
        scom.ExecuteNonQuery()
        scom = New OleDbCommand("select * from Questions where QType=? order by QId", con)
        scom.Parameters.AddWithValue("?", If(gstrqtype, ""))
        sdr = scom.ExecuteReader()
        Do While sdr.Read
            scom = New OleDbCommand("insert into QuestIds([Index],QId) values(" & intnorecords & "," & sdr(0) & ")", con)
            scom.ExecuteNonQuery()
            ' intnorecords is Int16, so more than 32767 questions of one type overflow it.
            intnorecords = intnorecords + 1
        Loop
        sdr.Close()
    End Sub
    'fill level combo
    Private Sub filllevel()
        cboLevel.Items.Clear()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    'fill and select 1st item from combo of category
    Private Sub fillcombo()
        ' Items are appended without clearing, so callers that refill clear Items first. The
        ' displayed name is column 1, and the index is found again by name in fetch_categoryindex.
        Dim sdr As OleDbDataReader
        Dim scom As OleDbCommand
        scom = New OleDbCommand("select * from Categories", con)
        sdr = scom.ExecuteReader()
        Do While sdr.Read
            cboCategory.Items.Add(sdr(1))
            cboCategory.Tag = sdr(0)
        Loop
        sdr.Close()
        If cboCategory.Items.Count > 0 Then cboCategory.SelectedIndex = 0
    End Sub
    'creates Text  Box option for answer options at run time**************************
    Private Sub create_ansopttextbox()
        Const conttop As Single = 18          ' first Text box top value
        Const contleft As Single = 67        'first  TextBoxleft
        Dim inti As Integer                     ' loop variable
        Const lt As Single = 479                 'left of second column
        Const tp As Single = 11                'top of second column text box
        Dim intcol As Integer
        Dim introw As Integer
        ReDim txtans(0)
        ReDim chkans(0)
        intcol = 1
        introw = 1
        ' Controls.Add places each control in a table cell. inti 0, 1 and 2 go to rows 1 to 3 of
        ' column 1, with the check box in column 2. inti 3, 4 and 5 go to rows 1 to 3 of column 4,
        ' with the check box in column 5. Row 0 and columns 0 and 3 hold the designer's header and
        ' Choice labels.
        For inti = 0 To 5               'Repeat to create a text box array of six
            Dim myText As New TextBox   'Declare a new TextBox called myText
            Dim mychk As New CheckBox   'Declare a new CheckBox called mychk
            txtans(inti) = myText
            chkans(inti) = mychk
            txtans(inti).Name = "txtans" & inti + 1
            chkans(inti).Name = "chkans" & inti + 1
            txtans(inti).Size = New Size(273, 41)           'setting size for the answer text box
            ' The tag starts as the slot number. clearcontrols resets it to "" before any record
            ' is loaded. Otherwise a nonzero tag would be read as an AnsId in edit mode.
            txtans(inti).Tag = inti
            chkans(inti).Tag = inti
            If inti = 0 Then    'Defining the left and top co ordinate of First Text box                         
                txtans(inti).Left = contleft
                txtans(inti).Top = conttop
            Else                'defining the Left and top co ordinate of Text Box and Check box
                If inti Mod 3 = 0 Then
                    txtans(inti).Left = lt
                    txtans(inti).Top = tp
                Else
                    txtans(inti).Left = txtans(inti - 1).Left
                    txtans(inti).Top = txtans(inti - 1).Top + txtans(inti - 1).Height + 10
                End If
            End If
            chkans(inti).Left = txtans(inti).Left + txtans(inti).Width + 10
            chkans(inti).Top = txtans(inti).Top + 20
            chkans(inti).Text = ""
            txtans(inti).Multiline = True           'to bring multiline in answer option
            txtans(inti).ScrollBars = ScrollBars.Both
            txtans(inti).WordWrap = False
            txtans(inti).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            ' Dock Fill lets the table cell size the box, so the Left, Top and Size values set
            ' above do not decide the final position.
            txtans(inti).Dock = DockStyle.Fill

            txtans(inti).Visible = True
            chkans(inti).Visible = True
            ' introw reaches 4 after the third control, which moves placement to column 4 and back
            ' to row 1. This branch runs only once, at inti 3, so the second column holds exactly
            ' three answers.
            If introw Mod 4 = 0 Then
                intcol = 4
                introw = 1
                TableLayoutPanel7.Controls.Add(txtans(inti), intcol, introw)
                TableLayoutPanel7.Controls.Add(chkans(inti), intcol + 1, introw)
            Else
                TableLayoutPanel7.Controls.Add(txtans(inti), intcol, introw)
                TableLayoutPanel7.Controls.Add(chkans(inti), intcol + 1, introw)
            End If
            introw = introw + 1
            ' The array grows only after the current slot is filled, so it always stays one longer
            ' than the number of controls created. Starting from ReDim (0), six passes give UBound
            ' 6.
            ReDim Preserve txtans(UBound(txtans) + 1)
            ReDim Preserve chkans(UBound(chkans) + 1)
            AddHandler txtans(inti).Enter, AddressOf txtans_Enter
            AddHandler chkans(inti).CheckStateChanged, AddressOf chkans_CheckStateChanged
        Next
    End Sub
    'Enter event of each answer textbox array
    Private Sub txtans_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If optsingans.Checked = True Then
            stsubqtype = "S"
        ElseIf optmultans.Checked = True Then
            stsubqtype = "M"
        Else
            MsgBox("Please Select a Question type before entering sub question", MsgBoxStyle.Information, "Question Type")
            optsingans.Focus()
        End If
    End Sub
    'Checking the check box is checked when there is no answer
    Private Sub chkans_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any check change rescans all six boxes and clears a check whose answer text is empty. A
        ' correct mark therefore sticks only after its answer is typed. Clearing a check raises
        ' this event again, but ends because nothing is rechecked.
        Dim intind As Integer
        For intind = 0 To UBound(txtans) - 1
            If txtans(intind).Text = "" And chkans(intind).CheckState = CheckState.Checked Then
                chkans(intind).CheckState = CheckState.Unchecked
            End If
        Next intind
    End Sub

    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        lblqid.Text = Getmaxno(True, 0)
        gintqid = lblqid.Text
        lblScsubqid.Text = subqidgen()                    'to generate sub question id
        cboCategory.Items.Clear()
        clearcontrols()     'Clear the controls
        butaddnew.Visible = False
        butsave.Visible = True
        butsave.Enabled = True
        butinsert.Visible = False
        butins.Visible = False
        butsave.Enabled = True
        fillcombo()        'filling the category combo
        txtscqus.Focus()
    End Sub

    'fetch sub qid for the given question id from Scsubquestion table
    Private Function subqidgen() As Int16
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        scom = New OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid = " & gintqid, con)
        sdr = scom.ExecuteReader
        If sdr.HasRows Then
            sdr.Read()
            ' count never returns NULL, so this branch only decides between the first id and
            ' max+1.
            subqidgen = IIf(IsDBNull(sdr(0)), 0, sdr(0))
        End If
        sdr.Close()
        If subqidgen <> 0 Then
            scom = New OleDbCommand("select max(SubQid) from Testlet_ScsubQus where Qid = " & gintqid, con)
            sdr = scom.ExecuteReader
            sdr.Read()
            subqidgen = IIf(IsDBNull(sdr(0)), 0, sdr(0))
            subqidgen = subqidgen + 1
        Else
            subqidgen = subqidgen + 1
        End If
        sdr.Close()
    End Function

    ''' <summary>
    ''' A save prompt appears only in add mode with a scenario typed. Answering No still writes the
    ''' main question when sub questions are already stored. Answering Yes saves the sub question on
    ''' screen first, and a failed validation keeps the form open.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Dim intval As Integer
        intval = functoretnumofsubques()

        If txtscqus.Text <> "" Then
            If gstrevent = "a" Then             'this part is used to get saved from add new events starts
                If MsgBox("Do you want to Save the question?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    If intval <> 0 Then             'single sub questions are saved into tables
                        SaveScmainqusdet1()         'saving only the main question
                    End If
                    Me.Close()
                Else
                    If validatedata() = False Then
                        Exit Sub
                    Else
                        InsertUpdatetables()
                        If txtscqus.Text <> "" Then     'sub questions were left to enter: the main question is saved as on No
                            SaveScmainqusdet1()
                        End If
                        Me.Close()
                    End If
                End If
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when the reader has no row.
    ''' </summary>
    Private Function functoretnumofsubques() As Integer
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        scom = New OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & gintqid, con)     'first fetch sub question 
        sdr = scom.ExecuteReader()
        If sdr.HasRows Then
            sdr.Read()
            functoretnumofsubques = sdr(0)
        End If
        sdr.Close()
    End Function
    Private Sub SaveScmainqusdet1()
        Dim scqid, noofscsubqus As Int16
        Dim strexplnqus As String
        Dim intCatind As Int16
        Dim strdisplvl As String
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        ' Same id rule as in SaveScmainqusdet: max(QId)+1 must still equal the id used for the
        ' stored sub questions.
        scqid = Getmaxno(True, 0)
        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question")
            txtscqus.Focus()
            Exit Sub
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            txtnosubqus.Focus()
            Exit Sub
        End If
        scom = New OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & scqid, con)
        sdr = scom.ExecuteReader
        sdr.Read()
        ' Grade and NoofQus take the number of sub question rows actually stored, not the number
        ' typed.
        noofscsubqus = sdr(0)
        sdr.Close()
        'explanation for main question and sub question 1 will be same
        strdisplvl = Mid("BIE", Math.Max(1, cboLevel.SelectedIndex + 1), 1)
        intCatind = fetch_categoryindex(cboCategory.SelectedItem)
        ' strexpln starts as Nothing, and VB's = treats Nothing as equal to "", so a testlet with
        ' no explanations stores "NA".
        If strexpln = "" Then strexplnqus = "NA" Else strexplnqus = strexpln
        scom = New OleDbCommand("Insert into Questions(QId,QName,DiffLevel,QType,Grade,CatInd,Expln) values (" & scqid & ",?,?,?," & noofscsubqus & "," & intCatind & ",?)", con)
        scom.Parameters.AddWithValue("?", mqus)
        scom.Parameters.AddWithValue("?", strdisplvl)
        scom.Parameters.AddWithValue("?", If(gstrqtype, ""))
        scom.Parameters.AddWithValue("?", strexplnqus)
        scom.ExecuteNonQuery()
        'Inserting the main question details for the scenario question
        scom = New OleDbCommand("Insert into Testlet_ScmQus values (" & scqid & ",?," & noofscsubqus & ",?)", con)
        scom.Parameters.AddWithValue("?", txtscqus.Text)
        ' An empty exhibit is stored as "NA". PopulatequestionandAnswer turns "NA" back into an
        ' empty box.
        scom.Parameters.AddWithValue("?", If(Trim(txtexhibit.Text) = "", "NA", txtexhibit.Text))
        scom.ExecuteNonQuery()
        'Below  statement clears the control after saving
        txtscqus.Text = ""
        txtnosubqus.Text = ""
        txtexhibit.Text = ""
        txtexpln.Text = ""
        butsave.Enabled = False
        lblqid.Text = Getmaxno(True, 0)
        gintqid = CShort(lblqid.Text)
        lblScsubqid.Text = subqidgen()
    End Sub
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then
            Dim scom As OleDbCommand
            Dim sdr As OleDbDataReader
            Dim intqid, intsubqid, intnumofques As Int16
            intqid = Val(lblqid.Text)
            gintqid = intqid
            intsubqid = Val(lblScsubqid.Text)
            intnumofques = Val(txtnosubqus.Text)
            ' The branch is chosen from the count typed in txtnosubqus, not from the rows stored.
            ' A count of 0 or blank deletes nothing, but QuestIds is still rebuilt below.
            If intqid <> 0 And intnumofques > 1 Then
                scom = New OleDbCommand("DELETE * from Testlet_ScSubQus where QID= " & intqid & " and SubQid=" & intsubqid, con)
                scom.ExecuteNonQuery()
                scom = New OleDbCommand("DELETE * from Testlet_ScAns where QID= " & intqid & " and SubQid=" & intsubqid, con)
                scom.ExecuteNonQuery()

                MsgBox(" Sub Question id " & intsubqid & " of " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
                clearsubquecontrols()
                lblqid.Text = ""
                fillcombo()         'Filling the category
                'Update the subquestion 
                scom = New OleDbCommand("update Testlet_ScsubQus set SubQid = SubQid-1 where SubQid > " & intsubqid & " and Qid = " & intqid, con)
                scom.ExecuteNonQuery()
                scom = New OleDbCommand("update Testlet_ScAns set SubQid = SubQid-1 where SubQid > " & intsubqid & " and Qid = " & intqid, con)
                scom.ExecuteNonQuery()
                scom = New OleDbCommand("update Testlet_ScmQus set NoofQus = NoofQus-1 where Qid=" & intqid, con)
                scom.ExecuteNonQuery()

            ElseIf intqid <> 0 And intnumofques = 1 Then
                scom = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
                scom.ExecuteNonQuery()
                scom = New OleDbCommand("delete * from Testlet_Scmqus where Qid=" & intqid, con)
                scom.ExecuteNonQuery()
                scom = New OleDbCommand("delete * from Testlet_ScsubQus where Qid=" & intqid, con)
                scom.ExecuteNonQuery()
                scom = New OleDbCommand("delete * from Testlet_ScAns where Qid=" & intqid, con)
                scom.ExecuteNonQuery()

                MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
                clearcontrols()
                lblqid.Text = ""
                fillcombo()
                updatetableafterdelete()
            End If
            ' Rebuilding QuestIds renumbers every Index, so the curqind from before the delete now
            ' names the question that followed the deleted one. For example, with indexes 1 to 4,
            ' deleting the question at index 2 moves the old index 3 to 2.
            insertqidtable()        'inserting question id into QuestIds table
            ' When only a sub question was deleted, its parent QId is still present and that
            ' question is reloaded. PopulatequestionandAnswer reads gintqid, which was set to this
            ' id at the top of the handler.
            scom = New OleDbCommand("select * from QuestIds where Qid=" & intqid, con)      'checking the question id is available in QuestIds table
            sdr = scom.ExecuteReader
            'After deletion of the question moving to the next question, 
            'If there is no next question moving to the previous question
            If sdr.HasRows Then
                sdr.Read()
                curqind = sdr(0)        'current index for the question
                intqid = sdr(1)
                PopulatequestionandAnswer()
            Else
                ' If the deleted question was the last one, no row has this Index and the screen
                ' stays cleared.
                scom = New OleDbCommand("select * from QuestIds where Index = " & curqind & " ORDER BY Index ", con)
                sdr = scom.ExecuteReader
                If sdr.HasRows Then
                    sdr.Read()
                    curqind = sdr(0)        'current index for the question
                    intqid = sdr(1)
                    PopulatequestionandAnswer()
                End If
            End If
            sdr.Close()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Unchecking both options makes the next answer box entry prompt for a question type. txtscqus
    ''' and txtnosubqus are kept, so several sub questions can be entered under one scenario.
    ''' </summary>
    Private Sub clearsubquecontrols()
        Dim intind As Int16
        'Clear the key and check box
        For intind = 0 To UBound(chkans) - 1
            chkans(intind).CheckState = CheckState.Unchecked
        Next intind
        optmultans.Checked = False
        optsingans.Checked = False
        For intind = 0 To UBound(txtans) - 1    'Clear the answer option textbox
            txtans(intind).Text = ""
            txtans(intind).Tag = 0
        Next intind
        txtscsubqus.Text = ""
        txtexpln.Text = ""

    End Sub

    ''' <summary>
    ''' gstrevent becomes "I" before the prompt, so it stays "I" even after Cancel.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        gstrevent = "I"
        Dim mval As String
        mval = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf _
                & "Click yes for inserting this particular question type" & vbCrLf _
                & "Click no for inserting for other question type", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore)
        If mval = vbYes Then         'insert for the same question types
            ' lblqid must hold a number, because the inserted question takes this id.
            gintqid = CShort(lblqid.Text)
            clearcontrols()     'Clear the controls
            clearsubquecontrols()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True

            filllevel()             'filling level in combo box
            fillcombo()           'Fills category combo
            txtscqus.Focus()
        ElseIf mval = vbNo Then      ' insert for other question types
            gintqid = CShort(lblqid.Text)
            Dim frmins As New frminsert
            frmins.Show()
            Me.Dispose()
        ElseIf mval = vbCancel Then
        End If
    End Sub

    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        Dim intnumofques As Int16
        intnumofques = Val(txtnosubqus.Text)
        If validatedata() = False Then
            Exit Sub
        End If
        gintqid = CShort(lblqid.Text)       'reading the last question id into gintqid variable
        ' nosqus keeps the count typed when txtnosubqus last lost focus, while the box is
        ' decreased after each stored sub question. The two match only before the first sub
        ' question is stored. For example, typing 3 matches on the first save, and the box then
        ' shows 2.
        If intnumofques = nosqus Then updatetableafterinsert()      'When first sub question is inserted
        Dim intsubqnum As Int16             'to store the present sub question number 
        intsubqnum = lblScsubqid.Text
        Dim scom As OleDbCommand
        Dim tchk As Boolean
        scom = New OleDbCommand("Insert into Testlet_ScsubQus(SubQid,SubQname,SubQtype,Qid) values (" & lblScsubqid.Text & ",?,?," & gintqid & ")", con)
        scom.Parameters.AddWithValue("?", txtscsubqus.Text)
        scom.Parameters.AddWithValue("?", If(stsubqtype, ""))
        scom.ExecuteNonQuery()
        'inserting subquestion and answer details of the particular question
        Dim tcntans As Int16        'loop control variable
        Dim chno As Int16           'answer id
        ' AnsIds are numbered 1, 2, 3 and so on across non-blank boxes only. For example, filling
        ' boxes 1, 2 and 4 gives AnsIds 1, 2 and 3.
        chno = 1
        For tcntans = 0 To UBound(txtans) - 1           'Gives no of answers+1
            If Trim(txtans(tcntans).Text) <> "" Then         'Insert answer only the text box is non blank
                tchk = IIf(chkans(tcntans).CheckState = CheckState.Checked, True, False)     'Correct answer is determined
                'Inserts answer option and details into Answers table
                scom = New OleDbCommand("insert into Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid)values(" & chno & ",?," & tchk & "," & intsubqnum & "," & gintqid & ")", con)
                scom.Parameters.AddWithValue("?", txtans(tcntans).Text)
                scom.ExecuteNonQuery()
                chno = chno + 1
            End If
        Next
        MsgBox("Added successfully", MsgBoxStyle.Information, "Testlet")
        intnumofques = intnumofques - 1                          'first time setting the text boxes existing value will not change
        txtnosubqus.Text = intnumofques
        If intnumofques <> 0 Then
            MsgBox("Enter next sub question details for the scenario", MsgBoxStyle.OkCancel, "Testlet Subquestion")
            clearsubquecontrols()
            lblScsubqid.Text = subqidgen()                 'to generate sub question id
            txtscsubqus.Focus()
        ElseIf intnumofques = 0 Then
            'When all the sub questions have been entered then the main question is saved
            savescmainqusforinsert()
            butinsert.Visible = True
            butins.Visible = False
            butaddnew.Visible = True
            butnext.Enabled = True
            butprevious.Enabled = True
            butnext.Visible = False
            butprevious.Visible = False
            butscnext.Visible = True
            butscnext.Enabled = False
            butscprev.Visible = True
            butscprev.Enabled = True
        End If
    End Sub
    'this function saves the main question into the Questions and Testlet_ScmQus tables
    Private Sub savescmainqusforinsert()
        Dim noofscsubqus As Int16
        Dim strexplnqus As String
        Dim intCatind As Int16

        Dim strdisplvl As String
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question")
            txtscqus.Focus()
            Exit Sub
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            txtnosubqus.Focus()
            Exit Sub
        End If
        scom = New OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & gintqid, con)
        sdr = scom.ExecuteReader
        sdr.Read()
        noofscsubqus = sdr(0)
        sdr.Close()
        strdisplvl = Mid("BIE", Math.Max(1, cboLevel.SelectedIndex + 1), 1)
        intCatind = fetch_categoryindex(cboCategory.SelectedItem)
        If txtexpln.Text = "" Then strexplnqus = "NA" Else strexplnqus = txtexpln.Text
        scom = New OleDbCommand("Insert into Questions(QId,QName,DiffLevel,QType,Grade,CatInd,Expln) values (" & gintqid & ",?,?,?," & noofscsubqus & "," & intCatind & ",?)", con)
        scom.Parameters.AddWithValue("?", mqus)
        scom.Parameters.AddWithValue("?", strdisplvl)
        scom.Parameters.AddWithValue("?", If(gstrqtype, ""))
        scom.Parameters.AddWithValue("?", strexplnqus)
        scom.ExecuteNonQuery()
        'Inserting the main question details for the scenario question
        scom = New OleDbCommand("Insert into Testlet_ScmQus values (" & gintqid & ",?," & noofscsubqus & ",?)", con)
        scom.Parameters.AddWithValue("?", txtscqus.Text)
        scom.Parameters.AddWithValue("?", If(Trim(txtexhibit.Text) = "", "NA", txtexhibit.Text))
        scom.ExecuteNonQuery()
        MsgBox("Scenario main question inserted successfully")
        lblqid.Text = gintqid
        ' The box now shows the number of sub question rows stored, not the count typed.
        txtnosubqus.Text = noofscsubqus             'Here the noofsubquestions variable is used to give the value in the text box
    End Sub

    'Function to obtain category ind for the category combo box
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim sdr As OleDbDataReader
        Dim scom As OleDbCommand
        scom = New OleDbCommand("select * from Categories where CatName=?", con)
        scom.Parameters.AddWithValue("?", If(strcatname, ""))
        sdr = scom.ExecuteReader
        If sdr.HasRows Then
            sdr.Read()
            fetch_categoryindex = sdr(0)
        End If
        sdr.Close()
    End Function

    ''' <summary>
    ''' Checks the form before a sub question is saved. The count must be 2 to 4. Choices 1 to 4
    ''' must be filled, and 5 to 6 are optional. A single answer type allows exactly one checked
    ''' box, and a multiple answer type needs at least two.
    ''' </summary>
    Private Function validatedata() As Boolean
        'Validate the data
        Dim tcnt As Int16            'counter
        Dim corcnt As Int16          'Holds the number of correct answer
        Dim nosubqus As Int16        'Number of sub questions
        ' The range check uses the count captured on Leave, except in edit mode when none was
        ' captured. For example, typing 3 and saving twice leaves the box at 1, but validation
        ' still sees 3.
        If gstrevent = "e" And nosqus = 0 Then nosubqus = Val(txtnosubqus.Text) Else nosubqus = nosqus       'In edit mode get the number of sub questions from the text box
        ' If neither option is checked, stsubqtype keeps its previous value, either from
        ' txtans_Enter or from the last sub question loaded.
        If optsingans.Checked = True Then       'Decide the question type to be stored
            stsubqtype = "S"
        ElseIf optmultans.Checked = True Then
            stsubqtype = "M"
        End If
        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question", MsgBoxStyle.Information, "Testlet")
            validatedata = False            'Denoting that condition is not valid the message is too displayed
            txtscqus.Focus()
        ElseIf txtscsubqus.Text = "" Then
            MsgBox("Please enter Scenario sub question", MsgBoxStyle.Information, "Testlet")
            validatedata = False            'Denoting that condition is not valid 
            txtscsubqus.Focus()
        ElseIf cboCategory.Text = "" Then
            MsgBox("Please select the category", MsgBoxStyle.Information, "Testlet")
            validatedata = False            'Denoting that condition is not valid 
            cboCategory.Focus()
        ElseIf Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            validatedata = False            'Denoting that condition is not valid 
            txtnosubqus.Focus()
        ElseIf Val(nosubqus) = 0 Then
            MsgBox("Enter the valid input", , "Testlet")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
        ElseIf Not IsNumeric(nosubqus) Then
            MsgBox("Enter numeric only", MsgBoxStyle.Information, "Testlet")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
        ElseIf Val(nosubqus) < 2 Then
            MsgBox("Cannot be less than 2")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
        ElseIf Val(nosubqus) > 4 Then
            MsgBox("Cannot be greater than 4")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
        Else
            If stsubqtype = "S" Then            'Checking that the first four choices are entered
                For tcnt = 0 To 3
                    If txtans(tcnt).Text = "" Then
                        MsgBox("Please enter the choice" & tcnt + 1, MsgBoxStyle.Information, "Choice")
                        validatedata = False            'Denoting that condition is not valid 
                        txtans(tcnt).Focus()
                        Exit Function
                    End If
                Next tcnt
            End If
            If stsubqtype = "M" Then            'Checking that the first four choices are entered
                For tcnt = 0 To 3
                    If txtans(tcnt).Text = "" Then
                        MsgBox("Please enter the choice" & tcnt + 1, MsgBoxStyle.Information, "Choice")
                        validatedata = False            'Denoting that condition is not valid 
                        txtans(tcnt).Focus()
                        Exit Function
                    End If
                Next tcnt
            End If
            'checking correct answer is selected or not
            validatedata = False
            For tcnt = 0 To UBound(chkans) - 1
                If chkans(tcnt).CheckState = CheckState.Checked Then
                    validatedata = True
                    Exit For
                End If
            Next tcnt
            If validatedata = False Then
                MsgBox("Please Select Correct answer", MsgBoxStyle.Information, "Correct Answer")
            Else        'Checking correct answer for single choice and multiple choice questions
                'single choice question one answer has to be marked as correct answer
                'multiple choice answer has to be marked as correct for more than 1 answer
                If stsubqtype = "S" Then        'single choice
                    For tcnt = 0 To UBound(chkans) - 1
                        If chkans(tcnt).CheckState = CheckState.Checked Then
                            corcnt = corcnt + 1
                        End If
                    Next tcnt
                    ' corcnt counts from zero here, because the single and multiple answer
                    ' branches never both run.
                    If corcnt > 1 Then
                        MsgBox("Please select one correct answer")
                        validatedata = False
                        Exit Function
                    End If
                End If
                If stsubqtype = "M" Then      'multiple choice
                    For tcnt = 0 To UBound(chkans) - 1
                        If chkans(tcnt).CheckState = CheckState.Checked Then
                            corcnt = corcnt + 1
                        End If
                    Next tcnt
                    If corcnt = 1 Then
                        MsgBox("Please Select Another Correct Answer")
                        validatedata = False
                        Exit Function
                    End If
                End If
                validatedata = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Characters other than digits and control keys such as Backspace are dropped as they are
    ''' typed.
    ''' </summary>
    Private Sub txtnosubqus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnosubqus.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid number ")        'indicate the valid input has not been entered
            Exit Sub
        Else

        End If
    End Sub

    Private Sub txtnosubqus_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnosubqus.Leave
        ' Val("") gives 0, so leaving the box empty sets nosqus to 0.
        nosqus = Val(txtnosubqus.Text)
    End Sub

    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then
            Exit Sub
        End If
        InsertUpdatetables()
    End Sub

    Private Sub InsertUpdatetables()
        Dim intqid, intchoiceid, intsubqid, tinint As Int16
        Dim strexplnqus As String
        Dim intCatind As Int16
        Dim strdisplvl As String
        Dim bolcorans As Boolean             'Holds correct answer Flag
        Dim scom As OleDbCommand

        Dim numofquestions As Int16
        numofquestions = Val(txtnosubqus.Text)
        Select Case gstrevent
            Case "a"                'saving from add events.
                ' The new question id is max(QId)+1, and the Questions row is written only after
                ' the last sub question. Every sub question of one testlet is therefore stored
                ' under the same id. For example, with max 17, all sub questions go under 18 and
                ' SaveScmainqusdet then inserts Questions row 18.
                intqid = Getmaxno(True, 0)          'Takes max question id from the table 
                ' subqidgen counts rows for gintqid, not intqid. The two agree because gintqid was
                ' last set from Getmaxno(True, 0) on load, on AddNew and after each main save.
                intsubqid = subqidgen()             'Determines sub question id 
                'Inserting the details of the sub questions into the Testlet_ScsubQus table
                scom = New OleDbCommand("Insert into Testlet_ScsubQus(SubQid,SubQname,SubQtype,Qid) values (" & intsubqid & ",?,?," & intqid & ")", con)
                scom.Parameters.AddWithValue("?", txtscsubqus.Text)
                scom.Parameters.AddWithValue("?", If(stsubqtype, ""))
                scom.ExecuteNonQuery()
                'inserting subquestion and answer details of the particular question
                tinint = 1
                Dim tcntans As Int16        'loop control variable
                For tcntans = 0 To UBound(txtans) - 1           'Gives no of answers+1
                    If Trim(txtans(tcntans).Text) <> "" Then         'Insert answer only the text box is non blank
                        bolcorans = IIf(chkans(tcntans).CheckState = CheckState.Checked, True, False)     'Correct answer is determined
                        'Inserts answer option and details into Answers table
                        scom = New OleDbCommand("insert into Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid)values(" & tinint & ",?," & bolcorans & "," & intsubqid & "," & intqid & ")", con)
                        scom.Parameters.AddWithValue("?", txtans(tcntans).Text)
                        scom.ExecuteNonQuery()
                        tinint = tinint + 1
                    End If
                Next
                MsgBox("Added successfully", MsgBoxStyle.Information, "Testlet")
                numofquestions = numofquestions - 1                          'setting the value
                txtnosubqus.Text = numofquestions
                ' In add mode, the explanation of each sub question is appended to strexpln. For
                ' example, "A" then "B" gives "A" & vbCrLf & "B", which is saved as Expln with the
                ' main question.
                If txtexpln.Text <> "" Then
                    If strexpln <> "" Then
                        strexpln = strexpln + vbCrLf + txtexpln.Text
                    ElseIf strexpln = "" Then
                        strexpln = txtexpln.Text
                    End If
                End If
                If numofquestions <> 0 Then
                    MsgBox("Enter next sub question details for the scenario", MsgBoxStyle.OkCancel, "Testlet Subquestion")
                    clearsubquecontrols()
                    lblScsubqid.Text = subqidgen()                 'to generate sub question id
                    txtscsubqus.Focus()
                ElseIf numofquestions = 0 Then
                    SaveScmainqusdet()                                      'Inserts the main question details into corresponding tables
                    'Clears the sub question details
                    clearsubquecontrols()
                    txtscsubqus.Text = ""
                End If
            Case "e"                        'saving in edit from edit events.          

                ' The tag holds the Qid set by PopulatequestionandAnswer. Val gives 0 if nothing
                ' was loaded.
                intqid = Val(txtscqus.Tag)      'main question id is obtained from the tag property
                intCatind = fetch_categoryindex(cboCategory.SelectedItem)
                strdisplvl = Mid("BIE", Math.Max(1, cboLevel.SelectedIndex + 1), 1)

                'Checking whether the explanation is empty
                If txtexpln.Text = "" Then strexplnqus = "NA" Else strexplnqus = txtexpln.Text
                'updating the main question details into the Questions table
                intsubqid = lblScsubqid.Text
                ' Grade and NoofQus take the number in txtnosubqus.
                scom = New OleDbCommand("Update Questions set Qname=?,DiffLevel=?,Grade=" & Val(txtnosubqus.Text) & ",CatInd=" & intCatind & ",Expln=? where QId=" & intqid, con)
                scom.Parameters.AddWithValue("?", mqus)
                scom.Parameters.AddWithValue("?", strdisplvl)
                scom.Parameters.AddWithValue("?", strexplnqus)
                scom.ExecuteNonQuery()
                'Updating the Testlet_ScmQus table
                scom = New OleDbCommand("update Testlet_ScmQus set ScQname=?,NoofQus = " & Val(txtnosubqus.Text) & ", Exp_Path=? where Qid =" & intqid, con)
                scom.Parameters.AddWithValue("?", txtscqus.Text)
                scom.Parameters.AddWithValue("?", If(Trim(txtexhibit.Text) = "", "NA", txtexhibit.Text))
                scom.ExecuteNonQuery()
                'updating the sub question into Testlet_ScsubQus table
                scom = New OleDbCommand("update Testlet_ScsubQus set SubQname=?,SubQtype=? where Qid=" & intqid & " and SubQid=" & intsubqid, con)
                scom.Parameters.AddWithValue("?", txtscsubqus.Text)
                scom.Parameters.AddWithValue("?", If(stsubqtype, ""))
                scom.ExecuteNonQuery()
                'Updating the answer table
                Dim intans As Int16
                For tinint = 0 To UBound(txtans) - 1
                    If Trim(txtans(tinint).Text) <> "" Then         'This condition is met when typing or modifying answer option
                        intchoiceid = Val(txtans(tinint).Tag)       'To get the answer id from the tag property
                        bolcorans = IIf(chkans(tinint).CheckState = CheckState.Checked, True, False)     'Determining the correct answers
                        ' A tag of 0 or "" marks an answer box that was not loaded from the table.
                        ' clearcontrols sets "" and clearsubquecontrols sets 0, and Val gives 0
                        ' for both.
                        If intchoiceid = 0 Then                     'when answer id denotes the new answer is typed in this case answer is inserted as new record
                            'Generating the answer id for new answer option. 
                            Const strreco As Boolean = False
                            intans = Getmaxno(strreco, intqid)
                            scom = New OleDbCommand("Insert into Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid)values(" & intans & ",?," & bolcorans & "," & intsubqid & "," & intqid & ")", con)
                            scom.Parameters.AddWithValue("?", txtans(tinint).Text)
                            scom.ExecuteNonQuery()
                        Else          'when an existing record is updated 
                            scom = New OleDbCommand("update Testlet_ScAns set Answer=?,CorrectAns=" & bolcorans & " where Qid=" & intqid & " and AnsId=" & Val(txtans(tinint).Tag) & " and SubQid=" & intsubqid, con)
                            scom.Parameters.AddWithValue("?", txtans(tinint).Text)
                            scom.ExecuteNonQuery()
                        End If
                    ElseIf Trim(txtans(tinint).Text) = "" And Val(txtans(tinint).Tag) > 0 Then        'This condition is met if any answer is made blank
                        'delete the answer when any of the answer is blank
                        scom = New OleDbCommand("delete from Testlet_ScAns where AnsId=" & Val(txtans(tinint).Tag) & " and Qid=" & intqid & " and Subqid =" & intsubqid, con)
                        scom.ExecuteNonQuery()
                    End If
                Next tinint
                MsgBox("Updated Successfully", MsgBoxStyle.Information, "Update")
        End Select
    End Sub

    Private Sub SaveScmainqusdet()
        Dim scqid, noofscsubqus As Int16
        Dim strexplnqus As String
        Dim intCatind As Int16

        Dim strdisplvl As String
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        ' Recomputed as max(QId)+1. This equals the id the sub questions were stored under only
        ' while no other row has been added to Questions since.
        scqid = Getmaxno(True, 0)
        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question")
            txtscqus.Focus()
            Exit Sub
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            txtnosubqus.Focus()
            Exit Sub
        End If
        scom = New OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & scqid, con)
        sdr = scom.ExecuteReader
        sdr.Read()
        noofscsubqus = sdr(0)
        sdr.Close()
        'explanation for main question and sub question 1 will be same
        strdisplvl = Mid("BIE", Math.Max(1, cboLevel.SelectedIndex + 1), 1)
        intCatind = fetch_categoryindex(cboCategory.SelectedItem)
        If strexpln = "" Then strexplnqus = "NA" Else strexplnqus = strexpln
        scom = New OleDbCommand("Insert into Questions(QId,QName,DiffLevel,QType,Grade,CatInd,Expln) values (" & scqid & ",?,?,?," & noofscsubqus & "," & intCatind & ",?)", con)
        scom.Parameters.AddWithValue("?", mqus)
        scom.Parameters.AddWithValue("?", strdisplvl)
        scom.Parameters.AddWithValue("?", If(gstrqtype, ""))
        scom.Parameters.AddWithValue("?", strexplnqus)
        scom.ExecuteNonQuery()
        'Inserting the main question details for the scenario question
        scom = New OleDbCommand("Insert into Testlet_ScmQus values (" & scqid & ",?," & noofscsubqus & ",?)", con)
        scom.Parameters.AddWithValue("?", txtscqus.Text)
        scom.Parameters.AddWithValue("?", If(Trim(txtexhibit.Text) = "", "NA", txtexhibit.Text))
        scom.ExecuteNonQuery()
        'Below  statement clears the control after saving
        MsgBox("Scenario main question added successfully")
        txtscqus.Text = ""
        txtnosubqus.Text = ""
        txtexhibit.Text = ""
        txtexpln.Text = ""
        strexpln = ""
        butsave.Enabled = False
        lblqid.Text = Getmaxno(True, 0)
        gintqid = CShort(lblqid.Text)
        lblScsubqid.Text = subqidgen()
    End Sub

    ''' <summary>
    ''' Typed keys are discarded, so the level can only be picked from the list.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cboLevel.KeyPress
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Scores come from the first AdminDef row. If that table is empty, all three stay 0.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboLevel.SelectedIndexChanged  'when the selected item index changes
        Dim tsdr As OleDbDataReader
        Dim tscom As OleDbCommand
        tscom = New OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        tsdr = tscom.ExecuteReader
        Dim begscore As Int16
        Dim intscore As Int16
        Dim expscore As Int16
        If tsdr.HasRows Then
            tsdr.Read()                                       'fetch the record from the admindef for getting the values for the score
            begscore = tsdr(0)
            intscore = tsdr(1)
            expscore = tsdr(2)
        End If
        tsdr.Close()
        If cboLevel.Text = "Beginner" Then              'setting the score depending upon the difficulty level
            txtScore.Text = begscore
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = intscore
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = expscore
        End If
    End Sub

    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        clearcontrols()
        Dim sdr As OleDbDataReader
        Dim scom As OleDbCommand
        ' The loop makes at most two passes. When no later row exists, curqind is stepped back by
        ' one, so the second pass finds and reloads the current question. For example, at index 5
        ' of 5, curqind becomes 4 and index 5 is shown again. With a single question at index 1,
        ' curqind becomes 0 and the second pass stops with "No Records".
        Do While True
            If butprevious.Enabled = False Then butprevious.Enabled = True
            IntPrevQuestionId = curqind         'Holds currentQuestion id in IntPrevQuestionId variable
            ' The reader opens before the zero check below, so that branch closes it before
            ' leaving.
            scom = New OleDbCommand("SELECT QId,Index FROM QuestIds where Index > " & curqind & " ORDER BY Index ", con)
            sdr = scom.ExecuteReader
            'if given criteria the QuestionId is also returned as Zero
            If curqind = 0 Then
                sdr.Close()
                MsgBox("No Records")
                Exit Sub
            End If
            If sdr.HasRows Then
                sdr.Read()
                curqind = sdr(1)        'current index for the question
                gintqid = sdr(0)
                butnext.Visible = False
                butscnext.Visible = True        'Next sub question 
                butscnext.Enabled = True
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind         'Holds currentQuestion id in IntPrevQuestionId variable
                butnext.Enabled = False
                MsgBox("You are at the last question", MsgBoxStyle.Information)
                butnext.Visible = False
                butscnext.Visible = True     'next sub question 
                butscnext.Enabled = False
                curqind = IntPrevQuestionId - 1                 'sets the current index for the previously viewed question
            End If
        Loop
        sdr.Close()
    End Sub

    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        clearsubquecontrols()
        Dim scom As OleDbCommand
        Dim sdr As OleDbDataReader
        ' This mirrors butnext. When nothing lies before curqind, it is stepped forward by one so
        ' the next pass reloads the current question. For example, at index 1, curqind becomes 2
        ' and index 1 is found again.
        Do While True
            If butnext.Enabled = False Then butnext.Enabled = True
            ' In add mode, Previous switches the button bar from adding to browsing. gstrevent
            ' itself stays "a".
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            IntPrevQuestionId = curqind         'Holds currentQuestion id in IntPrevQuestionId variable
            If curqind = 0 Then
                MsgBox("No Records")
                Exit Sub
            End If
            scom = New OleDbCommand("SELECT QId,Index  FROM QuestIds where Index < " & curqind & " ORDER BY Index desc", con)
            sdr = scom.ExecuteReader
            If sdr.HasRows Then
                sdr.Read()
                curqind = sdr(1)        'current index for the question
                gintqid = sdr(0)
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind         'Holds currentQuestion id in IntPrevQuestionId variable
                butprevious.Enabled = False
                MsgBox("You are at the first question", MsgBoxStyle.Information)
                curqind = curqind + 1               'sets the current index for the next question
            End If
        Loop
        sdr.Close()
    End Sub

    Private Sub clear_ansoptioncontrols()
        Dim ctl As Control
        Dim ctl1 As TextBox
        Dim ctl2 As CheckBox
        For Each ctl In TableLayoutPanel7.Controls          'Clearing control from answer panel
            If ctl.GetType Is GetType(TextBox) Then
                ctl1 = CType(ctl, TextBox)
                ctl1.Text = ""
                ctl1.Tag = ""
            ElseIf ctl.GetType Is GetType(CheckBox) Then
                ctl2 = CType(ctl, CheckBox)
                ctl2.CheckState = CheckState.Unchecked
            End If
        Next
    End Sub
    Private Sub butscnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butscnext.Click
        clear_ansoptioncontrols()
        Dim sdr As OleDbDataReader
        Dim scom As OleDbCommand
        ' Takes the first row with a higher SubQid. There is no ORDER BY, so it is not always the
        ' next one in number.
        scom = New OleDbCommand("select * from Testlet_ScsubQus where Qid=" & gintqid & " and SubQid >" & scsubqid, con)
        sdr = scom.ExecuteReader
        If sdr.HasRows Then
            sdr.Read()
            txtscsubqus.Text = sdr("SubQname")
            lblScsubqid.Text = sdr("SubQid")
            scsubqid = sdr("SubQid")
            stsubqtype = sdr("SubQtype")
            If stsubqtype = "S" Then
                optsingans.Checked = True
            ElseIf stsubqtype = "M" Then
                optmultans.Checked = True
            End If
            PopulateScAnstbldata()
        Else
            MsgBox("you are at the last subquestion of question " & lblqid.Text)
            butscnext.Enabled = False
            butscnext.Visible = False
            butscprev.Enabled = True
            butscprev.Visible = True
            ' At the end, the current sub question's answers are reloaded because they were
            ' cleared at the top of the handler.
            PopulateScAnstbldata()
            If gstrevent <> "r" Then
                butnext.Visible = True
                butnext.Enabled = True
                butprevious.Enabled = False
                butprevious.Visible = False
            End If
        End If
        sdr.Close()
    End Sub

    Private Sub butscprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butscprev.Click
        clear_ansoptioncontrols()
        Dim sdr As OleDbDataReader
        Dim scom As OleDbCommand
        ' Descending order makes the first row the nearest lower SubQid.
        scom = New OleDbCommand("select * from Testlet_ScsubQus where Qid=" & gintqid & " and SubQid <" & scsubqid & " order by SubQid desc", con)
        sdr = scom.ExecuteReader
        If sdr.HasRows Then
            sdr.Read()
            txtscsubqus.Text = sdr("SubQname")
            lblScsubqid.Text = sdr("SubQid")
            scsubqid = sdr("SubQid")
            stsubqtype = sdr("SubQtype")
            If stsubqtype = "S" Then
                optsingans.Checked = True
            ElseIf stsubqtype = "M" Then
                optmultans.Checked = True
            End If
            PopulateScAnstbldata()
        Else
            MsgBox("you are at the first subquestion of question " & lblqid.Text)
            butscprev.Enabled = False
            butscprev.Visible = False
            PopulateScAnstbldata()
            If gstrevent <> "r" Then
                butprevious.Visible = True
                butprevious.Enabled = True
            End If
            butscnext.Enabled = True
            butscnext.Visible = True
            butnext.Visible = False
        End If
        sdr.Close()
    End Sub

    ''' <summary>
    ''' Only the file name is kept in txtexhibit. The picture is copied into App_path()\gfoldername.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim ofd As New OpenFileDialog
        Dim imgpath, filenamequs As String
        imgpath = ""
        If butexhibit.Text = "Add Exhibit" Then
            'Shows only pictures
            ofd.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            ofd.DefaultExt = ".jpg"               'Default extension of file
            ofd.InitialDirectory = App_path() & "\" & gfoldername
            If ofd.ShowDialog = DialogResult.OK Then
                imgpath = ofd.FileName
                txtexhibit.Text = ofd.FileName
                txtexhibit.Text = System.IO.Path.GetFileName(imgpath)
                filenamequs = System.IO.Path.GetFileName(imgpath)
                copy_thefiles(imgpath, filenamequs)             'copy the located picture into the network folder
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            ' Removing clears only the box, and the copied file stays in the folder.
            txtexhibit.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub
    'Copy the exhibit file into the network folder
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strtempfile As String
        strtempfile = App_path() & "\" & gfoldername & "\" & strfilename1
        ' A file already in the folder with the same name is kept as it is, and the exhibit then
        ' refers to that file.
        If Not System.IO.File.Exists(App_path() & "\" & gfoldername & "\" & strfilename1) Then     'If the file already exists in the network folder the copy is not executed
            System.IO.File.Copy(strfilename, strtempfile)
        End If
    End Sub


    ''' <summary>
    ''' Typed keys are discarded, so only listed categories can be chosen.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        e.Handled = True
    End Sub

    
End Class
