Imports System.Drawing.Printing

Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form

    'variable declarations

    Private Sub frmgrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This event is used to initialize all the variables, set the grid properties and store category wise scores
        ReDim strgridcolarr(0)
        'the mode this result belongs to, for every save (the Save results button runs before Close)
        If Not gblnResOpen Then strexammode = IIf(gblnExamMode, "Exam Mode", "Learn Mode")
        'Make the saveresults button as disabled.When the exam is opened from saved  results, make the save button as enabled
        butsaveres.Enabled = False
        gstrwatermarktext = ""
        'change the button text
        butrevincorques.Text = "Review Incorrect questions"
        procto_setgrid_wrapmode()
        'If the blnviewcatscore is false then only category score will be displayed else category and subcategory scores will be displayed
        blnviewcatscore = False
        'this procedure sets the table panels layout for displaying logo
        procto_setdeftablepanellayout()
        'this procedure adds logo
        procto_addlogo()
        'This function is used to find out that there are categories using subcateories or not.If categories are using subcategories then make the blnviewcatscore as true. 
        enable_showcatscorebutton()
        'This procedure displays the category wise score 
        catwisescore_griddisplay()

        ' enable_showcatscorebutton may set blnviewcatscore to True. The flag was reset to False
        ' just before that call, so only that call decides which grid is shown.
        If blnviewcatscore = True Then
            lblresanalysis.Visible = True
            lblresanalysis.Text = "Categories are marked in Light blue color and sub categories in light gray color"
            dgcatwisescore.Visible = False
            dgcatwisescore1.Visible = True
            dgcatwisescore1.Dock = DockStyle.Fill
            'This procedure will display the subcategory score details 
            display_catsubcatscore()
        Else
            lblresanalysis.Visible = False
            dgcatwisescore1.Visible = False
            dgcatwisescore.Visible = True
            dgcatwisescore.Dock = DockStyle.Fill
        End If
        'When the exam is opened from saved results then this flag will be set as true.If this flag is true then make enabled save results button and change the button text 
        'from save results to review questions.Also, make the revincorques button as  create a PDF document
        If gblnResOpen = True Then
            ' This runs after the button defaults above and overrides them. When opened from saved
            ' results, the save button becomes the review button and the review button creates a
            ' PDF.
            butsaveres.Enabled = True
            butsaveres.Text = "&Review Questions"
            butrevincorques.Text = "Create a PDF document"
        End If
        gblnrevbutclk = False
        'configure the printdocument object with print and querypagesettings event handlers
        AddHandler printdocument1.PrintPage, AddressOf printDocument1_PrintPage
        AddHandler printdocument1.QueryPageSettings, AddressOf printDocument1_QueryPageSettings
    End Sub
    ''' <summary>
    ''' Column 1 must exist on both grids, and column 0 on dgcatwisescore1. The category pass also
    ''' writes Cells(2), so dgcatwisescore needs at least three columns.
    ''' </summary>
    Private Sub procto_setgrid_wrapmode()
        'makes the wordwrapmode of various grids as true
        dgcatwisescore.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgcatwisescore.Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgcatwisescore.Columns(1).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgcatwisescore1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgcatwisescore1.Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgcatwisescore1.Columns(1).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgcatwisescore1.Columns.Item(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgcatwisescore1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub
    ''' <summary>
    ''' Closing is refused while gblnprint is True. Exam mode is stored as false before either
    ''' return path.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        'This event closes the current exam screen, saves the results and displays the mode screen
        If gblnprint = False Then
            'this flag stores if the exam is in exam mode or in review mode.The value of this flag is stored  in exam_mock table.After completing  the mock exam when the user 
            'opens the exam, then based on this flag status, the new exam form will be opened in either review or exam mode 
            update_exammodefalse()
            ' Results opened from saved results go back to frmsavedres before the exam and review
            ' forms are disposed and before saveres_tofile runs. Reopened results are therefore
            ' not written to the file again.
            If gblnResOpen = True Then
                'gblnResOpen will be true when the exam is opened from savedresults  
                'make the open results flag as false
                gblnResOpen = False
                frmsavedres.Show()
                Me.Dispose()
                Exit Sub
            End If
            'check whether the frmexam is already disposed or not, whether revew form is disposed or not and if the conditions are matching then dispose the revew and exam  screens
            If Not frmexam.IsDisposed Then frmexam.Dispose()
            If Not frmreview.IsDisposed Then frmreview.Dispose()
            'Stores the results of current exam into the text file
            saveres_tofile()
            ' When gblnsch is True the whole application ends instead of returning to frmmode.
            If gblnsch = False Then
                'if the exam is a mock exam opened from mode screen, display the mode screen.If the exam is a mock exam that opened from sudo screen then close the application
                Dim frmpt As New frmmode
                frmpt.Show()
                Dispose()
            ElseIf gblnsch = True Then
                Application.Exit()
            End If
        Else
            MsgBox("Please close the print screen", MsgBoxStyle.Information, "Close screen")
        End If
    End Sub

    Private Sub catwisescore_griddisplay()
        'This procedure displays the category wise score
        Dim shtcatind, shtnewcatind, shtmaxscore As Short
        Dim cmnd As OleDb.OleDbCommand
        Dim Readr, dtrcorans2 As OleDb.OleDbDataReader
        Dim strcatname As String
        Dim shtcatgrade, shtscore, shtcattotscore As Short
        Dim strqtype As String
        Dim intcourow, intcolrow As Integer
        Dim strsubq1type As String = ""
        Dim strcatgrade1 As String = ""
        ReDim strcatgradearr(0)
        'variable intcourow refers to the row index number of dgcatwisescore datagridview
        'intcolrow refers to the column index number of dgcatwisescore datagridview
        intcourow = 0
        intcolrow = 0
        'order the category indexes and qids in ascending order. This will help to find out the category wise score
        cmnd = New OleDb.OleDbCommand("SELECT [Questions].[QType],[Questions].[CatInd],[QuestIds].[QId] FROM QuestIds INNER JOIN Questions ON [QuestIds].[QId]=[Questions].[QId] ORDER BY [Questions].[CatInd] ", con)
        'Execute the command and store it in readr variable.
        Readr = cmnd.ExecuteReader
        ' This first read only seeds shtcatind with the lowest CatInd, so the loop below does not
        ' treat its first row as a category change. The join must return at least one row; with
        ' none, Item has no current row and throws.
        Readr.Read()
        'The following statement will retrieve the catind of the first question id
        shtcatind = Readr.Item(1)
        Readr.Close()
        'create a command that retrieves categoryname for the corresponding catind
        cmnd = New OleDb.OleDbCommand("SELECT CatName FROM Categories where Index = " & shtcatind & " ", con)
        'Execute the command and store it in readr variable.
        dtrcorans2 = cmnd.ExecuteReader
        dtrcorans2.Read()
        'The following statement will retrieve the catname for the corresponding catind
        strcatname = dtrcorans2.Item(0)
        ' intcourow is the 1-based serial shown in column 0, and intcolrow is the 0-based grid row
        ' index, so they stay one apart: grid row 0 shows 1.
        intcourow = intcourow + 1
        dtrcorans2.Close()
        'create a command that retrieves qtype,catind and qid in the ascending order of catinds present in the table
        cmnd = New OleDb.OleDbCommand("SELECT [Questions].[QType],[Questions].[CatInd],[QuestIds].[QId] FROM QuestIds INNER JOIN Questions ON [QuestIds].[QId]=[Questions].[QId] ORDER BY [Questions].[CatInd] ", con)
        'Execute the command and store it in readr variable.
        Readr = cmnd.ExecuteReader
        While Readr.Read = True
            'store total number of questions
            TotalQues = TotalQues + 1
            shtnewcatind = Readr.Item("CatInd")
            strqtype = Readr.Item("QType")
            'This function will retrieve the score of the qid for the corresponding catind
            shtscore = fetch_categoryscore(shtnewcatind, Readr.Item("QID"))
            ' Rows arrive sorted by CatInd, so a change of CatInd means the previous category is
            ' complete. Its totals are closed out here, before the current question's grade and
            ' answer are counted. The reset below then puts the first question of the new category
            ' into the new category's totals.
            If shtcatind <> shtnewcatind Then
                'Fetch the maximum score of the catid if that category is using subcategories 
                shtmaxscore = fetch_catmaxscore(shtcatind)
                If shtmaxscore <> 0 Then
                    'calculates the categopry score considering maximum score of the category 
                    shtcatgrade = CatCorAns / shtmaxscore * 100
                    strcatgrade1 = functoret_catres(shtcatgrade, shtmaxscore, shtcatind, "y")
                Else
                    'calculates the categopry score considering score obtained 
                    shtcatgrade = CatCorAns / shtcattotscore * 100
                    strcatgrade1 = functoret_catres(shtcatgrade, shtcattotscore, shtcatind, "n")
                End If
                'initializes catcorans, the total score of the category and the maximum score as zero
                CatCorAns = 0
                shtcattotscore = 0
                shtmaxscore = 0
                'The following statements add new rows to the grid,stores the corresponding category index and categoryname and the catgrade to the grid
                dgcatwisescore.Rows.Add()
                dgcatwisescore.Rows(intcolrow).Cells(0).Value = intcourow
                dgcatwisescore.Rows(intcolrow).Cells(0).Tag = shtcatind
                dgcatwisescore.Rows(intcolrow).Cells(1).Value = strcatname
                dgcatwisescore.Rows(intcolrow).Cells(2).Value = shtcatgrade
                ' Each entry has the form "<CatInd>#<text from functoret_catres>". The array is
                ' grown after every write, so it always ends with one empty element beyond the
                ' last category.
                strcatgradearr(UBound(strcatgradearr)) = shtcatind & "#" & strcatgrade1
                ReDim Preserve strcatgradearr(UBound(strcatgradearr) + 1)
                'columnwise row is incremented after storing the category index, name and grade.Also rowindex is incremented after the first question is displayed
                intcolrow = intcolrow + 1
                'this command will fetch the category name from the category table based on the cat index 
                cmnd = New OleDb.OleDbCommand("SELECT CatName FROM Categories where Index = " & shtnewcatind & " ", con)
                'Execute the command and store it in readr variable.
                dtrcorans2 = cmnd.ExecuteReader
                dtrcorans2.Read()
                strcatname = dtrcorans2.Item(0)
                'rowindex is incremented after the first question is displayed
                intcourow = intcourow + 1
                dtrcorans2.Close()
                'stores the new catind in shtcatind
                shtcatind = shtnewcatind
            End If
            'variable shtcattotscore stores the total score of the questions within the same category
            shtcattotscore = shtcattotscore + shtscore
            'checks whether the answer is correct or wrong 
            Select Case strqtype
                Case "S"
                    'If the question type is single type then check the answer for single type questins
                    checkansfor_singletypeques(Readr.Item("QID"))
                Case "M"
                    'If the question type is multiple type then check the answer for multiple type questions
                    checkansfor_multipletypeques(Readr.Item("QID"))
                Case "TL"
                    'If the question type is testlet type then check the answer for testlet type questions
                    checkansfor_testlettypeques(Readr.Item("QID"))
                Case "DT2"
                    'If the question type is drag-drop type2 then check the answer for drag-drop type2 questions
                    checkansfor_dragdroptype2ques(Readr.Item("QID"))
                Case "DT1"
                    'If the question type is drag-drop type1 then check the answer for drag-drop type1 questions
                    checkansfor_dragdroptype1ques(Readr.Item("QID"))
                Case "DT3"
                    'If the question type is drag-drop type3 then check the answer for drag-drop type3 questions
                    checkansfor_dragdroptype3ques(Readr.Item("QID"))
                Case "HS"
                    'If the question type is hot spot type then check the answer for hot spot type questions
                    checkansfor_hotspottypeques(Readr.Item("QID"))
                Case "FB1"
                    'If the question type is fill-in-black type then check the answer for fill-in-blank type  questions
                    checkansfor_fillinblanktypeques(Readr.Item("QID"))
                ' HT and PDF questions are scored as single or multiple type according to their
                ' Subqtype. Any other Subqtype, or no matching row, leaves the question neither
                ' marked correct nor incorrect. Its Grade still counts in shtcattotscore.
                Case "HT", "PDF"
                    'This function returns the question subtype for the corresponding qid and qtype
                    strsubq1type = functo_retsubqtype(Readr.Item("QID"), strqtype)
                    'If the subquestype is singletype then check the answer for sungle type questions else if the  question type is multiple type then check the answer for 
                    'multiple type questions
                    Select Case strsubq1type
                        Case "S"
                            checkansfor_singletypeques(Readr.Item("QID"))
                        Case "M"
                            checkansfor_multipletypeques(Readr.Item("QID"))
                    End Select
            End Select
        End While
        'Fetch the maximum score of the catid if that category is using subcategories 
        shtmaxscore = fetch_catmaxscore(shtnewcatind)
        If shtmaxscore <> 0 Then
            'calculates the categopry score considering maximum score of the category 
            shtcatgrade = CatCorAns / shtmaxscore * 100
            strcatgrade1 = functoret_catres(shtcatgrade, shtmaxscore, shtnewcatind, "y")
        Else
            'calculates the categopry score considering score obtained
            shtcatgrade = CatCorAns / shtcattotscore * 100
            strcatgrade1 = functoret_catres(shtcatgrade, shtcattotscore, shtnewcatind, "n")
        End If
        ' Rows.Add appends, so intcolrow matches the index of the new row only while the grid was
        ' empty when this pass started.
        dgcatwisescore.Rows.Add()
        'The following statements add new rows to the grid,stores the corresponding category index and categoryname  and the catgrade to the grid
        dgcatwisescore.Rows(intcolrow).Cells(0).Value = intcourow
        dgcatwisescore.Rows(intcolrow).Cells(0).Tag = shtnewcatind
        dgcatwisescore.Rows(intcolrow).Cells(1).Value = strcatname
        dgcatwisescore.Rows(intcolrow).Cells(2).Value = shtcatgrade
        strcatgradearr(UBound(strcatgradearr)) = shtnewcatind & "#" & strcatgrade1
        ReDim Preserve strcatgradearr(UBound(strcatgradearr) + 1)
        Readr.Close()
        'this function calculates the total of the grades of each category
        calculate_scoreobt()
    End Sub
    ''' <summary>
    ''' There is no As clause, so the result comes back as Object. OleDb binds ? by position, so the
    ''' parameter name is not matched against the SQL, and a Nothing type is sent as "". Returns ""
    ''' when no row matches both QType and Qid.
    ''' </summary>
    Private Function functo_retsubqtype(ByVal shqid As Short, ByVal strqtyp As String)
        Dim strsubqtype As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        'This function retrieves the subquestion type of the main question
        cmd = New OleDb.OleDbCommand("select * from Questions where QType=? and Qid=" & shqid, con)
        cmd.Parameters.AddWithValue("@QType", If(strqtyp, ""))
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            dtr.Read()
            'this statement stores the subquestion type of the question
            strsubqtype = dtr.Item("Subqtype")
        End If
        dtr.Close()
        'returns subquestion type
        functo_retsubqtype = strsubqtype
    End Function

    Private Function fetch_categoryscore(ByVal intcatind As Short, ByVal shqid As Short) As Short
        Dim shtscore As Short
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        'This function retrieves the grade of the question for the corresponding catind and qid
        cmd = New OleDb.OleDbCommand("select Grade from Questions where Qid=" & shqid & " and CatInd=" & intcatind, con)
        dtr = cmd.ExecuteReader
        ' A question with no row for this Qid and CatInd adds 0 to the category total.
        If dtr.HasRows Then
            dtr.Read()
            'The following statements stores the grade of the question of the corresponding catind
            shtscore = dtr.Item(0)
        End If
        dtr.Close()
        'This function returns the grade of the question 
        fetch_categoryscore = shtscore
    End Function

#Region "The following section checks the answers of all the various question types and updates the Incorrect flags accordingly"
    ': This section of the code is used to check the answers of all the various question types
    Private Sub checkansfor_fillinblanktypeques(ByVal shqid As Short)
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim strans As String
        Dim struserans As String
        Dim flag As Boolean = True   'intializes the flag as true. If the flag is true then the user answer is correct otherwise the user answer is incorrect
        'This code will executed for every question
        cmd = New OleDb.OleDbCommand("select * from FillNBlankType1 where qid=" & shqid & " and AnsCtlVisible=true order by AnsSrNo", con)
        dtr = cmd.ExecuteReader
        ' With no visible blanks, flag stays True and the question counts as correct.
        If dtr.HasRows Then
            While dtr.Read 'loop until there are no sub fields
                strans = dtr.Item("Answer")
                ' Both sides are trimmed, stripped of CR and LF, and then compared
                ' case-insensitively, so "Paris " and "paris" match.
                strans = Trim(strans)
                strans = strans.Replace(vbCr, "").Replace(vbLf, "")
                struserans = IIf(IsDBNull(dtr.Item("AnsSel")) = True, "", dtr.Item("AnsSel")) ' See if there is a record in ansSelected table 
                struserans = Trim(struserans)
                struserans = struserans.Replace(vbCr, "").Replace(vbLf, "")
                ' A blank holding "NA" does not count as an attempt.
                If struserans <> "" And struserans <> "NA" Then
                    update_attemptedflag(shqid)
                    'updates the attempted flag if user has attempted question to true
                End If
                'convert the answer and the user answer to uppercases and check whether they are equal or not.If they are equal then update the incorrect flag of the corresponding questionid as no 
                'else update it as yes
                If UCase(struserans) <> UCase(strans) Then
                    'if it is equal then flag is true.Otherwise it is false 
                    flag = False
                    ' Leaving at the first wrong blank also means later blanks are not checked for
                    ' the attempted flag.
                    Exit While
                End If
            End While 'loop until there are no sub fields
        End If
        dtr.Close()
        If flag = True Then
            'If flag is true then answer selected is correct and update the incorrect flag to no
            CatCorAns = CatCorAns + functo_ret_grade(shqid)
            CorAnswers = CorAnswers + functo_ret_grade(shqid)
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            'If flag is false then answer selected is incorrect and update the incorrect flag to yes
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
    End Sub
    Private Sub checkansfor_singletypeques(ByVal shqid As Short)
        Dim shtgrade As Short
        Dim cmd, cmd1 As OleDb.OleDbCommand
        Dim dtrcorans1, dtrcorans2 As OleDb.OleDbDataReader
        'This statement retrieves the grade of the question for the corresponding questionid
        shtgrade = functo_ret_grade(shqid)
        'This command that retrieves answerid of the answer that is correct for the questionid for the corresponding questionid
        cmd = New OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & shqid & " and CorrectAns = yes", con)
        dtrcorans2 = cmd.ExecuteReader
        dtrcorans2.Read()
        'this command retrieves answerid of the answer selected by the user for the questionid
        cmd1 = New OleDb.OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        dtrcorans1 = cmd1.ExecuteReader
        ' With no selection the question is marked incorrect, and the jump skips
        ' update_attemptedflag. An unanswered single-type question is therefore not counted as
        ' attempted.
        If Not dtrcorans1.HasRows Then
            'If the records are not there then no answers are saved for that question  then update the incorrect flag as yes
            cmd1 = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd1.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
            GoTo finally1
        End If
        dtrcorans1.Read()
        'If the answer selected by the user and the correct answer is equal then user answer is correct and update the incorrect flag to no
        If dtrcorans2.Item(0) = dtrcorans1.Item(0) Then
            CatCorAns = CatCorAns + shtgrade
            CorAnswers = CorAnswers + shtgrade
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            'If the answer selected by the user and the correct answer is not equal then user answer is incorrect and update the incorrect flag to yes
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
        update_attemptedflag(shqid)
        'updates the attempted flag if user has attempted question to true
