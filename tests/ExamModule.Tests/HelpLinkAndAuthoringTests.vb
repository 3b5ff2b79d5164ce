Imports System.IO
Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>Help links, PDF editor Previous, exam configuration's return, .csv import media.</summary>
<Collection("ui")>
Public Class HelpLinkAndAuthoringTests

    <Fact>
    Public Sub Help_links_are_handed_to_xdg_open()
        ' An xdg-open first in PATH that notes each URL it is given.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "xdg" & Now.Ticks)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & dir & "/urls" & vbLf)
        Process.Start("chmod", "+x " & dir & "/xdg-open").WaitForExit()
        Dim oldpath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldpath)
        Try
            For Each frm As Form In {New frmuserlogin, New Frmauthor, New frmcategory, New frmexaminfo("a"), New frmeditdeleteexamdet, New frmeditdeletecandetails,
                                     New frmgroupdetails("a", ""), New frmexamgrouplink, New FRMEXPORTFILES, New frmeditdeletegroupdetails, New frmcandidatedetails("a", "")}
                Run(frm, "lblhelp_LinkClicked", Nothing, Nothing)
            Next
            Dim dash As New frmaddexam
            For Each item As String In {"mnucontents_Click", "mnuflowchart_Click", "LinkLabel1_LinkClicked", "mnucheckhistory_Click"}
                Run(dash, item, Nothing, Nothing)
            Next
            For i As Integer = 1 To 50
                If File.Exists(dir & "/urls") AndAlso File.ReadAllLines(dir & "/urls").Length = 15 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal(15, File.ReadAllLines(dir & "/urls").Count(Function(u) u.StartsWith("http")))
        Finally
            Environment.SetEnvironmentVariable("PATH", oldpath)
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub Pdf_previous_before_and_after_the_first_question_is_added()
        Using mb As New MsgBoxes
            MakeExam("Pdf", "Online")
            gstrqtype = "PDF" : gstrevent = "a"
            Dim f As New frmpdf
            f.Show()
            ' The program's endless "You are at the First Question" loop ends here as a failure.
            Dim guard As New Timer With {.Interval = 100}
            AddHandler guard.Tick, Sub()
                                       If mb.Shown.Count < 5 Then Exit Sub
                                       guard.Stop()
                                       Throw New Exception(mb.ToString())
                                   End Sub
            guard.Start()
            ' Previous with no PDF question saved yet tells the user once.
            Run(f, "butprevious_Click")
            Assert.Equal(1, mb.Shown.Count)
            Assert.True(f.butprevious.Enabled)
            Run(f, "butaddnew_Click")
            f.txtquestion.Text = "question1.pdf"
            Ctl(Of CheckBox)(f, "chkans2").Checked = True
            f.cbocategory.Text = "General"
            Run(f, "butsave_Click")
            Run(f, "butprevious_Click")
            guard.Stop()
            Assert.Equal("1", f.lblqid.Text)
            Assert.Equal("question1.pdf", f.txtquestion.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Exam_configuration_returns_to_the_authoring_screen_in_use()
        Using mb As New MsgBoxes
            MakeExam("Ret", "Online")
            Dim stale As New Frmauthor
            stale.Show()
            ' An editor hides this screen and, on its close, opens a new one.
            Ctl(Of RadioButton)(stale, "rdomcsa").Checked = True
            Run(stale, "butaddnew_Click")
            OpenForm(Of frmmcsa)().Close()
            Dim inuse As Frmauthor = OpenForm(Of Frmauthor)()
            Assert.NotSame(stale, inuse)
            Run(inuse, "butexamconf_Click")
            OpenForm(Of frmexamconf)().Close()
            Assert.True(inuse.Visible)
            Assert.False(stale.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Csv_import_takes_the_picture_beside_the_sheet()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "csvimport" & Now.Ticks)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "q.csv"), "QType,Question,Expln,ExhibitPath,Explnavpath,Qusavpath" & vbLf & "S,Two?,NA,picture.png,NA,NA" & vbLf)
        File.WriteAllText(Path.Combine(dir, "picture.png"), "picture")
        Dim dest As String = Path.Combine(App_path(), "import_questions")
        Directory.CreateDirectory(dest)
        File.Delete(Path.Combine(dest, "picture.png"))
        Run(New Frmauthor, "copyfilesfromfoldertoanotherfolder", Path.Combine(dir, "q.csv"))
        Assert.True(File.Exists(Path.Combine(dest, "picture.png")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub Picture_folder_is_zipped_where_the_fixed_sample_folder_is_missing()
        Dim pictures As String = Path.Combine(App_path(), "imagefiles")
        Directory.CreateDirectory(pictures)
        File.WriteAllText(Path.Combine(pictures, "picture.png"), "picture")
        For Each frm As Form In {New Frmauthor, New frmaddexam}
            File.Delete(pictures & ".zip")
            Run(frm, If(TypeOf frm Is Frmauthor, "proctozipfilesandfolders1", "tempcode"))
            Using archive = IO.Compression.ZipFile.OpenRead(pictures & ".zip")
                Assert.Contains(archive.Entries, Function(en) en.Name = "picture.png")
            End Using
        Next
        File.Delete(pictures & ".zip")
        Directory.Delete(pictures, True)
    End Sub
End Class
