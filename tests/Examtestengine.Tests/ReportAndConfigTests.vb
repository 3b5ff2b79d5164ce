Imports Examtestengine
Imports Xunit

''' <summary>The review report and the exam configuration, on the seed exam (same collection and helpers as EngineTests).</summary>
Partial Public Class EngineTests

    ''' <summary>Only the fill-in-the-blank question (10) is in the exam, with the given answer; Create on the chosen
    ''' report (its message box answered here); the text of the PDF's first page.</summary>
    Private Shared Function ReportOfBlank(ByVal strfolder As String, ByVal strans As String, ByVal stritem As String) As String
        SeedExam.Open(strfolder)
        modcon.gstrcname = "default_user"
        Exec("delete from QuestIds") : Exec("insert into QuestIds([Index],QId) values(1,10)")
        Exec("update FillNBlankType1 set AnsSel=" & strans & " where QID=10")
        Dim frm As New frmrevqusreport
        frm.Show()
        Application.DoEvents()
        CType(frm.Controls.Find("cboselectquestion", True)(0), ComboBox).SelectedItem = stritem
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(f) f.Close())
        tmr.Start()
        Try
            Invoke(frm, "butcreate_Click", Nothing, EventArgs.Empty)
        Finally
            tmr.Dispose()
            frm.Dispose()
        End Try
        Dim strpdf As String = IO.Directory.GetFiles(IO.Path.Combine(CStr(modcon.App_path()), "results"), "*.pdf").Single()
        Dim reader As New iTextSharp.text.pdf.PdfReader(strpdf)
        Dim strtext As String = Text.Encoding.ASCII.GetString(reader.GetPageContent(1))
        reader.Close()
        Return strtext
    End Function

    <Fact>
    Public Sub IncorrectQuestionsReportHoldsAWrongBlank()
        Dim strtext As String = ReportOfBlank("SeedRepIncorrect", "'Paris'", "All Incorrect questions")
        Assert.Contains("capital of Italy", strtext)
        Assert.Contains("1.Rome", strtext)
    End Sub

    <Fact>
    Public Sub UnansweredQuestionsReportHoldsAnEmptyBlank()
        Dim strtext As String = ReportOfBlank("SeedRepUnanswered", "'NA'", "All Unanswered questions")
        Assert.Contains("capital of Italy", strtext)
        Assert.Contains("1.Rome", strtext)
    End Sub

    <Fact>
    Public Sub AllQuestionsReportTakesABlankNeverShown()
        Assert.Contains("Answer Selected: Not answered", ReportOfBlank("SeedRepAll", "NULL", "All questions"))
    End Sub

    <Fact>
    Public Sub ExamConfigurationKeepsTheTenthExamChecked()
        SeedExam.Open("SeedConfTen")
        Exec("update AdminConfig set Exams=10, ExamsEnabled='2#10'")
        Dim frm As New frmexamconf("")
        frm.Show()
        Application.DoEvents()
        Assert.Equal("2#10", Invoke(frm, "fetch_examnum_enabled"))
        frm.Dispose()
    End Sub

End Class
