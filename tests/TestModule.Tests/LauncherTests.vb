Imports System.IO
Imports TestModule
Imports Xunit

''' <summary>Jobs of the launcher through its own forms, in the data folder the engines read.</summary>
<Collection("ui")>
Public Class LauncherTests

    <Fact>
    Public Sub Start_makes_the_lists_database_then_the_trial_opens_the_launcher()
        File.Delete(Path.Combine(Seed.PD, "ExamDetails.mdb"))
        Dim s As New frmStartup
        s.Show()
        Application.DoEvents()
        Assert.True(File.Exists(Path.Combine(Seed.PD, "ExamDetails.mdb")))
        Assert.False(frmStartup.ProductActive)
        Dim r As Reg = Application.OpenForms.OfType(Of Reg)().Single()
        Assert.True(r.Visible)
        Assert.True(r.rdoDemo.Checked)
        Seed.Engines()
        Dialogs.Watch()
        r.cmdNext.PerformClick()
        Assert.Contains("Trial version", Dialogs.All())
        Assert.NotNull(Application.OpenForms.OfType(Of frmTestModule)().SingleOrDefault())
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Activation_refuses_a_key_and_a_pass_file()
        frmStartup.CreateDataFolder()
        Dim r As New Reg
        r.Show()
        Dialogs.Watch()
        r.rdoFull.Checked = True
        Assert.Contains("Enter the Actvation Key", Dialogs.All())
        ' The machine id: product code, volume serial of the program's drive, board serial.
        Assert.Matches("^-?[0-9]+AAAA$", r.txtProduct.Text)
        r.TextBox1.Text = "ABCDEFGH" : r.TextBox2.Text = "IJKLMNOP" : r.TextBox3.Text = "QRSTUVWX" : r.TextBox4.Text = "YZ012345"
        r.cmdNext.PerformClick()
        Assert.Contains("Please check the activation key", Dialogs.All())
        Assert.False(File.Exists(Path.Combine(Seed.PD, "user", "PassFile.enc")))
        Assert.False(frmTestModule.GetPassFileInfo())
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Lesson_imported_from_a_package_is_listed_viewed_in_the_content_engine_and_removed()
        Dim strauth As String = Seed.Package("notes.enc", "TMLesson_Tester_01-01-24", "1.2")
        Dim f As frmTestModule = Seed.Launcher()
        Dialogs.Watch(DialogResult.OK, strauth)
        f.cmdAddLessonLocal.PerformClick()
        Assert.Contains("Lesson added successfully", Dialogs.All())
        Dim strfolder As String = Path.Combine(Seed.PD, "TMLesson_Tester_01-01-24")
        Assert.True(File.Exists(Path.Combine(strfolder, "readme.txt")))
        ' Installed again where the installed lesson lost its notes file: the import says it failed.
        File.Delete(Path.Combine(strfolder, "notes.enc"))
        Dialogs.Watch(DialogResult.OK, strauth)
        f.cmdAddLessonLocal.PerformClick()
        Assert.StartsWith("Add lesson failed", Dialogs.All())
        Assert.False(Directory.Exists(Path.Combine(Seed.PD, "Temp")))
        Dim row As Integer = f.dynamicTableLesson.Controls.OfType(Of Label)().First(Function(l) l.Text = "TMLesson").Name.Split("."c)(1)
        Dim strcmd As String = Seed.Started("CBTBravavio.exe", Sub() Seed.RowButton(f.dynamicTableLesson, "In." & row).PerformClick())
        Assert.EndsWith("CBTBravavio.exe TMLesson_Tester_01-01-24", strcmd)
        Dialogs.Watch(DialogResult.OK)
        Seed.RowButton(f.dynamicTableLesson, "Del." & row).PerformClick()
        Assert.False(Directory.Exists(strfolder))
        Assert.DoesNotContain(f.dynamicTableLesson.Controls.OfType(Of Label)(), Function(l) l.Text = "TMLesson")
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Remove_from_the_menu_with_no_lesson_or_test_listed_says_so()
        Dim f As frmTestModule = Seed.Launcher()
        ' No row stands at the selection, as in an empty list (other test projects may list theirs meanwhile).
        f.radioSelectLesson = 9999
        f.radioSelectExam = 9999
        Dialogs.Watch(DialogResult.OK)
        f.RemoveLessonToolStripMenuItem.PerformClick()
        f.RemoveTestModuleToolStripMenuItem.PerformClick()
        Assert.Equal("No lesson is selected.|No test module is selected.", Dialogs.All())
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Test_module_is_taken_and_its_tools_start_the_exam_engine_with_their_keyword()
        Dim strauth As String = Seed.Package("exam.enc", "TMExam_Tester_01-01-24", "2")
        Dim f As frmTestModule = Seed.Launcher()
        f.TabControl1.SelectTab(1)
        Dialogs.Watch(DialogResult.OK, strauth)
        f.cmdImportTest.PerformClick()
        Assert.Contains("Test module added successfully", Dialogs.All())
        Dim strfolder As String = Path.Combine(Seed.PD, "TMExam_Tester_01-01-24")
        Assert.True(Directory.Exists(Path.Combine(strfolder, "results")))
        ' A newer package replaces the installed one, also where its Reports folder is gone.
        strauth = Seed.Package("exam.enc", "TMExam_Tester_01-01-24", "3")
        Directory.CreateDirectory(Path.Combine(strfolder, "results"))
        File.WriteAllText(Path.Combine(strfolder, "exam.enc"), "TMExam_Tester_01-01-24_v2")
        Dialogs.Watch(DialogResult.OK, strauth)
        f.cmdImportTest.PerformClick()
        Assert.Equal("TMExam_Tester_01-01-24_v3", File.ReadAllText(Path.Combine(strfolder, "exam.enc")))
        Dim row As Integer = f.radioSelectExam
        Assert.Equal("In." & row, f.dynamicTable.Controls.OfType(Of Button)().Single(Function(b) b.BackColor = Color.Orange).Name)
        Assert.EndsWith("ExamSimulator-Demo.exe TMExam_Tester_01-01-24",
                        Seed.Started("ExamSimulator-Demo.exe", Sub() Seed.RowButton(f.dynamicTable, "In." & row).PerformClick()))
        For Each job In {(f.OptionsToolStripMenuItem1, "examconf"), (f.PropertiesToolStripMenuItem, "examprop"),
                         (f.StaToolStripMenuItem, "results"), (f.SyncResultsWithServerToolStripMenuItem, "sync")}
            Assert.EndsWith("ExamSimulator-Demo.exe TMExam_Tester_01-01-24 " & job.Item2,
                            Seed.Started("ExamSimulator-Demo.exe", Sub() job.Item1.PerformClick()))
        Next
        Dialogs.Watch(DialogResult.OK)
        Seed.RowButton(f.dynamicTable, "Del." & row).PerformClick()
        Assert.False(Directory.Exists(strfolder))
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Exam_list_keeps_whole_records_beside_a_malformed_package_and_one_layout_on_reload()
        Dim strbad As String = Path.Combine(Seed.PD, "TMBad")
        Directory.CreateDirectory(strbad)
        File.WriteAllText(Path.Combine(strbad, "exam.enc"), "TMBad_v1")
        Try
            Dim f As frmTestModule = Seed.Launcher()
            Seed.Invoke(f, "RemoveControls")
            Seed.Invoke(f, "LoadFormControls")
            Dim lines As String() = File.ReadAllLines(Path.Combine(Seed.PD, "DataFile.txt"))
            Assert.Equal(lines.Count(Function(l) l.StartsWith("Path#")), lines.Count(Function(l) l.StartsWith("Version#")))
            Assert.Equal(7, f.dynamicTable.ColumnStyles.Count)
        Finally
            Directory.Delete(strbad, True)
            Seed.CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub Paper_is_started_in_the_paper_engine_replaced_with_its_results_and_removed_from_the_menu()
        Dim strauth As String = Seed.Package("ppe.enc", "TMPaper_Tester_01-01-24", "1")
        Dim f As frmTestModule = Seed.Launcher()
        f.TabControl1.SelectTab(3)
        Dialogs.Watch(DialogResult.OK, strauth)
        f.cmdPPELocal.PerformClick()
        Dim strfolder As String = Path.Combine(Seed.PD, "TMPaper_Tester_01-01-24")
        Assert.True(Directory.Exists(Path.Combine(strfolder, "Reports")))
        Dim row As Integer = f.radioSelectExamppe
        Assert.EndsWith("IxlaNo-Demo.exe TMPaper_Tester_01-01-24",
                        Seed.Started("IxlaNo-Demo.exe", Sub() Seed.RowButton(f.dynamicTablePPE, "In." & row).PerformClick()))
        For Each job In {(f.ExamConfigurationToolStripMenuItem, "pconf"), (f.ExamDetailsToolStripMenuItem, "pprop"), (f.ViewPreviousResultsToolStripMenuItem, "presults")}
            Assert.EndsWith("IxlaNo-Demo.exe TMPaper_Tester_01-01-24 " & job.Item2,
                            Seed.Started("IxlaNo-Demo.exe", Sub() job.Item1.PerformClick()))
        Next
        ' A newer package replaces the installed one even when it holds results.
        File.WriteAllText(Path.Combine(strfolder, "results", "ann.xml"), "<r/>")
        strauth = Seed.Package("ppe.enc", "TMPaper_Tester_01-01-24", "2")
        Directory.CreateDirectory(Path.Combine(strfolder, "results"))
        File.WriteAllText(Path.Combine(strfolder, "results", "ann.xml"), "<r/>")
        File.WriteAllText(Path.Combine(strfolder, "ppe.enc"), "TMPaper_Tester_01-01-24_v1")
        Directory.CreateDirectory(Path.Combine(strfolder, "Reports"))
        Dialogs.Watch(DialogResult.OK, strauth)
        f.cmdPPELocal.PerformClick()
        Assert.Equal("TMPaper_Tester_01-01-24_v2", File.ReadAllText(Path.Combine(strfolder, "ppe.enc")))
        Assert.False(File.Exists(Path.Combine(strfolder, "results", "ann.xml")))
        ' File › Paper Pen Test › Remove Paper removes the selected paper, also where its Reports folder is gone.
        Directory.Delete(Path.Combine(strfolder, "Reports"), True)
        Dialogs.Watch(DialogResult.OK)
        f.RemovePaperToolStripMenuItem.PerformClick()
        Assert.Contains("removed successfully", Dialogs.All())
        Assert.False(Directory.Exists(strfolder))
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Packages_imported_by_url_land_where_the_lists_and_the_engines_look()
        frmStartup.CreateDataFolder()
        For Each kind In {("exam.enc", "TMUrlT_Tester_01-01-24"), ("notes.enc", "TMUrlL_Tester_01-01-24"), ("ppe.enc", "TMUrlP_Tester_01-01-24")}
            Dim strauth As String = Seed.Package(kind.Item1, kind.Item2, "1")
            Dim strname As String = Path.GetFileNameWithoutExtension(strauth) & ".v1.auth" ' a versioned name: its extension is the last part
            Using wc As New Net.WebClient With {.Credentials = New Net.NetworkCredential("laasdemo", "laasdemo-ftp")}
                wc.UploadFile("ftp://exam-files.example/Laasdemo/" & strname, strauth)
            End Using
            Dim strurl As String = "http://127.0.0.1/Laasdemo/" & strname
            Dialogs.Watch()
            Select Case kind.Item1
                Case "exam.enc"
                    Dim d As New frmDownloadTest : d.Show() : d.txtUrl.Text = strurl : d.cmdDownload.PerformClick()
                Case "notes.enc"
                    Dim d As New frmDownloadLesson : d.Show() : d.txtURLLesson.Text = strurl : d.cmdDownload.PerformClick()
                Case Else
                    Dim d As New frmDownloadPaper : d.Show() : d.txtURL.Text = strurl : d.cmdDownload.PerformClick()
            End Select
            Assert.Contains("File Download Complete", Dialogs.All())
            Assert.True(File.Exists(Path.Combine(Seed.PD, kind.Item2, kind.Item1)), kind.Item2)
            Seed.CloseAll()
        Next
        Dim f As frmTestModule = Seed.Launcher()
        Assert.Contains(f.dynamicTable.Controls.OfType(Of Label)(), Function(l) l.Text = "TMUrlT")
        Assert.Contains(f.dynamicTableLesson.Controls.OfType(Of Label)(), Function(l) l.Text = "TMUrlL")
        Assert.Contains(f.dynamicTablePPE.Controls.OfType(Of Label)(), Function(l) l.Text = "TMUrlP")
        Seed.CloseAll()
        For Each strfolder In {"TMUrlT_Tester_01-01-24", "TMUrlL_Tester_01-01-24", "TMUrlP_Tester_01-01-24"}
            Directory.Delete(Path.Combine(Seed.PD, strfolder), True)
        Next
        frmTestModule.addName = "" : frmTestModule.addNameLesson = "" : frmTestModule.addNameppe = ""
    End Sub

    <Fact>
    Public Sub Library_download_that_fails_after_a_good_one_stops_before_the_install()
        Dim strauth As String = Seed.Package("exam.enc", "TMLib_Tester_01-01-24", "1")
        Using wc As New Net.WebClient With {.Credentials = New Net.NetworkCredential("laasdemo", "laasdemo-ftp")}
            wc.UploadFile("ftp://exam-files.example/Laasdemo/TMLib.auth", strauth)
        End Using
        Dim f As New BrowseTestModules
        Dialogs.Watch()
        Seed.Invoke(f, "DownloadTest", "http://127.0.0.1/Laasdemo/TMLib.auth")
        Assert.Contains("Test module added successfully.", Dialogs.All())
        Assert.True(File.Exists(Path.Combine(Seed.PD, "TMLib_Tester_01-01-24", "exam.enc")))
        ' A second download that fails stops there: nothing is unpacked from the file it did not get.
        Dialogs.Watch()
        Seed.Invoke(f, "DownloadTest", "http://127.0.0.1/Laasdemo/TMLibMissing.auth")
        Assert.StartsWith("An error has occured during download", Dialogs.All())
        Assert.DoesNotContain("Error:", Dialogs.All())
        f.Dispose()
        Directory.Delete(Path.Combine(Seed.PD, "TMLib_Tester_01-01-24"), True)
    End Sub

    <Fact>
    Public Sub Author_login_starts_the_demo_author_module()
        Dim f As frmTestModule = Seed.Launcher()
        Dim strcmd As String = Seed.Started("ExamModuleDemo.exe", Sub() f.cmdLogin.PerformClick())
        Assert.EndsWith("ExamModuleDemo.exe", strcmd)
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Meeting_joins_the_address_typed_and_goes_full_screen_and_back()
        Dim f As frmTestModule = Seed.Launcher()
        f.TabControl1.SelectTab(2)
        f.txtURLMeet.Text = "https://meet.jit.si/SuiteTest"
        f.cmdJoinJitsi.PerformClick()
        Assert.Equal("https://meet.jit.si/SuiteTest", f.browser.Address)
        Assert.Same(f.Panel11, f.browser.Parent)
        Dialogs.Watch()
        Seed.Invoke(f, "cmdFullscreen_Click", f.cmdFullscreen, EventArgs.Empty)
        Assert.Same(f, f.Panel11.Parent)
        Assert.True(f.ContainsFocus)
        Seed.Invoke(f, "ProcessCmdKey", New Message(), Keys.Escape)
        Assert.NotSame(f, f.Panel11.Parent)
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub About_disclaimer_and_exit_of_the_trial()
        Dim f As frmTestModule = Seed.Launcher()
        Dialogs.Watch()
        f.AboutToolStripMenuItem.PerformClick()
        f.DisclaimerToolStripMenuItem.PerformClick()
        Assert.Equal("About|EULA", Dialogs.All())
        Dim d As New EULA
        d.Show()
        Assert.Contains("without warranty", d.txtEula.Text)
        f.cmdExit.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.True(Application.OpenForms.OfType(Of Reg)().Single().Visible)
        Seed.CloseAll()
    End Sub

    <Fact>
    Public Sub Update_check_finds_no_newer_version_without_an_error()
        Dim f As frmTestModule = Seed.Launcher()
        Dialogs.Watch()
        Assert.False(CBool(Seed.Invoke(f, "CheckExamEngineUpdates")))
        Assert.Equal("", Dialogs.All())
        Assert.Equal("Check For Updates", f.CheckForUpdatesToolStripMenuItem.Text)
        Seed.CloseAll()
    End Sub
    <Fact>
    Public Sub Custom_logo_is_resized_into_the_program_folder_and_reset()
        Dim f As frmTestModule = Seed.Launcher()
        Dim strpng As String = Path.Combine(Seed.Work, "logo.png")
        Using bmp As New Bitmap(300, 40)
            bmp.Save(strpng, Imaging.ImageFormat.Png)
        End Using
        Dim strbanner As String = Path.Combine(Path.GetDirectoryName(GetType(frmTestModule).Assembly.Location), "custombanner.png")
        Dialogs.Watch(DialogResult.OK, strpng)
        f.AddCustomLogoToolStripMenuItem.PerformClick()
        Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strbanner)))
            Assert.Equal(New Size(1242, 97), img.Size)
        End Using
        Assert.EndsWith("custombanner.png", f.picBanner.ImageLocation)
        f.ResetToDefaultLogoToolStripMenuItem.PerformClick()
        Assert.False(File.Exists(strbanner))
        Assert.EndsWith("banner.png", f.picBanner.ImageLocation)
        Seed.CloseAll()
    End Sub
End Class
