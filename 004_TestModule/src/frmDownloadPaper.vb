Imports System.Net.NetworkInformation
Imports System.Reflection
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Management
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Net
Imports System.Text

''' <summary>
''' Form that takes an .auth link typed by the user, asks the server what kind of package it is and,
''' for PPE packages, whether the download window is open. For a "0" reply or an open PPE window it
''' downloads the file into a Temp folder, unpacks it as a zip archive and installs its files into a
''' per-module folder under the common application data path. Progress comes back through events of
''' the WebFileDownloader held in _Downloader, and the server address used for every check is loaded
''' from a local config file when the form loads.
''' </summary>
Public Class frmDownloadPaper

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever instance is assigned
    ''' here; each download creates a fresh instance, and assigning it moves the handlers to the new
    ''' object.
    ''' </summary>
    Private WithEvents _Downloader As WebFileDownloader
    ''' <summary>
    ''' Shared flag raised when the user presses Cancel; because it is shared, it keeps its value
    ''' after this form closes and is disposed.
    ''' </summary>
    Public Shared DwCancel As Boolean = False
    ''' <summary>
    ''' Shared flag set True by the download-complete handler. It is separate from the downloader's
    ''' own usrresp field, which is the one cmdDownload_Click checks before installing.
    ''' </summary>
    Public Shared usrresp As Boolean = False
    ''' <summary>
    ''' Trimmed text of the URL box, stored once the link passes the .auth checks; it is the address
    ''' the downloader fetches and the source of the package file name.
    ''' </summary>
    Public DownURl As String
    ''' <summary>
    ''' Set to the Temp folder under the application data path before each download; the downloaded
    ''' .auth file is written there.
    ''' </summary>
    Public FileProgram As String
    ''' <summary>
    ''' Set True at the start of each download attempt.
    ''' </summary>
    Public DownloadInProgress As Boolean = False
    ''' <summary>
    ''' Server base address read in check_configfileexists during Load; every server query appends
    ''' /desktop_login.php to it, so an empty value makes each query fail with a message.
    ''' </summary>
    Public gserverurl As String = ""

    ''' <summary>
    ''' Raises the shared cancel flag and then closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        DwCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the machine-wide application data folder with a fixed subfolder appended; every
    ''' Temp, module and config path in this form starts from this value. The function has no
    ''' declared type, so callers get an Object holding a String.
    ''' </summary>
    Private Function ProgramData_Path()
        ProgramData_Path = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise"
    End Function

    ''' <summary>
    ''' Builds the install folder for a module name read from a package, refusing names that would
    ''' land outside the application data folder. Both paths are made absolute with GetFullPath so
    ''' that .. segments are resolved before the comparison.
    ''' </summary>
    Private Function ModuleFolderPath(ByVal name As String) As String
        Dim basePath As String = Path.GetFullPath(CStr(ProgramData_Path())).TrimEnd(Path.DirectorySeparatorChar)
        Dim fullPath As String = Path.GetFullPath(Path.Combine(basePath, name))
        ' The combined path must start with the base plus a separator. A name of ..\Other resolves
        ' to a sibling of the base and throws; an empty name resolves to the base itself, which
        ' lacks the trailing separator, and throws; a rooted name such as C:\x replaces the base
        ' in Path.Combine and throws too.
        If Not fullPath.StartsWith(basePath & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
            Throw New InvalidDataException("The test module name in the package is not valid.")
        End If
        ' Once the check passes, the returned path is the plain concatenation of the base and the
        ' name, not the normalized form used for the check.
        Return ProgramData_Path() & "\" & name
    End Function

    Private Function GetFileNameFromURL(ByVal URL As String) As String

        If URL.IndexOf("/"c) = -1 Then Return String.Empty

        Return "\" + (URL.Substring(URL.LastIndexOf("/"c) + 1))

    End Function

    ''' <summary>
    ''' Runs when the downloader learns the file size; the bar restarts from zero with its maximum
    ''' set to the byte count, so later progress values map directly onto it.
    ''' </summary>
    Private Sub _Downloader_FileDownloadSizeObtained(iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained

        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Maximum = iFileSize

    End Sub

    ''' <summary>
    ''' Fills the bar and raises the shared usrresp flag once the downloader reports completion.
    ''' </summary>
    Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete

        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        usrresp = True
        MsgBox("File Download Complete", MsgBoxStyle.Information, "Download .auth file")

    End Sub

    ''' <summary>
    ''' Shows the exception text the downloader passes when a transfer fails.
    ''' </summary>
    Private Sub _Downloader_FileDownloadFailed(ex As System.Exception) Handles _Downloader.FileDownloadFailed

        MsgBox("An error has occured during download: " + ex.Message, MsgBoxStyle.Information, "Download .auth file")

    End Sub

    Private Sub _Downloader_FileDownloadCancel() Handles _Downloader.FileDownloadFailed

        MsgBox("Download is cancelled by user.", MsgBoxStyle.Information, "Download .auth file")

    End Sub

    ''' <summary>
    ''' Shows the byte count received so far against the total held in the bar's maximum, using the
    ''' downloader's size formatter for both numbers.
    ''' </summary>
    Private Sub _Downloader_AmountDownloadedChanged(iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged

        Me.ProgressBar1.Value = iNewProgress
        Me.lblprogress.Text = WebFileDownloader.FormatFileSize(iNewProgress) + " of " + WebFileDownloader.FormatFileSize(Me.ProgressBar1.Maximum) + " downloaded"

        ' DoEvents lets the form repaint and handle input while progress arrives; the button is
        ' disabled around it so a Download click processed during that pump is ignored instead of
        ' starting a second download inside this one.
        cmdDownload.Enabled = False
        Application.DoEvents()
        cmdDownload.Enabled = True

    End Sub

    ''' <summary>
    ''' Validates the typed link, asks the server what kind of package it points to, and for the
    ''' accepted kinds downloads, unpacks and installs it. Every early exit shows a message and
    ''' leaves the installed modules untouched; errors not caught by the inner handlers end up in
    ''' the catch at the bottom of this method.
    ''' </summary>
    Private Sub cmdDownload_Click(sender As Object, e As EventArgs) Handles cmdDownload.Click
        ' ServicePointManager settings are process-wide, so this protocol choice applies to the
        ' probe request below; the server helper functions later set their own list.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls12

        If txtURL.Text = "" Then
            MsgBox("Please enter the url.", MsgBoxStyle.Information, "Download URL Empty")
            Exit Sub
        End If

        Dim URLIsValid As Boolean
        ' Spaces are encoded as %20 only for the well-formed test and the probe request; DownURl
        ' later keeps the typed form. A relative address such as files/exam.auth fails the
        ' Absolute check.
        Dim checkUrl As String = txtURL.Text.Replace(" ", "%20")
        URLIsValid = Uri.IsWellFormedUriString(checkUrl.Trim(), UriKind.Absolute)

        If URLIsValid = False Then
            MsgBox("Please check the url.", MsgBoxStyle.Information, "Download URL Invalid")
            Exit Sub
        End If

        Try

            ' Probe request to the link itself: the package is accepted only if the response
            ' reports a positive length. A missing Content-Length header makes ContentLength -1,
            ' which counts as no file. HTTP error statuses such as 404 throw a WebException that
            ' the outer catch reports.
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(checkUrl)
            Dim response As System.Net.WebResponse
            Dim OK As Boolean = False

            response = request.GetResponse()
            If response.ContentLength <= 0 Then
                OK = False
            Else
                OK = True
            End If

            response.Close()
            response.Dispose()
            ' OK is True only when the probe saw a positive length; the response is already
            ' closed, so no connection stays open on this exit.
            If OK = False OrElse Not OK Then
                MsgBox("No .auth file was found at given url.", MsgBoxStyle.Information, "Download URL Invalid")
                Exit Sub
            End If

            Dim Strvalue As String = txtURL.Text.Trim()
            Dim farray() As String = Strvalue.Split("/")
            Dim filename As String = farray.Last
            If filename = "" Then
                MsgBox("Please check the url.", MsgBoxStyle.Information, "Download URL Invalid")
                Exit Sub
            End If
            Dim farray1() As String = filename.Split(".")
            ' The extension is the text after the last dot and must equal auth. exam.v2.auth gives
            ' auth and passes; a name without a dot gives an empty extension; exam.auth?x=1 gives
            ' auth?x=1 and is rejected.
            Dim Fext As String = If(farray1.Length > 1, farray1.Last(), "")
            If Fext <> "auth" Then
                MsgBox("Only .auth file URls can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                Exit Sub
            Else

                DownURl = txtURL.Text.Trim()
                ' Server lookup of the package kind for this link. On a network or server error
                ' the helper shows its own message and returns Nothing, which matches none of the
                ' cases below, so nothing more happens.
                Dim alink As String = check_authfle_type(DownURl)

                ' Reply "0" downloads and installs straight away, "PPE" first checks the download
                ' schedule, "Online" and "Lesson" are refused, and any other reply ends the method
                ' silently.
                Select Case alink
                    Case "0"

                        ' Temp is wiped and recreated before every download so the copy and
                        ' extract steps below never collide with files left by an earlier attempt;
                        ' File.Copy and ExtractToDirectory both throw when a target file already
                        ' exists.
                        FileProgram = ProgramData_Path() & "\Temp"
                        If (System.IO.Directory.Exists(FileProgram)) Then
                            System.IO.Directory.Delete(FileProgram, True)
                        End If
                        System.IO.Directory.CreateDirectory(FileProgram)
                        ProgressBar1.Visible = True
                        lblprogress.Visible = True

                        Try

                            DownloadInProgress = True

                            ' A new downloader per attempt; assigning it to the WithEvents field
                            ' hooks the progress handlers above to it.
                            _Downloader = New WebFileDownloader
                            ' The .auth file is saved as Temp plus the last URL segment, for
                            ' example ...\Temp\exam.auth.
                            _Downloader.DownloadFileWithProgress(DownURl, FileProgram + GetFileNameFromURL(DownURl))
                            ' Installation continues only when the downloader's usrresp is True
                            ' after the call; when it is False this branch does nothing further
                            ' and shows no message of its own.
                            If _Downloader.usrresp = True Then

                                Dim tempPath As String = ProgramData_Path() & "\Temp"
                                ' The package stem is the text before the first dot of the file
                                ' name: exam.v2.auth gives exam, so the zip copy becomes
                                ' Temp\exam.zip and the archive is unpacked into Temp\exam.
                                Dim FileStr = DownURl.Split("/").Last
                                Dim farray2() As String = FileStr.Split(".")
                                Dim fname As String = farray2(0)

                                Dim zppath As String = ProgramData_Path() & "\Temp" & "\" & fname & ".zip"
                                Dim authppath As String = ProgramData_Path() & "\Temp" & "\" & FileStr
                                Dim authzppath As String = ProgramData_Path() & "\Temp" & "\" & fname & ".zip"
                                ' The downloaded .auth file is treated as a zip archive: it is
                                ' copied under a .zip name and that copy is extracted, leaving the
                                ' original .auth beside it for the cleanup below.
                                File.Copy(authppath.Trim(), authzppath.Trim())
                                Dim filextract As String = ProgramData_Path() & "\Temp" & "\" & fname
                                ZipFile.ExtractToDirectory(authzppath.Trim(), filextract)

                                ' A package counts as a test module only if its archive holds
                                ' ppe.enc at the top of the extracted folder; anything else goes
                                ' to the refusal branch at the end.
                                If File.Exists(tempPath + "\" + fname + "\" + "ppe.enc") = True Then

                                    Dim ppeinfor As String = File.ReadAllText(tempPath + "\" + fname + "\" + "ppe.enc")
                                    ' The code reads ppe.enc as a name, an underscore, one more
                                    ' character that is skipped, then the version. Windows line
                                    ' breaks are removed first so the version runs to the end of
                                    ' the text.
                                    ppeinfor = ppeinfor.Replace(vbCrLf, "")
                                    ' Worked example: for Mod_A2.1 the last underscore is at 3 and
                                    ' the length is 8, so the version length is 8 - 3 - 2 = 3, the
                                    ' name is Mod and the version is Substring(5, 3) = 2.1.
                                    ' Without any underscore the index is -1 and Substring throws,
                                    ' which lands in the catch around the download.
                                    Dim luslind As Integer = ppeinfor.Trim().LastIndexOf("_")
                                    Dim versioind As Integer = ppeinfor.Trim().Length - luslind - 2
                                    Dim ppename As String = ppeinfor.Trim().Substring(0, luslind)
                                    Dim ppeversion As String = ppeinfor.Trim().Substring(luslind + 2, versioind)

                                    ' System.Version needs at least major and minor parts, so a
                                    ' bare 3 becomes 3.0 before it is parsed; 2.1 is left as it
                                    ' is.
                                    If (ppeversion.Contains(".")) Then

                                    Else
                                        ppeversion = ppeversion + ".0"
                                    End If

                                    ' The module name from ppe.enc picks the install folder; a
                                    ' name that would escape the application data folder throws
                                    ' here and is reported by the catch around the download, with
                                    ' Temp left for the next attempt to clear.
                                    Dim ppath As Object = ModuleFolderPath(ppename.Trim())

                                    ' The chosen folder is handed to frmTestModule before
                                    ' installation starts, so it is set even if the user later
                                    ' cancels the replacement.
                                    frmTestModule.addNameppe = ppath

                                    Try

                                        ' An existing folder means the module is already
                                        ' installed; its ppe.enc is parsed the same way and the
                                        ' two versions are compared before anything is replaced.
                                        ' When the folder exists without a ppe.enc, none of the
                                        ' compare branches run and control goes straight to the
                                        ' cleanup and success message.
                                        If (System.IO.Directory.Exists(ppath)) Then
                                            If (System.IO.File.Exists(ppath & "\" & "ppe.enc")) Then
                                                Dim ppeinfo12 As String = File.ReadAllText(ppath & "\" & "ppe.enc")
                                                ppeinfo12 = ppeinfo12.Replace(vbCrLf, "")
                                                ' Same name, skipped character and version parse as
                                                ' above, applied to the installed copy; only the
                                                ' version part is used in the comparison.
                                                Dim v As Integer = ppeinfo12.Trim().LastIndexOf("_")
                                                Dim index As Integer = ppeinfo12.Trim().Length - v - 2
                                                Dim ppn123 As String = ppeinfo12.Trim().Substring(0, v)
                                                Dim ver123 As String = ppeinfo12.Trim().Substring(v + 2, index)
                                                If (ver123.Contains(".")) Then
                                                Else
                                                    ver123 = ver123 + ".0"
                                                End If

                                                ' v1 is the installed version and v2 the downloaded
                                                ' one. Version compares part by part numerically, so
                                                ' 2.10 counts as newer than 2.9, unlike a string
                                                ' comparison.
                                                Dim v1 As New Version(ver123)
                                                Dim v2 As New Version(ppeversion)

                                                ' All three outcomes ask the same OK/Cancel question
                                                ' with different wording; OK wipes the installed
                                                ' module including its results, Cancel leaves it
                                                ' untouched.
                                                If v1 > v2 Then
                                                    Dim vresppe As MsgBoxResult
                                                    vresppe = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                    If vresppe = MsgBoxResult.Ok Then
                                                        ' Replacement order: the Reports and results
                                                        ' subfolders are deleted first, then the whole
                                                        ' module folder, which is recreated empty. Both
                                                        ' subfolders must exist, because Directory.Delete
                                                        ' throws on a missing path and the catch below then
                                                        ' ends the install.
                                                        Directory.Delete(ppath & "\Reports", True)
                                                        Directory.Delete(ppath & "\results", True)
                                                        Directory.Delete(ppath, True)
                                                        Directory.CreateDirectory(ppath)
                                                        Dim dir284 As New DirectoryInfo(filextract)
                                                        ' Only files at the top level of the extracted
                                                        ' folder are copied; subfolders inside the archive
                                                        ' are not carried over.
                                                        For Each file284 As FileInfo In dir284.GetFiles()
                                                            file284.CopyTo(ppath & "\" & file284.Name)
                                                        Next

                                                        ' Reports and results are recreated empty, which is
                                                        ' where the earlier results are lost as the prompt
                                                        ' warns.
                                                        Directory.CreateDirectory(ppath & "\Reports")
                                                        Directory.CreateDirectory(ppath & "\results")
                                                    Else
                                                        MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                        ProgressBar1.Visible = False
                                                        ' On Cancel the zip copy and the whole Temp folder
                                                        ' are removed and the method returns before the
                                                        ' success message; the installed module stays as it
                                                        ' was.
                                                        _Downloader.DwCancelFrm = True
                                                        If (System.IO.File.Exists(zppath.Trim())) Then
                                                            System.IO.File.Delete(zppath)
                                                        End If
                                                        If (System.IO.Directory.Exists(tempPath)) Then
                                                            System.IO.Directory.Delete(tempPath, True)
                                                        End If

                                                        Exit Sub
                                                    End If
                                                ElseIf v1 < v2 Then
                                                    Dim vresppe As MsgBoxResult
                                                    ' Installed copy is older than the package; OK runs
                                                    ' the same replace steps as the branch above.
                                                    vresppe = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                    If vresppe = MsgBoxResult.Ok Then
                                                        Directory.Delete(ppath & "\Reports", True)
                                                        Directory.Delete(ppath & "\results", True)
                                                        Directory.Delete(ppath, True)
                                                        Directory.CreateDirectory(ppath)
                                                        Dim dir284 As New DirectoryInfo(filextract)
                                                        For Each file284 As FileInfo In dir284.GetFiles()
                                                            file284.CopyTo(ppath & "\" & file284.Name)
                                                        Next

                                                        Directory.CreateDirectory(ppath & "\Reports")
                                                        Directory.CreateDirectory(ppath & "\results")

                                                    Else
                                                        MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                        ProgressBar1.Visible = False
                                                        _Downloader.DwCancelFrm = True
                                                        If (System.IO.File.Exists(zppath.Trim())) Then
                                                            System.IO.File.Delete(zppath)
                                                        End If
                                                        If (System.IO.Directory.Exists(tempPath)) Then
                                                            System.IO.Directory.Delete(tempPath, True)
                                                        End If

                                                        Exit Sub
                                                    End If
                                                Else
                                                    Dim vresppe As MsgBoxResult
                                                    ' Equal versions, for example installed 3 and
                                                    ' package 3.0 after normalization; replacing still
                                                    ' clears the results.
                                                    vresppe = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                    If vresppe = MsgBoxResult.Ok Then
                                                        Directory.Delete(ppath & "\Reports", True)
                                                        Directory.Delete(ppath & "\results", True)
                                                        Directory.Delete(ppath, True)
                                                        Directory.CreateDirectory(ppath)
                                                        Dim dir284 As New DirectoryInfo(filextract)
                                                        For Each file284 As FileInfo In dir284.GetFiles()
                                                            file284.CopyTo(ppath & "\" & file284.Name)
                                                        Next

                                                        Directory.CreateDirectory(ppath & "\Reports")
                                                        Directory.CreateDirectory(ppath & "\results")

                                                    Else
                                                        MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                        ProgressBar1.Visible = False
                                                        _Downloader.DwCancelFrm = True
                                                        If (System.IO.File.Exists(zppath.Trim())) Then
                                                            System.IO.File.Delete(zppath)
                                                        End If
                                                        If (System.IO.Directory.Exists(tempPath)) Then
                                                            System.IO.Directory.Delete(tempPath, True)
                                                        End If

                                                        Exit Sub
                                                    End If
                                                End If

                                            End If
                                        Else
                                            ' First install of this module: the folder is created,
                                            ' the top-level extracted files copied in, and empty
                                            ' Reports and results folders added.
                                            Directory.CreateDirectory(ppath)
                                            Dim dir = New DirectoryInfo(filextract)
                                            For Each filem In dir.GetFiles()
                                                filem.CopyTo(ppath & "\" & filem.Name)
                                            Next
                                            Directory.CreateDirectory(ppath & "\Reports")
                                            Directory.CreateDirectory(ppath & "\results")
                                        End If

                                        ' Cleanup after a finished install: the zip copy, the
                                        ' downloaded .auth and then the whole Temp folder are
                                        ' deleted.
                                        If (System.IO.File.Exists(zppath.Trim())) Then
                                            System.IO.File.Delete(zppath)
                                        End If

                                        If (System.IO.File.Exists(authppath.Trim())) Then
                                            System.IO.File.Delete(authppath)
                                        End If

                                        If (System.IO.Directory.Exists(tempPath)) Then
                                            System.IO.Directory.Delete(tempPath, True)
                                        End If

                                        ' Success path; hides the progress controls and sets the
                                        ' downloader's DwCancelFrm, as each branch after a
                                        ' completed download does.
                                        MsgBox("Test module added successfully.", MsgBoxStyle.Information, "Add Test Module")
                                        ProgressBar1.Visible = False
                                        lblprogress.Visible = False
                                        _Downloader.DwCancelFrm = True

                                    Catch ex As Exception

                                        ' Any file error during the install ends up here: the
                                        ' message shows the exception text and Temp is deleted so
                                        ' the next attempt starts from an empty folder.
                                        MsgBox("An error occured while adding the test module: " & ex.Message, MsgBoxStyle.Information, "Add Test Module")
                                        ProgressBar1.Visible = False
                                        lblprogress.Visible = False
                                        _Downloader.DwCancelFrm = True
                                        If (System.IO.Directory.Exists(tempPath)) Then
                                            System.IO.Directory.Delete(tempPath, True)
                                        End If
                                    End Try

                                Else
                                    ' The archive had no ppe.enc, so it is not treated as a test
                                    ' module; the downloaded and unpacked files are removed and
                                    ' nothing is installed.
                                    MsgBox("Only .auth file URls for test module can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                    _Downloader.DwCancelFrm = True
                                    If (System.IO.File.Exists(zppath.Trim())) Then
                                        System.IO.File.Delete(zppath)
                                    End If

                                    If (System.IO.File.Exists(authppath.Trim())) Then
                                        System.IO.File.Delete(authppath)
                                    End If

                                    If (System.IO.Directory.Exists(tempPath)) Then
                                        System.IO.Directory.Delete(tempPath, True)
                                    End If

                                    Exit Sub

                                End If


                            End If

                        Catch ex As Exception
                            ' Catches failures from the download, copy, extract and ppe.enc
                            ' parsing steps, including a module name rejected by ModuleFolderPath.
                            ' Temp is not deleted here; the next attempt wipes it before
                            ' downloading.
                            MessageBox.Show("Error: " & ex.Message)
                            _Downloader.DwCancelFrm = True
                        End Try

                    ' Online and Lesson packages are refused with a message; only test-module
                    ' packages are installed by this form.
                    Case "Online"
                        MsgBox("Only .auth file URls for PPE exams can be used.", MsgBoxStyle.Information, "Download .auth File")
                    Case "Lesson"
                        MsgBox("Only .auth file URls for PPE exams can be used.", MsgBoxStyle.Information, "Download .auth File")
                    ' PPE packages have a download window, so the server is asked about the
                    ' schedule before anything is fetched.
                    Case "PPE"

                        ' Schedule reply codes handled below: 0 downloads now, 00 and 1 mean the
                        ' window has ended, 2 means not scheduled today, and replies carrying 3#,
                        ' 4# or 5# add a minute count after the hash.
                        Dim check231 As String = check_authfle_sechdule(DownURl)

                        Select Case check231
                            ' Window open: the steps from here to the matching catch repeat the
                            ' type "0" install above, with the same Temp reset, download, unpack,
                            ' ppe.enc check, version prompt and cleanup, using the 23 and 33
                            ' suffixed variables.
                            Case "0"
                                FileProgram = ProgramData_Path() & "\Temp"
                                If (System.IO.Directory.Exists(FileProgram)) Then
                                    System.IO.Directory.Delete(FileProgram, True)
                                End If
                                System.IO.Directory.CreateDirectory(FileProgram)
                                ProgressBar1.Visible = True
                                lblprogress.Visible = True

                                Try

                                    DownloadInProgress = True

                                    _Downloader = New WebFileDownloader
                                    ' Same download target as before: Temp plus the last URL
                                    ' segment.
                                    _Downloader.DownloadFileWithProgress(DownURl, FileProgram + GetFileNameFromURL(DownURl))
                                    If _Downloader.usrresp = True Then

                                        Dim Ppath23 As String = ProgramData_Path() & "\Temp"
                                        Dim FileStr123 = DownURl.Split("/").Last
                                        Dim farray2131() As String = FileStr123.Split(".")
                                        Dim fname23 As String = farray2131(0)

                                        Dim zppath33 As String = ProgramData_Path() & "\Temp" & "\" & fname23 & ".zip"
                                        Dim authppath33 As String = ProgramData_Path() & "\Temp" & "\" & FileStr123
                                        Dim authzppath33 As String = ProgramData_Path() & "\Temp" & "\" & fname23 & ".zip"
                                        File.Copy(authppath33.Trim(), authzppath33.Trim())
                                        Dim filextract33 As String = ProgramData_Path() & "\Temp" & "\" & fname23
                                        ZipFile.ExtractToDirectory(authzppath33.Trim(), filextract33)

                                        ' The extracted package must contain ppe.enc, as in the
                                        ' first branch; otherwise the refusal branch below deletes
                                        ' what was downloaded.
                                        If File.Exists(Ppath23 + "\" + fname23 + "\" + "ppe.enc") = True Then

                                            Dim ppeinfor As String = File.ReadAllText(Ppath23 + "\" + fname23 + "\" + "ppe.enc")
                                            ppeinfor = ppeinfor.Replace(vbCrLf, "")
                                            Dim luslind As Integer = ppeinfor.Trim().LastIndexOf("_")
                                            Dim versioind As Integer = ppeinfor.Trim().Length - luslind - 2
                                            Dim ppename As String = ppeinfor.Trim().Substring(0, luslind)
                                            Dim ppeversion As String = ppeinfor.Trim().Substring(luslind + 2, versioind)

                                            If (ppeversion.Contains(".")) Then

                                            Else
                                                ppeversion = ppeversion + ".0"
                                            End If

                                            ' Install folder for the module name, with the same
                                            ' escape check through ModuleFolderPath.
                                            Dim ppath As Object = ModuleFolderPath(ppename.Trim())

                                            frmTestModule.addNameppe = ppath

                                            Try

                                                If (System.IO.Directory.Exists(ppath)) Then
                                                    If (System.IO.File.Exists(ppath & "\" & "ppe.enc")) Then
                                                        Dim ppeinfo12 As String = File.ReadAllText(ppath & "\" & "ppe.enc")
                                                        ppeinfo12 = ppeinfo12.Replace(vbCrLf, "")
                                                        Dim v As Integer = ppeinfo12.Trim().LastIndexOf("_")
                                                        Dim index As Integer = ppeinfo12.Trim().Length - v - 2
                                                        Dim ppn123 As String = ppeinfo12.Trim().Substring(0, v)
                                                        Dim ver123 As String = ppeinfo12.Trim().Substring(v + 2, index)
                                                        If (ver123.Contains(".")) Then
                                                        Else
                                                            ver123 = ver123 + ".0"
                                                        End If

                                                        Dim v1 As New Version(ver123)
                                                        Dim v2 As New Version(ppeversion)

                                                        ' Same three-way version prompt as above, v1 being
                                                        ' the installed version and v2 the package version.
                                                        If v1 > v2 Then
                                                            Dim vresppe As MsgBoxResult
                                                            vresppe = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                            If vresppe = MsgBoxResult.Ok Then
                                                                Directory.Delete(ppath & "\Reports", True)
                                                                Directory.Delete(ppath & "\results", True)
                                                                Directory.Delete(ppath, True)
                                                                Directory.CreateDirectory(ppath)
                                                                Dim dir284 As New DirectoryInfo(filextract33)
                                                                For Each file284 As FileInfo In dir284.GetFiles()
                                                                    file284.CopyTo(ppath & "\" & file284.Name)
                                                                Next

                                                                Directory.CreateDirectory(ppath & "\Reports")
                                                                Directory.CreateDirectory(ppath & "\results")
                                                            Else
                                                                MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = True
                                                                If (System.IO.File.Exists(zppath33.Trim())) Then
                                                                    System.IO.File.Delete(zppath33)
                                                                End If
                                                                If (System.IO.Directory.Exists(Ppath23)) Then
                                                                    System.IO.Directory.Delete(Ppath23, True)
                                                                End If

                                                                Exit Sub
                                                            End If
                                                        ElseIf v1 < v2 Then
                                                            Dim vresppe As MsgBoxResult
                                                            vresppe = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                            If vresppe = MsgBoxResult.Ok Then
                                                                Directory.Delete(ppath & "\Reports", True)
                                                                Directory.Delete(ppath & "\results", True)
                                                                Directory.Delete(ppath, True)
                                                                Directory.CreateDirectory(ppath)
                                                                Dim dir284 As New DirectoryInfo(filextract33)
                                                                For Each file284 As FileInfo In dir284.GetFiles()
                                                                    file284.CopyTo(ppath & "\" & file284.Name)
                                                                Next

                                                                Directory.CreateDirectory(ppath & "\Reports")
                                                                Directory.CreateDirectory(ppath & "\results")

                                                            Else
                                                                MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = True
                                                                If (System.IO.File.Exists(zppath33.Trim())) Then
                                                                    System.IO.File.Delete(zppath33)
                                                                End If
                                                                If (System.IO.Directory.Exists(Ppath23)) Then
                                                                    System.IO.Directory.Delete(Ppath23, True)
                                                                End If

                                                                Exit Sub
                                                            End If
                                                        Else
                                                            Dim vresppe As MsgBoxResult
                                                            vresppe = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                            If vresppe = MsgBoxResult.Ok Then
                                                                Directory.Delete(ppath & "\Reports", True)
                                                                Directory.Delete(ppath & "\results", True)
                                                                Directory.Delete(ppath, True)
                                                                Directory.CreateDirectory(ppath)
                                                                Dim dir284 As New DirectoryInfo(filextract33)
                                                                For Each file284 As FileInfo In dir284.GetFiles()
                                                                    file284.CopyTo(ppath & "\" & file284.Name)
                                                                Next

                                                                Directory.CreateDirectory(ppath & "\Reports")
                                                                Directory.CreateDirectory(ppath & "\results")

                                                            Else
                                                                MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = True
                                                                If (System.IO.File.Exists(zppath33.Trim())) Then
                                                                    System.IO.File.Delete(zppath33)
                                                                End If
                                                                If (System.IO.Directory.Exists(Ppath23)) Then
                                                                    System.IO.Directory.Delete(Ppath23, True)
                                                                End If

                                                                Exit Sub
                                                            End If
                                                        End If

                                                    End If
                                                Else
                                                    ' First install, as in the non-scheduled branch:
                                                    ' only top-level files are copied, and Reports and
                                                    ' results start empty.
                                                    Directory.CreateDirectory(ppath)
                                                    Dim dir = New DirectoryInfo(filextract33)
                                                    For Each filem In dir.GetFiles()
                                                        filem.CopyTo(ppath & "\" & filem.Name)
                                                    Next
                                                    Directory.CreateDirectory(ppath & "\Reports")
                                                    Directory.CreateDirectory(ppath & "\results")
                                                End If

                                                ' Removes the zip copy, the .auth file and Temp
                                                ' after either a first install or an accepted
                                                ' replacement.
                                                If (System.IO.File.Exists(zppath33.Trim())) Then
                                                    System.IO.File.Delete(zppath33)
                                                End If

                                                If (System.IO.File.Exists(authppath33.Trim())) Then
                                                    System.IO.File.Delete(authppath33)
                                                End If

                                                If (System.IO.Directory.Exists(Ppath23)) Then
                                                    System.IO.Directory.Delete(Ppath23, True)
                                                End If

                                                MsgBox("Test module added successfully.", MsgBoxStyle.Information, "Add Test Module")
                                                ProgressBar1.Visible = False
                                                lblprogress.Visible = False
                                                _Downloader.DwCancelFrm = True

                                            Catch ex As Exception

                                                ' Install errors are reported and Temp removed,
                                                ' mirroring the catch in the first branch.
                                                MsgBox("An error occured while adding the test module: " & ex.Message, MsgBoxStyle.Information, "Add Test Module")
                                                ProgressBar1.Visible = False
                                                lblprogress.Visible = False
                                                _Downloader.DwCancelFrm = True
                                                If (System.IO.Directory.Exists(Ppath23)) Then
                                                    System.IO.Directory.Delete(Ppath23, True)
                                                End If
                                            End Try

                                        Else
                                            ' No ppe.enc in the archive: the files are removed and
                                            ' the method returns.
                                            MsgBox("Only .auth file URls for test module can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                            _Downloader.DwCancelFrm = True
                                            If (System.IO.File.Exists(zppath33.Trim())) Then
                                                System.IO.File.Delete(zppath33)
                                            End If

                                            If (System.IO.File.Exists(authppath33.Trim())) Then
                                                System.IO.File.Delete(authppath33)
                                            End If

                                            If (System.IO.Directory.Exists(Ppath23)) Then
                                                System.IO.Directory.Delete(Ppath23, True)
                                            End If

                                            Exit Sub

                                        End If


                                    End If

                                Catch ex As Exception
                                    ' Download and parse errors for this branch; Temp is left for
                                    ' the next attempt to wipe.
                                    MessageBox.Show("Error: " & ex.Message)
                                    _Downloader.DwCancelFrm = True
                                End Try
                            ' 00 and 1 both mean the window has closed; nothing is downloaded.
                            Case "00"
                                MsgBox("Download time for this exam has ended, you cannot download the exam now.", MsgBoxStyle.Information, "Download .auth File")
                            Case "1"
                                MsgBox("Download time for this exam has ended, you cannot download the exam now.", MsgBoxStyle.Information, "Download .auth File")
                            ' Not scheduled for today; nothing is downloaded.
                            Case "2"
                                MsgBox("This exam is not sechduled for today, you cannot download the exam now.", MsgBoxStyle.Information, "Download .auth File")
                            Case Else
                                ' Coded replies are tested in the order 3#, 4#, 5# with Contains,
                                ' so the first code found wins; a reply matching none of them ends
                                ' the method with no message. The minute count is the part after
                                ' the first hash: 3#135 splits into 3 and 135.
                                If check231.Contains("3#") Then
                                    Dim farray2131() As String = check231.Split("#")
                                    Dim fname23 As String = farray2131(1)
                                    ' fname23 is a String, so the comparison and the arithmetic
                                    ' convert it to a number. For 135: 135 / 60 = 2.25, floored to
                                    ' 2 hours, and 135 Mod 60 = 15 minutes. Exactly 60 is not
                                    ' greater than 60 and is shown as 60 minutes. A non-numeric
                                    ' count throws and is reported by the outer catch.
                                    If fname23 > 60 Then
                                        Dim n As Integer = Math.Floor(fname23 / 60)
                                        Dim m As Integer = (fname23 Mod 60)
                                        MsgBox("Download time for this exam ended " + n.ToString + " hour and " + m.ToString + " minutes ago, you cannot download the exam now.", MsgBoxStyle.Information, "Download .auth File")
                                    Else
                                        MsgBox("Download time for this exam ended " + fname23.ToString + " minutes ago, you cannot download the exam now.", MsgBoxStyle.Information, "Download .auth File")
                                    End If

                                ElseIf check231.Contains("4#") Then
                                    ' A 4# reply allows the download now; the steps that follow
                                    ' repeat the "0" case above, with the 2311 suffixed names for
                                    ' the package stem.
                                    Dim farray2131() As String = check231.Split("#")
                                    Dim fname23 As String = farray2131(1)

                                    FileProgram = ProgramData_Path() & "\Temp"
                                    If (System.IO.Directory.Exists(FileProgram)) Then
                                        System.IO.Directory.Delete(FileProgram, True)
                                    End If
                                    System.IO.Directory.CreateDirectory(FileProgram)
                                    ProgressBar1.Visible = True
                                    lblprogress.Visible = True
                                    Try

                                        DownloadInProgress = True

                                        _Downloader = New WebFileDownloader
                                        ' Download into the freshly recreated Temp folder, as in
                                        ' the other two branches.
                                        _Downloader.DownloadFileWithProgress(DownURl, FileProgram + GetFileNameFromURL(DownURl))
                                        If _Downloader.usrresp = True Then

                                            Dim Ppath23 As String = ProgramData_Path() & "\Temp"
                                            Dim FileStr123 = DownURl.Split("/").Last
                                            Dim farray21311() As String = FileStr123.Split(".")
                                            Dim fname2311 As String = farray21311(0)

                                            Dim zppath33 As String = ProgramData_Path() & "\Temp" & "\" & fname2311 & ".zip"
                                            Dim authppath33 As String = ProgramData_Path() & "\Temp" & "\" & FileStr123
                                            Dim authzppath33 As String = ProgramData_Path() & "\Temp" & "\" & fname2311 & ".zip"
                                            File.Copy(authppath33.Trim(), authzppath33.Trim())
                                            Dim filextract33 As String = ProgramData_Path() & "\Temp" & "\" & fname2311
                                            ZipFile.ExtractToDirectory(authzppath33.Trim(), filextract33)

                                            ' The same ppe.enc requirement, parse and version
                                            ' normalization apply here.
                                            If File.Exists(Ppath23 + "\" + fname2311 + "\" + "ppe.enc") = True Then

                                                Dim ppeinfor As String = File.ReadAllText(Ppath23 + "\" + fname2311 + "\" + "ppe.enc")
                                                ppeinfor = ppeinfor.Replace(vbCrLf, "")
                                                Dim luslind As Integer = ppeinfor.Trim().LastIndexOf("_")
                                                Dim versioind As Integer = ppeinfor.Trim().Length - luslind - 2
                                                Dim ppename As String = ppeinfor.Trim().Substring(0, luslind)
                                                Dim ppeversion As String = ppeinfor.Trim().Substring(luslind + 2, versioind)

                                                If (ppeversion.Contains(".")) Then

                                                Else
                                                    ppeversion = ppeversion + ".0"
                                                End If

                                                ' The ModuleFolderPath escape check guards this
                                                ' branch too.
                                                Dim ppath As Object = ModuleFolderPath(ppename.Trim())

                                                frmTestModule.addNameppe = ppath

                                                Try

                                                    If (System.IO.Directory.Exists(ppath)) Then
                                                        If (System.IO.File.Exists(ppath & "\" & "ppe.enc")) Then
                                                            Dim ppeinfo12 As String = File.ReadAllText(ppath & "\" & "ppe.enc")
                                                            ppeinfo12 = ppeinfo12.Replace(vbCrLf, "")
                                                            Dim v As Integer = ppeinfo12.Trim().LastIndexOf("_")
                                                            Dim index As Integer = ppeinfo12.Trim().Length - v - 2
                                                            Dim ppn123 As String = ppeinfo12.Trim().Substring(0, v)
                                                            Dim ver123 As String = ppeinfo12.Trim().Substring(v + 2, index)
                                                            If (ver123.Contains(".")) Then
                                                            Else
                                                                ver123 = ver123 + ".0"
                                                            End If

                                                            Dim v1 As New Version(ver123)
                                                            Dim v2 As New Version(ppeversion)

                                                            ' Same replace prompts and steps; Reports and
                                                            ' results must exist for a replacement to complete.
                                                            If v1 > v2 Then
                                                                Dim vresppe As MsgBoxResult
                                                                vresppe = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                                If vresppe = MsgBoxResult.Ok Then
                                                                    Directory.Delete(ppath & "\Reports", True)
                                                                    Directory.Delete(ppath & "\results", True)
                                                                    Directory.Delete(ppath, True)
                                                                    Directory.CreateDirectory(ppath)
                                                                    Dim dir284 As New DirectoryInfo(filextract33)
                                                                    For Each file284 As FileInfo In dir284.GetFiles()
                                                                        file284.CopyTo(ppath & "\" & file284.Name)
                                                                    Next

                                                                    Directory.CreateDirectory(ppath & "\Reports")
                                                                    Directory.CreateDirectory(ppath & "\results")
                                                                Else
                                                                    MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                                    ProgressBar1.Visible = False
                                                                    _Downloader.DwCancelFrm = True
                                                                    If (System.IO.File.Exists(zppath33.Trim())) Then
                                                                        System.IO.File.Delete(zppath33)
                                                                    End If
                                                                    If (System.IO.Directory.Exists(Ppath23)) Then
                                                                        System.IO.Directory.Delete(Ppath23, True)
                                                                    End If

                                                                    Exit Sub
                                                                End If
                                                            ElseIf v1 < v2 Then
                                                                Dim vresppe As MsgBoxResult
                                                                vresppe = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                                If vresppe = MsgBoxResult.Ok Then
                                                                    Directory.Delete(ppath & "\Reports", True)
                                                                    Directory.Delete(ppath & "\results", True)
                                                                    Directory.Delete(ppath, True)
                                                                    Directory.CreateDirectory(ppath)
                                                                    Dim dir284 As New DirectoryInfo(filextract33)
                                                                    For Each file284 As FileInfo In dir284.GetFiles()
                                                                        file284.CopyTo(ppath & "\" & file284.Name)
                                                                    Next

                                                                    Directory.CreateDirectory(ppath & "\Reports")
                                                                    Directory.CreateDirectory(ppath & "\results")

                                                                Else
                                                                    MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                                    ProgressBar1.Visible = False
                                                                    _Downloader.DwCancelFrm = True
                                                                    If (System.IO.File.Exists(zppath33.Trim())) Then
                                                                        System.IO.File.Delete(zppath33)
                                                                    End If
                                                                    If (System.IO.Directory.Exists(Ppath23)) Then
                                                                        System.IO.Directory.Delete(Ppath23, True)
                                                                    End If

                                                                    Exit Sub
                                                                End If
                                                            Else
                                                                Dim vresppe As MsgBoxResult
                                                                vresppe = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                                                If vresppe = MsgBoxResult.Ok Then
                                                                    Directory.Delete(ppath & "\Reports", True)
                                                                    Directory.Delete(ppath & "\results", True)
                                                                    Directory.Delete(ppath, True)
                                                                    Directory.CreateDirectory(ppath)
                                                                    Dim dir284 As New DirectoryInfo(filextract33)
                                                                    For Each file284 As FileInfo In dir284.GetFiles()
                                                                        file284.CopyTo(ppath & "\" & file284.Name)
                                                                    Next

                                                                    Directory.CreateDirectory(ppath & "\Reports")
                                                                    Directory.CreateDirectory(ppath & "\results")

                                                                Else
                                                                    MsgBox("Test module replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                                                    ProgressBar1.Visible = False
                                                                    _Downloader.DwCancelFrm = True
                                                                    If (System.IO.File.Exists(zppath33.Trim())) Then
                                                                        System.IO.File.Delete(zppath33)
                                                                    End If
                                                                    If (System.IO.Directory.Exists(Ppath23)) Then
                                                                        System.IO.Directory.Delete(Ppath23, True)
                                                                    End If

                                                                    Exit Sub
                                                                End If
                                                            End If

                                                        End If
                                                    Else
                                                        ' First install of the module in this branch,
                                                        ' copying only top-level files.
                                                        Directory.CreateDirectory(ppath)
                                                        Dim dir = New DirectoryInfo(filextract33)
                                                        For Each filem In dir.GetFiles()
                                                            filem.CopyTo(ppath & "\" & filem.Name)
                                                        Next
                                                        Directory.CreateDirectory(ppath & "\Reports")
                                                        Directory.CreateDirectory(ppath & "\results")
                                                    End If

                                                    If (System.IO.File.Exists(zppath33.Trim())) Then
                                                        System.IO.File.Delete(zppath33)
                                                    End If

                                                    If (System.IO.File.Exists(authppath33.Trim())) Then
                                                        System.IO.File.Delete(authppath33)
                                                    End If

                                                    If (System.IO.Directory.Exists(Ppath23)) Then
                                                        System.IO.Directory.Delete(Ppath23, True)
                                                    End If

                                                    MsgBox("Test module added successfully.", MsgBoxStyle.Information, "Add Test Module")
                                                    ProgressBar1.Visible = False
                                                    lblprogress.Visible = False
                                                    _Downloader.DwCancelFrm = True

                                                Catch ex As Exception

                                                    MsgBox("An error occured while adding the test module: " & ex.Message, MsgBoxStyle.Information, "Add Test Module")
                                                    ProgressBar1.Visible = False
                                                    lblprogress.Visible = False
                                                    _Downloader.DwCancelFrm = True
                                                    If (System.IO.Directory.Exists(Ppath23)) Then
                                                        System.IO.Directory.Delete(Ppath23, True)
                                                    End If
                                                End Try

                                            Else
                                                ' Refusal when the archive lacks ppe.enc; downloaded
                                                ' files are removed.
                                                MsgBox("Only .auth file URls for test module can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                                _Downloader.DwCancelFrm = True
                                                If (System.IO.File.Exists(zppath33.Trim())) Then
                                                    System.IO.File.Delete(zppath33)
                                                End If

                                                If (System.IO.File.Exists(authppath33.Trim())) Then
                                                    System.IO.File.Delete(authppath33)
                                                End If

                                                If (System.IO.Directory.Exists(Ppath23)) Then
                                                    System.IO.Directory.Delete(Ppath23, True)
                                                End If

                                                Exit Sub

                                            End If


                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Error: " & ex.Message)
                                        _Downloader.DwCancelFrm = True
                                    End Try
                                ElseIf check231.Contains("5#") Then
                                    ' A 5# reply means the window has not opened yet; the number
                                    ' after the hash is the wait in minutes, formatted as in the
                                    ' 3# case, so 5#75 reads as 1 hour and 15 minutes.
                                    Dim farray2131() As String = check231.Split("#")
                                    Dim fname23 As String = farray2131(1)
                                    If fname23 > 60 Then
                                        Dim n As Integer = Math.Floor(fname23 / 60)
                                        Dim m As Integer = (fname23 Mod 60)
                                        MsgBox("Download link for this exam will be available in " + n.ToString + " hour and " + m.ToString + " minutes, you will be able to download then.", MsgBoxStyle.Information, "Download .auth File")
                                    Else
                                        MsgBox("Download link for this exam will be available in " + fname23.ToString + " minutes, you will be able to download then.", MsgBoxStyle.Information, "Download .auth File")
                                    End If

                                End If
                        End Select

                End Select


            End If

        Catch ex As Exception
            ' Catches failures of the probe request, such as HTTP errors or an unreachable host,
            ' and anything else outside the inner handlers, such as an unconvertible minute count.
            MsgBox("An Error occured " + ex.Message, MsgBoxStyle.Information, "Download URL Invalid")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Posts the link to the server's login script with op=16 and returns the whole response body
    ''' as the package kind. If no network is available, or any step throws, a message is shown and
    ''' the function exits with Nothing instead of a reply.
    ''' </summary>
    Private Function check_authfle_type(ByVal alink As String) As String
        Dim str_result As String = ""
        'Check Internet Connectivity
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' Process-wide setting that replaces the one made in cmdDownload_Click for every
                ' later request in the process.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objPostStream As Stream = Nothing
                Dim objHttpWebRequest As HttpWebRequest
                Dim objUri As Uri
                'here you give the "HTTPS URL" of a server either hosted online or locally
                objUri = New Uri(gserverurl + "/desktop_login.php")

                'Here you create an instance of HTTPWebRequest
                objHttpWebRequest = CType(WebRequest.Create(objUri), HttpWebRequest)
                Dim PostData As String = ""
                ' The link is escaped with EscapeDataString so characters such as & and = inside
                ' it stay part of the link value; a link containing a&b is sent as a%26b.
                PostData = "&op=16&link=" + Uri.EscapeDataString(alink)
                Dim bytes() As Byte

                ' The form body is sent as UTF-8 bytes under the urlencoded content type set
                ' below.
                bytes = Encoding.UTF8.GetBytes(PostData)
                objHttpWebRequest.Method = "POST"

                objHttpWebRequest.ContentType = "application/x-www-form-urlencoded"

                'getting stream object
                objPostStream = objHttpWebRequest.GetRequestStream()

                'Posting data to Server
                objPostStream.Write(bytes, 0, bytes.Length)
                ' Closing the request stream finishes the body before GetResponse sends the
                ' request and waits for the reply.
                objPostStream.Close()

                Dim objWebResponse As WebResponse = objHttpWebRequest.GetResponse()

                'Get Response from Server
                objPostStream = objWebResponse.GetResponseStream()

                Dim objStreamReader As New StreamReader(objPostStream)

                'Read results into result String

                Dim responseresult As String = objStreamReader.ReadToEnd()
                ' The raw body is returned untrimmed, so the caller's Select Case matches only
                ' when the server sends exactly the expected text with no extra whitespace.
                str_result = responseresult
                'Close Connections
                objStreamReader.Close()

                objPostStream.Close()
                objWebResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Exit Function returns the function's default value, Nothing, not str_result.
                Exit Function
            End If
        Catch ex As Exception
            ' Errors such as an empty gserverurl, which gives a relative address the Uri
            ' constructor rejects, are shown here and also return Nothing.
            MsgBox(ex.Message)
            Exit Function
        End Try

        Return str_result
    End Function

    Private Function Update_sechduled_table() As String
        Dim str_result As String = "0"

        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objPostStream As Stream = Nothing
                Dim objHttpWebRequest As HttpWebRequest
                Dim objUri As Uri
                'here you give the "HTTPS URL" of a server either hosted online or locally
                objUri = New Uri(gserverurl + "/desktop_login.php")

                'Here you create an instance of HTTPWebRequest
                objHttpWebRequest = CType(WebRequest.Create(objUri), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=14"
                Dim bytes() As Byte

                bytes = Encoding.UTF8.GetBytes(PostData)
                objHttpWebRequest.Method = "POST"

                objHttpWebRequest.ContentType = "application/x-www-form-urlencoded"

                'getting stream object
                objPostStream = objHttpWebRequest.GetRequestStream()

                'Posting data to Server
                objPostStream.Write(bytes, 0, bytes.Length)
                objPostStream.Close()

                Dim objWebResponse As WebResponse = objHttpWebRequest.GetResponse()

                'Get Response from Server
                objPostStream = objWebResponse.GetResponseStream()

                Dim objStreamReader As New StreamReader(objPostStream)

                'Read results into result String

                Dim responseresult As String = objStreamReader.ReadToEnd()
                'Close Connections
                objStreamReader.Close()

                objPostStream.Close()
                objWebResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        Return str_result
    End Function

    ''' <summary>
    ''' Same request shape as check_authfle_type but with op=13 and type=PPE; the reply is the
    ''' schedule code read in cmdDownload_Click. Without a network, or on any error, it shows a
    ''' message and returns Nothing, which matches no code there.
    ''' </summary>
    Private Function check_authfle_sechdule(ByVal alink As String) As String
        Dim str_result As String = ""
        'Check Internet Connectivity
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objPostStream As Stream = Nothing
                Dim objHttpWebRequest As HttpWebRequest
                Dim objUri As Uri
                'here you give the "HTTPS URL" of a server either hosted online or locally
                objUri = New Uri(gserverurl + "/desktop_login.php")

                'Here you create an instance of HTTPWebRequest
                objHttpWebRequest = CType(WebRequest.Create(objUri), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=13&link=" + Uri.EscapeDataString(alink) + "&type=PPE"
                Dim bytes() As Byte

                bytes = Encoding.UTF8.GetBytes(PostData)
                objHttpWebRequest.Method = "POST"

                objHttpWebRequest.ContentType = "application/x-www-form-urlencoded"

                'getting stream object
                objPostStream = objHttpWebRequest.GetRequestStream()

                'Posting data to Server
                objPostStream.Write(bytes, 0, bytes.Length)
                objPostStream.Close()

                Dim objWebResponse As WebResponse = objHttpWebRequest.GetResponse()

                'Get Response from Server
                objPostStream = objWebResponse.GetResponseStream()

                Dim objStreamReader As New StreamReader(objPostStream)

                'Read results into result String

                Dim responseresult As String = objStreamReader.ReadToEnd()
                ' The body is returned as received; coded replies such as 3#135 are split by the
                ' caller.
                str_result = responseresult
                'Close Connections
                objStreamReader.Close()

                objPostStream.Close()
                objWebResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        Return str_result
    End Function

    ''' <summary>
    ''' Loads the server address into gserverurl from a base64 text file in the application data
    ''' folder. Which file is read and which line holds the address depend on
    ''' frmStartup.ProductActive and on which files exist; if no file is found gserverurl keeps its
    ''' current value.
    ''' </summary>
    Private Sub check_configfileexists()
        ' Active product: config.inc is preferred and the address is its fifth line; without it,
        ' deflogin.inc is read and its first line is used.
        If frmStartup.ProductActive = True Then
            Dim lic_file As String = "config.inc"
            Dim tData As String
            ' The array starts with one slot and grows by one after each line, so after n lines
            ' UBound is n and the last slot is empty. For a five-line file, slots 0 to 4 hold the
            ' decoded lines and UBound is 5.
            Dim response1() As String = New String(0) {}
            Dim licensefile As String = ProgramData_Path() & "\" & lic_file

            If System.IO.File.Exists(licensefile) = True Then

                Dim fs As FileStream = New FileStream(licensefile, FileMode.Open, FileAccess.Read)
                Dim r As StreamReader = New StreamReader(fs)

                ' Peek returns -1 at end of file, so each remaining line is trimmed,
                ' base64-decoded and stored in the newest slot.
                Do While r.Peek <> -1

                    tData = r.ReadLine()
                    tData = Trim(tData)
                    tData = base64Decode(tData)
                    response1(UBound(response1, 1)) = tData

                    ReDim Preserve response1(UBound(response1, 1) + 1)

                Loop
                r.Close()
                ' UBound above zero means at least one line was read; index 4 is the fifth decoded
                ' line, which is present only when the file has five or more lines.
                If UBound(response1, 1) > 0 Then
                    gserverurl = response1(4)
                End If

            Else

                ' Fallback file for an active product when config.inc is absent; its first decoded
                ' line is taken as the address.
                Dim lic_filed As String = "deflogin.inc"
                Dim licensefiledef As String = ProgramData_Path() & "\" & lic_filed

                If System.IO.File.Exists(licensefiledef) = True Then

                    Dim fs1 As FileStream = New FileStream(licensefiledef, FileMode.Open, FileAccess.Read)
                    Dim r1 As StreamReader = New StreamReader(fs1)

                    Do While r1.Peek <> -1

                        tData = r1.ReadLine()
                        tData = Trim(tData)
                        tData = base64Decode(tData)
                        response1(UBound(response1, 1)) = tData

                        ReDim Preserve response1(UBound(response1, 1) + 1)

                    Loop
                    r1.Close()
                    If UBound(response1, 1) > 0 Then
                        gserverurl = response1(0)
                    End If
                End If

            End If
        Else

            ' Inactive product: only deflogindemo.inc is consulted, and its first decoded line
            ' becomes the server address.
            Dim tData As String
            Dim response1() As String = New String(0) {}
            Dim lic_filed As String = "deflogindemo.inc"
            Dim licensefiledef As String = ProgramData_Path() & "\" & lic_filed

            If System.IO.File.Exists(licensefiledef) = True Then

                Dim fs1 As FileStream = New FileStream(licensefiledef, FileMode.Open, FileAccess.Read)
                Dim r1 As StreamReader = New StreamReader(fs1)

                Do While r1.Peek <> -1

                    tData = r1.ReadLine()
                    tData = Trim(tData)
                    tData = base64Decode(tData)
                    response1(UBound(response1, 1)) = tData

                    ReDim Preserve response1(UBound(response1, 1) + 1)

                Loop
                r1.Close()
                If UBound(response1, 1) > 0 Then
                    gserverurl = response1(0)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns a base64 string into bytes and reads them as UTF-8 text. Input that is not valid
    ''' base64 makes FromBase64String throw a FormatException, which this function does not catch.
    ''' </summary>
    Private Function base64Decode(ByVal sData As String) As String
        Dim encoder As New System.Text.UTF8Encoding()
        Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder()
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        ' The decoder first counts the characters the bytes produce so the buffer is sized
        ' exactly; 12 base64 characters give 9 bytes, and 9 ASCII bytes give 9 characters.
        Dim charCount As Integer = utf8Decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
        Dim decoded_char(charCount - 1) As Char
        utf8Decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
        Return New String(decoded_char)
    End Function

    ''' <summary>
    ''' Resets the URL box and hides the progress controls, then loads the server address; the
    ''' address has to be in place before the first Download click because every server check is
    ''' built from it.
    ''' </summary>
    Private Sub frmDownloadPaper_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtURL.Text = ""
        ProgressBar1.Visible = False
        lblprogress.Visible = False
        check_configfileexists()
    End Sub

    Private Sub frmDownloadPaper_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True when a page on a well-known public site can be opened and False on any
    ''' exception; the Using blocks dispose the stream and client right after opening.
    ''' </summary>
    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the help page only when the connectivity check passes; otherwise the user is told to
    ''' check the connection.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked


        If (CheckForInternetConnection() = True) Then
            Dim helpmanual As String = "https://www.vendor.example/BRAVAVIO/Help/engine-import-test-url.html"

            ' The address is handed to the xdg-open command, which opens it with the desktop's
            ' default handler.
            Process.Start("xdg-open", helpmanual)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If

    End Sub
End Class
