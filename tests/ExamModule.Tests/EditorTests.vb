Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>The question editors, driven through their own buttons against the server stand-in.</summary>
<Collection("ui")>
Public Class EditorTests

    Public Sub New()
        EditorSeed.Start()
        Post("AuthorExamOperations.php", "&op=13&candidateid=1&as=1&examname=" & Exam)
    End Sub

    Private Shared Function Box(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Count() As Integer
        Return CInt(Post("AuthorExamPreview.php", "&op=2&candidateid=1&examname=" & Exam))
    End Function

    Private Shared Sub Editor(ByVal qtype As String, ByVal ev As String, ByVal act As Action(Of frmmcsa))
        gstrqtype = qtype : gstrevent = ev
        Use(New frmmcsa, act)
    End Sub

    Private Shared Sub Fill(ByVal f As frmmcsa, ByVal question As String, ByVal correct As Integer)
        f.txtquestion.Text = question
        For i As Integer = 1 To 4
            Box(Of TextBox)(f, "txtans" & i).Text = "choice " & i
        Next
        Box(Of CheckBox)(f, "chkans" & correct).Checked = True
        f.cbocategory.Text = "Algebra"
    End Sub

    <Fact>
    Public Sub Choice_question_is_added_and_loaded_back_for_editing()
        Const text As String = "Is 2+3 ""five""? It's 5 & more = 100%"
        Editor("S", "a", Sub(f)
                             Fill(f, text, 2)
                             f.cbolevel.SelectedIndex = 2
                             f.butsave.PerformClick()
                         End Sub)
        Assert.Equal(1, Count())
        Editor("S", "e", Sub(f)
                             Assert.Equal(text, f.txtquestion.Text)
                             Assert.Equal("choice 4", Box(Of TextBox)(f, "txtans4").Text)
                             Assert.True(Box(Of CheckBox)(f, "chkans2").Checked)
                             Assert.False(Box(Of CheckBox)(f, "chkans1").Checked)
                             Assert.Equal("Algebra", f.cbocategory.Text)
                             Assert.Equal("Expert", f.cbolevel.Text)
                         End Sub)
    End Sub

    <Fact>
    Public Sub Question_inserted_before_the_current_one_takes_its_place()
        Editor("M", "a", Sub(f)
                             Fill(f, "first", 1)
                             Box(Of CheckBox)(f, "chkans3").Checked = True
                             f.butsave.PerformClick()
                         End Sub)
        Editor("M", "e", Sub(f)
                             f.butinsert.PerformClick()
                             Assert.True(f.butins.Visible)
                             Fill(f, "inserted", 2)
                             Box(Of CheckBox)(f, "chkans4").Checked = True
                             f.butins.PerformClick()
                         End Sub)
        Editor("M", "e", Sub(f)
                             Assert.Equal("inserted", f.txtquestion.Text)
                             f.butnext.PerformClick()
                             Assert.Equal("first", f.txtquestion.Text)
                             Assert.Equal("2", f.lblqid.Text)
                         End Sub)
    End Sub

    <Fact>
    Public Sub Deleting_a_question_shows_the_next_one_in_its_place()
        For Each q As String In {"one", "two"}
            Editor("S", "a", Sub(f)
                                 Fill(f, q, 1)
                                 f.butsave.PerformClick()
                             End Sub)
        Next
        Editor("S", "e", Sub(f)
                             f.butdelete.PerformClick()
                             Assert.Equal("two", f.txtquestion.Text)
                         End Sub)
        Assert.Equal(1, Count())
    End Sub

    <Fact>
    Public Sub Hotspot_next_moves_forward()
        For Each q As String In {"spot one", "spot two"}
            Post("AuthorExamOperations.php", "&op=5&candidateid=1&as=1&examname=" & Exam & "&qname=" & q & "&difflevel=B&qtype=HS&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA")
        Next
        gstrqtype = "HS" : gstrevent = "e"
        Use(New frmhotspot, Sub(f)
                                Assert.Equal("1", f.lblqid.Text)
                                f.butnext.PerformClick()
                                Assert.Equal("2", f.lblqid.Text)
                                Assert.Equal("spot two", f.txtquestion.Text)
                            End Sub)
    End Sub

    <Fact>
    Public Sub Fill_in_blank_edit_keeps_its_level_and_its_blanks()
        Post("AuthorExamOperations.php", "&op=29&candidateid=1&as=1&examname=" & Exam & "&qname=Water boils at  ******** degrees&difflevel=E&qtype=FB1&exhibit=NA&grade=3&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&ans1=100&c1=1")
        gstrqtype = "FB1" : gstrevent = "e"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            Assert.Equal("Water boils at ** degrees", f.rtxtquest.Text)
                                            Assert.Equal("Expert", f.cboLevel.Text)
                                            Assert.Equal("3", f.txtScore.Text)
                                        End Sub)
    End Sub

    <Fact>
    Public Sub Fill_in_blank_question_inserted_from_the_insert_form_keeps_its_blanks()
        gintqid = 1 : gstrqtype = "FB1" : gstrevent = "I"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            f.rtxtquest.Text = "Sky is ** and grass is **"
                                            Box(Of Button)(f, "cmdAnswer").PerformClick()
                                            Box(Of TextBox)(f, "txtans1").Text = "blue"
                                            Box(Of TextBox)(f, "txtans2").Text = "green"
                                            f.cboLevel.SelectedIndex = 0
                                            f.cboCategory.Text = "Algebra"
                                            f.butins.PerformClick()
                                        End Sub)
        Post("AuthorExamOperations.php", "&op=12&candidateid=1&as=1&examname=" & Exam)
        Use(New frmreview("online"), Sub(f) Assert.Equal("Sky is  ******** and grass is  ********", CStr(f.dgreview.Rows(0).Cells(1).Value)))
    End Sub

    <Fact>
    Public Sub Questions_with_an_id_above_32767_are_opened_and_reached_with_next()
        For Each q As String In {"1|FB1|Ice melts at  ******** degrees", "40000|FB1|Water boils at  ******** degrees", "40001|HS|Find the spot"}
            Dim p() As String = q.Split("|"c)
            Post("AuthorExamOperations.php", "&op=14&candidateid=1&as=1&examname=" & Exam & "&startqid=" & p(0) & "&qtype=" & p(1) & "&qname=" & p(2) & "&difflevel=B&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&ans1=0&c1=1")
        Next
        gstrqtype = "FB1" : gstrevent = "e"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            f.butnext.PerformClick()
                                            Assert.Equal("Water boils at ** degrees", f.rtxtquest.Text)
                                        End Sub)
        gstrevent = "a"
        Use(New Frmfillinblanktypeques, Sub(f) Assert.Equal("40002", f.lblqid.Text))
        gstrqtype = "HS" : gstrevent = "e"
        Use(New frmhotspot, Sub(f) Assert.Equal("Find the spot", f.txtquestion.Text))
    End Sub

    <Fact>
    Public Sub Fill_in_blank_keeps_the_typed_answer_when_the_question_gets_more_blanks()
        gstrqtype = "FB1" : gstrevent = "a"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            f.rtxtquest.Text = "Water boils at ** degrees"
                                            Box(Of Button)(f, "cmdAnswer").PerformClick()
                                            Box(Of TextBox)(f, "txtans1").Text = "100"
                                            f.rtxtquest.Text = "Water boils at ** degrees, ice melts at ** and ** degrees"
                                            f.cboLevel.SelectedIndex = 0
                                            f.cboCategory.Text = "Algebra"
                                            f.butsave.PerformClick()
                                            Assert.Equal("100", Box(Of TextBox)(f, "txtans1").Text)
                                            Assert.True(Box(Of TextBox)(f, "txtans3").Visible)
                                        End Sub)
        Assert.Equal(0, Count())
    End Sub

    <Fact>
    Public Sub Fill_in_blank_lists_the_sub_categories_of_a_category_named_with_an_ampersand()
        gfoldername = "Amp" & Now.ToString("HHmmssfff")
        Post("AuthorCreatedb.php", "&op=1&candidateid=1&examname=" & gfoldername & "&examnumber=1&authname=Ann")
        Post("AuthorExamOperations.php", "&op=1&candidateid=1&as=1&examname=" & gfoldername & "&category=R%26D&categorymin=50&categorypass=20&categorymust=0")
        Post("AuthorExamOperations.php", "&op=17&candidateid=1&as=1&examname=" & gfoldername & "&category=R%26D&subcategory=Lab&subcategorymin=0&subcategorypass=0&subcategorymust=0")
        gstrqtype = "FB1" : gstrevent = "a"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            Assert.Equal("R&D", f.cboCategory.Text)
                                            Assert.Equal("Lab", f.cbosubcategory.Text)
                                        End Sub)
    End Sub

    <Fact>
    Public Sub Deleting_a_fill_in_blank_question_shows_its_neighbour()
        For Each q As String In {"FB1|fb one", "S|choice", "FB1|fb two", "FB1|fb three"}
            Post("AuthorExamOperations.php", "&op=29&candidateid=1&as=1&examname=" & Exam & "&qname=" & q.Split("|"c)(1) & "&difflevel=E&qtype=" & q.Split("|"c)(0) & "&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&ans1=x&c1=1")
        Next
        gstrqtype = "FB1" : gstrevent = "e"
        Use(New Frmfillinblanktypeques, Sub(f)
                                            f.butdelete.PerformClick()
                                            Assert.Equal("fb two", f.rtxtquest.Text)
                                            f.butnext.PerformClick()
                                            f.butdelete.PerformClick()
                                            Assert.Equal("fb two", f.rtxtquest.Text)
                                        End Sub)
        Assert.Equal(2, Count())
    End Sub

    <Fact>
    Public Sub Review_lists_every_question_and_opens_a_match_question_for_editing()
        Post("AuthorExamOperations.php", "&op=5&candidateid=1&as=1&examname=" & Exam & "&qname=Match them&difflevel=B&qtype=DT3&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&ques1=cat&ans1=meow&ques2=dog&ans2=woof")
        Post("AuthorExamOperations.php", "&op=12&candidateid=1&as=1&examname=" & Exam)
        Use(New frmreview("online"), Sub(f)
                                         Assert.Equal(1, f.dgreview.Rows.Count)
                                         f.dgreview.CurrentCell = f.dgreview.Rows(0).Cells(0)
                                         GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                             .Invoke(f.dgreview, {New DataGridViewCellEventArgs(0, 0)})
                                         Dim dnd As frmdragndropmatchtype2 = Application.OpenForms.OfType(Of frmdragndropmatchtype2)().Single()
                                         Assert.Equal("Match them", dnd.txtquestion.Text)
                                         Assert.Contains(dnd.Controls.Find("txtans1", True), Function(c) c.Text = "meow" Or c.Text = "cat")
                                         dnd.Dispose()
                                     End Sub)
    End Sub

    Private Shared Function Scalar(ByVal sql As String) As Object
        Dim cmd As Object = CObj(con).CreateCommand()
        cmd.CommandText = sql
        Return cmd.ExecuteScalar()
    End Function

    <Fact>
    Public Sub Testlet_is_saved_in_the_exam_database_and_a_new_answer_gets_its_own_id()
        IO.File.Delete(IO.Path.Combine(App_path(), Exam, "author_db.mdb"))
        gstrqtype = "TL" : gstrevent = "a"
        Use(New frmtestlet, Sub(f)
                                f.txtscqus.Text = "Scenario"
                                f.txtnosubqus.Text = "2"
                                GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.txtnosubqus, {EventArgs.Empty})
                                f.cboCategory.Text = "Algebra"
                                For Each subq As String In {"first", "second"}
                                    f.txtscsubqus.Text = subq
                                    f.optsingans.Checked = True
                                    For i As Integer = 1 To 4
                                        Box(Of TextBox)(f, "txtans" & i).Text = subq & " choice " & i
                                    Next
                                    Box(Of CheckBox)(f, "chkans1").Checked = True
                                    f.butsave.PerformClick()
                                Next
                            End Sub)
        Assert.True("TL" = Scalar("select QType from Questions where QId=1"), String.Join(" | ", Messages))
        Assert.Equal(2, CInt(Scalar("select count(*) from Testlet_ScsubQus where Qid=1")))
        gstrevent = "e"
        Use(New frmtestlet, Sub(f)
                                Assert.Equal("first", f.txtscsubqus.Text)
                                Box(Of TextBox)(f, "txtans5").Text = "added later"
                                f.butsave.PerformClick()
                            End Sub)
        Assert.Equal(5, CInt(Scalar("select AnsId from Testlet_ScAns where Answer='added later'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from Testlet_ScAns where AnsId=0")))
    End Sub

    ''' <summary>A testlet closed (Yes, save) after the first of its three sub questions is stored as a question with that
    ''' sub question, so that the next testlet takes the next id.</summary>
    <Fact>
    Public Sub Testlet_closed_before_its_last_sub_question_is_saved_as_a_question()
        IO.File.Delete(IO.Path.Combine(App_path(), Exam, "author_db.mdb"))
        gstrqtype = "TL" : gstrevent = "a"
        Use(New frmtestlet, Sub(f)
                                f.txtscqus.Text = "Scenario"
                                f.txtnosubqus.Text = "3"
                                GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.txtnosubqus, {EventArgs.Empty})
                                f.cboCategory.Text = "Algebra"
                                f.txtscsubqus.Text = "first"
                                f.optsingans.Checked = True
                                For i As Integer = 1 To 4
                                    Box(Of TextBox)(f, "txtans" & i).Text = "choice " & i
                                Next
                                Box(Of CheckBox)(f, "chkans1").Checked = True
                                f.butclose.PerformClick()
                            End Sub)
        Assert.True(1 = CInt(If(Scalar("select Grade from Questions where QId=1 and QType='TL'"), 0)), String.Join(" | ", Messages))
    End Sub

    <Fact>
    Public Sub Second_testlet_of_a_session_keeps_only_its_own_explanation()
        IO.File.Delete(IO.Path.Combine(App_path(), Exam, "author_db.mdb"))
        gstrqtype = "TL" : gstrevent = "a"
        Use(New frmtestlet, Sub(f)
                                For Each why As String In {"First why", "Second why"}
                                    f.txtscqus.Text = "Scenario"
                                    f.txtnosubqus.Text = "2"
                                    GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.txtnosubqus, {EventArgs.Empty})
                                    f.cboCategory.Text = "Algebra"
                                    For Each expln As String In {why, ""}
                                        f.txtscsubqus.Text = why & " part"
                                        f.optsingans.Checked = True
                                        For i As Integer = 1 To 4
                                            Box(Of TextBox)(f, "txtans" & i).Text = "choice " & i
                                        Next
                                        Box(Of CheckBox)(f, "chkans1").Checked = True
                                        f.txtexpln.Text = expln
                                        f.butsave.PerformClick()
                                    Next
                                    f.butprevious.PerformClick()
                                    f.butaddnew.PerformClick()
                                Next
                            End Sub)
        Assert.True("Second why" = CStr(Scalar("select Expln from Questions where QId=2")), String.Join(" | ", Messages))
    End Sub

    <Fact>
    Public Sub Question_of_another_type_is_inserted_at_the_current_position()
        Post("AuthorExamOperations.php", "&op=5&candidateid=1&as=1&examname=" & Exam & "&qname=old&difflevel=B&qtype=S&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=S&ans1=a&ans2=b&c1=1&c2=0")
        gintqid = 1 : gstrevent = "I" : gstrqtype = "S"
        Use(New frminsert, Sub(f)
                               f.rdopdftype.Checked = True
                               f.butselandclose.PerformClick()
                               Dim pdf As frmpdf = Application.OpenForms.OfType(Of frmpdf)().Single()
                               Assert.Equal("1", pdf.lblqid.Text)
                               pdf.txtquestion.Text = "question1.pdf"
                               pdf.cboselnoofansoption.Text = "4"
                               Box(Of CheckBox)(pdf, "chkans3").Checked = True
                               pdf.cbocategory.Text = "Algebra"
                               pdf.butins.PerformClick()
                           End Sub)
        Assert.Equal(2, Count())
        Assert.Equal("PDF", Post("AuthorExamOperations.php", "&op=15&candidateid=1&as=1&examname=" & Exam & "&startqid=1"))
        Assert.Equal("S", Post("AuthorExamOperations.php", "&op=15&candidateid=1&as=1&examname=" & Exam & "&startqid=2"))
    End Sub

    <Fact>
    Public Sub Review_deletes_the_selected_question_and_then_all()
        For Each q As String In {"keep", "drop", "last"}
            Post("AuthorExamOperations.php", "&op=5&candidateid=1&as=1&examname=" & Exam & "&qname=" & q & "&difflevel=B&qtype=S&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=S&ans1=a&ans2=b&c1=1&c2=0")
        Next
        Post("AuthorExamOperations.php", "&op=12&candidateid=1&as=1&examname=" & Exam)
        Use(New frmreview("online"), Sub(f)
                                         f.dgreview.ClearSelection()
                                         f.dgreview.Rows(1).Selected = True
                                         f.butdelete.PerformClick()
                                         Assert.Equal({"keep", "last"}, f.dgreview.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
                                         f.butdeleteall.PerformClick()
                                     End Sub)
        Assert.Equal(0, Count())
    End Sub

    <Fact>
    Public Sub Match_editor_enter_on_a_loaded_question_shows_at_most_twelve_pairs()
        Post("AuthorExamOperations.php", "&op=5&candidateid=1&as=1&examname=" & Exam & "&qname=match&difflevel=B&qtype=DT3&exhibit=NA&grade=1&catid=Algebra&expln=NA&subcatid=NA&subqtype=NA&ques1=a&ans1=1&ques2=b&ans2=2&ques3=c&ans3=3")
        Dim answerer As New Timer With {.Interval = 100}
        AddHandler answerer.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType() Is GetType(Form)).ToList()
                                          f.Controls.OfType(Of TextBox)().Single().Text = "12"
                                          f.DialogResult = DialogResult.OK
                                      Next
                                  End Sub
        gstrqtype = "DT3" : gstrevent = "e"
        Use(New frmdragndropmatchtype2, Sub(f)
                                            Dim boxes = f.panelquesans.Controls.OfType(Of TextBox)()
                                            Assert.Equal(6, boxes.Count(Function(b) b.Visible))
                                            answerer.Start()
                                            f.butenter.PerformClick()
                                            answerer.Stop()
                                            Assert.Equal(24, boxes.Count(Function(b) b.Visible))
                                        End Sub)
    End Sub
End Class
