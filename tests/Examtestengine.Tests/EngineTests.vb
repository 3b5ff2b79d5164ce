Imports System.Reflection
Imports Examtestengine
Imports Xunit

''' <summary>Jobs of the exam engine through its own forms and modules, on the seed exam.</summary>
<Collection("engine")>
Public Class EngineTests

    Private Shared Function Invoke(ByVal obj As Object, ByVal strname As String, ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strname, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Function

    Private Shared Function Scalar(ByVal strsql As String) As Object
        Dim cmd = modcon.con.CreateCommand()
        cmd.CommandText = strsql
        Return cmd.ExecuteScalar()
    End Function

    Private Shared Sub Exec(ByVal strsql As String)
        Dim cmd = modcon.con.CreateCommand()
        cmd.CommandText = strsql
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>Exam mode as frmmode leaves it: the questions drawn, the candidate set.</summary>
    Private Shared Sub StartExam(ByVal strfolder As String)
        SeedExam.Open(strfolder)
        modcon.gstrsuser = "default_user" : modcon.gstrcname = "default_user" : modcon.gstremailid = "default_user"
        modcon.gblnExamMode = True : modcon.gblnrevbutclk = False : modcon.gblnResOpen = False
        modcon.gintExTotQues = 10 : modcon.gintExamTime = 30 : modcon.gstrExamName = "SeedExam"
        modcon.gstrExamDate = Date.Now.ToString("d-MMM-yyyy") : modcon.gstrExamTime = Date.Now.ToString("HH:mm:ss")
        Exec("delete from QuestIds") : Exec("delete from AnsIds")
        modcon.update_qussno()
        modcon.FetchQuest("Questions", 10, False, True, 1)
    End Sub

    <Fact>
    Public Sub QuestionDrawStopsAtWhatTheSetHolds()
        SeedExam.Open("SeedDraw")
        Exec("delete from QuestIds") : Exec("delete from AnsIds")
        modcon.update_qussno()
        'asks for 20 random questions of a set that holds 10: the draw ends with the 10
        Dim t As New Threading.Tasks.Task(Sub() modcon.FetchQuest("Questions", 20, True, True, 1))
        t.Start()
        Assert.True(t.Wait(20000), "the question draw did not end")
        Assert.Equal(10, CInt(Scalar("select count(*) from QuestIds")))
        'the final exam's draw likewise
        Exec("delete from QuestIds") : Exec("delete from AnsIds")
        t = New Threading.Tasks.Task(Sub() modcon.Fetchquesfor_finalexam("Questions", 20, True, False, 1))
        t.Start()
        Assert.True(t.Wait(20000), "the final exam's question draw did not end")
        Assert.Equal(10, CInt(Scalar("select count(*) from QuestIds")))
    End Sub

    <Fact>
    Public Sub RandomAnswerOrderHoldsOnlyTheAnswersThatExist()
        SeedExam.Open("SeedRand")
        'question 1 with a gap in its answer numbers (1, 3, 5)
        Exec("update Answers set [Index]=5 where QId=1 and [Index]=3")
        Exec("update Answers set [Index]=3 where QId=1 and [Index]=2")
        Exec("delete from QuestIds") : Exec("delete from AnsIds")
        Exec("insert into QuestIds([Index],QId) values(1,1)")
        modcon.RandAns(True)
        Dim lst As New List(Of Integer)
        Dim cmd = modcon.con.CreateCommand()
        cmd.CommandText = "select AnsId from AnsIds where Qid=1"
        Dim dr = cmd.ExecuteReader()
        While dr.Read : lst.Add(dr(0)) : End While
        dr.Close()
        lst.Sort()
        Assert.Equal(New Integer() {1, 3, 5}, lst.ToArray())
    End Sub

    <Fact>
    Public Sub DragDropWithAnEmptyTargetIsScoredWrong()
        SeedExam.Open("SeedDT2Part")
        'DT2 (question 7): the first item placed right, the second target left empty
        Exec("update DragNDrop set AnsSel=1 where Qid=7 and AnsSrno=1")
        Assert.Equal(2, modcon.functoret_ansselected_forDT2(7))
    End Sub

    <Fact>
    Public Sub DragDropOrderIsDrawnWhenTheFirstRowIsHidden()
        StartExam("SeedDT2Order")
        'DT2 (question 7) with its first question row hidden: the second row alone gets its place
        Exec("update DragNDrop set Quesctlvisible=No where Qid=7 and AnsSrno=1")
        modcon.gintqid = 7
        Dim th As New Threading.Thread(Sub() Invoke(New frmexam(), "randomizedragtype2_questionoptions")) With {.IsBackground = True}
        th.Start()
        Assert.True(th.Join(20000), "the order draw did not end")
        Assert.Equal(2, CInt(Scalar("select AnsRand from DragNDrop where Qid=7 and AnsSrno=2")))
    End Sub

    <Fact>
    Public Sub HtmlQuestionWithoutOptionsShowsItsText()
        StartExam("SeedHTNoOpt")
        'HT (question 4) without answer options
        Exec("delete from Answers where QId=4") : Exec("delete from AnsIds where QId=4")
        Dim frm As New frmexam() With {.Text = "Exam1"}
        frm.Show()
        Application.DoEvents()
        Invoke(frm, "numqusbut_click", modcon.numqusbut(3), EventArgs.Empty)
        Assert.Contains("capital of France", IO.File.ReadAllText(IO.Path.Combine(CStr(modcon.App_path()), "testexpln.html")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub BlanksSharingAWordAreAllShownWithTheTextAfterThem()
        StartExam("SeedFBWord")
        'FB1 (question 10): three blanks in one word, with text after the last
        Exec("update Questions set QName='Name them: ********/********/********end' where QId=10")
        Exec("insert into FillNBlankType1 values (2,'Milan',NULL,10,Yes)") : Exec("insert into FillNBlankType1 values (3,'Turin',NULL,10,Yes)")
        Dim frm As New frmexam() With {.Text = "Exam1"}
        frm.Show()
        Application.DoEvents()
        Invoke(frm, "numqusbut_click", modcon.numqusbut(9), EventArgs.Empty)
        Assert.Equal(2, UBound(modcon.txtfillans))
        Assert.Equal("end", modcon.lblfilltypeques(UBound(modcon.lblfilltypeques)).Text)
        'the correct answer as review shows it: three answers, then the same text
        Invoke(frm, "display_correctanswerfor_fillinblank")
        Assert.Equal(2, UBound(modcon.lblfillans1))
        Assert.Equal("end", modcon.lblfilltypeques1(UBound(modcon.lblfilltypeques1)).Text)
        'its other layout (pieces between markers): no answer after the text that follows the last blank
        Invoke(frm, "procto_display_fillinblanktypeansin_reviewmode1")
        Assert.Equal(2, UBound(modcon.lblfillans1))
        Assert.Equal("Turin", modcon.lblfillans1(2).Text)
        frm.Dispose()
    End Sub

    ''' <summary>The DT3 question (8) with the twelve slots its editor allows, shown in the exam.</summary>
    Private Shared Function ShowTwelveSlotDragQuestion(ByVal strfolder As String) As frmexam
        StartExam(strfolder)
        Exec("delete from DragNDrop1 where QId=8")
        For i As Integer = 1 To 12
            Exec("insert into DragNDrop1 values (" & i & ",'q" & i & "','a" & i & "',NULL,8)")
        Next
        Dim frm As New frmexam() With {.Text = "Exam1"}
        frm.Show()
        Application.DoEvents()
        Invoke(frm, "numqusbut_click", modcon.numqusbut(7), EventArgs.Empty)
        Return frm
    End Function

    <Fact>
    Public Sub DragQuestionOfTwelveSlotsShowsEverySlot()
        Dim frm As frmexam = ShowTwelveSlotDragQuestion("SeedDT3Shown")
        'the last slot is as wide as the first and sits under the one before
        Assert.Equal(modcon.lbldragtype2ans(0).Width, modcon.lbldragtype2ans(11).Width)
        Assert.True(modcon.lbldragtype2ans(11).Top > modcon.lbldragtype2ans(10).Top)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DragQuestionOfTwelveSlotsIsLockedWhole()
        Dim frm As frmexam = ShowTwelveSlotDragQuestion("SeedDT3Locked")
        'the result display, then the review, lock every slot
        Invoke(frm, "procto_dispstatus")
        Assert.False(modcon.lbldragtype2qus(11).Enabled Or modcon.lbldragtype2ans(11).Enabled)
        modcon.lbldragtype2qus(11).Enabled = True : modcon.lbldragtype2ans(11).Enabled = True
        Invoke(frm, "procto_dispbutstatus_inrevmode")
        Assert.False(modcon.lbldragtype2qus(11).Enabled Or modcon.lbldragtype2ans(11).Enabled)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DragQuestionOfTwelveSlotsShowsItsCorrectPairsUnderTheLastSlot()
        Dim frm As frmexam = ShowTwelveSlotDragQuestion("SeedDT3Caption")
        'the result display, then the review, put the caption and the correct pairs under the twelfth row
        modcon.gblnResOpen = True
        Invoke(frm, "show_dragtype3ansinresmode")
        modcon.gblnResOpen = False
        Assert.True(modcon.lblcoransrev.Top > modcon.lbldragtype2qus(11).Top + modcon.lbldragtype2qus(11).Height)
        modcon.gblnrevbutclk = True
        Invoke(frm, "show_dragtype3ansinrevmode")
        modcon.gblnrevbutclk = False
        Assert.True(modcon.lblcoransrev.Top > modcon.lbldragtype2qus(11).Top + modcon.lbldragtype2qus(11).Height)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DragQuestionOfTwelveSlotsIsLaidOutWholeAgainOnAFontOrSizeChange()
        Dim frm As frmexam = ShowTwelveSlotDragQuestion("SeedDT3Relayout")
        modcon.gblnrevbutclk = True
        Invoke(frm, "show_dragtype3ansinrevmode")
        'a new font, then a new window size: every row takes the font, the pairs stay under the twelfth row and apart
        Dim placed As Action = Sub()
                                   Assert.True(modcon.lblcoransrev.Top > modcon.lbldragtype2qus(11).Top + modcon.lbldragtype2qus(11).Height)
                                   Assert.True(modcon.lbldragtype2qusrev(10).Top > modcon.lbldragtype2qusrev(9).Top + modcon.lbldragtype2qusrev(9).Height)
                               End Sub
        Invoke(frm, "butfont14_Click", Nothing, EventArgs.Empty)
        Assert.Equal(14.0!, modcon.lbldragtype2qus(11).Font.Size)
        Assert.Equal(14.0!, modcon.lbldragtype2qusrev(11).Font.Size)
        placed()
        Invoke(frm, "setscreenfor_dragtype2questions")
        placed()
        'the same in the results
        modcon.gblnrevbutclk = False : modcon.gblnResOpen = True
        Invoke(frm, "show_dragtype3ansinresmode")
        Invoke(frm, "butfont12_Click", Nothing, EventArgs.Empty)
        Assert.Equal(12.0!, modcon.lbldragtype2qusrev(11).Font.Size)
        placed()
        Invoke(frm, "setscreenfor_dragtype2questions")
        placed()
        modcon.gblnResOpen = False
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DragQuestionOfTwelveSlotsLeavesNoSlotOnTheNextQuestion()
        Dim frm As frmexam = ShowTwelveSlotDragQuestion("SeedDT3Leave")
        'as the results show it, with its correct pairs
        modcon.gblnResOpen = True
        Invoke(frm, "show_dragtype3ansinresmode")
        Dim lblqus As Label = modcon.lbldragtype2qus(11), lblans As Label = modcon.lbldragtype2ans(11), lblrev As Label = modcon.lbldragtype2qusrev(11)
        Invoke(frm, "numqusbut_click", modcon.numqusbut(0), EventArgs.Empty)
        modcon.gblnResOpen = False
        Assert.Null(lblqus.Parent)
        Assert.Null(lblans.Parent)
        Assert.Null(lblrev.Parent)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ExamConfigurationKeepsEnableLogin()
        SeedExam.Open("SeedConf")
        Exec("update AdminConfig set EnableLogin=Yes")
        Dim frm As New frmexamconf("")
        frm.Show()
        Application.DoEvents()
        'OK stores the form, then confirms with a message box, answered here
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(f) f.Close())
        tmr.Start()
        Invoke(frm, "save_adminconf")
        tmr.Dispose()
        frm.Dispose()
        Assert.Equal(True, CBool(Scalar("select EnableLogin from AdminConfig")))
    End Sub

    <Fact>
    Public Sub ExamIsTakenAnsweredAndGraded()
        StartExam("SeedTake")
        Dim frm As New frmexam() With {.Text = "Exam1"}
        frm.Show()
        Application.DoEvents()
        Assert.Equal(1, CInt(modcon.gintqid))
        'S: the correct option (Answers.Index 2) is chosen, then Next stores it
        For i As Integer = 0 To UBound(modcon.rdomcsa)
            If modcon.rdomcsa(i) IsNot Nothing AndAlso CInt(modcon.rdomcsa(i).Tag) = 2 Then modcon.rdomcsa(i).Checked = True
        Next
        Invoke(frm, "butnext_Click", Nothing, EventArgs.Empty)
        Assert.Equal(2, CInt(Scalar("select Answer from AnsSelected where QId=1")))
        Assert.Equal(True, CBool(Scalar("select Attempted from QuestIds where QId=1")))
        Assert.Equal(2, CInt(modcon.gintqid))
        'time taken on question 1 is kept, and the exam can be resumed until it ends
        Assert.Equal(True, CBool(Scalar("select last_attempted from Question_status where Qid=1")))
        'FB1 (Grade 2) answered through its text box
        Invoke(frm, "numqusbut_click", modcon.numqusbut(9), EventArgs.Empty)
        Assert.Equal(10, CInt(modcon.gintqid))
        modcon.txtfillans(0).Text = "rome"
        'DT2 both pairs right
        Invoke(frm, "numqusbut_click", modcon.numqusbut(6), EventArgs.Empty)
        Assert.Equal("Rome".ToLower(), CStr(Scalar("select AnsSel from FillNBlankType1 where QID=10")).ToLower())
        modcon.lbldragtype2ans(0).Tag = 1 : modcon.lbldragtype2ans(1).Tag = 2
        'end of the exam: what the closing does after its confirmation (a message box): store the answer on screen, grade
        Invoke(frm, "procto_saveonexamend")
        frm.Dispose()
        'TL: one of its two sub-questions right
        Exec("update Testlet_ScsubQus set score=1 where SubQid=1")
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        Assert.Equal(2, CInt(Scalar("select count(*) from DragNDrop where Qid=7 and AnsSel=AnsSrno")))
        Assert.Equal(False, CBool(Scalar("select last_attempted from Question_status where Qid=1")))
        'S (1) + FB1 (grade 2) + DT2 (1) + half the TL, of 12: the category holds the same share (37.5 %)
        Assert.Equal(4.5!, CSng(GetType(frmgrade).GetField("CorAnswers", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmg)))
        Dim dt As DataTable = Invoke(frmg, "GetDataTable", frmg.Controls.Find("dgcatwisescore", True)(0), True)
        Assert.Equal("38", CStr(dt.Rows(0)(2)))
        frmg.Dispose()
    End Sub

    <Fact>
    Public Sub GradedExamIsSavedUnderItsModeAndListed()
        StartExam("SeedSave")
        Exec("insert into AnsSelected(QId,Answer) values(1,2)")
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        'the grade sheet takes the category grid as a table
        Dim dt As DataTable = Invoke(frmg, "GetDataTable", frmg.Controls.Find("dgcatwisescore", True)(0), True)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("General", dt.Rows(0)(1))
        Invoke(frmg, "saveres_tofile")
        'the file name holds the year and the 24-hour time, the row the mode of the exam
        Dim strfile As String = Scalar("select FileName from ResultsBrief")
        Assert.Matches("^default_user_\d{8}_\d{6}\.txt$", strfile)
        Assert.True(IO.File.Exists(IO.Path.Combine(CStr(modcon.App_path()), "results", strfile)))
        Assert.Equal("Exam Mode", CStr(Scalar("select Exammode from ResultsBrief")))
        frmg.Dispose()
        'the saved results list shows it
        Dim frmc As New frmcandresults
        frmc.Show()
        Application.DoEvents()
        Assert.Equal(1, CType(frmc.Controls.Find("dgcandres", True)(0), DataGridView).Rows.Count)
        frmc.Dispose()
    End Sub

End Class
