Imports Examtestengine
Imports Xunit

''' <summary>Category scores, saved-result analysis and resume, on the seed exam (same collection and helpers as EngineTests).</summary>
Partial Public Class EngineTests

    <Fact>
    Public Sub CategoryAndSubCategoryScoresCountTestletDragDropAndHotspot()
        StartExam("SeedCatScore")
        Exec("update AdminConfig set viewcatscore=Yes")
        Exec("insert into Subcategory values (1,'Seed sub',1,0,0,No,0)")
        Exec("update Questions set subcatind=1")
        'only TL (both sub-questions), DT1, DT3 and HS answered, all right
        Exec("update Testlet_ScsubQus set score=1")
        Exec("update DragDropType1 set AnsSel=Dispcoranssrno")
        Exec("update DragNDrop1 set AnsSel=Answer")
        Exec("insert into HsIconCoord values ('pnlhs','Panel',10,10,60,60,9,'NA',Yes)")
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        '4 of 12 marks in the category (grade sheet table) and in its sub-category, whose grid is shown
        Dim dt As DataTable = Invoke(frmg, "GetDataTable", frmg.Controls.Find("dgcatwisescore1", True)(0), True)
        Assert.Equal("4", CStr(dt.Rows(0)(2)))
        Dim dgsub As DataGridView = frmg.Controls.Find("dgsubcatwisescore", True)(0)
        Assert.Equal(4, CInt(dgsub.Rows(0).Cells(2).Value))
        Assert.True(dgsub.Visible)
        frmg.Dispose()
    End Sub

    <Fact>
    Public Sub SavedResultAnalysisAgreesWithItsGrade()
        StartExam("SeedAnalysis")
        'S, TL, DT1, DT3 and FB1 right, HS wrong, M, HT, PDF and DT2 unanswered
        Exec("insert into AnsSelected(QId,Answer) values(1,2)")
        Exec("update Testlet_ScAns set AnsSel=AnsId where CorrectAns=Yes") : Exec("update Testlet_ScsubQus set score=1")
        Exec("update DragDropType1 set AnsSel=Dispcoranssrno")
        Exec("update DragNDrop1 set AnsSel=Answer")
        Exec("insert into HsIconCoord values ('pnlhs','Panel',10,10,60,60,9,'NA',No)")
        Exec("update FillNBlankType1 set AnsSel='Rome'")
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        Dim arrgrade() As Integer = {CInt(Scalar("select count(*) from QuestIds where Incorrect=No")),
            CInt(Scalar("select count(*) from QuestIds where Incorrect=Yes and Attempted=Yes")), CInt(Scalar("select count(*) from QuestIds where Attempted=No"))}
        Invoke(frmg, "saveres_tofile")
        frmg.Dispose()
        'the saved result's analysis: correct, incorrect and unanswered overall and for the topic
        modcon.gintcid = CInt(Scalar("select [Index] from ResultsBrief"))
        Dim frms As New frmsavedres
        frms.Show()
        Application.DoEvents()
        Dim dgres As DataGridView = frms.Controls.Find("datagridresanalysis", True)(0)
        Dim dgtopic As DataGridView = frms.Controls.Find("datagridtopicanalysis", True)(0)
        Assert.Equal(arrgrade, {CInt(dgres.Rows(0).Cells(1).Value), CInt(dgres.Rows(0).Cells(4).Value), CInt(dgres.Rows(0).Cells(7).Value)})
        Assert.Equal(arrgrade, {CInt(dgtopic.Rows(0).Cells(2).Value), CInt(dgtopic.Rows(0).Cells(5).Value), CInt(dgtopic.Rows(0).Cells(8).Value)})
        frms.Dispose()
    End Sub

    <Fact>
    Public Sub ExamStoppedAfterASavedResultIsResumedWithTheTimeLeft()
        StartExam("SeedResume")
        modcon.procto_setdefaultserver()
        'the status the last save uploaded (server stand-in) holds no unfinished exam
        modcon.save_user_examstatustoserver()
        'a new exam is stopped midway, the last question left with 12:34 to go
        Dim frm As New frmexam() With {.Text = "Exam1"}
        frm.Show()
        Application.DoEvents()
        frm.Dispose()
        Exec("update Question_status set time_remained='00:12:34' where Qid=5")
        'the next login keeps it for resuming, and the resumed clock starts from 12:34
        modcon.update_user_status_fromserver_tolocal()
        Assert.Equal(10, CInt(Scalar("select count(*) from Question_status where last_attempted=Yes")))
        Dim frmr As New frmexam() With {.Text = "Previous Exam"}
        frmr.Show()
        Application.DoEvents()
        Assert.Equal("00:12:34", frmr.Controls.Find("lbltime", True)(0).Text)
        frmr.Dispose()
    End Sub

    <Fact>
    Public Sub CategoryScoreAboveWhatAShortHoldsIsGraded()
        StartExam("SeedCatMax")
        Exec("update AdminConfig set viewcatscore=Yes")
        'a category and its sub-category of 400 marks, all of them on question 1, answered right
        Exec("update Categories set catmaxscore=400")
        Exec("insert into Subcategory values (1,'Seed sub',1,400,0,No,0)")
        Exec("update Questions set subcatind=1, Grade=0") : Exec("update Questions set Grade=400 where QId=1")
        Exec("insert into AnsSelected(QId,Answer) values(1,2)")
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        Dim dt As DataTable = Invoke(frmg, "GetDataTable", frmg.Controls.Find("dgcatwisescore1", True)(0), True)
        Assert.Equal("400", CStr(dt.Rows(0)(2)))
        Assert.Equal(400, CInt(CType(frmg.Controls.Find("dgsubcatwisescore", True)(0), DataGridView).Rows(0).Cells(2).Value))
        frmg.Dispose()
    End Sub

    <Fact>
    Public Sub ReportCarriesNoStatusToAQuestionItCannotMark()
        StartExam("SeedReport")
        'question 1 (S) answered right, then the testlet, which the report does not mark
        Exec("delete from QuestIds") : Exec("insert into QuestIds([Index],QId) values(1,1)") : Exec("insert into QuestIds([Index],QId) values(2,3)")
        Exec("insert into AnsSelected(QId,Answer) values(1,2)")
        Dim strreport As String = Invoke(New frmgrade, "functo_ret_quesdet")
        Assert.Contains("Qid - 1:1:", strreport)
        Assert.Contains("Qid - 3:0:0:" & vbCrLf, strreport)
    End Sub

    <Fact>
    Public Sub ModeFormLeavesLearnModeOffWhenTheExamTurnsItOff()
        SeedExam.Open("SeedNoLearn")
        Exec("update AdminConfig set LearnMode=No")
        Dim frmm As New frmmode
        frmm.Show()
        Application.DoEvents()
        'Next goes on with the mode that is checked: exam mode, not the learn mode the exam turned off
        Assert.False(CType(frmm.Controls.Find("rdolearnmode", True)(0), RadioButton).Checked)
        Assert.True(CType(frmm.Controls.Find("rdoexammode", True)(0), RadioButton).Checked)
        frmm.Dispose()
    End Sub

    <Fact>
    Public Sub WatermarkImageOfAnExhibitsNameIsUsedAndTheExhibitKept()
        SeedExam.Open("SeedWatermark")
        Dim strap As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BravavioEnterprise", "SeedWatermark")
        Dim bytexhibit() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(strap, "dt1.png"))
        'a picture of its own, named like the exam's exhibit dt1.png
        Dim strmine As String = IO.Path.Combine(IO.Path.GetTempPath(), "wmpick", "dt1.png")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strmine))
        Using bmp As New Bitmap(123, 45)
            bmp.Save(strmine, Imaging.ImageFormat.Png)
        End Using
        Dim strname As String = Invoke(New frmwatermarktext, "copy_thefiles", strmine, "dt1.png")
        Assert.Equal(IO.File.ReadAllBytes(strmine), IO.File.ReadAllBytes(IO.Path.Combine(strap, strname)))
        Assert.Equal(bytexhibit, IO.File.ReadAllBytes(IO.Path.Combine(strap, "dt1.png")))
    End Sub

End Class
