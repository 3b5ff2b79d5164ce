Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Net
Imports System.IO
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.Reflection
Imports System.IO.Compression


Public Class frmDownloadTest
    Public Shared DwCancel As Boolean = False
    ''' <summary>
    ''' Shared flag that the completion handler sets to True. It is separate from the downloader's
    ''' own usrresp, which is the flag cmdDownload_Click tests after each download to decide whether
    ''' to install.
    ''' </summary>
    Public Shared usrresp As Boolean = False
    ''' <summary>
    ''' Holds the trimmed text of the URL box. It is set once the file name ends in "auth", then
    ''' passed to both server checks and to the downloader.
    ''' </summary>
    Public DownURl As String
    ''' <summary>
    ''' Path of the temporary work folder under the application-data folder. Each download path
    ''' deletes and recreates it before downloading.
    ''' </summary>
    Public FileProgram As String
    ''' <summary>
    ''' Set to True just before each download starts.
    ''' </summary>
    Public DownloadInProgress As Boolean = False
    ''' <summary>
    ''' Base server address loaded from a config file during Load. Every server call appends
    ''' "/desktop_login.php" to it. While it is still empty, New Uri gets a relative string and
    ''' throws, so those calls show the error text and return Nothing.
    ''' </summary>
    Public gserverurl As String = ""
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to whatever instance is assigned. Each
    ''' download path assigns a fresh instance, and the field stays Nothing until the first one,
    ''' which is why the outer error paths test it before use.
    ''' </summary>
    Private WithEvents _Downloader As WebFileDownloader

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Close raises FormClosing, and that handler disposes the form, so cancelling always ends
        ' this instance rather than just hiding it.
        Close()
    End Sub

    Private Function ProgramData_Path()
        ' Joins the machine-wide common application-data folder with a fixed subfolder, leaving no
        ' trailing separator, so every caller adds "\" itself. The function has no As clause, so
        ' it returns Object; callers either concatenate it or pass it through CStr.
        ProgramData_Path = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
    End Function

    Private Function GetFileNameFromURL(ByVal URL As String) As String
        ' A string with no slash yields an empty name. The download target then becomes the Temp
        ' folder path itself.
        If URL.IndexOf("/"c) = -1 Then Return String.Empty

        ' Keeps everything after the last slash with a leading backslash, ready to append to a
        ' folder path. For example ".../files/exam1.auth" gives "\exam1.auth". Any query text
        ' after that slash stays part of the name.
        Return "\" & URL.Substring(URL.LastIndexOf("/"c) + 1)
    End Function

    Private Sub EnsureUnderProgramData(ByVal targetPath As String)
        ' Gives the base exactly one trailing separator before the prefix test. Without it, a
        ' sibling folder whose name merely starts with the same characters as the base folder
        ' would pass.
        Dim basePath As String = Path.GetFullPath(CStr(ProgramData_Path())).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' GetFullPath resolves "." and ".." segments before the comparison, so a test name such as
        ' "..\Other" resolves beside the base and is rejected. Trimming the trailing separator
        ' also rejects the base folder itself, which is what an empty test name produces.
        Dim fullPath As String = Path.GetFullPath(targetPath).TrimEnd(Path.DirectorySeparatorChar)
        If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            ' Thrown before anything in the destination folder is created or deleted. The Catch
            ' around the download in cmdDownload_Click reports it as "Error: " plus this message.
            Throw New IOException("The test module name is not valid.")
        End If
    End Sub

    Private Sub _Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
        ' Reset first so a bar left full by an earlier download does not exceed the new maximum.
        ProgressBar1.Value = 0
        ' ProgressBar values are Integer, so Convert.ToInt32 throws OverflowException for a
        ' reported size above Int32.MaxValue bytes.
        ProgressBar1.Maximum = Convert.ToInt32(iFileSize)

    End Sub

    Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete
        ' Forces the bar to full, in case the last progress event stopped short of the maximum.
        ProgressBar1.Value = ProgressBar1.Maximum
        ' Only the form's shared flag is set here. The install decision in cmdDownload_Click reads
        ' the downloader's usrresp, not this one.
        usrresp = True
        MsgBox("File Download Complete", vbInformation, ".auth file download")

    End Sub

    Private Sub _Downloader_FileDownloadFailed(ByVal ex As Exception) Handles _Downloader.FileDownloadFailed
        ' Only reports the error. The Temp folder is left for cmdDownload_Click to handle, and the
        ' install steps there run only when the downloader's usrresp is True.
        MsgBox("An error has occured during download: " & ex.Message, vbInformation, ".auth file download")


    End Sub

    Private Sub _Downloader_FileDownloadCancel() Handles _Downloader.FileDownloadFailed
        MsgBox("Download is cancelled by user: ", vbInformation, ".auth file download")
    End Sub


    Private Sub _Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
        ' ProgressBar throws ArgumentOutOfRangeException for a value above Maximum, so progress
        ' must stay within the size reported by FileDownloadSizeObtained.
        ProgressBar1.Value = Convert.ToInt32(iNewProgress)
        ' Maximum holds the byte count set in the size handler and is widened back to Long for
        ' FormatFileSize, so both halves of the text use the same formatting.
        lblprogress.Text = WebFileDownloader.FormatFileSize(iNewProgress) & " of " & WebFileDownloader.FormatFileSize(ProgressBar1.Maximum) & " downloaded"
        ' The button stays disabled while DoEvents pumps queued messages. A click processed during
        ' that pump therefore cannot start a second, nested download; the button is enabled again
        ' right afterwards.
        cmdDownload.Enabled = False
        System.Windows.Forms.Application.DoEvents()
        cmdDownload.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks the server what kind of content the .auth link holds; cmdDownload_Click acts on the
    ''' replies "0", "PPE", "Lesson" and "Online". It returns the raw reply text. When offline or on
    ''' any exception it shows a message and exits early. Exit Function returns the never-assigned
    ''' function value, so the caller gets Nothing rather than result.
    ''' </summary>
    Private Function check_authfle_type(ByVal alink As String) As String
        Dim result As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then


                ' SecurityProtocol is process-wide, so this setting also governs every later HTTPS
                ' connection, including the file download that may follow.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim _response As WebResponse
                Dim _dataStream As Stream = Nothing
                ' Relies on gserverurl having been filled by check_configfileexists during Load.
                Dim myURI As Uri = New Uri(gserverurl + "/desktop_login.php")
                Dim request As HttpWebRequest = CType(WebRequest.Create(myURI), HttpWebRequest)


                Dim data As String = ""

                ' Form-encoded body. EscapeDataString percent-encodes the link so its own "&", "="
                ' and "/" stay inside the link field instead of splitting the form. The leading
                ' "&" only adds an empty first pair.
                data = "&op=16&link=" & Uri.EscapeDataString(alink)

                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(data)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"


                ' The whole body is written and the request stream closed before GetResponse,
                ' which is what sends the POST.
                Dim dataStream As Stream = request.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()

                ' GetResponse throws WebException for an error status or a connection failure.
                ' That lands in the Catch below, which shows the message and returns Nothing.
                _response = request.GetResponse()
                dataStream = _response.GetResponseStream()
                Dim _reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = _reader.ReadToEnd()
                ' The body is returned exactly as sent. Callers compare it with exact strings, so
                ' surrounding whitespace or a trailing newline makes none of their branches match.
                result = responseFromServer
                _reader.Close()
                dataStream.Close()
                _response.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Main flow of the form: validate the URL, probe it, ask the server its type (and, for online
    ''' exams, its schedule), then download to Temp, extract it, read exam.enc, and copy the files
    ''' into a folder named after the test. Three paths reach that same install sequence: type "0",
    ''' an Online exam with schedule "0", and an Online exam with a "4#" reply. Every exit from an
    ''' install attempt tries to remove the Temp folder, except the outer download Catch.
    ''' </summary>
    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        ' Process-wide setting. The server calls later in this handler replace it with a wider set
        ' before the download itself runs.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        If txtUrl.Text = "" Then
            MsgBox("Please enter the url.", vbInformation, "Download URL Empty")
            Exit Sub
        End If
        ' Only spaces are escaped. This escaped form is used just for the well-formedness test and
        ' the probe request; every later step uses the trimmed text as typed.
        Dim dwurl As String = txtUrl.Text.Replace(" ", "%20")
        ' UriKind.Absolute means a relative entry such as "files/exam.auth" is rejected here.
        Dim url As Boolean = Uri.IsWellFormedUriString(dwurl.Trim(), UriKind.Absolute)
        If Not url Then
            MsgBox("Please check the url.", vbInformation, "Download URL Invalid")
            Exit Sub
        End If
        Try
            ' A full request is sent only to read the response headers. The body is never read,
            ' and an error status makes GetResponse throw into the outer Catch.
            Dim request As WebRequest = WebRequest.Create(dwurl)
            Dim response As WebResponse
            Dim remoteFileFound As Boolean = False
            response = request.GetResponse()

            ' ContentLength is -1 when the server sends no length header. Those responses are
            ' therefore treated as not found, just like zero-length files.
            If response.ContentLength <= 0 Then
                remoteFileFound = False 'zero length files are deemed to be not found
            Else
                remoteFileFound = True
            End If

            ' The probe response is released before the server calls and the download open their
            ' own connections.
            response.Close()
            response.Dispose()

            If remoteFileFound = True Then
                ' Takes the last path segment of the trimmed URL. A URL ending in "/" yields an
                ' empty segment, which is rejected just below.
                Dim ulink As String = txtUrl.Text.Trim().Split("/"c).Last()

                If ulink = "" Then
                    MsgBox("Please check the url.", vbInformation, "Download URL Invalid")
                    Exit Sub
                End If
                ' The extension is the text after the last dot. For example "exam.v2.auth" gives
                ' "auth", while a name with no dot gives an empty extension and falls to the "Only
                ' .auth" message.
                Dim fileparts As String() = ulink.Split("."c)
                Dim filetype As String = If(fileparts.Length > 1, fileparts.Last(), "")
                If filetype = "auth" Then
                    DownURl = txtUrl.Text.Trim()
                    ' When check_authfle_type returns Nothing (offline or error), none of the
                    ' branches below matches. The click then ends with only the message that
                    ' function already showed.
                    Dim type As String = check_authfle_type(DownURl)
                    If type = "0" Then
                        ' The Temp folder is emptied before every download. File.Copy without
                        ' overwrite, and ZipFile.ExtractToDirectory, both throw if files from an
                        ' earlier attempt are still there.
                        FileProgram = ProgramData_Path() & "\Temp"
                        If Directory.Exists(FileProgram) Then
                            Directory.Delete(FileProgram, True)
                        End If
                        Directory.CreateDirectory(FileProgram)
                        ProgressBar1.Visible = True
                        lblprogress.Visible = True
                        Try
                            DownloadInProgress = True
                            _Downloader = New WebFileDownloader
                            ' The target is the Temp folder plus "\" and the URL's last segment,
                            ' built by GetFileNameFromURL.
                            _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))
                            ' The install proceeds only if the downloader's usrresp is True once
                            ' the call returns. Otherwise the Try simply ends and the Temp folder
                            ' stays until the next attempt empties it.
                            If (_Downloader.usrresp = True) Then
                                Dim foldname As String = ProgramData_Path() & "\Temp"
                                ' Both the downloaded file's name and the extraction folder name
                                ' come from the URL. filepar is the text before the first dot, so
                                ' "exam1.v2.auth" gives "exam1".
                                Dim fileName As String = DownURl.Split("/"c).Last()
                                Dim filen() As String = fileName.Split("."c)
                                Dim filepar As String = filen(0)
                                ' zippath and eto name the same file. zippath is kept for the
                                ' deletions on the cancel and cleanup paths.
                                Dim zippath As String = ProgramData_Path() & "\Temp" & "\" & filepar & ".zip"
                                Dim efrom As String = ProgramData_Path() & "\Temp" & "\" & fileName
                                Dim eto As String = ProgramData_Path() & "\Temp" & "\" & filepar & ".zip"
                                ' The download is copied under a .zip name, and the copy is what
                                ' gets extracted. The original .auth file stays in Temp until
                                ' cleanup.
                                File.Copy(efrom.Trim, eto.Trim)

                                Dim zipdir As String = ProgramData_Path() & "\Temp" & "\" & filepar

                                ' Creates Temp\filepar and unpacks the archive into it. A file
                                ' that is not a valid zip throws here and is reported by the Catch
                                ' at the end of this Try.
                                ZipFile.ExtractToDirectory(eto.Trim, zipdir)
                                ' exam.enc must sit at the archive root; without it the file is
                                ' rejected as not being a test module.
                                If System.IO.File.Exists(foldname & "\" & filepar & "\exam.enc") = True Then
                                    'Read exam.enc file to get name of exam
                                    Dim checkexam As String = File.ReadAllText(foldname & "\" & filepar & "\exam.enc")

                                    ' Line breaks are removed so the name and version are read
                                    ' from one line; the text is then trimmed before each use.
                                    checkexam = checkexam.Replace(vbCrLf, "")

                                    ' Worked example: trimmed text "Algebra_v2" has length 10 and
                                    ' its last "_" at index 7. overlastindex is 10-7-2 = 1, so
                                    ' Testname is "Algebra" and Testversion is Substring(9, 1) =
                                    ' "2". One character after the underscore is always skipped.
                                    ' With no underscore, ind is -1 and Substring(0, -1) throws,
                                    ' which the download Catch reports.
                                    Dim ind As Integer = checkexam.Trim().LastIndexOf("_")
                                    Dim overlastindex As Integer = checkexam.Trim().Length - ind - 2

                                    Dim Testname As String = checkexam.Trim().Substring(0, ind)
                                    Dim Testversion As String = checkexam.Trim.Substring(ind + 2, overlastindex)

                                    ' System.Version needs at least a major and a minor part, so a
                                    ' bare "2" becomes "2.0" while "1.5" is left as is.
                                    If Testversion.Contains(".") Then
                                    Else
                                        Testversion = Testversion & ".0"
                                    End If
                                    ' Typed Object, so the concatenations that follow are
                                    ' late-bound. The destination is the base folder plus the test
                                    ' name read from exam.enc.
                                    Dim destexampath As Object = ProgramData_Path() & "\" & Testname.Trim()
                                    ' Checked before anything in the destination is deleted or
                                    ' created. A test name that resolves outside the base folder
                                    ' aborts this install.
                                    EnsureUnderProgramData(CStr(destexampath))
                                    ' Shared with frmTestModule before the install runs. It is set
                                    ' even if the user later cancels or the copy fails.
                                    frmTestModule.addName = destexampath
                                    Try
                                        ' Three cases follow. If the folder holds exam.enc, the
                                        ' two versions are compared. If the folder exists without
                                        ' exam.enc, neither inner branch runs and the flow goes
                                        ' straight to cleanup and the success message. If there is
                                        ' no folder, it is a fresh install.
                                        If System.IO.Directory.Exists(destexampath) = True Then
                                            If File.Exists(destexampath & "\exam.enc") = True Then
                                                'Read exam.enc file to get name of exam
                                                Dim checkexampath As String = File.ReadAllText(destexampath & "\exam.enc")

                                                checkexampath = checkexampath.Replace(vbCrLf, "")

                                                ' The installed exam.enc is parsed exactly like the
                                                ' downloaded one: the text up to the last "_" is the
                                                ' name, and the text from two characters after it is
                                                ' the version.
                                                Dim indpath As Integer = checkexampath.Trim().LastIndexOf("_")
                                                Dim overlastindexpath As Integer = checkexampath.Trim().Length - indpath - 2

                                                Dim Testnamepath As String = checkexampath.Trim().Substring(0, indpath)
                                                Dim Testversionpath As String = checkexampath.Trim.Substring(indpath + 2, overlastindexpath)

                                                If Testversionpath.Contains(".") Then
                                                Else
                                                    Testversionpath = Testversionpath & ".0"
                                                End If
                                                ' Version compares numerically, part by part. So
                                                ' installed "1.10" counts as newer than downloaded
                                                ' "1.9", which a plain string comparison would get
                                                ' backwards.
                                                Dim cur_ver As New Version(Testversionpath)
                                                Dim new_ver As New Version(Testversion)
                                                If (cur_ver > new_ver) Then
                                                    ' The installed copy is newer, so this asks before
                                                    ' downgrading. All three comparison outcomes use the
                                                    ' same replace and cancel steps.
                                                    Dim answer As MsgBoxResult = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                    If (answer = vbOK) Then
                                                        ' Directory.Delete throws DirectoryNotFoundException
                                                        ' if Reports or results is missing. The inner Catch
                                                        ' then reports the error and removes Temp, leaving
                                                        ' the destination as it stood. After these two, the
                                                        ' whole folder is removed recursively, discarding
                                                        ' all earlier results.
                                                        Directory.Delete(destexampath & "\Reports", True)
                                                        Directory.Delete(destexampath & "\results", True)
                                                        Directory.Delete(destexampath, True)
                                                        Directory.CreateDirectory(destexampath)
                                                        ' GetFiles lists only the top level of the extracted
                                                        ' folder, so subfolders inside the archive are not
                                                        ' copied. CopyTo without overwrite succeeds because
                                                        ' the destination was just recreated empty.
                                                        Dim dir As New DirectoryInfo(zipdir)
                                                        Dim files() As FileInfo = dir.GetFiles()
                                                        For Each currFile As FileInfo In files
                                                            currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                        Next
                                                        ' Empty Reports and results folders are recreated
                                                        ' for the new install, so the install has them on
                                                        ' every path that copies files.
                                                        Directory.CreateDirectory(destexampath & "\Reports")
                                                        Directory.CreateDirectory(destexampath & "\results")
                                                    Else
                                                        ' On cancel, the destination is untouched. Only the
                                                        ' zip copy and the Temp folder, which also holds the
                                                        ' downloaded file, are removed before leaving.
                                                        MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                        ProgressBar1.Visible = False
                                                        If File.Exists(zippath.Trim) Then
                                                            File.Delete(zippath)
                                                        End If
                                                        If System.IO.Directory.Exists(foldname) Then
                                                            System.IO.Directory.Delete(foldname, True)
                                                        End If
                                                        Exit Sub
                                                    End If

                                                ElseIf (cur_ver < new_ver) Then
                                                    ' The installed copy is older; this replaces it only
                                                    ' after confirmation, using the same steps as the
                                                    ' downgrade branch.
                                                    Dim answer As MsgBoxResult = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                    If (answer = vbOK) Then
                                                        Directory.Delete(destexampath & "\Reports", True)
                                                        Directory.Delete(destexampath & "\results", True)
                                                        Directory.Delete(destexampath, True)
                                                        Directory.CreateDirectory(destexampath)
                                                        Dim dir As New DirectoryInfo(zipdir)
                                                        Dim files() As FileInfo = dir.GetFiles()
                                                        For Each currFile As FileInfo In files
                                                            currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                        Next

                                                        Directory.CreateDirectory(destexampath & "\Reports")
                                                        Directory.CreateDirectory(destexampath & "\results")
                                                    Else
                                                        MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                        ProgressBar1.Visible = False
                                                        If File.Exists(zippath.Trim) Then
                                                            File.Delete(zippath)
                                                        End If
                                                        If System.IO.Directory.Exists(foldname) Then
                                                            System.IO.Directory.Delete(foldname, True)
                                                        End If
                                                        Exit Sub
                                                    End If

                                                Else

                                                    ' Versions are equal, for example "2" and "2.0"
                                                    ' after padding. The user may still reinstall, which
                                                    ' wipes the previous results.
                                                    Dim answer As MsgBoxResult = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                    If (answer = vbOK) Then
                                                        Directory.Delete(destexampath & "\Reports", True)
                                                        Directory.Delete(destexampath & "\results", True)
                                                        Directory.Delete(destexampath, True)
                                                        Directory.CreateDirectory(destexampath)
                                                        Dim dir As New DirectoryInfo(zipdir)
                                                        Dim files() As FileInfo = dir.GetFiles()
                                                        For Each currFile As FileInfo In files
                                                            currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                        Next

                                                        Directory.CreateDirectory(destexampath & "\Reports")
                                                        Directory.CreateDirectory(destexampath & "\results")
                                                    Else
                                                        MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                        ProgressBar1.Visible = False
                                                        If File.Exists(zippath.Trim) Then
                                                            File.Delete(zippath)
                                                        End If
                                                        If System.IO.Directory.Exists(foldname) Then
                                                            System.IO.Directory.Delete(foldname, True)
                                                        End If
                                                        Exit Sub
                                                    End If

                                                End If
                                            End If
                                        Else

                                            ' No folder for this test name yet: it is created and
                                            ' filled with the extracted top-level files, plus
                                            ' empty Reports and results folders.
                                            Directory.CreateDirectory(destexampath)
                                            Dim dir As New DirectoryInfo(zipdir)
                                            Dim files() As FileInfo = dir.GetFiles()
                                            For Each currFile As FileInfo In files
                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                            Next

                                            Directory.CreateDirectory(destexampath & "\Reports")
                                            Directory.CreateDirectory(destexampath & "\results")


                                        End If

                                        ' Success cleanup. The zip copy and the download are
                                        ' deleted first; the recursive delete of Temp would remove
                                        ' them anyway.
                                        If File.Exists(zippath.Trim) Then
                                            File.Delete(zippath)
                                        End If
                                        If File.Exists(efrom.Trim) Then
                                            File.Delete(efrom)
                                        End If
                                        If System.IO.Directory.Exists(foldname) Then
                                            System.IO.Directory.Delete(foldname, True)
                                        End If
                                        MsgBox("Test module added successfully.", vbInformation, "Add Test Module")
                                        ProgressBar1.Visible = False
                                        lblprogress.Visible = False
                                        ' Set on every exit from this install attempt, whether it
                                        ' succeeded, failed, or was rejected.
                                        _Downloader.DwCancelFrm = True

                                    Catch ex As Exception
                                        MsgBox("An error occured while adding the test module: " & ex.Message, vbInformation, "Add Test Module")
                                        ProgressBar1.Visible = False
                                        lblprogress.Visible = False
                                        _Downloader.DwCancelFrm = True
                                        If System.IO.Directory.Exists(foldname) Then
                                            System.IO.Directory.Delete(foldname, True)
                                        End If
                                    End Try
                                Else
                                    ' The archive had no exam.enc at its root. The downloaded and
                                    ' extracted files are removed before leaving.
                                    MsgBox("Only .auth file URls for test module can be used.", vbInformation, "Download URL Invalid")
                                    _Downloader.DwCancelFrm = True

                                    If File.Exists(zippath.Trim) Then
                                        File.Delete(zippath)
                                    End If
                                    If File.Exists(efrom.Trim) Then
                                        File.Delete(efrom)
                                    End If
                                    If System.IO.Directory.Exists(foldname) Then
                                        System.IO.Directory.Delete(foldname, True)
                                    End If


                                    Exit Sub

                                End If

                            End If


                        Catch ex As Exception
                            MessageBox.Show("Error: " & ex.Message)
                            _Downloader.DwCancelFrm = True
                        End Try

                    ElseIf (type = "PPE") Then
                        ' "PPE" and "Lesson" links are refused with a message and nothing is
                        ' downloaded.
                        MsgBox("Only .auth file URls for Online exams can be used.", vbInformation, "Download .auth File")
                    ElseIf (type = "Lesson") Then
                        MsgBox("Only .auth file URls for Online exams can be used.", vbInformation, "Download .auth File")
                    ElseIf (type = "Online") Then
                        ' Online exams need a second server reply about the download window. Only
                        ' "0" and "4#" lead to a download.
                        Dim sechdual As String = check_authfle_sechdule(DownURl)
                        If sechdual = "0" Then
                            ' Same Temp reset, download and install sequence as the type "0"
                            ' branch, and the same cleanup on every exit.
                            FileProgram = ProgramData_Path() & "\Temp"
                            If Directory.Exists(FileProgram) Then
                                Directory.Delete(FileProgram, True)
                            End If
                            Directory.CreateDirectory(FileProgram)
                            ProgressBar1.Visible = True
                            lblprogress.Visible = True
                            Try
                                DownloadInProgress = True


                                _Downloader = New WebFileDownloader
                                ' The downloader is replaced for this download, so the handlers
                                ' above now follow the new instance.
                                _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))
                                If (_Downloader.usrresp = True) Then
                                    Dim foldname As String = ProgramData_Path() & "\Temp"
                                    Dim fileName As String = DownURl.Split("/"c).Last()
                                    Dim filen() As String = fileName.Split("."c)
                                    Dim filepar As String = filen(0)
                                    Dim zippath As String = ProgramData_Path() & "\Temp" & "\" & filepar & ".zip"
                                    Dim efrom As String = ProgramData_Path() & "\Temp" & "\" & fileName
                                    Dim eto As String = ProgramData_Path() & "\Temp" & "\" & filepar & ".zip"
                                    File.Copy(efrom.Trim, eto.Trim)
                                    Dim zipdir As String = ProgramData_Path() & "\Temp" & "\" & filepar

                                    ZipFile.ExtractToDirectory(eto.Trim, zipdir)
                                    ' As in the type "0" branch, a missing exam.enc at the archive
                                    ' root rejects the file.
                                    If System.IO.File.Exists(foldname & "\" & filepar & "\exam.enc") = True Then
                                        'Read exam.enc file to get name of exam
                                        Dim checkexam As String = File.ReadAllText(foldname & "\" & filepar & "\exam.enc")

                                        checkexam = checkexam.Replace(vbCrLf, "")

                                        ' Same name and version split as in the type "0" branch.
                                        ' For example "Algebra_v2" gives "Algebra" and "2", which
                                        ' is then padded to "2.0".
                                        Dim ind As Integer = checkexam.Trim().LastIndexOf("_")
                                        Dim overlastindex As Integer = checkexam.Trim().Length - ind - 2

                                        Dim Testname As String = checkexam.Trim().Substring(0, ind)
                                        Dim Testversion As String = checkexam.Trim.Substring(ind + 2, overlastindex)

                                        If Testversion.Contains(".") Then
                                        Else
                                            Testversion = Testversion & ".0"
                                        End If
                                        Dim destexampath As Object = ProgramData_Path() & "\" & Testname.Trim()
                                        ' The destination is checked against the base folder
                                        ' before any install change.
                                        EnsureUnderProgramData(CStr(destexampath))
                                        frmTestModule.addName = destexampath
                                        Try
                                            If System.IO.Directory.Exists(destexampath) = True Then
                                                If File.Exists(destexampath & "\exam.enc") = True Then
                                                    'Read exam.enc file to get name of exam
                                                    Dim checkexampath As String = File.ReadAllText(destexampath & "\exam.enc")

                                                    checkexampath = checkexampath.Replace(vbCrLf, "")

                                                    Dim indpath As Integer = checkexampath.Trim().LastIndexOf("_")
                                                    Dim overlastindexpath As Integer = checkexampath.Trim().Length - indpath - 2

                                                    Dim Testnamepath As String = checkexampath.Trim().Substring(0, indpath)
                                                    Dim Testversionpath As String = checkexampath.Trim.Substring(indpath + 2, overlastindexpath)

                                                    If Testversionpath.Contains(".") Then
                                                    Else
                                                        Testversionpath = Testversionpath & ".0"
                                                    End If
                                                    Dim cur_ver As New Version(Testversionpath)
                                                    Dim new_ver As New Version(Testversion)
                                                    ' Same three-way version prompt as in the type "0"
                                                    ' branch. Each confirmation deletes Reports, results
                                                    ' and the whole folder, then copies the top-level
                                                    ' extracted files.
                                                    If (cur_ver > new_ver) Then
                                                        Dim answer As MsgBoxResult = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                        If (answer = vbOK) Then
                                                            Directory.Delete(destexampath & "\Reports", True)
                                                            Directory.Delete(destexampath & "\results", True)
                                                            Directory.Delete(destexampath, True)
                                                            Directory.CreateDirectory(destexampath)
                                                            Dim dir As New DirectoryInfo(zipdir)
                                                            Dim files() As FileInfo = dir.GetFiles()
                                                            For Each currFile As FileInfo In files
                                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                            Next
                                                            Directory.CreateDirectory(destexampath & "\Reports")
                                                            Directory.CreateDirectory(destexampath & "\results")
                                                        Else
                                                            MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                            ProgressBar1.Visible = False
                                                            If File.Exists(zippath.Trim) Then
                                                                File.Delete(zippath)
                                                            End If
                                                            If System.IO.Directory.Exists(foldname) Then
                                                                System.IO.Directory.Delete(foldname, True)
                                                            End If
                                                            Exit Sub
                                                        End If

                                                    ElseIf (cur_ver < new_ver) Then
                                                        Dim answer As MsgBoxResult = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                        If (answer = vbOK) Then
                                                            Directory.Delete(destexampath & "\Reports", True)
                                                            Directory.Delete(destexampath & "\results", True)
                                                            Directory.Delete(destexampath, True)
                                                            Directory.CreateDirectory(destexampath)
                                                            Dim dir As New DirectoryInfo(zipdir)
                                                            Dim files() As FileInfo = dir.GetFiles()
                                                            For Each currFile As FileInfo In files
                                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                            Next

                                                            Directory.CreateDirectory(destexampath & "\Reports")
                                                            Directory.CreateDirectory(destexampath & "\results")
                                                        Else
                                                            MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                            ProgressBar1.Visible = False
                                                            If File.Exists(zippath.Trim) Then
                                                                File.Delete(zippath)
                                                            End If
                                                            If System.IO.Directory.Exists(foldname) Then
                                                                System.IO.Directory.Delete(foldname, True)
                                                            End If
                                                            Exit Sub
                                                        End If

                                                    Else

                                                        Dim answer As MsgBoxResult = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                        If (answer = vbOK) Then
                                                            Directory.Delete(destexampath & "\Reports", True)
                                                            Directory.Delete(destexampath & "\results", True)
                                                            Directory.Delete(destexampath, True)
                                                            Directory.CreateDirectory(destexampath)
                                                            Dim dir As New DirectoryInfo(zipdir)
                                                            Dim files() As FileInfo = dir.GetFiles()
                                                            For Each currFile As FileInfo In files
                                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                            Next

                                                            Directory.CreateDirectory(destexampath & "\Reports")
                                                            Directory.CreateDirectory(destexampath & "\results")
                                                        Else
                                                            MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                            ProgressBar1.Visible = False
                                                            If File.Exists(zippath.Trim) Then
                                                                File.Delete(zippath)
                                                            End If
                                                            If System.IO.Directory.Exists(foldname) Then
                                                                System.IO.Directory.Delete(foldname, True)
                                                            End If
                                                            Exit Sub
                                                        End If

                                                    End If
                                                End If
                                            Else

                                                ' Fresh install for an online exam, done exactly as
                                                ' for type "0".
                                                Directory.CreateDirectory(destexampath)
                                                Dim dir As New DirectoryInfo(zipdir)
                                                Dim files() As FileInfo = dir.GetFiles()
                                                For Each currFile As FileInfo In files
                                                    currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                Next

                                                Directory.CreateDirectory(destexampath & "\Reports")
                                                Directory.CreateDirectory(destexampath & "\results")


                                            End If

                                            ' Success cleanup, the same as in the type "0" branch.
                                            If File.Exists(zippath.Trim) Then
                                                File.Delete(zippath)
                                            End If
                                            If File.Exists(efrom.Trim) Then
                                                File.Delete(efrom)
                                            End If
                                            If System.IO.Directory.Exists(foldname) Then
                                                System.IO.Directory.Delete(foldname, True)
                                            End If
                                            MsgBox("Test module added successfully.", vbInformation, "Add Test Module")
                                            ProgressBar1.Visible = False
                                            lblprogress.Visible = False
                                            _Downloader.DwCancelFrm = True

                                        Catch ex As Exception
                                            MsgBox("An error occured while adding the test module: " & ex.Message, vbInformation, "Add Test Module")
                                            ProgressBar1.Visible = False
                                            lblprogress.Visible = False
                                            _Downloader.DwCancelFrm = True
                                            If System.IO.Directory.Exists(foldname) Then
                                                System.IO.Directory.Delete(foldname, True)
                                            End If
                                        End Try
                                    Else
                                        MsgBox("Only .auth file URls for test module can be used.", vbInformation, "Download URL Invalid")
                                        _Downloader.DwCancelFrm = True

                                        If File.Exists(zippath.Trim) Then
                                            File.Delete(zippath)
                                        End If
                                        If File.Exists(efrom.Trim) Then
                                            File.Delete(efrom)
                                        End If
                                        If System.IO.Directory.Exists(foldname) Then
                                            System.IO.Directory.Delete(foldname, True)
                                        End If


                                        Exit Sub

                                    End If

                                End If


                            Catch ex As Exception
                                MessageBox.Show("Error: " & ex.Message)
                                _Downloader.DwCancelFrm = True
                            End Try
                        ElseIf (sechdual = "00") Then
                            ' Replies "00" and "1" both show the same window-ended message.
                            MsgBox("Download time for this exam has ended, you cannot download the exam now.", vbInformation, "Download .auth File")
                        ElseIf (sechdual = "1") Then
                            MsgBox("Download time for this exam has ended, you cannot download the exam now.", vbInformation, "Download .auth File")
                        ElseIf (sechdual = "2") Then
                            ' Reply "2": no download window today.
                            MsgBox("This exam is not sechduled for today, you cannot download the exam now.", vbInformation, "Download .auth File")
                        ElseIf (sechdual.Contains("3#")) Then
                            Dim qarray As String() = sechdual.Split("#"c)
                            Dim qtime As String = qarray(1)
                            ' qtime is a String. Comparing it with 60 converts it to a number at
                            ' run time, and a non-numeric value throws InvalidCastException into
                            ' the outer Catch. Exactly 60 takes the Else branch and reads "60
                            ' minutes".
                            If qtime > 60 Then
                                ' Worked numbers: 125 gives Math.Floor(125 / 60) = 2 hours, and
                                ' 125 Mod 60 = 5 minutes.
                                Dim hour As Integer = Math.Floor(qtime / 60)
                                Dim min As Integer = Math.Round(qtime Mod 60)
                                MsgBox("Download time for this exam ended " & hour.ToString() & " hour and " & min.ToString() & " minutes ago, you cannot download the exam now.", vbInformation, "Download .auth File")
                            Else
                                MsgBox("Download time for this exam ended " & qtime.ToString() & " minutes ago, you cannot download the exam now.", vbInformation, "Download .auth File")
                            End If

                        ElseIf (sechdual.Contains("4#")) Then
                            ' A "4#" reply starts the same download and install as reply "0". The
                            ' value after "#" is read but does not change the steps below.
                            Dim qarray As String() = sechdual.Split("#"c)
                            Dim qtime As String = qarray(1)
                            ' Same Temp reset as the other download paths, so the copy and
                            ' extraction find no leftover files.
                            FileProgram = ProgramData_Path() & "\Temp"
                            If Directory.Exists(FileProgram) Then
                                Directory.Delete(FileProgram, True)
                            End If
                            Directory.CreateDirectory(FileProgram)
                            ProgressBar1.Visible = True
                            lblprogress.Visible = True
                            Try
                                DownloadInProgress = True


                                _Downloader = New WebFileDownloader
                                ' Same target path rule as before: the Temp folder plus the last
                                ' URL segment.
                                _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))
                                If (_Downloader.usrresp = True) Then
                                    Dim foldname As String = ProgramData_Path() & "\Temp"
                                    Dim fileName As String = DownURl.Split("/"c).Last()
                                    Dim filen() As String = fileName.Split("."c)
                                    Dim filepar As String = filen(0)
                                    Dim zippath As String = ProgramData_Path() & "\Temp" & "\" & filepar & ".zip"
                                    Dim efrom As String = ProgramData_Path() & "\Temp" & "\" & fileName
                                    Dim eto As String = ProgramData_Path() & "\Temp" & "\" & filepar & ".zip"
                                    File.Copy(efrom.Trim, eto.Trim)

                                    Dim zipdir As String = ProgramData_Path() & "\Temp" & "\" & filepar

                                    ' Extraction into Temp\filepar, exactly as in the other two
                                    ' install paths.
                                    ZipFile.ExtractToDirectory(eto.Trim, zipdir)
                                    If System.IO.File.Exists(foldname & "\" & filepar & "\exam.enc") = True Then
                                        'Read exam.enc file to get name of exam
                                        Dim checkexam As String = File.ReadAllText(foldname & "\" & filepar & "\exam.enc")

                                        checkexam = checkexam.Replace(vbCrLf, "")

                                        ' Same split of exam.enc into a test name and a dotted
                                        ' version string.
                                        Dim ind As Integer = checkexam.Trim().LastIndexOf("_")
                                        Dim overlastindex As Integer = checkexam.Trim().Length - ind - 2

                                        Dim Testname As String = checkexam.Trim().Substring(0, ind)
                                        Dim Testversion As String = checkexam.Trim.Substring(ind + 2, overlastindex)

                                        If Testversion.Contains(".") Then
                                        Else
                                            Testversion = Testversion & ".0"
                                        End If
                                        Dim destexampath As Object = ProgramData_Path() & "\" & Testname.Trim()
                                        ' Same path check before the destination is touched.
                                        EnsureUnderProgramData(CStr(destexampath))
                                        frmTestModule.addName = destexampath
                                        Try
                                            If System.IO.Directory.Exists(destexampath) = True Then
                                                If File.Exists(destexampath & "\exam.enc") = True Then
                                                    'Read exam.enc file to get name of exam
                                                    Dim checkexampath As String = File.ReadAllText(destexampath & "\exam.enc")

                                                    checkexampath = checkexampath.Replace(vbCrLf, "")

                                                    Dim indpath As Integer = checkexampath.Trim().LastIndexOf("_")
                                                    Dim overlastindexpath As Integer = checkexampath.Trim().Length - indpath - 2

                                                    Dim Testnamepath As String = checkexampath.Trim().Substring(0, indpath)
                                                    Dim Testversionpath As String = checkexampath.Trim.Substring(indpath + 2, overlastindexpath)

                                                    If Testversionpath.Contains(".") Then
                                                    Else
                                                        Testversionpath = Testversionpath & ".0"
                                                    End If
                                                    Dim cur_ver As New Version(Testversionpath)
                                                    Dim new_ver As New Version(Testversion)
                                                    ' Same three-way version comparison and prompts,
                                                    ' with identical replace and cancel steps.
                                                    If (cur_ver > new_ver) Then
                                                        Dim answer As MsgBoxResult = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                        If (answer = vbOK) Then
                                                            Directory.Delete(destexampath & "\Reports", True)
                                                            Directory.Delete(destexampath & "\results", True)
                                                            Directory.Delete(destexampath, True)
                                                            Directory.CreateDirectory(destexampath)
                                                            Dim dir As New DirectoryInfo(zipdir)
                                                            Dim files() As FileInfo = dir.GetFiles()
                                                            For Each currFile As FileInfo In files
                                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                            Next
                                                            Directory.CreateDirectory(destexampath & "\Reports")
                                                            Directory.CreateDirectory(destexampath & "\results")
                                                        Else
                                                            MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                            ProgressBar1.Visible = False
                                                            If File.Exists(zippath.Trim) Then
                                                                File.Delete(zippath)
                                                            End If
                                                            If System.IO.Directory.Exists(foldname) Then
                                                                System.IO.Directory.Delete(foldname, True)
                                                            End If
                                                            Exit Sub
                                                        End If

                                                    ElseIf (cur_ver < new_ver) Then
                                                        Dim answer As MsgBoxResult = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                        If (answer = vbOK) Then
                                                            Directory.Delete(destexampath & "\Reports", True)
                                                            Directory.Delete(destexampath & "\results", True)
                                                            Directory.Delete(destexampath, True)
                                                            Directory.CreateDirectory(destexampath)
                                                            Dim dir As New DirectoryInfo(zipdir)
                                                            Dim files() As FileInfo = dir.GetFiles()
                                                            For Each currFile As FileInfo In files
                                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                            Next

                                                            Directory.CreateDirectory(destexampath & "\Reports")
                                                            Directory.CreateDirectory(destexampath & "\results")
                                                        Else
                                                            MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                            ProgressBar1.Visible = False
                                                            If File.Exists(zippath.Trim) Then
                                                                File.Delete(zippath)
                                                            End If
                                                            If System.IO.Directory.Exists(foldname) Then
                                                                System.IO.Directory.Delete(foldname, True)
                                                            End If
                                                            Exit Sub
                                                        End If

                                                    Else

                                                        Dim answer As MsgBoxResult = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", vbOKCancel, "Replace Exam")
                                                        If (answer = vbOK) Then
                                                            Directory.Delete(destexampath & "\Reports", True)
                                                            Directory.Delete(destexampath & "\results", True)
                                                            Directory.Delete(destexampath, True)
                                                            Directory.CreateDirectory(destexampath)
                                                            Dim dir As New DirectoryInfo(zipdir)
                                                            Dim files() As FileInfo = dir.GetFiles()
                                                            For Each currFile As FileInfo In files
                                                                currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                            Next

                                                            Directory.CreateDirectory(destexampath & "\Reports")
                                                            Directory.CreateDirectory(destexampath & "\results")
                                                        Else
                                                            MsgBox("Test module replacing cancelled", vbInformation, "Exam Already Exists")
                                                            ProgressBar1.Visible = False
                                                            If File.Exists(zippath.Trim) Then
                                                                File.Delete(zippath)
                                                            End If
                                                            If System.IO.Directory.Exists(foldname) Then
                                                                System.IO.Directory.Delete(foldname, True)
                                                            End If
                                                            Exit Sub
                                                        End If

                                                    End If
                                                End If
                                            Else

                                                ' Fresh install, the same as the other two paths.
                                                Directory.CreateDirectory(destexampath)
                                                Dim dir As New DirectoryInfo(zipdir)
                                                Dim files() As FileInfo = dir.GetFiles()
                                                For Each currFile As FileInfo In files
                                                    currFile.CopyTo(destexampath & "\" & currFile.Name)
                                                Next

                                                Directory.CreateDirectory(destexampath & "\Reports")
                                                Directory.CreateDirectory(destexampath & "\results")


                                            End If

                                            ' Success cleanup, identical to the other paths.
                                            If File.Exists(zippath.Trim) Then
                                                File.Delete(zippath)
                                            End If
                                            If File.Exists(efrom.Trim) Then
                                                File.Delete(efrom)
                                            End If
                                            If System.IO.Directory.Exists(foldname) Then
                                                System.IO.Directory.Delete(foldname, True)
                                            End If
                                            MsgBox("Test module added successfully.", vbInformation, "Add Test Module")
                                            ProgressBar1.Visible = False
                                            lblprogress.Visible = False
                                            _Downloader.DwCancelFrm = True

                                        Catch ex As Exception
                                            MsgBox("An error occured while adding the test module: " & ex.Message, vbInformation, "Add Test Module")
                                            ProgressBar1.Visible = False
                                            lblprogress.Visible = False
                                            _Downloader.DwCancelFrm = True
                                            If System.IO.Directory.Exists(foldname) Then
                                                System.IO.Directory.Delete(foldname, True)
                                            End If
                                        End Try
                                    Else
                                        MsgBox("Only .auth file URls for test module can be used.", vbInformation, "Download URL Invalid")
                                        _Downloader.DwCancelFrm = True

                                        If File.Exists(zippath.Trim) Then
                                            File.Delete(zippath)
                                        End If
                                        If File.Exists(efrom.Trim) Then
                                            File.Delete(efrom)
                                        End If
                                        If System.IO.Directory.Exists(foldname) Then
                                            System.IO.Directory.Delete(foldname, True)
                                        End If


                                        Exit Sub

                                    End If

                                End If


                            Catch ex As Exception
                                MessageBox.Show("Error: " & ex.Message)
                                _Downloader.DwCancelFrm = True
                            End Try


                        ElseIf (sechdual.Contains("5#")) Then
                            ' Reply "5#n": the download opens in n minutes. For example "5#90"
                            ' shows 1 hour and 30 minutes, while "5#45" shows 45 minutes.
                            Dim qarray As String() = sechdual.Split("#"c)
                            Dim qtime As String = qarray(1)
                            ' The same run-time numeric conversion of the String as in the "3#"
                            ' branch, and the same hour and minute split.
                            If qtime > 60 Then
                                Dim hour As Integer = Math.Floor(qtime / 60)
                                Dim min As Integer = Math.Round(qtime Mod 60)
                                MsgBox("Download link for this exam will be available in " & hour.ToString() & " hour and " & min.ToString() & " minutes, you will be able to download then.", vbInformation, "Download .auth File")
                            Else
                                MsgBox("Download link for this exam will be available in " & qtime.ToString() & " minutes, you will be able to download then.", vbInformation, "Download .auth File")
                            End If

                        End If


                    End If


                Else
                    ' The last path segment does not end in "auth", so nothing is sent to the
                    ' server.
                    MsgBox("Only .auth file URls can be used.", vbInformation, "Download URL Invalid")
                    ' The null check is needed because _Downloader stays Nothing until some
                    ' earlier click reached a download.
                    If _Downloader IsNot Nothing Then _Downloader.DwCancelFrm = True
                End If

            Else

                ' The probe reported no positive length, so the URL is treated as having no file.
                MsgBox("No .auth file was found at given url.", vbInformation, "Download URL Invalid")
                If _Downloader IsNot Nothing Then _Downloader.DwCancelFrm = True


            End If
        Catch ex As Exception
            ' Catches probe failures, such as an error status or an unreachable host, and the
            ' run-time conversion errors in the schedule branches.
            MsgBox("An Error occured " & ex.Message, vbInformation, "Download URL Invalid")
            If _Downloader IsNot Nothing Then _Downloader.DwCancelFrm = True


        End Try
    End Sub


    ''' <summary>
    ''' Posts op=14 and reads the reply, but ignores its content. It returns "0" after a completed
    ''' exchange and Nothing when offline or on any exception, since Exit Function returns the
    ''' unassigned function value.
    ''' </summary>
    Private Function Update_sechduled_table() As String
        Dim result As String = "0"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then


                ' Same process-wide protocol setting as the other server calls.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim _response As WebResponse
                Dim _dataStream As Stream = Nothing
                Dim myURI As Uri = New Uri(gserverurl + "/desktop_login.php")
                Dim request As HttpWebRequest = CType(WebRequest.Create(myURI), HttpWebRequest)


                Dim data As String = ""

                ' A body with only the op field and no link.
                data = "&op=14"

                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(data)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"


                Dim dataStream As Stream = request.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()

                _response = request.GetResponse()
                dataStream = _response.GetResponseStream()
                Dim _reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = _reader.ReadToEnd()

                _reader.Close()
                dataStream.Close()
                _response.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Posts op=13 with the escaped link and type=Online, and returns the raw reply.
    ''' cmdDownload_Click compares it with "0", "00", "1" and "2", and searches it for "3#", "4#"
    ''' and "5#". Offline or on error it returns Nothing, which matches none of those, so the click
    ''' ends after the message.
    ''' </summary>
    Private Function check_authfle_sechdule(ByVal alink As String) As String
        Dim result As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then


                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim _response As WebResponse
                Dim _dataStream As Stream = Nothing
                Dim myURI As Uri = New Uri(gserverurl + "/desktop_login.php")
                Dim request As HttpWebRequest = CType(WebRequest.Create(myURI), HttpWebRequest)


                Dim data As String = ""

                ' The link is escaped as in check_authfle_type, so its "&" and "=" cannot add or
                ' split fields.
                data = "&op=13&link=" & Uri.EscapeDataString(alink) & "&type=Online"

                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(data)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"


                Dim dataStream As Stream = request.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()

                _response = request.GetResponse()
                dataStream = _response.GetResponseStream()
                Dim _reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = _reader.ReadToEnd()
                result = responseFromServer
                _reader.Close()
                dataStream.Close()
                _response.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Sets gserverurl from one of three files in the application-data folder, chosen by
    ''' frmStartup.ProductActive and by which files exist. Each line is trimmed and base64-decoded.
    ''' If no matching file exists, gserverurl keeps its empty default and every later server call
    ''' fails.
    ''' </summary>
    Private Sub check_configfileexists()
        If frmStartup.ProductActive = True Then

            Dim configfile As String = "config.inc"
            Dim configfilepath As String = ProgramData_Path() & "\" & configfile
            If System.IO.File.Exists(configfilepath) = True Then
                Dim objStream As New System.IO.FileStream(configfilepath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim objReader As New System.IO.StreamReader(objStream)
                Dim sLine As String = ""
                ' The array grows by one slot per line. After n lines, UBound is n and the last
                ' slot is empty; six lines, for example, give UBound 6.
                Dim arrText(0) As String

                Do Until objReader.Peek() = -1
                    sLine = objReader.ReadLine()
                    sLine = Trim(sLine)
                    ' A line that is not valid base64 makes Convert.FromBase64String throw
                    ' FormatException. Nothing here catches it, so it reaches the Load handler.
                    sLine = base64Decode(sLine)
                    arrText(UBound(arrText)) = sLine
                    ReDim Preserve arrText(UBound(arrText) + 1)
                Loop
                objReader.Close()
                ' The address comes from the fifth line. The UBound test only ensures at least one
                ' line was read, so a file of three lines gives UBound 3, and arrText(4) throws
                ' IndexOutOfRangeException.
                If UBound(arrText) > 0 Then
                    gserverurl = arrText(4)
                End If
            Else

                ' Without config.inc, an active product falls back to the first line of
                ' deflogin.inc.
                Dim deflogininc As String = "deflogin.inc"
                Dim deflogincfgpath As String = ProgramData_Path() & "\" & deflogininc


                If System.IO.File.Exists(deflogincfgpath) = True Then
                    Dim objStream As New System.IO.FileStream(deflogincfgpath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Dim objReader As New System.IO.StreamReader(objStream)
                    Dim sLine As String = ""
                    Dim arrText(0) As String

                    Do Until objReader.Peek() = -1
                        sLine = objReader.ReadLine()
                        sLine = Trim(sLine)
                        sLine = base64Decode(sLine)
                        arrText(UBound(arrText)) = sLine
                        ReDim Preserve arrText(UBound(arrText) + 1)
                    Loop
                    objReader.Close()
                    If UBound(arrText) > 0 Then
                        ' In the fallback files the address is the first line, so a single line is
                        ' enough.
                        gserverurl = arrText(0)
                    End If
                End If
            End If
        Else
            'default start login credentials for demo trial module
            Dim deflogindemoinc As String = "deflogindemo.inc"
            ' A product that is not active reads only the demo file, again taking its first line.
            Dim deflogincdemofgpath As String = ProgramData_Path() & "\" & deflogindemoinc


            If System.IO.File.Exists(deflogincdemofgpath) = True Then
                Dim objStream As New System.IO.FileStream(deflogincdemofgpath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim objReader As New System.IO.StreamReader(objStream)
                Dim sLine As String = ""
                Dim arrText(0) As String

                Do Until objReader.Peek() = -1
                    sLine = objReader.ReadLine()
                    sLine = Trim(sLine)
                    sLine = base64Decode(sLine)
                    arrText(UBound(arrText)) = sLine
                    ReDim Preserve arrText(UBound(arrText) + 1)
                Loop
                objReader.Close()
                If UBound(arrText) > 0 Then
                    gserverurl = arrText(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns a base64 line into text by decoding the bytes as UTF-8. An empty input gives zero
    ''' bytes and a zero char count, so decoded_char is an empty array and the result is an empty
    ''' string.
    ''' </summary>
    Private Function base64Decode(ByVal sData As String) As String
        Dim encoder As New System.Text.UTF8Encoding()
        Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder()
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        Dim charCount As Integer = utf8Decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
        ' A VB array bound is the highest index, hence charCount - 1 for exactly charCount
        ' elements.
        Dim decoded_char(charCount - 1) As Char
        utf8Decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
        Return New [String](decoded_char)
    End Function

    Private Sub frmDownloadTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtUrl.Text = ""
        ProgressBar1.Visible = False
        lblprogress.Visible = False
        ' Runs before the user can click Download. Every server call depends on the address this
        ' sets, and a malformed config file throws out of this handler.
        check_configfileexists()

    End Sub

    ''' <summary>
    ''' Returns True only if a fixed public web page can be opened. Any exception, such as no route,
    ''' DNS failure or an error status, gives False. The Using blocks dispose the stream and the
    ''' client even on the early Return.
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
    Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        If CheckForInternetConnection() Then
            Dim target As String = "https://help.example/BRAVAVIO/Help/engine-import-test-url.html"
            ' Process.Start runs the xdg-open desktop opener with the help page address as its
            ' argument. If that program cannot be started, Process.Start throws Win32Exception,
            ' which this handler does not catch.
            Process.Start("xdg-open", target)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If

    End Sub

    Private Sub frmDownloadTest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposes the form as soon as closing begins, for both the Cancel button and the window's
        ' close box. A disposed form cannot be shown again, so a caller must create a new instance
        ' each time.
        Me.Dispose()
    End Sub


End Class
