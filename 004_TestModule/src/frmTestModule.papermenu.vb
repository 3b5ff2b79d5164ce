' Handles the menu and button commands of the test module window: exiting, changing the banner
' logo, syncing and inspecting exam results, importing and removing papers and lessons, and an
' embedded Jitsi meeting browser. Exam commands turn the selected zero-based radio index into a
' SrNo, read that row's folder path from ExamDetails.mdb, and start the full or demo engine
' executable with the folder name and a mode word. The window stays hidden while ShellandWaitMenu
' runs. The meeting panel Panel11 can be lifted out of TableLayoutPanel8 into a borderless
' maximized window. The shared FullScreen flag records that state, and many menu handlers call
' BackToNormal first so they start from the normal layout.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.IO
Imports System.Security.AccessControl

Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Sub ExitToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' When fullver is True the whole application exits. Otherwise the Reg form is shown and
        ' only this window is disposed, so the process goes on running with Reg.
        If fullver = True Then
            Application.Exit()
        Else
            Dim r As Reg = New Reg
            r.Show()
            Me.Dispose()
        End If

    End Sub

    Private Sub LoginAsAuthorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoginAsAuthorToolStripMenuItem.Click
        ' Leaves full-screen mode before the author module takes over.
        BackToNormal()
        CallAuthModule()
    End Sub

    Private Sub ChangeLogoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeLogoToolStripMenuItem.Click
        MessageBox.Show("Logo dimensions are 1242 x 97. Selected image will be resized if it is of different dimensions.")
        Dim openFileDlg As New OpenFileDialog
        openFileDlg.Filter = GetImageFilter()
        openFileDlg.Title = "Select a Image File"
        If openFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' An OK result with an empty file name does nothing at all.
            If openFileDlg.FileName = "" Then
            Else
                ' Image.FromFile keeps the source file locked until the image is disposed. The
                ' chain of Bitmap copies below lets every earlier image be disposed before the
                ' save, so the written file no longer depends on the source. Choosing the current
                ' custombanner.png as the source therefore does not block overwriting it.
                Dim LoadedImage As Image = Image.FromFile(openFileDlg.FileName)
                ' Whatever ResizeImage returns for the fixed 1242 x 97 target is copied into a new
                ' Bitmap, which is the size the banner box expects.
                Dim ResizedImage As Image = New Bitmap(ResizeImage(LoadedImage, New Size(1242, 97)))
                Dim bmp1 As New Bitmap(ResizedImage)
                LoadedImage.Dispose()
                ResizedImage.Dispose()
                Dim bmp2 As New Bitmap(bmp1)

                bmp1.Dispose()

                Dim saveImage As Image = New Bitmap(bmp2)

                bmp2.Dispose()

                ' The custom banner lives in the application folder under a fixed name, and
                ' SetToToolStripMenuItem_Click deletes it from there.
                saveImage.Save(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png"))
                saveImage.Dispose()
                ' Setting ImageLocation makes the PictureBox load the saved file from disk rather
                ' than keep an in-memory image.
                picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png")
                picBanner.SizeMode = PictureBoxSizeMode.Normal
            End If
        Else
            ' Cancelling leaves the current banner as it is and only resets the size mode.
            MsgBox("Customize Logo operation cancelled.", vbInformation Or vbOKOnly, "Customize Logo")
            picBanner.SizeMode = PictureBoxSizeMode.Normal
        End If

    End Sub
    Private Sub SetToToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetToToolStripMenuItem.Click
        ' Reverts to the default banner.png. The custom file is deleted after the box no longer
        ' points at it.
        picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png")
        picBanner.SizeMode = PictureBoxSizeMode.Normal
        ' File.Delete raises no error when no custom banner exists, so a second reset also works.
        File.Delete(My.Application.Info.DirectoryPath & "\custombanner.png")
    End Sub

    Private Sub SyncResultsWithServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncResultsWithServerToolStripMenuItem.Click
        BackToNormal()
        ' radioSelectExam is zero-based and SrNo is one-based, so index 0 reads row SrNo 1.
        Dim examselected As Integer = radioSelectExam + 1

        Dim examPath As String = ""

        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        conn.Open()
        ' Reads the ExamInfo table (the test list), not ExamInfoPPE, which the paper commands use.
        Dim sql As String = "Select ExamPath From ExamInfo where SrNo =" & examselected
        Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        ' If several rows match, the last ExamPath wins. If none match, examPath stays empty.
        Do While reader.Read()
            examPath = reader(0)
        Loop
        conn.Close()
        ' A path containing the demo test folder name is refused before any engine starts.
        If examPath.Contains("Demo_Ellerix_06-04-21") Then
            MsgBox("You cannot sync results for Demo Test.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Sync Results with Server")
        Else
            Dim engineLoc As String = ""
            ' The exam name is the last path segment. For example, "C:\Exams\Chem101" splits into
            ' "C:", "Exams" and "Chem101", giving "Chem101". An empty path yields one empty
            ' element, so examName is "".
            Dim splitexamPath As String() = examPath.Split("\")
            Dim examName As String = splitexamPath(splitexamPath.Length - 1)

            ' GetPassFileInfo decides which executable runs: the full engine when it returns True,
            ' the demo engine otherwise.
            Dim gotPassword As Boolean = GetPassFileInfo()
            If gotPassword Then
                engineLoc = My.Application.Info.DirectoryPath & "\ExamSimulator.exe"
            Else
                engineLoc = My.Application.Info.DirectoryPath & "\ExamSimulator-Demo.exe"
            End If
            ' The window is hidden while ShellandWaitMenu runs the engine in "sync" mode, and is
            ' shown again once that call returns.
            Me.Hide()
            ShellandWaitMenu(engineLoc, examName, "sync")
            Me.Show()
        End If

    End Sub

    Private Sub StartJitsiMeetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartJitsiMeetToolStripMenuItem.Click
        BackToNormal()
        ' Tab index 2 holds the meeting page with txtURLMeet and Panel11.
        Me.TabControl1.SelectTab(2)
    End Sub

    Private Sub cmdJoinJitsi_Click(sender As Object, e As EventArgs) Handles cmdJoinJitsi.Click
        Dim meetingUrl As String = txtURLMeet.Text
        If meetingUrl = "" Then
            MsgBox("Please enter a meeting url.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Join Jitsi Meeting")
            Exit Sub
        End If
        ' Only text containing the public Jitsi Meet address is accepted. Because Contains is
        ' used, other characters may come before or after it.
        If meetingUrl.Contains("https://meet.jit.si/") Then
            Try
                ' These Chromium switches enable camera, microphone and screen capture.
                ' use-fake-ui-for-media-stream accepts the media permission prompts without asking
                ' the user.
                Dim settings As New CefSharp.WinForms.CefSettings
                settings.CefCommandLineArgs.Add("enable-media-stream", "1")
                settings.CefCommandLineArgs.Add("allow-running-insecure-content", "1")
                settings.CefCommandLineArgs.Add("use-fake-ui-for-media-stream", "1")
                settings.CefCommandLineArgs.Add("enable-speech-input", "1")
                settings.CefCommandLineArgs.Add("enable-usermedia-screen-capturing", "1")

                ' CefSharp allows Cef.Initialize only once per process. InitDone keeps that across
                ' joins, so later joins skip initialization and the settings built above take
                ' effect only on the first join.
                If InitDone = False Then
                    CefSharp.Cef.Initialize(settings)
                    InitDone = True
                End If

                ' The previous browser is removed and disposed before a new one is created, so
                ' Panel11 holds one meeting browser at a time.
                Panel11.Controls.Remove(browser)
                If browser IsNot Nothing Then browser.Dispose()

                browser = New CefSharp.WinForms.ChromiumWebBrowser(meetingUrl, Nothing)
                browser.BringToFront()
                Panel11.Controls.Add(browser)
                browser.Dock = DockStyle.Fill
                ' The label shows the joined address, and the text box is cleared so the next join
                ' needs a new entry.
                lblJoinedMeet.Text = "Joined Jitsi Meeting : " & meetingUrl
                lblJoinedMeet.Visible = True
                txtURLMeet.Text = ""

            Catch ex As Exception
                ' Any exception from initialization or browser creation is shown only as its
                ' message.
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Please enter a valid meeting url.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Join Jitsi Meeting")
        End If

    End Sub

    Private Sub cmdFullscreen_Click(sender As Object, e As EventArgs) Handles cmdFullscreen.Click
        MsgBox("Press Esc button or use Menu option to go back to normal screen.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Join Jitsi Meeting")
        ' Full-screen: the form becomes borderless and maximized, and Panel11 is moved from
        ' TableLayoutPanel8 onto the form itself, brought to the front and sized to the whole
        ' form.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.WindowState = FormWindowState.Maximized
        Dim savedP As Point = Panel11.Location
        Dim savedS As Size = Panel11.Size
        Panel11.Parent = Me

        Panel11.BringToFront()
        Panel11.Location = Me.Location

        Panel11.Size = Me.Size
        ' FullScreen is the flag that BackToNormal checks later.
        FullScreen = True
        ' The focus goes back to the window, so that Esc reaches ProcessCmdKey.
        Me.Focus()

        ' The toolnormal item is visible only in full-screen, as a visible way back besides Esc.
        toolnormal.Visible = True
    End Sub

    Private Sub FullSceenModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullSceenModeToolStripMenuItem.Click
        ' The menu item repeats the cmdFullscreen steps.
        MsgBox("Press Esc button or use Menu option to go back to normal screen.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Join Jitsi Meeting")
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.WindowState = FormWindowState.Maximized
        Dim savedP As Point = Panel11.Location
        Dim savedS As Size = Panel11.Size
        Panel11.Parent = Me

        Panel11.BringToFront()
        Panel11.Location = Me.Location

        Panel11.Size = Me.Size
        FullScreen = True
        Me.Focus()

        toolnormal.Visible = True
    End Sub

    Private Sub NormalScreenModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NormalScreenModeToolStripMenuItem.Click
        ' Restores the layout by putting Panel11 back into TableLayoutPanel8 at the fixed spot (3,
        ' 3) with size 975 x 335. The same steps appear in ProcessCmdKey, toolnormal_Click and
        ' BackToNormal, so a layout change must be made in all four places.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.WindowState = FormWindowState.Normal
        Panel11.Parent = TableLayoutPanel8
        Panel11.Location = New Point(3, 3)
        Panel11.Size = New Size(975, 335)
        TableLayoutPanel8.BringToFront()
        FullScreen = False

        toolnormal.Visible = False
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Esc restores the normal layout whether or not full-screen is active.
        If keyData = Keys.Escape Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.WindowState = FormWindowState.Normal
            Panel11.Parent = TableLayoutPanel8
            Panel11.Location = New Point(3, 3)
            Panel11.Size = New Size(975, 335)
            TableLayoutPanel8.BringToFront()
            FullScreen = False

            toolnormal.Visible = False
        End If
        ' The key is still passed to the base class and its result returned, so Esc is not
        ' swallowed here.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


    Private Sub cmdPPEURL_Click(sender As Object, e As EventArgs) Handles cmdPPEURL.Click

        Browse = True
        ' With no network, the handler returns before the download dialog opens.
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = False Then
            MsgBox("Please check your Internet connection", MsgBoxStyle.Information, "Internet Connection Unavailable")
            Exit Sub
        End If
        ' OnlineExam is cleared before frmDownloadPaper opens, which reads it as shared state.
        OnlineExam = False
        Dim dl As frmDownloadPaper = New frmDownloadPaper
        dl.ShowDialog()
        ' After the modal dialog closes, the test, paper and lesson lists are all rebuilt, so any
        ' new download appears in them.
        RemoveControls()
        LoadFormControls()
        RemoveControlsPPE()
        LoadFormControlsPPE()
        RemoveControlsLesson()
        LoadFormControlsLesson()
        ' The dialog is closed: closing this window exits (or returns to Reg) again.
        Browse = False

    End Sub

    Private Sub cmdPPELocal_Click(sender As Object, e As EventArgs) Handles cmdPPELocal.Click
        ImportTestPPE()
    End Sub

    Private Sub ImportPaperURLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportPaperURLToolStripMenuItem.Click
        BackToNormal()
        ' Runs the same ImportTestPPE as the cmdPPELocal button.
        ImportTestPPE()
    End Sub

    Private Sub ImportPaperLocalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportPaperLocalToolStripMenuItem.Click
        BackToNormal()
        ' Goes through cmdPPEURL_Click, which includes its network check and download dialog.
        cmdPPEURL_Click(sender, e)
    End Sub

    Private Sub RemovePaperToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemovePaperToolStripMenuItem.Click
        BackToNormal()
        addNameppe = ""
        Dim selExamnew As String = ""
        Dim selectedExam As String = ""
        Dim senderID As Object
        Dim idex As String = ""
        Dim idexsplit() As String

        ' A row button's name has the form "<prefix>.<index>", and the part after the dot is the
        ' zero-based slot. For example, "Del.2" selects rdoExamPPE(2) and SrNo 3. The menu item's
        ' name has no dot, so it takes the selected row.
        senderID = sender.name
        idex = senderID
        idexsplit = Split(Trim(idex), ".")
        ' A sender without a dot, such as the menu item, falls back to the current
        ' radioSelectExamppe.
        selectedExam = If(idexsplit.Length > 1, idexsplit(1), CStr(radioSelectExamppe))

        ' The string index is converted to the radio button index, and that row's radio button is
        ' checked.
        rdoExamPPE(selectedExam).Checked = True

        ' The string plus 1 is converted to a number and back. For example, "2" becomes 3 and is
        ' stored as "3".
        selExamnew = selectedExam + 1

        ' The shared selection index follows the row being removed, so later paper commands act on
        ' it.
        radioSelectExamppe = selectedExam

        For Each ctl As Control In Me.dynamicTablePPE.Controls
            If TypeOf (ctl) Is Button Then
                ' Only the "In.<index>" button of the chosen row turns orange. Every other button
                ' in the table returns to the default colour.
                If ctl.Name = "In." & selectedExam Then
                    ctl.BackColor = Color.Orange
                Else
                    ctl.BackColor = SystemColors.Control
                End If
            End If
        Next

        Dim selectExamPath As String = ""
        Dim selectExamName As String = ""
        Dim selconn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        selconn.Open()
        ' Looks up both the folder and the title. The title is used only in the confirmation
        ' prompt.
        Dim selsql As String = "Select ExamPath,ExamTitle From ExamInfoPPE where SrNo =" & selExamnew
        Dim selcmd As OleDbCommand = New OleDbCommand(selsql, selconn)
        Dim reader As OleDbDataReader = selcmd.ExecuteReader()
        Do While reader.Read()
            selectExamPath = reader(0)
            selectExamName = reader(1)
        Loop
        selconn.Close()
        Dim z As MsgBoxResult = New MsgBoxResult
        z = MsgBox("All file for the test will be removed premanently. Do you want to remove" & selectExamName & "? ", MsgBoxStyle.OkCancel, "Remove Test Module")
        ' Anything other than OK leaves the files and lists untouched.
        If z = MsgBoxResult.Ok Then
            Try
                ' Reports and results are deleted before the exam folder itself. If any delete
                ' fails, control goes to the catch and the locked-files message is shown. An absent
                ' folder is skipped.
                If Directory.Exists(selectExamPath & "\Reports") Then Directory.Delete(selectExamPath & "\Reports", True)
                If Directory.Exists(selectExamPath & "\results") Then Directory.Delete(selectExamPath & "\results", True)
                ' If no row matched, selectExamPath is empty: both Exists checks are False, this
                ' delete throws, and the catch shows its message.
                Directory.Delete(selectExamPath, True)
                MsgBox("Test module removed successfully", MsgBoxStyle.Information, "Remove Test Module")
                ' The paper list is rebuilt only after a successful delete.
                RemoveControlsPPE()
                LoadFormControlsPPE()
            Catch ex As Exception
                MsgBox("Some Files of the test modules are locked, please restart Exam Engine to delete the Test Module.")
            End Try

        End If
    End Sub

    Private Sub ViewPreviousResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewPreviousResultsToolStripMenuItem.Click
        BackToNormal()
        ' Same lookup and launch as the sync command, but it uses the paper selection and
        ' ExamInfoPPE and has no demo-folder check.
        Dim examselected As Integer = radioSelectExamppe + 1

        Dim examPath As String = ""

        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        conn.Open()
        Dim sql As String = "Select ExamPath From ExamInfoPPE where SrNo =" & examselected
        Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        Do While reader.Read()
            examPath = reader(0)
        Loop
        conn.Close()

        Dim engineLoc As String = ""
        Dim splitexamPath As String() = examPath.Split("\")
        Dim examName As String = splitexamPath(splitexamPath.Length - 1)

        Dim gotPassword As Boolean = GetPassFileInfo()
        If gotPassword Then
            ' Paper commands use a different full and demo executable pair from the sync command.
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo.exe"
        Else
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo-Demo.exe"
        End If
        Me.Hide()
        ' "presults" is the mode word passed with the exam name.
        ShellandWaitMenu(engineLoc, examName, "presults")
        Me.Show()
    End Sub

    Private Sub ExamDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExamDetailsToolStripMenuItem.Click
        BackToNormal()
        Dim examselected As Integer = radioSelectExamppe + 1

        Dim examPath As String = ""

        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        conn.Open()
        Dim sql As String = "Select ExamPath From ExamInfoPPE where SrNo =" & examselected
        Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        Do While reader.Read()
            examPath = reader(0)
        Loop
        conn.Close()

        Dim engineLoc As String = ""
        Dim splitexamPath As String() = examPath.Split("\")
        Dim examName As String = splitexamPath(splitexamPath.Length - 1)

        Dim gotPassword As Boolean = GetPassFileInfo()
        If gotPassword Then
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo.exe"
        Else
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo-Demo.exe"
        End If
        Me.Hide()
        ' Same launch as the previous-results command, with mode "pprop".
        ShellandWaitMenu(engineLoc, examName, "pprop")
        Me.Show()
    End Sub

    Private Sub ExamConfigurationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExamConfigurationToolStripMenuItem.Click
        BackToNormal()
        Dim examselected As Integer = radioSelectExamppe + 1

        Dim examPath As String = ""

        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        conn.Open()
        Dim sql As String = "Select ExamPath From ExamInfoPPE where SrNo =" & examselected
        Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        Do While reader.Read()
            examPath = reader(0)
        Loop
        conn.Close()

        Dim engineLoc As String = ""
        Dim splitexamPath As String() = examPath.Split("\")
        Dim examName As String = splitexamPath(splitexamPath.Length - 1)

        Dim gotPassword As Boolean = GetPassFileInfo()
        If gotPassword Then
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo.exe"
        Else
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo-Demo.exe"
        End If
        Me.Hide()
        ' Same launch again, with mode "pconf".
        ShellandWaitMenu(engineLoc, examName, "pconf")
        Me.Show()
    End Sub

    Private Sub ImportLessonURLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportLessonURLToolStripMenuItem.Click
        BackToNormal()
        ' Reuses the lesson URL button handler directly.
        cmdAddLessonUrl_Click(sender, e)

    End Sub

    Private Sub ImportLessonLocalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportLessonLocalToolStripMenuItem.Click
        BackToNormal()
        ' Runs the local lesson import.
        ImportLesson()
    End Sub

    Private Sub toolnormal_Click(sender As Object, e As EventArgs) Handles toolnormal.Click
        ' Same restore steps as the Normal Screen menu item and Esc.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.WindowState = FormWindowState.Normal
        Panel11.Parent = TableLayoutPanel8
        Panel11.Location = New Point(3, 3)
        Panel11.Size = New Size(975, 335)
        TableLayoutPanel8.BringToFront()
        FullScreen = False

        toolnormal.Visible = False
    End Sub

    Private Sub BackToNormal()
        ' Acts only in full-screen mode, so any handler can call it first without disturbing a
        ' normal layout.
        If FullScreen Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.WindowState = FormWindowState.Normal
            Panel11.Parent = TableLayoutPanel8
            Panel11.Location = New Point(3, 3)
            Panel11.Size = New Size(975, 335)
            TableLayoutPanel8.BringToFront()
            FullScreen = False

            toolnormal.Visible = False
        Else
            'Normal nothing to do
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs in Finally, so it still runs if disposing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
