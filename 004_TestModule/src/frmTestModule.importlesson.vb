' Form handlers for managing installed content: they set or reset the banner image, launch the
' exam engine for the selected exam, sign in through the auth module, import tests and lessons
' from download dialogs or from local .auth packages, and remove installed tests and lessons. The
' selection indexes radioSelectExam and radioSelectLesson are zero-based, and each is turned into
' a one-based SrNo row key in the Access database under ProgramData_Path; the folder path read
' from that row is what gets launched or deleted. Lesson import extracts the package in a shared
' Temp folder, compares versions with any installed copy and copies the files into place. After
' any install or removal, the matching RemoveControls/LoadFormControls pairs clear and rebuild the
' on-screen lists from the current state.
Imports System.IO
Imports System.IO.Compression
Imports System.Data.OleDb
Imports System.Net.NetworkInformation

Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has no Handles clause. Otherwise it matches AddCustomLogoToolStripMenuItem_Click, except
    ''' that it does not call BackToNormal first.
    ''' </summary>
    Private Sub CustomLogoToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        MessageBox.Show("Logo dimensions are 1242 x 97. Selected image will be resized if it is of different dimensions.")

        Dim custombanner As New OpenFileDialog
        Dim bmp As Bitmap
        custombanner.Filter = GetImageFilter()
        custombanner.Title = "Select a Image File"

        If custombanner.ShowDialog() = DialogResult.OK Then
            If custombanner.FileName <> "" Then
                ' Image.FromFile keeps the chosen file open until img is disposed. Each new
                ' Bitmap(...) copies the pixels into a fresh in-memory bitmap, so every earlier
                ' image can be disposed before the save and only bmp3 is still alive when the file
                ' is written.
                Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(custombanner.FileName)
                ' The target size is fixed at 1242 x 97, the same size the message above
                ' announces, so an image of any other size or aspect ratio is stretched to fit it.
                Dim image2 As System.Drawing.Image = New Bitmap(ResizeImage(img, New System.Drawing.Size(1242, 97)))
                bmp = New Bitmap(image2)
                image2.Dispose()
                img.Dispose()
                Dim bmp2 As Bitmap = New Bitmap(bmp)
                bmp.Dispose()
                Dim bmp3 As Bitmap = New Bitmap(bmp2)
                bmp2.Dispose()
                ' custombanner.png sits next to the executable. Its presence is what
                ' cmdImportTestUrl_Click checks to pick between the custom and the default banner,
                ' and the reset handlers delete it.
                bmp3.Save(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png"))
                bmp3.Dispose()
                ' Normal size mode draws the image unscaled from the top-left corner, which fits
                ' because the saved file is already the banner size.
                picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png")
                picBanner.SizeMode = PictureBoxSizeMode.Normal
            End If
        Else
            ' Cancelling leaves any earlier custombanner.png and the current banner untouched;
            ' only the size mode is reset.
            MsgBox("Customize Logo operation cancelled.", MsgBoxStyle.Information, "Customize Logo")
            picBanner.SizeMode = PictureBoxSizeMode.Normal
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it is the same as ResetToDefaultLogoToolStripMenuItem_Click without
    ''' BackToNormal. File.Delete does not throw when custombanner.png is already absent.
    ''' </summary>
    Private Sub ResetTToolStripMenuItem_Click(sender As Object, e As EventArgs)
        picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png")
        picBanner.SizeMode = PictureBoxSizeMode.Normal
        File.Delete(My.Application.Info.DirectoryPath & "\custombanner.png")
    End Sub

    ''' <summary>
    ''' Starts the exam engine on the exam selected in the list. For example, selection index 0
    ''' gives SrNo 1, the first row of ExamInfo.
    ''' </summary>
    Private Sub StaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StaToolStripMenuItem.Click
        BackToNormal()
        Dim SrNo As Integer
        SrNo = radioSelectExam + 1
        Dim FilePath As String
        FilePath = ""
        ' A new connection is opened for each click and closed after the read, so no database
        ' handle is kept between calls.
        Dim con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        con.Open()
        ' SrNo is an Integer, so the concatenation always produces a plain numeric literal in the
        ' WHERE clause.
        Dim sql As String = "Select ExamPath From ExamInfo where SrNo =" & SrNo
        Dim cmd As New OleDbCommand(sql, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        ' If no row matches, FilePath stays "". If several rows match, the last one read wins.
        While dr.Read()
            FilePath = dr(0)
        End While
        con.Close()
        Dim ExamEngine As String
        ExamEngine = ""
        Dim fullname As String
        Dim result2 As String
        result2 = ""
        ' Only the last backslash segment is passed on: "C:\Data\Exam1" gives "Exam1". An empty
        ' FilePath splits into one empty element, so fullname becomes "".
        Dim resultArray2() As String = FilePath.Split("\")
        result2 = resultArray2(resultArray2.Length - 1)
        fullname = result2
        Dim bpass As Boolean
        ' GetPassFileInfo chooses between the full and the demo build of the exam engine; the
        ' arguments passed to it are the same in both cases.
        bpass = GetPassFileInfo()
        If bpass Then
            ExamEngine = My.Application.Info.DirectoryPath & "\ExamSimulator.exe"
        Else
            ExamEngine = My.Application.Info.DirectoryPath & "\ExamSimulator-Demo.exe"
        End If

        ' The form is hidden for the whole ShellandWaitMenu call and shown again once that call
        ' returns.
        Me.Hide()
        ShellandWaitMenu(ExamEngine, fullname, "results")
        Me.Show()
    End Sub

    ''' <summary>
    ''' Also called directly by AddTestModuleUrlToolStripMenuItem_Click. Browse is set before the
    ''' network check.
    ''' </summary>
    Sub cmdImportTestUrl_Click(sender As Object, e As EventArgs) Handles cmdImportTestUrl.Click
        Browse = True
        If NetworkInterface.GetIsNetworkAvailable() Then
            ' OnlineExam is set before the modal download dialog opens.
            OnlineExam = True
            Dim f2 As New frmDownloadTest
            f2.ShowDialog()
            ' The banner is re-chosen after the dialog closes: custombanner.png takes precedence
            ' whenever it exists, otherwise the default banner.png is shown.
            If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
                picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png")
            Else
                picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png")
            End If
            ' All three lists are rebuilt (tests, the PPE list and lessons) so that each one
            ' reflects what is on disk after the dialog closes.
            RemoveControls()
            LoadFormControls()
            RemoveControlsPPE()
            LoadFormControlsPPE()
            RemoveControlsLesson()
            LoadFormControlsLesson()
            ' The dialog is closed: closing this window exits (or returns to Reg) again.
            Browse = False
        Else
            MsgBox("Please check your Internet connection", MsgBoxStyle.Information, "Internet Connection Unavailable")
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause. It fetches the libinfo.xml catalog next to the executable, opens the
    ''' browse form, and closes this form.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs)
        Browse = True
        If NetworkInterface.GetIsNetworkAvailable() Then
            ' Resets the usrresp flag on the download form's default instance before browsing
            ' starts.
            frmDownloadTest.usrresp = False
            Dim sSourceURL As String
            Dim sDestinationPath As String

            sSourceURL = "https://www.tornevan.com/library/libinfo.xml"
            sDestinationPath = My.Application.Info.DirectoryPath & "\libinfo.xml"

            ' Any earlier catalog is deleted first. Because of that, a file left behind after a
            ' failed download cannot be mistaken for a fresh one, and GetFile's return value is
            ' the only thing that decides success.
            If (File.Exists(sDestinationPath)) Then
                File.Delete(sDestinationPath)
            End If
            Dim bImageDownloaded As Boolean
            bImageDownloaded = GetFile(sSourceURL, sDestinationPath)
            If bImageDownloaded Then
                Dim f As New BrowseTestModules
                ' The browse form is shown modelessly before this form closes, so control passes
                ' to it and does not return here.
                f.Show()
                RemoveControls()
                LoadFormControls()
                Me.Close()
            Else
                MessageBox.Show("Could not get available tests list from server.")
            End If
        Else
            MsgBox("Please check your Internet connection", MsgBoxStyle.Information, "Internet Connection Unavailable")
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Login button and the Login as Author menu item. Nothing is launched without a
    ''' network connection.
    ''' </summary>
    Private Sub CallAuthModule()
        If NetworkInterface.GetIsNetworkAvailable() Then
            Me.Hide()
            Dim ExamModule As String
            Dim bpass As Boolean
            ' As with the exam engine, GetPassFileInfo selects the full or the demo auth module.
            bpass = GetPassFileInfo()
            If bpass Then
                ExamModule = My.Application.Info.DirectoryPath & "\ExamModule.exe"
            Else
                ExamModule = My.Application.Info.DirectoryPath & "\ExamModuleDemo.exe"
            End If
            ' The form stays hidden for the whole ShellandWaitAuth call and is shown again
            ' afterwards.
            ShellandWaitAuth(ExamModule)
            Me.Show()
        Else
            MsgBox("You need Internet connectivity to use this feature. Please check your Internet connection", MsgBoxStyle.Information, "Internet Connection Unavailable")
        End If
    End Sub

    Private Sub cmdLogin_Click(sender As Object, e As EventArgs) Handles cmdLogin.Click
        CallAuthModule()
    End Sub

    ''' <summary>
    ''' Menu version of the custom logo action. BackToNormal runs first, then the steps match
    ''' CustomLogoToolStripMenuItem1_Click: pick, resize to 1242 x 97, save as custombanner.png and
    ''' display.
    ''' </summary>
    Private Sub AddCustomLogoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCustomLogoToolStripMenuItem.Click
        BackToNormal()
        MessageBox.Show("Logo dimensions are 1242 x 97. Selected image will be resized if it is of different dimensions.")
        Dim custombanner As New OpenFileDialog
        Dim bmp As Bitmap
        custombanner.Filter = GetImageFilter()
        custombanner.Title = "Select a Image File"

        If custombanner.ShowDialog() = DialogResult.OK Then
            If custombanner.FileName <> "" Then
                ' The same copy-and-dispose chain as in the other logo handler releases the chosen
                ' source file and every intermediate image before custombanner.png is written.
                Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(custombanner.FileName)
                Dim image2 As System.Drawing.Image = New Bitmap(ResizeImage(img, New System.Drawing.Size(1242, 97)))
                bmp = New Bitmap(image2)
                image2.Dispose()
                img.Dispose()
                Dim bmp2 As Bitmap = New Bitmap(bmp)
                bmp.Dispose()
                Dim bmp3 As Bitmap = New Bitmap(bmp2)
                bmp2.Dispose()
                bmp3.Save(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png"))
                bmp3.Dispose()
                picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png")
                picBanner.SizeMode = PictureBoxSizeMode.Normal
            End If
        Else
            MsgBox("Customize Logo operation cancelled.", MsgBoxStyle.Information, "Customize Logo")
            picBanner.SizeMode = PictureBoxSizeMode.Normal
        End If
    End Sub

    ''' <summary>
    ''' Points the banner back at banner.png before deleting the custom file. The next check in
    ''' cmdImportTestUrl_Click therefore also falls back to the default.
    ''' </summary>
    Private Sub ResetToDefaultLogoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToDefaultLogoToolStripMenuItem.Click
        BackToNormal()
        picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png")
        picBanner.SizeMode = PictureBoxSizeMode.Normal
        File.Delete(My.Application.Info.DirectoryPath & "\custombanner.png")
    End Sub

    Private Sub LoginAsAuthorToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles LoginAsAuthorToolStripMenuItem1.Click
        BackToNormal()
        CallAuthModule()
    End Sub

    Private Sub TestAssessmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestAssessmentToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' The help page opens only when CheckForInternetConnection succeeds. The URL is passed as the
    ''' argument to xdg-open, which hands it to the desktop's default handler.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        If CheckForInternetConnection() Then
            Dim sURL As String
            sURL = "https://www.ellerix.com/BRAVAVIO/Help/engine-import-test-local.html"
            System.Diagnostics.Process.Start("xdg-open", sURL)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If
    End Sub

    ''' <summary>
    ''' Button entry point for local lesson import; the menu item
    ''' AddLessonLocalToolStripMenuItem_Click reaches the same ImportLesson.
    ''' </summary>
    Private Sub cmdAddLessonLocal_Click(sender As Object, e As EventArgs) Handles cmdAddLessonLocal.Click
        ImportLesson()
    End Sub

    ''' <summary>
    ''' Installs lessons from an .auth package. The package is copied into Temp as a zip, extracted,
    ''' and one lesson is installed for each line of its notes.enc. Any exception not caught inside
    ''' ends the import through the outer Catch, which shows the error and removes the Temp folder.
    ''' </summary>
    Private Sub ImportLesson()
        ' Only *.auth files are offered. The package is still read as a zip archive further down.
        Dim AddLesson As New OpenFileDialog
        AddLesson.Filter = "Author Files|*.auth"
        AddLesson.Title = "Select a lesson File"
        Try
            If AddLesson.ShowDialog() = DialogResult.OK Then
                If AddLesson.FileName <> "" Then
                    ' The Temp folder is wiped before every import. A failed delete is ignored,
                    ' and CreateDirectory below succeeds whether or not the folder is still there.
                    Dim TempDir
                    TempDir = ProgramData_Path() & "\Temp"

                    Try
                        If Directory.Exists(TempDir) Then
                            Directory.Delete(TempDir, True)
                        End If
                    Catch ex As Exception

                    End Try

                    Directory.CreateDirectory(TempDir)
                    Dim stmp As String
                    stmp = ProgramData_Path() & "\Temp"
                    Dim LastSlash As Integer
                    Dim filen As String
                    Dim filename As String
                    Dim result1 As String
                    Dim resultArray() As String
                    Dim fullname1 As String
                    Dim TempZip As String
                    Dim TempZip1 As String
                    Dim TempDir1 As String
                    ' The package name is whatever follows the last backslash or slash, cut at its
                    ' first dot. For "D:\pkgs\Intro.v1.auth" this gives filen "Intro.v1.auth" and
                    ' result1 "Intro". The backslash split below leaves "Intro" as it is, since no
                    ' separator remains.
                    LastSlash = AddLesson.FileName.Trim.LastIndexOfAny({"\"c, "/"c})
                    filen = AddLesson.FileName.Substring(LastSlash + 1, AddLesson.FileName.Length - LastSlash - 1)
                    filename = filen
                    result1 = ""
                    resultArray = filename.Split(".")
                    result1 = resultArray(0)
                    fullname1 = ""
                    Dim resultArray2() As String = result1.Split("\")
                    Dim result2 As String = resultArray2(resultArray2.Length - 1)
                    fullname1 = result2
                    ' TempZip and TempZip1 hold the same string; continuing the example, both are
                    ' <ProgramData>\Temp\Intro.zip and TempDir1 is <ProgramData>\Temp\Intro.
                    TempZip = ProgramData_Path() & "\Temp" & "\" & fullname1 & ".zip"
                    TempZip1 = ProgramData_Path() & "\Temp" & "\" & fullname1 & ".zip"
                    TempDir1 = ProgramData_Path() & "\Temp" & "\" & fullname1
                    ' File.Copy without overwrite throws if the zip is already there, which can
                    ' only happen when the earlier Temp delete failed. ExtractToDirectory likewise
                    ' throws on files that already exist. Either exception goes to the outer
                    ' Catch.
                    File.Copy(AddLesson.FileName.Trim, TempZip1.Trim)
                    ZipFile.ExtractToDirectory(TempZip1.Trim, TempDir1)
                    ' A package without notes.enc at the root of the extracted folder is rejected
                    ' as not being a lesson file.
                    If File.Exists(TempDir1 + "\notes.enc") Then
                        Dim srFileRead As FileStream = New FileStream(TempDir1 & "\notes.enc", FileMode.Open, FileAccess.Read)
                        Dim sr As StreamReader = New StreamReader(srFileRead)
                        Try
                        sr.BaseStream.Seek(0, SeekOrigin.Begin)
                        ' Each line of notes.enc installs one lesson, read until Peek reports end
                        ' of stream (-1). A lesson line has the form name_?version.
                        While sr.Peek <> -1
                            Dim strLine As String = sr.ReadLine
                            Dim lineArray As String = strLine
                            lineArray = lineArray.Replace(vbCrLf, "")
                            Dim character2 As Integer
                            Dim length3 As Integer
                            Dim testname1 As String
                            Dim testname2 As String

                            ' The line is split at the last underscore, and the character right
                            ' after it is dropped. For "Intro_v2": LastIndexOf is 5, the length is
                            ' 8, length3 = 8-5-2 = 1, the name is "Intro" and the version is "2".
                            ' A line with no underscore gives -1, Substring(0, -1) throws, and the
                            ' outer Catch ends the import with a message.
                            character2 = lineArray.Trim.LastIndexOf("_")
                            length3 = lineArray.Trim.Length
                            length3 = length3 - character2 - 2
                            testname1 = lineArray.Trim.Substring(0, character2)
                            testname2 = lineArray.Trim.Substring(character2 + 2, length3)
                            ' System.Version needs at least a major and a minor part, so a bare
                            ' version gets ".0": "2" becomes "2.0". Without this, New Version("2")
                            ' would throw.
                            If testname2.Contains(".") Then
                            Else
                                testname2 = testname2 & ".0"
                            End If
                            ' Rejects names that resolve outside ProgramData_Path, or to the
                            ' folder itself, such as "..\x" or an empty name. In that case the
                            ' reader is closed, Temp is cleaned up without raising errors, and the
                            ' import stops.
                            If Not IsInsideProgramData(testname1.Trim) Then
                                sr.Close()
                                sr.Dispose()
                                Try
                                    If File.Exists(TempZip.Trim) Then
                                        File.Delete(TempZip)
                                    End If
                                    If Directory.Exists(stmp) Then
                                        Directory.Delete(stmp, True)
                                    End If
                                Catch ex As Exception
                                End Try
                                MsgBox("Please select the .auth file for lesson.", MsgBoxStyle.Information, "Add Lesson")
                                Exit Sub
                            End If
                            Dim AddDirectory2 As Object
                            ' The install folder is ProgramData_Path\<name>. It is also stored in
                            ' addNameLesson.
                            AddDirectory2 = ProgramData_Path() & "\" & testname1.Trim
                            addNameLesson = AddDirectory2
                            ' For an existing install, the installed version is read from that
                            ' folder's notes.enc: the whole file, with CRLFs removed, parsed by
                            ' the same underscore rule. If that file is missing, ReadAllText
                            ' throws into the outer Catch.
                            If Directory.Exists(AddDirectory2) Then
                                Dim lineArray1 As String = File.ReadAllText(AddDirectory2 & "\notes.enc")
                                lineArray1 = lineArray1.Replace(vbCrLf, "")
                                Dim character1 As Integer
                                Dim length2 As Integer
                                Dim testname11 As String
                                Dim testname21 As String
                                character1 = lineArray1.Trim.LastIndexOf("_")
                                length2 = lineArray1.Trim.Length
                                length2 = length2 - character1 - 2
                                testname11 = lineArray1.Trim.Substring(0, character1)
                                testname21 = lineArray1.Trim.Substring(character1 + 2, length2)
                                If testname21.Contains(".") Then
                                Else
                                    testname21 = testname21 & ".0"
                                End If
                                Dim result3 As Version
                                ' result3 is the installed version and result4 the package
                                ' version. Version compares component by component as numbers, so
                                ' "1.10" is greater than "1.9", whereas a string comparison would
                                ' put it lower.
                                result3 = New Version(testname21)
                                Dim result4 As Version
                                result4 = New Version(testname2)

                                ' The installed copy is newer, so the user must confirm a
                                ' downgrade.
                                If result3 > result4 Then

                                    Dim result5 As MsgBoxResult
                                    result5 = MsgBox("You have a newer version of the lesson module already installed. Do you want to replace the lesson module with an older version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                    If result5 = MsgBoxResult.Ok Then
                                        Try
                                            ' Replacing means deleting the folder, recreating it
                                            ' and copying the extracted files. GetFiles is not
                                            ' recursive, so only files at the top of the package
                                            ' folder are installed. Any failure shows the
                                            ' locked-files message and ends the import.
                                            Directory.Delete(AddDirectory2, True)
                                            Directory.CreateDirectory(AddDirectory2)
                                            Dim di1 As New IO.DirectoryInfo(TempDir1)
                                            Dim aryFi2 As IO.FileInfo() = di1.GetFiles()
                                            For Each fi2 In aryFi2
                                                fi2.CopyTo(AddDirectory2 & "\" & fi2.Name)
                                            Next
                                        Catch ex As Exception
                                            MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                            Exit Sub
                                        End Try
                                    Else
                                        ' Declining closes the reader and removes Temp; errors
                                        ' during this cleanup are ignored.
                                        MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                        sr.Close()
                                        Try
                                            If File.Exists(TempZip.Trim) Then
                                                File.Delete(TempZip)
                                            End If
                                            If Directory.Exists(stmp) Then
                                                Directory.Delete(stmp, True)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Exit Sub
                                    End If
                                Else
                                    ' The installed copy is older, so the user must confirm an
                                    ' upgrade; the replace steps are the same as for a downgrade.
                                    If result3 < result4 Then

                                        Dim result5 As MsgBoxResult
                                        result5 = MsgBox("You have an older version of the lesson module already installed. Do you want to replace the lesson module with a new version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                        If result5 = MsgBoxResult.Ok Then
                                            Try
                                                Directory.Delete(AddDirectory2, True)
                                                Directory.CreateDirectory(AddDirectory2)
                                                Dim di1 As New IO.DirectoryInfo(TempDir1)
                                                Dim aryFi2 As IO.FileInfo() = di1.GetFiles()
                                                For Each fi2 In aryFi2
                                                    fi2.CopyTo(AddDirectory2 & "\" & fi2.Name)
                                                Next
                                            Catch ex As Exception
                                                MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                                Exit Sub
                                            End Try
                                        Else
                                            MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                            sr.Close()
                                            If File.Exists(TempZip.Trim) Then
                                                File.Delete(TempZip)
                                            End If
                                            If Directory.Exists(stmp) Then
                                                Directory.Delete(stmp, True)
                                            End If
                                            Exit Sub
                                        End If
                                    Else
                                        ' The versions are equal, so the user must confirm a
                                        ' reinstall; OK runs the same delete, recreate and copy
                                        ' steps.
                                        Dim result5 As MsgBoxResult
                                        result5 = MsgBox("You already have this version of the lesson module installed. Do you want to replace the lesson module?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                        If result5 = MsgBoxResult.Ok Then
                                            Try
                                                Directory.Delete(AddDirectory2, True)
                                                Directory.CreateDirectory(AddDirectory2)
                                                Dim di1 As New IO.DirectoryInfo(TempDir1)
                                                Dim aryFi2 As IO.FileInfo() = di1.GetFiles()
                                                For Each fi2 In aryFi2
                                                    fi2.CopyTo(AddDirectory2 & "\" & fi2.Name)
                                                Next
                                            Catch ex As Exception
                                                MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                                Exit Sub
                                            End Try
                                        Else
                                            MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                            sr.Close()
                                            Try
                                                If File.Exists(TempZip.Trim) Then
                                                    File.Delete(TempZip)
                                                End If
                                                If Directory.Exists(stmp) Then
                                                    Directory.Delete(stmp, True)
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            Else
                                ' Fresh install: CreateDirectory followed by a flat copy of the
                                ' top-level extracted files.
                                System.IO.Directory.CreateDirectory(AddDirectory2)
                                Dim di1 As New IO.DirectoryInfo(TempDir1)
                                Dim aryFi1 As IO.FileInfo() = di1.GetFiles()
                                For Each fi1 In aryFi1
                                    fi1.CopyTo(AddDirectory2 & "\" & fi1.Name)
                                Next
                            End If
                            ' The success message and the lesson list rebuild run once for each
                            ' line of notes.enc, not once per package.
                            MsgBox("Lesson added successfully.", MsgBoxStyle.Information, "Add Lesson")
                            RemoveControlsLesson()
                            LoadFormControlsLesson()
                        End While
                        Finally
                        ' Exit Sub inside the Try still runs this Finally, so the reader is closed
                        ' on every way out of the loop. Closing an already closed StreamReader has
                        ' no effect.
                        sr.Close()
                        sr.Dispose()
                        End Try

                        ' TempZip lies inside stmp, so the recursive delete of stmp would remove
                        ' it as well; afterwards no Temp folder remains.
                        If File.Exists(TempZip.Trim) Then
                            File.Delete(TempZip)
                        End If
                        If Directory.Exists(stmp) Then
                            Directory.Delete(stmp, True)
                        End If
                    Else
                        MsgBox("Please select the .auth file for lesson.", MsgBoxStyle.Information, "Add Lesson")
                        Exit Sub
                    End If
                End If
            Else
                ' Cancelling the file dialog happens before Temp is touched, so nothing needs
                ' cleaning up.
                MsgBox("Add lesson operation cancelled.", MsgBoxStyle.Information, "Add Lesson")
                Exit Sub
            End If
        Catch ex As Exception
            ' Catches exceptions from parsing, copying, extraction and version parsing, and shows
            ' their message. Temp is then removed on a best-effort basis, with a second failure
            ' ignored.
            MsgBox("Add lesson failed: " & ex.Message, MsgBoxStyle.Information, "Add Lesson")
            Try
                If Directory.Exists(ProgramData_Path() & "\Temp") Then
                    Directory.Delete(ProgramData_Path() & "\Temp", True)
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether name, joined to the ProgramData folder and normalized, still lies strictly
    ''' inside that folder.
    ''' </summary>
    Private Function IsInsideProgramData(name As String) As Boolean
        ' The trailing separator is forced so that "C:\DataX" cannot pass as a prefix match for
        ' "C:\Data".
        Dim baseDir As String = Path.GetFullPath(ProgramData_Path()).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' GetFullPath resolves ".." segments. With base "C:\PD\", the name "Intro" gives
        ' "C:\PD\Intro" and passes, while "..\Other" gives "C:\Other" and fails.
        Dim target As String = Path.GetFullPath(baseDir & name)
        ' The length test rejects names that resolve to the base folder itself, such as "" or ".",
        ' since those produce exactly baseDir.
        Return target.Length > baseDir.Length AndAlso target.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Also reached from AddLessonUrlToolStripMenuItem_Click. The download dialog is modal, and all
    ''' three lists are rebuilt after it closes.
    ''' </summary>
    Private Sub cmdAddLessonUrl_Click(sender As Object, e As EventArgs) Handles cmdAddLessonUrl.Click
        Browse = True
        If NetworkInterface.GetIsNetworkAvailable() Then
            Dim f2 As New frmDownloadLesson
            f2.ShowDialog()
            RemoveControls()
            LoadFormControls()
            RemoveControlsPPE()
            LoadFormControlsPPE()
            RemoveControlsLesson()
            LoadFormControlsLesson()
            ' The dialog is closed: closing this window exits (or returns to Reg) again.
            Browse = False
        Else
            MsgBox("Please check your Internet connection", MsgBoxStyle.Information, "Internet Connection Unavailable")
        End If
    End Sub

    ''' <summary>
    ''' Local test import goes through ImportTest after the view is reset by BackToNormal.
    ''' </summary>
    Private Sub AddTestModuleLocalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddTestModuleLocalToolStripMenuItem.Click
        BackToNormal()
        ImportTest()
    End Sub

    ''' <summary>
    ''' Same as the "Import Test Module (URL)" button: the download form is modal and the lists are
    ''' rebuilt afterwards.
    ''' </summary>
    Private Sub AddTestModuleUrlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddTestModuleUrlToolStripMenuItem.Click
        BackToNormal()
        cmdImportTestUrl_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the selected test module by deleting its folder recursively. The path and title come
    ''' from the ExamInfo row at the one-based SrNo.
    ''' </summary>
    Private Sub RemoveTestModuleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveTestModuleToolStripMenuItem.Click
        BackToNormal()
        ' addName is cleared before the selection is read.
        addName = ""
        Dim SrNo As Integer
        SrNo = radioSelectExam + 1
        Dim FilePath As String
        FilePath = ""
        Dim ExamName As String
        ExamName = ""
        Dim con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        con.Open()
        Dim sql As String = "Select ExamPath,ExamTitle From ExamInfo where SrNo =" & SrNo
        Dim cmd As New OleDbCommand(sql, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            FilePath = dr(0)
            ExamName = dr(1)
        End While
        con.Close()
        ' A path containing the bundled demo test's folder name is refused. The check is a
        ' substring match on the stored path.
        If FilePath.Contains("Demo_Ellerix_06-04-21") Then
            MsgBox("Demo Test cannot be removed.", MsgBoxStyle.Information, "Remove Test Module")
        ElseIf FilePath = "" Then
            ' No row at the selection (the list is empty): there is no folder to delete.
            MsgBox("No test module is selected.", MsgBoxStyle.Information, "Remove Test Module")
        Else
            Dim Result As MsgBoxResult
            Result = Nothing
            Result = MsgBox("All file for the test module will be removed premanently. Do you want to remove " & ExamName & "? ", MsgBoxStyle.OkCancel, "Remove Test Module")

            If Result = MsgBoxResult.Ok Then
                ' Only the folder is deleted here; the list rebuild below runs whether or not the
                ' user confirmed.
                Directory.Delete(FilePath, True)
                MsgBox("Test module removed successfully", MsgBoxStyle.Information, "Remove Test Module")
            End If
            RemoveControls()
            LoadFormControls()
        End If
    End Sub

    ''' <summary>
    ''' Like AddTestModuleUrlToolStripMenuItem_Click, through the "Import Lesson (URL)" button.
    ''' </summary>
    Private Sub AddLessonUrlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLessonUrlToolStripMenuItem.Click
        BackToNormal()
        cmdAddLessonUrl_Click(sender, e)
    End Sub

    Private Sub AddLessonLocalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLessonLocalToolStripMenuItem.Click
        BackToNormal()
        ImportLesson()
    End Sub

    ''' <summary>
    ''' Lesson counterpart of RemoveTestModuleToolStripMenuItem_Click. It reads NotesPath and
    ''' NotesTitle from NotesInfo at radioSelectLesson + 1.
    ''' </summary>
    Private Sub RemoveLessonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveLessonToolStripMenuItem.Click
        BackToNormal()
        addNameLesson = ""
        Dim SrNo As Integer
        SrNo = radioSelectLesson + 1
        Dim FilePath As String
        FilePath = ""
        Dim ExamName As String
        ExamName = ""
        Dim con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        con.Open()
        Dim sql As String = "Select NotesPath,NotesTitle From NotesInfo where SrNo =" & SrNo
        Dim cmd As New OleDbCommand(sql, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            FilePath = dr(0)
            ExamName = dr(1)
        End While
        con.Close()
        ' The bundled demo lesson is protected by the same kind of substring match on its stored
        ' folder path.
        If FilePath.Contains("Demo_Ellerix_27-09-21") Then
            MsgBox("Demo Lesson cannot be removed.", MsgBoxStyle.Information, "Remove Lesson")
        ElseIf FilePath = "" Then
            ' No row at the selection (the list is empty): there is no folder to delete.
            MsgBox("No lesson is selected.", MsgBoxStyle.Information, "Remove Lesson")
        Else
            Dim Result As MsgBoxResult
            Result = Nothing
            Result = MsgBox("All file for the lesson will be removed premanently. Do you want to remove " & ExamName & "? ", MsgBoxStyle.OkCancel, "Remove Lesson")

            If Result = MsgBoxResult.Ok Then
                ' The recursive delete removes the whole lesson folder. Only the lesson list is
                ' rebuilt afterwards.
                Directory.Delete(FilePath, True)
                MsgBox("Lesson removed successfully", MsgBoxStyle.Information, "Remove Lesson")
            End If
            RemoveControlsLesson()
            LoadFormControlsLesson()
        End If
    End Sub
End Class
