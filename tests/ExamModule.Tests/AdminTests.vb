Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>The admin forms for sections, groups, authors and test modules, through their buttons.</summary>
<Collection("ui")>
Public Class AdminTests

    Public Sub New()
        EditorSeed.Start()
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=ClassA")
    End Sub

    <Fact>
    Public Sub Section_is_added_renamed_listed_and_deleted()
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=ClassS")
        Use(New frmaddsection("cr", "cr"), Sub(f)
                                               f.cboclass.Text = "ClassS"
                                               f.txtsection.Text = "Morning"
                                               f.butok.PerformClick()
                                           End Sub)
        Use(New frmaddsection("e", "ClassS#Morning"), Sub(f)
                                                          f.txtsection.Text = "Evening"
                                                          f.butok.PerformClick()
                                                      End Sub)
        Use(New frmeditdeletesections, Sub(f)
                                           f.cboclass.Text = "ClassS"
                                           Assert.Equal({"Evening"}, f.lstsections.Items.Cast(Of String)().ToArray())
                                           f.lstsections.SelectedIndex = 0
                                           f.butdelete.PerformClick()
                                           Assert.Equal(0, f.lstsections.Items.Count)
                                       End Sub)
        Assert.Empty(functoret_sections("ClassS"))
    End Sub

    <Fact>
    Public Sub Group_is_added_to_a_section_and_deleted()
        Post("AuthorOpScript.php", "&op=1&candidateid=1&as=1&adminid=0&groupname=ClassA&sectionname=Day")
        Use(New frmaddsubgroup("cr", "cr"), Sub(f)
                                                f.cboclass.Text = "ClassA"
                                                f.cbosection.Text = "Day"
                                                f.txtgroup.Text = "Team1"
                                                f.butok.PerformClick()
                                            End Sub)
        Use(New frmeditdeletesubgroup, Sub(f)
                                           f.cboclass.Text = "ClassA"
                                           f.cbosection.Text = "Day"
                                           Assert.Equal({"Team1"}, f.lstgroups.Items.Cast(Of String)().ToArray())
                                           f.lstgroups.SelectedIndex = 0
                                           f.butdelete.PerformClick()
                                       End Sub)
        Assert.Empty(functoret_groups("ClassA", "Day"))
    End Sub

    <Fact>
    Public Sub Author_is_added_edited_and_given_an_exam()
        Use(New frmaddauthor("cr", "cr"), Sub(f)
                                              f.txtfname.Text = "Ann"
                                              f.txtlname.Text = "Lee"
                                              f.txtemail.Text = "ann@test.example"
                                              f.txtpassword.Text = "secret1"
                                              f.butok.PerformClick()
                                          End Sub)
        Dim author As String() = functoret_authors().Single()
        Assert.Equal("ann@test.example", author(3))
        Use(New frmaddauthor("e", Join(author, "#")), Sub(f)
                                                          f.txtlname.Text = "Long"
                                                          f.butok.PerformClick()
                                                      End Sub)
        Assert.Equal("Long", functoret_authors().Single()(2))
        Use(New frmassignexamtoauthor, Sub(f)
                                           f.chklstexams.SetItemChecked(f.chklstexams.Items.IndexOf(Exam), True)
                                           f.butok.PerformClick()
                                       End Sub)
        Assert.StartsWith(Exam & "#", Post("AuthorOperations.php", "&op=5&adminid=1&authid=" & author(0) & "&examtype=Online"))
    End Sub

    <Fact>
    Public Sub Test_module_is_created_and_listed_for_its_exam()
        Use(New frmcreatesubtest("cr", "cr"), Sub(f)
                                                  f.cboexam.Text = Exam
                                                  f.txtsubtest.Text = "Week1"
                                                  f.txtnoofques.Text = "5"
                                                  f.butok.PerformClick()
                                              End Sub)
        Use(New frmeditdeletesubtest, Sub(f)
                                          f.cboexam.Text = Exam
                                          Assert.Contains("Week1", f.lstsubtests.Items.Cast(Of String)())
                                      End Sub)
    End Sub

    <Fact>
    Public Sub Content_is_created_and_assigned_to_a_class()
        Use(New frmcreatenotescontent, Sub(f)
                                           f.txttitle.Text = "Fractions"
                                           f.cbosubject.Text = "Maths"
                                           f.txtcontent.Text = "A half is 1/2 & a quarter is 1/4."
                                           f.butok.PerformClick()
                                       End Sub)
        Use(New frmassignlessonstoclass("cr", "cr"), Sub(f)
                                                         f.cbolesson.Text = "Fractions"
                                                         f.chklstclasses.SetItemChecked(f.chklstclasses.Items.IndexOf("ClassA"), True)
                                                         f.butok.PerformClick()
                                                     End Sub)
        Assert.Equal("ClassA#", Post("AuthorCreatedbNotes.php", "&op=8&adminid=1&as=1&title=Fractions"))
    End Sub

    <Fact>
    Public Sub Supervisor_is_created()
        Use(New frmsuperviserpassword, Sub(f)
                                           f.txtfname.Text = "Sam"
                                           f.txtemail.Text = "sam@test.example"
                                           f.txtpassword.Text = "secret1"
                                           f.butok.PerformClick()
                                       End Sub)
        Assert.Equal("2", Post("AuthorOperations.php", "&op=13&candidateid=1&as=1&adminid=0"))
    End Sub

    <Fact>
    Public Sub Candidate_opened_for_editing_keeps_its_own_class_and_section()
        For Each c As String() In {New String() {"ClassE", "Early", "eve@test.example"}, New String() {"ClassL", "Late", "lee@test.example"}}
            Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=" & c(0))
            Post("AuthorOpScript.php", "&op=1&candidateid=1&as=1&adminid=0&groupname=" & c(0) & "&sectionname=" & c(1))
            Post("AuthorCandOperations.php", "&op=1&candidateid=1&as=1&adminid=0&candname=" & c(1) & "&candemailid=" & c(2) & "&candpasswd=" & base64Encode("secret1") &
                 "&userid=" & c(1) & "&candprofpic=NA&class=" & c(0) & "&section=" & c(1) & "&group=NA")
        Next
        Use(New frmeditdeletecandetails, Sub(f)
                                             Dim row As DataGridViewRow = f.dgeditreuseract.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(2).Value) = "eve@test.example")
                                             row.Selected = True
                                             f.butedit.PerformClick()
                                             Dim edit As frmcandidatedetails = Application.OpenForms.OfType(Of frmcandidatedetails)().Single()
                                             Assert.Equal("ClassE", edit.cboclassname.Text)
                                             Assert.Equal("Early", edit.cbosectioname.Text)
                                         End Sub)
    End Sub

    <Fact>
    Public Sub Paper_exam_is_taken_back_from_a_group_it_was_assigned_to()
        Post("PaperExamScripts.php", "&op=1&candidateid=1&examname=Paper1&examnumber=P1&authname=Ann&as=1")
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=ClassP")
        Post("AuthorOpScript.php", "&op=1&candidateid=1&as=1&adminid=0&groupname=ClassP&sectionname=SecP")
        Post("AuthorOpScript.php", "&op=2&candidateid=1&as=1&adminid=0&groupname=ClassP&sectionname=SecP&subsectionname=GrpP")
        Post("AuthorCandOperations.php", "&op=1&candidateid=1&as=1&adminid=0&candname=Pat&candemailid=pat@test.example&candpasswd=" & base64Encode("secret1") & "&userid=pat&candprofpic=NA&class=ClassP&section=SecP&group=GrpP")
        Dim candid As String = Post("AuthorCandOperations.php", "&op=3&candidateid=1&as=1&adminid=0&candidatemailid=pat@test.example")
        Post("AuthorCandOperations.php", "&op=2&candidateid=1&as=1&adminid=0&candid=" & candid & "&groupname=ClassP&sectionname=SecP&subsectionname=GrpP&typeid=cg")
        Const link As String = "&candidateid=1&as=1&adminid=0&examname=Paper1&groupname=ClassP&sectionname=SecP&subsectionname=GrpP&subtest=NA"
        Post("AuthorCandOperations.php", "&op=14" & link & "&typeid=pg")
        Post("AuthorCandOperations.php", "&op=14" & link & "&typeid=eg")
        Use(New frmexamgrouplink, Sub(f)
                                      f.rdooffline.Checked = True
                                      f.rdooffline.PerformClick()
                                      f.cboexamname.Text = "Paper1"
                                      f.cboclassname.Text = "ClassP"
                                      f.cbosectioname.Text = "SecP"
                                      Dim row As DataGridViewRow = f.dggroupdetails.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "GrpP")
                                      row.Cells(2).Value = False
                                      f.butok.PerformClick()
                                  End Sub)
        Assert.Equal("0", Post("AuthorCandOperations.php", "&op=16" & link & "&typeid=pg"))
        Assert.Equal("1", Post("AuthorCandOperations.php", "&op=16" & link & "&typeid=eg"))
    End Sub

    <Fact>
    Public Sub Candidate_added_with_a_password_whose_code_holds_a_plus_keeps_it()
        Dim email As String = "b" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@test.example"
        Post("desktop_login_standard.php", "&op=4&uemail=" & email & "&pwd=adm123&fname=Bo&lname=Li&type=demo&ptype=enterprise")
        gstrcandid = Post("AuthorCreatedb.php", "&op=5&uemail=" & email)
        Try
            Post("AuthorCandOperations.php", "&op=9&candidateid=" & gstrcandid & "&as=1&adminid=0&groupname=ClassB")
            Post("AuthorOpScript.php", "&op=1&candidateid=" & gstrcandid & "&as=1&adminid=0&groupname=ClassB&sectionname=SecB")
            Use(New frmcandidatedetails("cr", "cr"), Sub(f)
                                                         f.txtcandname.Text = "Ada Moss"
                                                         f.txtpassword.Text = "apple>"
                                                         f.txtemailid.Text = "ada@test.example"
                                                         f.txtuserid.Text = "ada"
                                                         f.butok.PerformClick()
                                                     End Sub)
            Dim cand() As String = Split(Post("AuthorCandOperations.php", "&op=4&candidateid=" & gstrcandid & "&candidatemailid=ada@test.example"), "#")
            Assert.Equal(base64Encode("apple>"), cand(3))
        Finally
            gstrcandid = "1"
        End Try
    End Sub

    <Fact>
    Public Sub Exam_group_grids_empty_on_a_class_without_sections()
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=ClassG")
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=ClassN")
        Post("AuthorOpScript.php", "&op=1&candidateid=1&as=1&adminid=0&groupname=ClassG&sectionname=SecG")
        Post("AuthorOpScript.php", "&op=2&candidateid=1&as=1&adminid=0&groupname=ClassG&sectionname=SecG&subsectionname=GrpG")
        Post("AuthorCandOperations.php", "&op=1&candidateid=1&as=1&adminid=0&candname=Gil&candemailid=gil@test.example&candpasswd=" & base64Encode("secret1") & "&userid=gil&candprofpic=NA&class=ClassG&section=SecG&group=GrpG")
        Dim candid As String = Post("AuthorCandOperations.php", "&op=3&candidateid=1&as=1&adminid=0&candidatemailid=gil@test.example")
        Post("AuthorCandOperations.php", "&op=2&candidateid=1&as=1&adminid=0&candid=" & candid & "&groupname=ClassG&sectionname=SecG&subsectionname=GrpG&typeid=cg")
        ' The assign form of the dashboard and its copy in the export flow.
        For Each frm As Form In New Form() {New frmexamgrouplink, New frmexamgrouplink1("eg")}
            Use(frm, Sub(f)
                         Dim grid As DataGridView = CType(f.Controls.Find("dggroupdetails", True)(0), DataGridView)
                         f.Controls.Find("cboclassname", True)(0).Text = "ClassG"
                         Assert.Equal(1, grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) CStr(r.Cells(1).Value) = "GrpG"))
                         f.Controls.Find("cboclassname", True)(0).Text = "ClassN"
                         Assert.Equal(0, grid.Rows.Count)
                     End Sub)
        Next
    End Sub

    <Fact>
    Public Sub Saving_the_exam_groups_says_assigned_only_when_a_group_is_ticked()
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=ClassT")
        Post("AuthorOpScript.php", "&op=1&candidateid=1&as=1&adminid=0&groupname=ClassT&sectionname=SecT")
        Post("AuthorOpScript.php", "&op=2&candidateid=1&as=1&adminid=0&groupname=ClassT&sectionname=SecT&subsectionname=GrpT")
        Post("AuthorCandOperations.php", "&op=1&candidateid=1&as=1&adminid=0&candname=Tom&candemailid=tom@test.example&candpasswd=" & base64Encode("secret1") & "&userid=tom&candprofpic=NA&class=ClassT&section=SecT&group=GrpT")
        Dim candid As String = Post("AuthorCandOperations.php", "&op=3&candidateid=1&as=1&adminid=0&candidatemailid=tom@test.example")
        Post("AuthorCandOperations.php", "&op=2&candidateid=1&as=1&adminid=0&candid=" & candid & "&groupname=ClassT&sectionname=SecT&subsectionname=GrpT&typeid=cg")
        Use(New frmexamgrouplink, Sub(f)
                                      f.cboexamname.Text = Exam
                                      f.cboclassname.Text = "ClassT"
                                      f.cbosectioname.Text = "SecT"
                                      Dim row As DataGridViewRow = f.dggroupdetails.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "GrpT")
                                      row.Cells(2).Value = True
                                      f.butok.PerformClick()
                                      Assert.Contains(Messages, Function(m) m.Contains("is assigned to the Group"))
                                      Messages.Clear()
                                      row.Cells(2).Value = False
                                      f.butok.PerformClick()
                                      Assert.DoesNotContain(Messages, Function(m) m.Contains("is assigned to the Group"))
                                  End Sub)
    End Sub

    ''' <summary>Class, section and group (each name URL-encoded here) with one candidate in the group.</summary>
    Private Sub SeedGroup(cls As String, sec As String, grp As String, email As String)
        Dim c As String = Net.WebUtility.UrlEncode(cls), s As String = Net.WebUtility.UrlEncode(sec), g As String = Net.WebUtility.UrlEncode(grp)
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&as=1&adminid=0&groupname=" & c)
        Post("AuthorOpScript.php", "&op=1&candidateid=1&as=1&adminid=0&groupname=" & c & "&sectionname=" & s)
        Post("AuthorOpScript.php", "&op=2&candidateid=1&as=1&adminid=0&groupname=" & c & "&sectionname=" & s & "&subsectionname=" & g)
        Post("AuthorCandOperations.php", "&op=1&candidateid=1&as=1&adminid=0&candname=Cy&candemailid=" & email & "&candpasswd=" & base64Encode("secret1") & "&userid=" & email & "&candprofpic=NA&class=" & c & "&section=" & s & "&group=" & g)
        Dim candid As String = Post("AuthorCandOperations.php", "&op=3&candidateid=1&as=1&adminid=0&candidatemailid=" & email)
        Post("AuthorCandOperations.php", "&op=2&candidateid=1&as=1&adminid=0&candid=" & candid & "&groupname=" & c & "&sectionname=" & s & "&subsectionname=" & g & "&typeid=cg")
    End Sub

    ''' <summary>Runs act against the server under a host name of its own, whose pool holds one connection, then
    ''' asks once more: a response that act left open stalls that request until it times out.</summary>
    Private Sub OnOneConnection(act As Action)
        Dim url As String = gserverurl
        gserverurl = "http://localhost:" & Port & "/Laasdemo"
        Net.ServicePointManager.FindServicePoint(New Uri(gserverurl)).ConnectionLimit = 1
        Try
            act()
            Dim probe As Net.WebRequest = Net.WebRequest.Create(gserverurl & "/AuthorCandOperations.php?op=10&candidateid=1&as=1&adminid=0")
            probe.Timeout = 5000
            probe.GetResponse().Close()
        Finally
            gserverurl = url
        End Try
    End Sub

    <Fact>
    Public Sub Class_named_with_signs_is_deleted_after_the_candidates_prompt_and_frees_its_connections()
        Const cls As String = "R&D+50%"
        SeedGroup(cls, "SecR", "GrpR", "rae@test.example")
        OnOneConnection(Sub() Use(New frmeditdeletegroupdetails, Sub(f)
                                                                  f.dgeditreuseract.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = cls).Selected = True
                                                                  f.butdelete.PerformClick()
                                                              End Sub))
        Assert.Contains(Messages, Function(m) m.Contains("candidates are there in this class"))
        Assert.DoesNotContain(cls, Split(Post("AuthorCandOperations.php", "&op=10&candidateid=1&as=1&adminid=0"), "#"))
    End Sub

    <Fact>
    Public Sub Exam_is_assigned_to_a_group_of_a_class_named_with_signs()
        Const cls As String = "Q&A+1%"
        SeedGroup(cls, "SecQ", "GrpQ", "quin@test.example")
        Dim ticked As Boolean
        For Each frm As Form In New Form() {New frmexamgrouplink1("eg"), New frmexamgrouplink, New frmexamgrouplink}
            Use(frm, Sub(f)
                         f.Controls.Find("cboclassname", True)(0).Text = cls
                         Dim row As DataGridViewRow = CType(f.Controls.Find("dggroupdetails", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "GrpQ")
                         If TypeOf f Is frmexamgrouplink Then
                             ' The second frmexamgrouplink shows ticked what the first one saved.
                             ticked = Convert.ToBoolean(row.Cells(2).Value)
                             row.Cells(2).Value = True
                             CType(f, frmexamgrouplink).butok.PerformClick()
                         End If
                     End Sub)
        Next
        Assert.True(ticked)
    End Sub

    <Fact>
    Public Sub Exam_group_forms_report_a_server_they_cannot_reach()
        SeedGroup("ClassU", "SecU", "GrpU", "uma@test.example")
        For Each frm As Form In New Form() {New frmexamgrouplink, New frmexamgrouplink1("eg")}
            Use(frm, Sub(f)
                         f.Controls.Find("cboclassname", True)(0).Text = "ClassU"
                         Dim row As DataGridViewRow = CType(f.Controls.Find("dggroupdetails", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "GrpU")
                         Dim url As String = gserverurl
                         gserverurl = "http://127.0.0.1:1/Laasdemo"   ' nothing listens there
                         Try
                             For Each tick As Boolean In {True, False}
                                 row.Cells(2).Value = tick
                                 Messages.Clear()
                                 CType(f.Controls.Find("butok", True)(0), Button).PerformClick()
                                 Assert.NotEmpty(Messages)
                                 Assert.DoesNotContain(Messages, Function(m) m.Contains("assigned"))
                             Next
                         Finally
                             gserverurl = url
                         End Try
                     End Sub)
        Next
    End Sub

    <Fact>
    Public Sub Exam_group_form_of_an_account_without_classes_frees_its_connection()
        Dim email As String = "n" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@test.example"
        Post("desktop_login_standard.php", "&op=4&uemail=" & email & "&pwd=adm123&fname=No&lname=Class&type=demo&ptype=enterprise")
        gstrcandid = Post("AuthorCreatedb.php", "&op=5&uemail=" & email)
        Try
            OnOneConnection(Sub() Use(New frmexamgrouplink, Sub(f) Assert.Equal(0, f.cboclassname.Items.Count)))
        Finally
            gstrcandid = "1"
        End Try
    End Sub
End Class
