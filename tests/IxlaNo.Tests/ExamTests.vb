Imports IxlaNo
Imports Xunit

''' <summary>The paper exam (frmstartexam) as frmcandlogin opens it, and the exam's details (pprop).</summary>
<Collection("ui")>
Public Class ExamTests
    Implements IDisposable

    Private Function StartExam(conf As String) As frmstartexam
        Dim frm As Form = Seed.Start(conf:=conf)
        frm.Show()
        Ctl(Of TextBox)(frm, "txtusername").Text = "asha@example.org"
        Ctl(Of TextBox)(frm, "txtpassword").Text = "secret1"
        Run(frm, "butenter_Click")
        Return OpenForm(Of frmstartexam)()
    End Function

    Private Function ServerResult(filename As String) As Xml.XmlNode
        Seed.Post("PaperExamEngineScripts.php", "op=2&examname=Physics&adminid=" & Seed.AdminId & "&subtest=NA")
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(New Net.WebClient().DownloadString("http://127.0.0.1/Laasdemo/User" & Seed.AdminId & "_Physics/results/resultlist.xml"))
        Return doc.SelectSingleNode("//*[FileName='" & filename & "']")
    End Function

    <Fact>
    Public Sub Paper_exam_shows_each_question_and_finishes_after_the_minimum_time()
        Using mb As New MsgBoxes
            Dim exam As frmstartexam = StartExam("mintime=2")
            Assert.Equal("Question 1 of 3", Ctl(Of Label)(exam, "lblquesno").Text)
            Assert.Equal("00:30:00", Ctl(Of Label)(exam, "lbltime").Text)
            Run(exam, "butnext_Click")
            Assert.Equal("Derive v = u + at from the definition of acceleration.", Ctl(Of RichTextBox)(exam, "rtxtquestion").Text)
            Run(exam, "butnext_Click")
            Assert.Contains("Attached file: problems.pdf", Ctl(Of RichTextBox)(exam, "rtxtquestion").Text)
            Assert.False(Ctl(Of Button)(exam, "butnext").Enabled)
            Run(exam, "butfinish_Click")
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Finish exam: You can finish the exam only after 2 minutes"))
            Assert.False(exam.IsDisposed)
            For i As Integer = 1 To 120
                Run(exam, "tmrexamtime_Tick")
            Next
            Run(exam, "butfinish_Click")
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Exam over: Your exam is over"))
            Dim r As Xml.XmlNode = ServerResult(modcon.gstruservidfoldename & ".pdf")
            Assert.Equal("Pending", r("Result").InnerText)
            Assert.Equal("asha@example.org", r("UserName").InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub Paper_exam_ends_by_itself_when_the_time_is_over()
        Using mb As New MsgBoxes
            Dim exam As frmstartexam = StartExam("maxtime=1")
            For i As Integer = 1 To 60
                Run(exam, "tmrexamtime_Tick")
            Next
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Exam over: The exam time is over"))
            Assert.NotNull(ServerResult(modcon.gstruservidfoldename & ".pdf"))
        End Using
    End Sub

    <Fact>
    Public Sub Exam_details_show_the_exam_database()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start("pprop")
            frm.Show()
            Assert.Equal("Physics", Ctl(Of Label)(frm, "lblexamname").Text)
            Assert.Equal("30", Ctl(Of Label)(frm, "lbltimelimit").Text)
            Assert.Equal("50", Ctl(Of Label)(frm, "lblpassscore").Text)
            Assert.Equal("3", Ctl(Of Label)(frm, "lblquestions").Text)
            Assert.Equal("1", Ctl(Of Label)(frm, "lblsections").Text)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
