Imports System.IO
Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>Jobs that rest on what the server stand-in replies and on the settings the setup installs.</summary>
<Collection("ui")>
Public Class ServerReplyTests

    <Fact>
    Public Sub Fill_in_blank_questions_of_two_and_one_blanks_are_edited_and_updated()
        EditorSeed.Start()
        gfoldername = "Blanks" & Now.ToString("HHmmssfff")
        Post("AuthorCreatedb.php", "&op=1&candidateid=1&examname=" & gfoldername & "&examnumber=1&authname=Ann")
        Post("AuthorExamOperations.php", "&op=1&candidateid=1&as=1&examname=" & gfoldername & "&category=Algebra&categorymin=50&categorypass=20&categorymust=0")
        For Each q As String In {"Sky is  ******** and grass is  ********.&ans1=blue&ans2=green&c1=1&c2=1", "2+2 =  ********&ans1=4&c1=1"}
            Post("AuthorExamOperations.php", "&op=29&candidateid=1&as=1&examname=" & gfoldername & "&difflevel=B&qtype=FB1&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&qname=" & q)
        Next
        gstrqtype = "FB1" : gstrevent = "e"
        Dim answers As Func(Of Frmfillinblanktypeques, String) = Function(f) String.Join(",", f.panelans.Controls.OfType(Of TextBox)().Where(Function(t) t.Visible).Select(Function(t) t.Text))
        Use(New Frmfillinblanktypeques, Sub(f)
                                            Assert.Equal("blue,green", answers(f))
                                            f.butsave.PerformClick()
                                            f.butnext.PerformClick()
                                            Assert.Equal("4", answers(f))
                                            f.butsave.PerformClick()
                                        End Sub)
        Assert.Equal(2, Messages.Where(Function(m) m = "Updated successfully").Count())
    End Sub

    <Fact>
    Public Sub Exam_exported_before_its_configuration_is_saved_keeps_its_number_of_questions()
        MakeExam("ExpNofQues", "Online", "Two plus two|2|4|5", "Capital of France|3|Paris|Rome")
        procto_sendexamdetailsto_fetchcsvfile()
        Dim ds As New DataSet ' the settings the export puts into the package's AdminConfig
        ds.ReadXml(AppDir() & "/export_csv/AdminConfig.xml")
        Assert.Equal("2", ds.Tables(0).Rows(0)("NofQues"))
    End Sub

    <Fact>
    Public Sub Sixth_supervisor_is_refused_with_the_default_server()
        Using mb As New MsgBoxes
            Dim login As New frmuserlogin ' its start picks the server: the default one, as no config.inc is installed
            login.Show()
            LoginAdmin()
            For i As Integer = 1 To 5
                Post("AuthorOperations.php", "&op=14&candidateid=1&supemailid=sup" & i & "-" & Now.Ticks & "@example.org&suppasswd=sup123&supfirstname=Sam&suplastname=Super")
            Next
            Dim frm As New frmexpversnum
            frm.Show()
            Dim closer As New Timer With {.Interval = 100} ' a supervisor form let through is closed, so that the test ends
            AddHandler closer.Tick, Sub() If OpenForm(Of frmsuperviserpassword)() IsNot Nothing Then OpenForm(Of frmsuperviserpassword)().Dispose()
            closer.Start()
            Run(frm, "lblcreatesupervisor_LinkClicked", frm, New LinkLabelLinkClickedEventArgs(Nothing))
            closer.Stop()
            Assert.Contains(mb.Shown, Function(s) s.Contains("maximum 5 supervisor"))
        End Using
    End Sub

    <Fact>
    Public Sub Fill_in_blank_question_the_server_refuses_stays_on_the_form()
        EditorSeed.Start()
        gstrqtype = "FB1" : gstrevent = "a"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            f.rtxtquest.Text = "Sky is ** today"
                                            Ctl(Of Button)(f, "cmdAnswer").PerformClick()
                                            Ctl(Of TextBox)(f, "txtans1").Text = "blue"
                                            f.cboLevel.SelectedIndex = 0
                                            f.cboCategory.Text = "Algebra"
                                            gfoldername = "Gone" & Now.ToString("HHmmssfff") ' the exam is no longer on the server
                                            f.butsave.PerformClick()
                                            Assert.Equal("Sky is ** today", f.rtxtquest.Text)
                                            Assert.Equal("blue", Ctl(Of TextBox)(f, "txtans1").Text)
                                        End Sub)
        Assert.Contains("Could not enter question", Messages)
    End Sub

    <Fact>
    Public Sub Choice_question_the_server_refuses_stays_on_the_form()
        EditorSeed.Start()
        gstrqtype = "S" : gstrevent = "a"
        Use(New frmmcsa, Sub(f)
                             f.txtquestion.Text = "Two and two?"
                             Ctl(Of TextBox)(f, "txtans1").Text = "4"
                             Ctl(Of TextBox)(f, "txtans2").Text = "5"
                             Ctl(Of CheckBox)(f, "chkans1").Checked = True
                             f.cbocategory.Text = "Algebra"
                             gfoldername = "Gone" & Now.ToString("HHmmssfff") ' the exam is no longer on the server
                             f.butsave.PerformClick()
                             Assert.Equal("Two and two?", f.txtquestion.Text)
                         End Sub)
        Assert.Contains("Could not save the question", Messages)
    End Sub

    <Fact>
    Public Sub Fill_in_blank_update_whose_picture_is_refused_gives_the_cursor_back()
        EditorSeed.Start()
        gfoldername = "Pic" & Now.ToString("HHmmssfff")
        Post("AuthorCreatedb.php", "&op=1&candidateid=1&examname=" & gfoldername & "&examnumber=1&authname=Ann")
        Post("AuthorExamOperations.php", "&op=1&candidateid=1&as=1&examname=" & gfoldername & "&category=Algebra&categorymin=50&categorypass=20&categorymust=0")
        Post("AuthorExamOperations.php", "&op=29&candidateid=1&as=1&examname=" & gfoldername & "&qname=Ice melts at  ******** degrees&difflevel=B&qtype=FB1&exhibit=fbpic.png&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&ans1=0&c1=1")
        ' The upload goes to the FTP of the server's host, the main stand-in's; there a folder stands where the
        ' picture would go, so the upload is refused with a reply that is not a login reply.
        Dim folder As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/server/data/files/Laasdemo/User1_" & gfoldername))
        Directory.CreateDirectory(Path.Combine(folder, "fbpic.png"))
        Try
            gstrqtype = "FB1" : gstrevent = "e"
            Use(New Frmfillinblanktypeques, Sub(f)
                                                File.WriteAllText(Path.Combine(App_path(), "fbpic.png"), "picture") ' as the exhibit button copies it
                                                f.butsave.PerformClick()
                                                Assert.Equal(Cursors.Default, f.Cursor)
                                            End Sub)
        Finally
            Directory.Delete(folder, True)
            File.Delete(Path.Combine(App_path(), "fbpic.png"))
        End Try
        Assert.Contains(Messages, Function(m) m.StartsWith("Quesstion updated could not upload"))
    End Sub
End Class
