Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>Correcting a paper-pen exam on a result the paper engine posted, on EditorSeed's server.</summary>
<Collection("ui")>
Public Class CorrectionTests

    <Fact>
    Public Sub Corrected_score_replaces_the_result_the_paper_engine_reads()
        Using mb As New MsgBoxes
            Dim exam As String = MakeExam("Paper", "PPE", "Boiling point of water|1|100|50")
            Post("desktop_login.php", "&op=6&adminid=1&ExamName=" & exam & "&SubTestName=NA&CandidateName=Cara&UserName=cara@example.org" &
                 "&ExDate=14-12-26&ExTime=10:00&Score=5&MaxScore=20&PassScore=10&Percentage=25&Result=Fail&FileName=sheet1.pdf&ExamNum=N1")
            Dim frm As New frmppecorrection
            frm.Show()
            Ctl(Of ComboBox)(frm, "cboexam").SelectedItem = exam
            Dim grid As DataGridView = Ctl(Of DataGridView)(frm, "dgresults")
            Assert.Equal(1, grid.Rows.Count)
            grid.CurrentCell = grid.Rows(0).Cells(0)
            Ctl(Of TextBox)(frm, "txtscore").Text = "25"
            Run(frm, "butsave_Click")
            Assert.Contains(mb.Shown, Function(s) s.Contains("Score must be a number from 0 to 20"))
            Ctl(Of TextBox)(frm, "txtscore").Text = "12"
            Run(frm, "butsave_Click")
            Dim ds As New DataSet
            ds.ReadXml(New IO.StringReader(New Net.WebClient().DownloadString(gserverurl & "/User1_" & exam & "/results/resultlist.xml")))
            Dim row As DataRow = ds.Tables(0).Rows(0)
            Assert.Equal({"12", "60", "Pass"}, {CStr(row("Score")), CStr(row("Percentage")), CStr(row("Result"))})
        End Using
    End Sub
End Class
