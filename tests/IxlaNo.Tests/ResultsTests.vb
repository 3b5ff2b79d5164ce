Imports IxlaNo
Imports Xunit

''' <summary>Results (presults): results login and result list from the server stand-in; saved results, score sheet,
''' print and the RTF score report from the result list the engine downloads.</summary>
<Collection("ui")>
Public Class ResultsTests
    Implements IDisposable

    ''' <summary>A result of the seed's candidate on the server stand-in, as the engine posts it.</summary>
    Private Sub PostResult()
        Seed.Post("desktop_login.php", "op=6&adminid=" & Seed.AdminId & "&exam=Physics&ExamName=Physics&SubTestName=NA&CandidateName=Asha%20Rao&UserName=asha@example.org&ExDate=2026/01/05&ExTime=10:00:00%20AM&Score=0&MaxScore=30&PassScore=15&Percentage=0&Result=Pending&FileName=r1.pdf&ExamNum=PE-01")
    End Sub

    <Fact>
    Public Sub Results_login_lists_the_candidate_with_results_on_the_server()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start("presults")
            PostResult()
            frm.Show()
            Ctl(Of TextBox)(frm, "txtusername").Text = "asha01"
            Ctl(Of TextBox)(frm, "txtpassword").Text = "secret1"
            Run(frm, "butenter_Click")
            Dim list As frmcandresults = OpenForm(Of frmcandresults)()
            Assert.True(list IsNot Nothing, mb.ToString())
            Dim grid As DataGridView = Ctl(Of DataGridView)(list, "dgcandres")
            Assert.Equal(1, grid.Rows.Count)
            Assert.Equal("Asha Rao", grid.Rows(0).Cells(1).Value)
            Run(list, "butview_Click")
            Assert.NotNull(OpenForm(Of frmsaveres)())
        End Using
    End Sub

    <Fact>
    Public Sub Results_login_with_empty_name_and_password_is_refused()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start("presults", ";UPDATE Cand_Details SET user_id=NULL")
            frm.Show()
            Run(frm, "butenter_Click")
            Assert.Equal("", modcon.gstremailid)
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Candidate Login"))
        End Using
    End Sub

    <Fact>
    Public Sub Closing_the_result_list_gives_the_login_seat_back()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start("presults")
            PostResult()
            frm.Show()
            Ctl(Of TextBox)(frm, "txtusername").Text = "asha@example.org"
            Ctl(Of TextBox)(frm, "txtpassword").Text = "secret1"
            Run(frm, "butenter_Click")
            Assert.Equal("1", Seed.Post("desktop_login.php", "op=19&adminid=" & Seed.AdminId & "&studentemail=asha@example.org&host=otherpc&ip=10.0.0.9"))
            Run(OpenForm(Of frmcandresults)(), "butclose_Click")
            Assert.Equal("2", Seed.Post("desktop_login.php", "op=19&adminid=" & Seed.AdminId & "&studentemail=asha@example.org&host=otherpc&ip=10.0.0.9"))
        End Using
    End Sub

    Private Function OpenScoreSheet() As frmscoresheet
        Seed.Start("presults")
        IO.File.WriteAllText(IO.Path.Combine(Seed.ExamPath, "resultlist.xml"), "<ResultList>" &
            "<ResultsBrief><CandidateName>Asha Rao</CandidateName><UserName>asha@example.org</UserName><ExamName>Physics</ExamName><SubTestName>NA</SubTestName><ExDate>2026/01/05</ExDate><ExTime>10:00:00 AM</ExTime><Score>0</Score><MaxScore>30</MaxScore><PassScore>15</PassScore><Percentage>0</Percentage><Result>Pending</Result><FileName>r1.pdf</FileName><ExamNum>PE-01</ExamNum></ResultsBrief>" &
            "<ResultsBrief><CandidateName>Asha Rao</CandidateName><UserName>asha@example.org</UserName><ExamName>Physics</ExamName><SubTestName>NA</SubTestName><ExDate>2026/01/06</ExDate><ExTime>11:00:00 AM</ExTime><Score>21</Score><MaxScore>30</MaxScore><PassScore>15</PassScore><Percentage>70</Percentage><Result>Pass</Result><FileName>r2.pdf</FileName><ExamNum>PE-01</ExamNum></ResultsBrief>" &
            "<ResultsBrief><CandidateName>Ben</CandidateName><UserName>ben@example.org</UserName><ExamName>Physics</ExamName><SubTestName>NA</SubTestName><ExDate>2026/01/06</ExDate><ExTime>11:00:00 AM</ExTime><Score>9</Score><MaxScore>30</MaxScore><PassScore>15</PassScore><Percentage>30</Percentage><Result>Fail</Result><FileName>r3.pdf</FileName><ExamNum>PE-01</ExamNum></ResultsBrief></ResultList>")
        modcon.gstrcandemailid = "asha@example.org"
        Dim saved As New frmsaveres
        saved.Show()
        Dim grid As DataGridView = Ctl(Of DataGridView)(saved, "dgsavedres")
        Assert.Equal(2, grid.Rows.Count)
        Assert.Equal("Pass", grid.Rows(1).Cells(7).Value)
        grid.CurrentCell = grid.Rows(1).Cells(7)
        Run(saved, "dgsavedres_CellDoubleClick", grid, New DataGridViewCellEventArgs(7, 1))
        Return OpenForm(Of frmscoresheet)()
    End Function

    <Fact>
    Public Sub Saved_results_open_the_score_sheet_with_the_pass_mark_at_its_percentage()
        Using mb As New MsgBoxes
            Dim sheet As frmscoresheet = OpenScoreSheet()
            Assert.Equal("r2.pdf", modcon.gstranssheetfilename)
            Assert.Equal("Score Obtained: 21", Ctl(Of Label)(sheet, "lblscoreobt").Text)
            Assert.Equal("Pass", Ctl(Of Label)(sheet, "lblresult").Text)
            'pass score 15 of 30 is 50 %, 3 pixels a percent
            Assert.Equal(6 + 50 * 3 - 1, Ctl(Of TextBox)(sheet, "txtpassscale").Left)
        End Using
    End Sub

    <Fact>
    Public Sub Score_sheet_is_printed()
        Using mb As New MsgBoxes
            Dim sheet As frmscoresheet = OpenScoreSheet()
            Dim printed As Boolean
            Dim doc As Drawing.Printing.PrintDocument = CType(Field(sheet, "docscoresheet"), Drawing.Printing.PrintDocument)
            'Mono makes the job's page from the document's default page settings, before any QueryPageSettings
            Dim landscape As Boolean
            AddHandler doc.EndPrint, Sub() printed = True
            AddHandler doc.BeginPrint, Sub() landscape = doc.DefaultPageSettings.Landscape
            Run(sheet, "butprint_Click")
            Assert.True(printed, mb.ToString())
            Assert.True(landscape)
        End Using
    End Sub

    <Fact>
    Public Sub Score_report_is_saved_as_rtf()
        Dim rtf As String = IO.Path.Combine(IO.Path.GetTempPath(), "ixlano_score.rtf")
        IO.File.Delete(rtf)
        Using mb As New MsgBoxes With {.SaveAs = rtf}
            Dim sheet As frmscoresheet = OpenScoreSheet()
            Run(sheet, "butsaveas_Click")
            Assert.True(IO.File.Exists(rtf), mb.ToString())
            Dim text As String = IO.File.ReadAllText(rtf)
            Assert.StartsWith("{\rtf", text)
            Assert.Contains("Asha Rao", text)
            Assert.Contains("Exam Number:", text)
            'the report window leaves the screen once it is done
            Assert.False(Application.OpenForms.OfType(Of frmscorereportviewer)().Any(Function(f) f.Visible))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
