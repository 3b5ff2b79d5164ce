Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>Exams and categories from the dashboard and the authoring screen, on EditorSeed's server.</summary>
<Collection("ui")>
Public Class ExamTests

    Private Function ExamNames() As List(Of String)
        Return functoret_examlist("Online")
    End Function

    Private Sub SelectExam(frm As frmeditdeleteexamdet, exam As String)
        Dim grid As DataGridView = Ctl(Of DataGridView)(frm, "dgeditreuseract")
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = exam)
        grid.CurrentCell = row.Cells(1)
        row.Selected = True
    End Sub

    <Fact>
    Public Sub Exam_is_created_then_renamed_and_deleted_from_the_list()
        Using mb As New MsgBoxes
            LoginAdmin()
            Dim exam As String = "New" & Now.ToString("HHmmssfff")
            Dim frm As New frmexaminfo("a")
            frm.Show()
            Ctl(Of TextBox)(frm, "txtexamname").Text = exam
            Ctl(Of TextBox)(frm, "txtexamnumber").Text = "7"
            Ctl(Of TextBox)(frm, "txtauthorname").Text = "Ann"
            Run(frm, "butok_Click")
            Assert.Contains(exam, ExamNames())
            Assert.NotNull(OpenForm(Of Frmauthor)())
            CloseAll()

            Dim list As New frmeditdeleteexamdet
            list.Show()
            SelectExam(list, exam)
            Run(list, "butedit_Click")
            Dim edit As frmeditexaminfo = OpenForm(Of frmeditexaminfo)()
            Ctl(Of TextBox)(edit, "txtexamname").Text = exam & "R"
            Run(edit, "butok_Click")
            Assert.Contains(exam & "R", ExamNames())
            Assert.DoesNotContain(exam, ExamNames())
            CloseAll()

            list = New frmeditdeleteexamdet
            list.Show()
            SelectExam(list, exam & "R")
            Run(list, "butdelete_Click")
            Assert.DoesNotContain(exam & "R", ExamNames())
        End Using
    End Sub

    ''' <summary>The exam's number as the server holds it (op 2: names#..#*authors#..#*numbers#..#).</summary>
    Private Function StoredNumber(type As String, exam As String) As String
        Dim parts() As String = Post("AuthorCreatedb.php", "&op=2&candidateid=1&examtype=" & type).Split("*"c)
        Return parts(2).Split("#"c)(Array.IndexOf(parts(0).Split("#"c), exam))
    End Function

    <Fact>
    Public Sub Exam_typed_with_spaces_around_its_name_is_kept_under_the_stored_name_and_its_number_keeps_a_plus()
        Using mb As New MsgBoxes
            For Each type As String In {"Online", "PPE"}
                LoginAdmin()
                Dim exam As String = "Sp" & Now.ToString("HHmmssfff")
                Dim frm As New frmexaminfo("a")
                frm.Show()
                Ctl(Of RadioButton)(frm, If(type = "PPE", "rdooffline", "rdoonline")).Checked = True
                Ctl(Of TextBox)(frm, "txtexamname").Text = " " & exam & " "
                Ctl(Of TextBox)(frm, "txtexamnumber").Text = "N+1"
                Ctl(Of TextBox)(frm, "txtauthorname").Text = "Ann"
                Run(frm, "butok_Click")
                Assert.Equal(exam, gfoldername)
                Assert.Equal("N+1", StoredNumber(type, exam))
                CloseAll()
                Dim edit As New frmeditexaminfo(exam, "Ann", "N+1", type)
                edit.Show()
                Ctl(Of TextBox)(edit, "txtexamnumber").Text = "N+2"
                Run(edit, "butok_Click")
                Assert.Equal("N+2", StoredNumber(type, exam))
                CloseAll()
            Next
        End Using
    End Sub

    ''' <summary>The category and subcategory scores the server holds (op 41: x#max#pass#must; op 28 for a subcategory).</summary>
    Private Function Scores(op As String, fields As String) As String
        Return functo_posttoserver("AuthorExamOperations.php", "&op=" & op & "&candidateid=1&as=1&examname=" & gfoldername & fields)
    End Function

    <Fact>
    Public Sub Categories_keep_their_max_pass_and_must_pass_and_the_exam_max_caps_them()
        Using mb As New MsgBoxes
            MakeExam("Cat", "Online")
            Dim frm As New frmcategory
            frm.Show()
            Ctl(Of TextBox)(frm, "txtCatName").Text = "Algebra"
            Ctl(Of TextBox)(frm, "txtcatmaxscore").Text = "40"
            Ctl(Of TextBox)(frm, "txtcatpassscore").Text = "30"
            Ctl(Of CheckBox)(frm, "chkcatmustpass").Checked = True
            Run(frm, "butadd_Click")
            Assert.EndsWith("#40#30#1", Scores("41", "&categoryname=Algebra"))
            ' General 50 + Algebra 40 + 20 is above the exam's max score of 100 (AdminConfig.xml): refused.
            Ctl(Of TextBox)(frm, "txtCatName").Text = "Geometry"
            Ctl(Of TextBox)(frm, "txtcatmaxscore").Text = "20"
            Ctl(Of TextBox)(frm, "txtcatpassscore").Text = "10"
            Run(frm, "butadd_Click")
            Assert.DoesNotContain("Geometry", functoret_categories("AuthorExamOperations.php"))
            Ctl(Of TextBox)(frm, "txtcatmaxscore").Text = "10"
            Ctl(Of TextBox)(frm, "txtcatpassscore").Text = "5"
            Run(frm, "butadd_Click")
            Assert.Contains("Geometry", functoret_categories("AuthorExamOperations.php"))
        End Using
    End Sub

    ''' <summary>An exam package (.auth) that holds no database: the check says the connection failed, answers that the
    ''' package has no password, and leaves the package under its own name.</summary>
    <Fact>
    Public Sub Exam_package_without_a_database_is_reported_and_keeps_its_name()
        Using mb As New MsgBoxes
            Dim auth As String = IO.Path.Combine(IO.Path.GetTempPath(), "Pkg" & Now.ToString("HHmmssfff") & ".auth")
            Using zip As IO.Compression.ZipArchive = IO.Compression.ZipFile.Open(auth, IO.Compression.ZipArchiveMode.Create)
                zip.CreateEntry("Questions.csv")
            End Using
            Dim email As String = gstremailid
            gstremailid = "" : exportpass = ""      ' as the import clears them before the check
            Dim haspass As Boolean = CBool(Run(New frmaddexam, "check_passfileexists", auth))
            gstremailid = email
            Assert.False(haspass)
            Assert.True(IO.File.Exists(auth))
            IO.File.Delete(auth)
            Assert.Contains(mb.Shown, Function(t) t.Contains("Connection failed"))
        End Using
    End Sub
End Class