finally1:
        dtrcorans2.Close()
        dtrcorans1.Close()
    End Sub
    Private Sub checkansfor_multipletypeques(ByVal shqid As Short)
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim cmd1 As OleDb.OleDbCommand
        Dim dtr1 As OleDb.OleDbDataReader
        Dim intcorans, intansel As Integer
        'intializes the flag as true. If the flag is true then the user answer is correct otherwise the user answer is incorrect
        Dim flag As Boolean
        Dim shtgrade As Short
        'Retrieves the grade of the question
        shtgrade = functo_ret_grade(shqid)
        flag = True
        'This command will actually retrieve those records from the answer table that are a correct answer and for the corresponding questionid
        cmd = New OleDb.OleDbCommand("select count(*) from Answers where Qid=" & shqid & " and CorrectAns=Yes", con)
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            dtr.Read()
            'intcorans stores the records that are having correct ans and for the corresponding questionid
            intcorans = dtr.Item(0)
            dtr.Close()
        End If
        cmd = New OleDb.OleDbCommand("select count(*) from AnsSelected where Qid=" & shqid, con)
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            dtr.Read()
            intansel = dtr.Item(0)
            dtr.Close()
            If intansel <> 0 Then
                update_attemptedflag(shqid)
                'updates the attempted flag if user has attempted question to true
            End If
        End If
        'If the number of records matching the correct answer is not equal to the number of records that are selected then the flag is false.This means the 
        'answers selected are incorrect and update the incorrect flag to yes
        If intcorans <> intansel Then
            flag = False
        Else
            'This command will actually retrieve those records from the answer table that are a correct answer and for the corresponding questionid
            cmd = New OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & shqid & " and CorrectAns = yes", con)
            dtr = cmd.ExecuteReader
            While dtr.Read = True
                'this command will retrieve the number of records matching the index of the the answer table present in the dtr.Item(0) and answerid matching the user selected option 
                cmd1 = New OleDb.OleDbCommand("SELECT count(*) FROM AnsSelected where QId =" & shqid & " and Answer = " & dtr.Item(0), con)
                dtr1 = cmd1.ExecuteReader
                dtr1.Read()
                'If the count of the records matching the correct answer and user answer is zero then flag is false and the user answer is incorrect and update the incorrect flag to yes
                If dtr1.Item(0) = 0 Then
                    flag = False
                    Exit While
                End If
                dtr1.Close()
            End While
        End If
        'if the flag is true then the user answer is correct and update the incorrect flag to no
        If flag = True Then
            CatCorAns = CatCorAns + shtgrade
            CorAnswers = CorAnswers + shtgrade
            'updates the incorrect flag to no
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            'If the flag is false then the user answer is incorrect and update the incorrect flag to yes
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
        dtr.Close()
    End Sub
    Private Sub checkansfor_testlettypeques(ByVal shqid As Short)
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim intno As Integer
        Dim shtscr, shttotscr As Integer
        'This command will retrive the number of questions for the corresponding questionid present in testlet type table
        cmd = New OleDb.OleDbCommand("select NoofQus from Testlet_ScmQus where Qid=" & shqid, con)
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            dtr.Read()
            'stores the number of questions in intno
            intno = dtr.Item(0)
        End If
        dtr.Close()
        'This command will retrive the score that is not zero for the questionid given present in testlet_sub type table  
        cmd = New OleDb.OleDbCommand("select score from Testlet_ScSubQus where Qid =" & shqid & " and score <> 0", con)
        dtr = cmd.ExecuteReader
        While dtr.Read 'Stores the scores in shtscr 
            shtscr = dtr.Item(0)
            'shttotscr stores the total scores obtained
            shttotscr = shttotscr + shtscr
        End While
        dtr.Close()
        'if no. of records matching the no.of questions that is with score not equal to zero is equel to no.of questions then answer selected is correct
        'and update the incorrect flag to no
        If shttotscr = intno Then
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
        ' A testlet adds the share of its sub-question score that was earned, not the question's
        ' Grade. Example: shttotscr 2 of intno 3 adds 0.67 to CatCorAns and CorAnswers. With
        ' intno 0 the division gives NaN or Infinity, and the later conversion to Integer throws
        ' OverflowException.
        CatCorAns = CatCorAns + (shttotscr / intno)
        ' catcorans stores the scores
        CorAnswers = CorAnswers + (shttotscr / intno)
        cmd = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid = " & shqid & " and AnsSel<>0", con)
        'Whether the answer is attempted or not  
        dtr = cmd.ExecuteReader
        dtr.Read()
        If dtr.Item(0) <> 0 Then
            update_attemptedflag(shqid)
            'updates the attempted flag if user has attempted question to true
        End If
        dtr.Close()
    End Sub
    Private Sub checkansfor_dragdroptype2ques(ByVal shqid As Short)
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim shtgrade As Short
        'This variable flag will be true when all the answers present for the corresponding question are correct
        Dim flag As Boolean
        'Stores the grade of the corresponding question
        shtgrade = functo_ret_grade(shqid)
        flag = True
        'This command will retrives the answer sequence no and answer selected for answers that are correct.If both the answer sequence no and answer selected are unequal then the flag
        'is set to false.Otherwise it is true
        cmd = New OleDb.OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=" & shqid & " and AnsCor=yes", con)
        dtr = cmd.ExecuteReader
        'this loop will check whether the answer squence no and ansselected answers are correct or not 
        While dtr.Read = True
            If dtr.Item("AnsSrno") <> dtr.Item("Anssel") Then
                flag = False
                Exit While
            End If
        End While
        dtr.Close()
        'If flag is true then the answers selected are correct and update the incorrect flag to no
        If flag = True Then
            CatCorAns = CatCorAns + shtgrade
            CorAnswers = CorAnswers + shtgrade
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            'If flag is false then the answers selected are incorrect and update the incorrect flag to yes
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
        cmd = New OleDb.OleDbCommand("SELECT count(*) FROM DragNDrop where QId = " & shqid & " and AnsSel <> 0 ", con)
        dtr = cmd.ExecuteReader
        dtr.Read()
        If dtr.Item(0) <> 0 Then
            update_attemptedflag(shqid)
            'updates the attempted flag if user has attempted question to true
            dtr.Close()
        End If
    End Sub
    Private Sub checkansfor_dragdroptype1ques(ByVal shqid As Short)
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim shtgrade As Short
        Dim flag As Boolean
        'This variable flag will be true when all the answers present for the corresponding question are correct
        'stores the grade of the corresponding question
        shtgrade = functo_ret_grade(shqid)
        flag = True
        'This command will retrieve the drag-drop type1 answer sequence no and answer selected for the corresponding questionid for which answer sequence no is present. 
        cmd = New OleDb.OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = " & shqid & " and dispcoranssrno<>0", con)
        dtr = cmd.ExecuteReader
        While dtr.Read = True
            'If the answer sequence no and answer selected present in the table are one and same then the answers are correct and flag is true.
            'Otherwise flag is false
            If dtr.Item("Dispcoranssrno") <> dtr.Item("AnsSel") Then
                flag = False
                Exit While
            End If
        End While
        dtr.Close()
        If flag = True Then
            'If flag is true then the answers selected are correct and update the incorrect flag to no
            CatCorAns = CatCorAns + shtgrade
            CorAnswers = CorAnswers + shtgrade
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            'If flag is false then the answers selected are incorrect and update the incorrect flag to yes
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
        cmd = New OleDb.OleDbCommand("SELECT count(*) FROM DragDropType1 where QId = " & shqid & " and AnsSel <> 0 ", con)
        dtr = cmd.ExecuteReader
        dtr.Read()
        If dtr.Item(0) <> 0 Then
            update_attemptedflag(shqid)
            'updates the attempted flag if user has attempted question to true 
            dtr.Close()
        End If
    End Sub
    Private Sub checkansfor_dragdroptype3ques(ByVal shqid As Short)
        Dim cmd, cmd1 As OleDb.OleDbCommand
        Dim dtr1 As OleDb.OleDbDataReader
        Dim strans, struserans As String
        Dim shtgrade As Short
        'This variable flag will be true when all the answers present for the corresponding question are correct
        Dim flag As Boolean
        'Stores the grade of the corresponding question
        shtgrade = functo_ret_grade(shqid)
        flag = True
        ':This command will retrive the answer list and ans selected for the corresponding questionid  
        cmd1 = New OleDb.OleDbCommand("select Answer,AnsSel from DragNDrop1 where Qid=" & shqid & " and Answer<> 'NA'", con)
        'Stores the data in dtr1 object
        dtr1 = cmd1.ExecuteReader
        If dtr1.HasRows Then
            While dtr1.Read 'If user has selected answers then the flag is true.If the user hasn't selected answers or selected wrong answers then answer will be null or wrong answers the flag will be false
                strans = dtr1.Item("Answer") 'Stores the correct ans in strans 
                struserans = IIf(IsDBNull(dtr1.Item("AnsSel")) = True, "", dtr1.Item("AnsSel"))
                If struserans <> "" Then ' retrieves the answer else it will be empty string
                    update_attemptedflag(shqid)
                    'updates the attempted flag if user has attempted question to true
                End If

                If UCase(struserans) <> UCase(strans) Then 'Checks whether the answer selected is correct or not
                    flag = False
                    Exit While
                End If
            End While
        End If
        dtr1.Close()
        If flag = True Then
            'If flag is true then the answers selected are correct and update the incorrect flag to no
            CatCorAns = CatCorAns + shtgrade
            CorAnswers = CorAnswers + shtgrade
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            'If flag is false then the answers selected are incorrect and update the incorrect flag to yes
            cmd = New OleDb.OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            cmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
    End Sub
#End Region
End Class
