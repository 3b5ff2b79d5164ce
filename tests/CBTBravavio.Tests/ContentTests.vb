Imports System.IO
Imports CBT_Bravavio
Imports Xunit

''' <summary>Jobs of the content engine through its own forms, on the seed lesson.</summary>
<Collection("ui")>
Public Class ContentTests
    Implements IDisposable

    ''' <summary>The lessons a test made leave the data folder with it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        If Modcon.con IsNot Nothing Then Modcon.con.Close()
        For Each strap In Seed.Made
            If Directory.Exists(strap) Then Directory.Delete(strap, True)
        Next
        Seed.Made.Clear()
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    Private Shared Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Opening_a_lesson_goes_to_the_password_gate_only_when_the_lesson_has_a_password()
        Dim strap As String = Seed.Make("TGate_Tester_01-01-24")
        File.WriteAllText(Path.Combine(strap, "notespass.enc"), Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("pw1")) & vbCrLf)
        Seed.Invoke(New frmmain, "check_passfileexists")
        Assert.NotNull(OpenForm(Of ContentPassForm)())
        Assert.Null(OpenForm(Of frmuserlogin)())
        CloseAll()
        File.Delete(Path.Combine(strap, "notespass.enc"))
        Seed.Invoke(New frmmain, "check_passfileexists")
        Assert.NotNull(OpenForm(Of frmuserlogin)())
        Assert.Null(OpenForm(Of ContentPassForm)())
        CloseAll()
    End Sub

    <Fact>
    Public Sub Password_gate_lets_only_the_lesson_password_through()
        Seed.Make("TPass_Tester_01-01-24")
        Dim f As New ContentPassForm("pw1")
        f.Show()
        Dialogs.Watch()
        f.txtpassword.Text = "pw2"
        f.butenter.PerformClick()
        Assert.Contains("Wrong password", String.Join("|", Dialogs.Texts))
        Assert.False(f.IsDisposed)
        f.txtpassword.Text = "pw1"
        f.butenter.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.NotNull(OpenForm(Of frmuserlogin)())
        CloseAll()
    End Sub

    <Fact>
    Public Sub Candidate_login_checks_the_password_and_opens_the_lesson_as_that_candidate()
        Seed.Make("TLogin_Tester_01-01-24")
        Dim l As New frmuserlogin
        l.Show()
        Dialogs.Watch()
        Assert.True(l.txtpassword.Visible)
        l.txtusername.Text = "ann" : l.txtpassword.Text = "wrong"
        l.butenter.PerformClick()
        Assert.Contains("check your login details", String.Join("|", Dialogs.Texts))
        Assert.Null(OpenForm(Of frmcontent)())
        l.txtpassword.Text = "secret"
        l.butenter.PerformClick()
        Assert.Equal("ann@example.org", Modcon.gstrsuser)
        Assert.Equal("ann@example.org", Modcon.gstremailid)
        Assert.NotNull(OpenForm(Of frmcontent)())
        CloseAll()
    End Sub

    <Fact>
    Public Sub A_lesson_without_candidates_opens_as_default_user_only_when_the_author_allows_it()
        Seed.Make("TDefault_Tester_01-01-24", blncand:=False, blndefuser:=True)
        Dim l As New frmuserlogin
        l.Show()
        Assert.Equal("default_user", l.txtusername.Text)
        Assert.False(l.txtpassword.Visible)
        l.butenter.PerformClick()
        Assert.Equal("default_user", Modcon.gstrsuser)
        CloseAll()
        Seed.Make("TNoLogin_Tester_01-01-24", blncand:=False, blndefuser:=False)
        Dialogs.Watch()
        l = New frmuserlogin
        l.Show()
        Assert.False(l.butenter.Enabled)
        Assert.Contains("Login details not found", String.Join("|", Dialogs.Texts))
        CloseAll()
    End Sub

    <Fact>
    Public Sub Forgot_password_gives_the_password_of_the_email_id()
        Seed.Make("TForgot_Tester_01-01-24")
        ' The candidates of a lesson are its admin's candidates on the server, which mails the password.
        Seed.Post("desktop_login_standard.php", "op=4&uemail=cbt-forgot@example.org&pwd=adm123&fname=Cy&lname=Admin")
        Dim stradminid As String = Seed.Post("AuthorCreatedb.php", "op=5&uemail=cbt-forgot@example.org")
        Seed.Post("AuthorCandOperations.php", "op=1&candidateid=" & stradminid & "&candname=Ann Lee&candemailid=ann@example.org&candpasswd=secret&userid=ann")
        Seed.Exec("update Cand_Details set adminid=?", CInt(stradminid))
        Dim stroutbox As String = Path.Combine(Seed.SuiteRoot, "stubs/server/data/outbox.txt")
        Dim strsent As String = File.ReadAllText(stroutbox)
        Dim f As New frmforgotpass
        f.Show()
        Dialogs.Watch()
        f.txtemailid.Text = "ann@example.org"
        f.butenter.PerformClick()
        Assert.Contains("Password has been send to your email id", String.Join("|", Dialogs.Texts))
        Assert.DoesNotContain("secret", String.Join("|", Dialogs.Texts))
        Assert.Contains("To: ann@example.org", File.ReadAllText(stroutbox).Substring(strsent.Length))
        CloseAll()
    End Sub

    <Fact>
    Public Sub Outline_numbers_the_levels_and_locks_what_is_past_the_demo_limit()
        Dim f As frmcontent = Seed.Content("TOutline_Tester_01-01-24")
        Dim roots = f.tvwnotes.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
        Assert.Equal({"I. Basics", "II. Media", "III. Documents", "IV. Extras"}, roots)
        Assert.Equal("disablenode", f.tvwnotes.Nodes(3).Tag)
        Dim basics = f.tvwnotes.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
        Assert.Equal({"i) Welcome text", "ii) Rich notes", "iii) Picture", "iv) Fourth note", "A. Numbers"}, basics)
        Assert.Equal("disablenode", f.tvwnotes.Nodes(0).Nodes(3).Tag)
        Assert.Equal("1. Integers", f.tvwnotes.Nodes(0).Nodes(4).Nodes(1).Text)
        CloseAll()
    End Sub

    <Fact>
    Public Sub Sub_test_shows_only_its_selected_notes_each_under_its_own_section()
        Seed.Make("TSub_Tester_01-01-24", "Algebra#Part1")
        Seed.Exec("update Tbl_Notes set selected=True where notes_title in ('Welcome text','Clip')")
        Modcon.gstrsuser = "ann@example.org" : Modcon.gstremailid = Modcon.gstrsuser
        Dim f As New frmcontent
        f.Show()
        Assert.NotNull(Seed.Find(f.tvwnotes.Nodes(0).Nodes, "i) Welcome text"))
        Assert.Null(Seed.Find(f.tvwnotes.Nodes, "ii) Rich notes"))
        ' Each section holds its own selected notes only: Documents, after Media, holds none.
        Dim media = f.tvwnotes.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
        Assert.Equal({"i) Clip"}, media)
        Assert.Equal(0, f.tvwnotes.Nodes(2).Nodes.Count)
        CloseAll()
    End Sub

    <Fact>
    Public Sub The_demo_lesson_has_no_demo_limit()
        Dim f As frmcontent = Seed.Content("Demo_Ellerix_27-09-21")
        Assert.Equal(4, f.tvwnotes.Nodes.Count)
        Assert.NotEqual("disablenode", CStr(f.tvwnotes.Nodes(3).Tag))
        CloseAll()
    End Sub

    <Fact>
    Public Sub Each_kind_of_note_opens_in_its_viewer_and_locked_notes_are_refused()
        Dim f As frmcontent = Seed.Content("TNotes_Tester_01-01-24")
        Seed.Click(f, "I. Basics")
        Seed.Click(f, "i) Welcome text")
        Assert.True(f.rtbcontent.Visible)
        Assert.Contains("Welcome to the lesson.", f.rtbcontent.Text)
        Seed.Click(f, "ii) Rich notes")
        Assert.Equal("This is bold text.", f.rtbcontent.Text.Trim())
        Seed.Click(f, "iii) Picture")
        Assert.True(f.piccontent.Visible)
        Assert.Equal(40, f.piccontent.Image.Width)
        Seed.Click(f, "i) Counting")
        Assert.True(f.pdfvwcontent.Visible)
        Seed.Click(f, "i) Clip")
        Assert.True(f.AxWindowsMediaPlayer1.Visible)
        Assert.EndsWith("clip.mp4", f.AxWindowsMediaPlayer1.URL)
        Seed.Click(f, "ii) Web page")
        Assert.True(f.webcontent.Visible)
        Dialogs.Watch()
        Seed.Click(f, "iv) Fourth note")
        Assert.Contains("Not available in demo version", String.Join("|", Dialogs.Texts))
        CloseAll()
    End Sub

    <Fact>
    Public Sub A_word_note_opens_in_the_desktop_program_through_xdg_open()
        ' An xdg-open first on the PATH that writes down what it is given.
        Dim strbin As String = Path.Combine(Path.GetTempPath(), "cbt-xdg")
        Directory.CreateDirectory(strbin)
        File.WriteAllText(Path.Combine(strbin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" > " & strbin & "/opened" & vbLf)
        Process.Start("chmod", "+x " & strbin & "/xdg-open").WaitForExit()
        File.Delete(Path.Combine(strbin, "opened"))
        Dim strpath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", strbin & ":" & strpath)
        Try
            Dim strap As String = Seed.Make("TWord_Tester_01-01-24")
            Seed.Exec("insert into Tbl_Notes values(?,?,?,?,?,?,?,False,False,False)", 10, "Word doc", "word.docx", "DOCX", "3", "NA", "NA")
            File.WriteAllText(Path.Combine(strap, "word.docx"), "")
            Modcon.gstrsuser = "ann@example.org" : Modcon.gstremailid = Modcon.gstrsuser
            Dim f As New frmcontent
            f.Show()
            Dialogs.Watch()
            Seed.Click(f, "III. Documents")
            Seed.Click(f, "i) Word doc")
            For i = 1 To 50
                If File.Exists(Path.Combine(strbin, "opened")) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("", String.Join("|", Dialogs.Texts))
            Assert.Equal(Path.Combine(strap, "word.docx"), File.ReadAllText(Path.Combine(strbin, "opened")).Trim())
        Finally
            Environment.SetEnvironmentVariable("PATH", strpath)
        End Try
        CloseAll()
    End Sub

    <Fact>
    Public Sub Opening_the_next_note_marks_the_previous_one_read()
        Dim f As frmcontent = Seed.Content("TRead_Tester_01-01-24")
        Seed.Click(f, "i) Welcome text")
        Assert.False(Seed.Note("Welcome text", "viewed"))
        Seed.Click(f, "ii) Rich notes")
        Assert.True(Seed.Note("Welcome text", "viewed"))
        Assert.False(Seed.Note("Rich notes", "viewed"))
        ' A right click (the context menu) marks the note shown before it, not the one clicked.
        Seed.Click(f, "iii) Picture", MouseButtons.Right)
        Assert.True(Seed.Note("Rich notes", "viewed"))
        Assert.False(Seed.Note("Picture", "viewed"))
        CloseAll()
    End Sub

    <Fact>
    Public Sub A_section_whose_level_ids_are_null_keeps_its_notes_read_bookmarks_and_resets()
        Dim f As frmcontent = Seed.Content("TNullIds_Tester_01-01-24")
        Seed.Exec("update Tbl_Notes_Category set l1id=Null,l2id=Null where notes_type='L1'")
        Seed.Click(f, "i) Welcome text")
        Seed.Click(f, "ii) Rich notes")
        Assert.True(Seed.Note("Welcome text", "viewed"))
        Seed.Click(f, "i) Welcome text", MouseButtons.Right)
        f.mnubookmarklab.PerformClick()
        Assert.True(Seed.Note("Welcome text", "bookmarked"))
        Seed.Click(f, "i) Welcome text", MouseButtons.Right)
        f.mnuresetlabs.PerformClick()
        Assert.False(Seed.Note("Welcome text", "viewed"))
        CloseAll()
    End Sub

    <Fact>
    Public Sub Bookmarks_and_resets_for_a_note_a_section_and_the_lesson()
        Dim f As frmcontent = Seed.Content("TMarks_Tester_01-01-24")
        Seed.Click(f, "i) Welcome text")
        Seed.Click(f, "ii) Rich notes")
        Seed.Click(f, "i) Welcome text", MouseButtons.Right)
        f.mnubookmarklab.PerformClick()
        Assert.True(Seed.Note("Welcome text", "bookmarked"))
        Assert.True(Find(f, "i) Welcome text").NodeFont.Bold)
        Seed.Click(f, "i) Welcome text", MouseButtons.Right)
        f.mnuresetlabs.PerformClick()
        Assert.False(Seed.Note("Welcome text", "viewed"))
        Dialogs.Watch(DialogResult.Yes)
        Seed.Click(f, "i) Welcome text", MouseButtons.Right)
        f.mnubookmarklab.PerformClick()
        Assert.False(Seed.Note("Welcome text", "bookmarked"))
        Seed.Click(f, "II. Media", MouseButtons.Right)
        f.mnubookmarklab.PerformClick()
        Assert.True(Seed.Note("Clip", "bookmarked") And Seed.Note("Web page", "bookmarked"))
        Assert.False(Seed.Note("Picture", "bookmarked"))
        ' File › View bookmarked notes only opens the sections that hold bookmarks.
        f.mnuviewbookmerkednotes.PerformClick()
        Assert.True(f.tvwnotes.Nodes(1).IsExpanded)
        Assert.False(f.tvwnotes.Nodes(0).IsExpanded)
        f.mnuclearallbookmarks.PerformClick()
        Assert.Equal(0, CInt(Seed.Scalar("select count(*) from Tbl_Notes where bookmarked=True")))
        f.mnuresetallnotes.PerformClick()
        Assert.Equal(0, CInt(Seed.Scalar("select count(*) from Tbl_Notes where viewed=True")))
        CloseAll()
    End Sub

    <Fact>
    Public Sub Bookmarked_view_opens_a_level_three_section_after_a_bookmarked_note()
        Dim f As frmcontent = Seed.Content("TMarkDeep_Tester_01-01-24")
        Seed.Exec("update Tbl_Notes set bookmarked=True where notes_title in ('Counting','Integer facts')")
        f.mnuviewbookmerkednotes.PerformClick()
        Assert.True(Find(f, "1. Integers").IsExpanded)
        CloseAll()
    End Sub

    <Fact>
    Public Sub Bookmarked_view_opens_the_section_of_a_lone_level_three_bookmark()
        Dim f As frmcontent = Seed.Content("TMarkLone_Tester_01-01-24")
        Seed.Exec("update Tbl_Notes set bookmarked=True where notes_title='Integer facts'")
        f.mnuviewbookmerkednotes.PerformClick()
        Assert.True(f.tvwnotes.Nodes(0).IsExpanded)
        CloseAll()
    End Sub

    Private Shared Function Find(ByVal f As frmcontent, ByVal strtext As String) As TreeNode
        Return Seed.Find(f.tvwnotes.Nodes, strtext)
    End Function

    <Fact>
    Public Sub Progress_saved_on_the_server_at_exit_comes_back_at_the_next_start()
        Dim f As frmcontent = Seed.Content("TSync_Tester_01-01-24")
        Seed.Exec("update Tbl_Notes set viewed=False,bookmarked=False")
        Seed.Click(f, "i) Welcome text")
        Seed.Click(f, "ii) Rich notes")
        Seed.Exec("update Tbl_Notes set bookmarked=True where notes_title='Picture'")
        Seed.Invoke(f, "procto_savebookmarkedlabs")
        Dim strxml As String = New Net.WebClient().DownloadString(Modcon.gserverurl & "/User7_NotesFiles/status/annexampleorg_TSync_Notes.xml")
        Assert.Contains("<notes_title>Welcome text</notes_title>", strxml)
        Assert.False(File.Exists(Path.Combine(CStr(Modcon.App_path()), "user_bookmark", "annexampleorg_TSync_Notes.xml")))
        CloseAll()
        Seed.Exec("update Tbl_Notes set viewed=False,bookmarked=False")
        f = New frmcontent
        f.Show()
        Assert.True(Seed.Note("Welcome text", "viewed"))
        Assert.True(Seed.Note("Picture", "bookmarked"))
        Assert.False(Seed.Note("Rich notes", "viewed"))
        CloseAll()
    End Sub

    <Fact>
    Public Sub Full_screen_and_back_with_the_icon_or_escape()
        Dim f As frmcontent = Seed.Content("TFull_Tester_01-01-24")
        Dim sngbanner As Single = f.TableLayoutPanel1.RowStyles(0).Height
        Seed.Invoke(f, "picfullscreen_Click", f.picfullscreen, EventArgs.Empty)
        Assert.Equal(0, f.TableLayoutPanel1.RowStyles(0).Height)
        Seed.Invoke(f, "picfullscreen_Click", f.picfullscreen, EventArgs.Empty)
        Assert.Equal(sngbanner, f.TableLayoutPanel1.RowStyles(0).Height)
        Seed.Invoke(f, "picfullscreen_Click", f.picfullscreen, EventArgs.Empty)
        ' Escape reaches the form while the tree has the focus.
        Assert.True(f.KeyPreview)
        Seed.Invoke(f, "frmcontent_KeyDown", f, New KeyEventArgs(Keys.Escape))
        Assert.Equal(sngbanner, f.TableLayoutPanel1.RowStyles(0).Height)
        CloseAll()
    End Sub

    <Fact>
    Public Sub A_custom_banner_next_to_the_program_replaces_the_default_one()
        Dim strbanner As String = Path.Combine(Path.GetDirectoryName(GetType(frmcontent).Assembly.Location), "custombanner.png")
        Using bmp As New Bitmap(120, 10)
            bmp.Save(strbanner, Imaging.ImageFormat.Png)
        End Using
        Try
            Dim f As frmcontent = Seed.Content("TBanner_Tester_01-01-24")
            Assert.Equal(120, f.piclogo.Image.Width)
            Assert.Equal(PictureBoxSizeMode.StretchImage, f.piclogo.SizeMode)
        Finally
            CloseAll()
            File.Delete(strbanner)
        End Try
    End Sub
End Class
