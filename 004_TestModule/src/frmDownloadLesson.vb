Imports System.IO
Imports System.Net

Partial Public Class frmDownloadLesson

    ''' <summary>
    ''' Download engine for the current attempt. Each download branch of cmdDownload_Click assigns a
    ''' new WebFileDownloader here. Because the field is WithEvents, assigning a new instance
    ''' detaches the Handles methods below from the old one and attaches them to the new one, so
    ''' only the latest download drives the progress bar.
    ''' </summary>
    Dim WithEvents _Downloader As WebFileDownloader
    ''' <summary>
    ''' Trimmed, unescaped text of txtURLLesson for the attempt in progress. It is passed as is to
    ''' the type and schedule queries and to the downloader. Its last path segment names every file
    ''' written under the Temp folder.
    ''' </summary>
    Public DownURl As String
    ''' <summary>
    ''' Working folder for a download, set to the Temp subfolder of ProgramData_Path. Each download
    ''' branch deletes and recreates it before downloading, so files left from an earlier attempt
    ''' are discarded.
    ''' </summary>
    Public FileProgram As String
    ''' <summary>
    ''' Shared by all instances of the form, so its value outlives a closed form. Every assignment
    ''' in this file sets it to True: cancel button, wrong extension, missing content length and
    ''' probe errors. Nothing here sets it back to False.
    ''' </summary>
    Public Shared DwCancel As Boolean = False
    ''' <summary>
    ''' Shared flag raised by the completion handler. cmdDownload_Click does not read this field; it
    ''' checks the downloader's own usrresp member instead.
    ''' </summary>
    Public Shared usrresp As Boolean = False
    ''' <summary>
    ''' Set to True each time a download starts. No code in this file sets it back to False.
    ''' </summary>
    Public DownloadInProgress As Boolean = False

    ''' <summary>
    ''' Base address of the server that answers the type and schedule queries. It starts empty and
    ''' is filled by check_configfileexists during Load. It must be loaded before any query runs,
    ''' because each query URI is this value with a fixed script path appended.
    ''' </summary>
    Public gserverurl As String = ""

    ''' <summary>
    ''' Root folder for everything the form reads and writes: the machine-wide application data
    ''' folder with a fixed subfolder appended. With no declared return type the function returns
    ''' Object holding a String, which callers join with "+" into paths for Temp, the config files
    ''' and each lesson's install folder.
    ''' </summary>
    Private Function ProgramData_Path()
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise"
    End Function

    ''' <summary>
    ''' Decides whether childPath resolves to a location below basePath. Both paths go through
    ''' Path.GetFullPath, which collapses "." and ".." segments, and the base is given exactly one
    ''' trailing separator so that a sibling folder sharing a name prefix does not match. Example
    ''' with base C:\Data\App: C:\Data\App\Lesson1 passes, C:\Data\App\..\Other becomes
    ''' C:\Data\Other and fails, and C:\Data\AppX fails because the separator after App is missing.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal basePath As String, ByVal childPath As String) As Boolean
        Dim baseFull As String = Path.GetFullPath(basePath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim childFull As String = Path.GetFullPath(childPath)
        ' The comparison is ordinal and case-insensitive, so C:\DATA\APP\x and C:\Data\App\x count
        ' as the same tree. A child that resolves to the base folder itself without a trailing
        ' separator, such as C:\Data\App, returns False.
        Return childFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function GetFileNameFromURL(ByVal URL As String) As String
        If URL.IndexOf("/"c) = -1 Then
            ' With no "/" the result is empty, and the caller's target path becomes the Temp
            ' folder path alone.
            Return String.Empty
        Else
            Return "\" & URL.Substring(URL.LastIndexOf("/"c) + 1)
        End If
    End Function

    Private Sub _Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
        ' Starts the bar from zero for the new file. Convert.ToInt32 throws OverflowException for
        ' sizes above Int32.MaxValue bytes, about 2 GB.
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = Convert.ToInt32(iFileSize)
    End Sub

    Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete
        ' Fills the bar even when the last progress event stopped short of the total. The shared
        ' flag is set before the message box, so it is already True while the box is open.
        ProgressBar1.Value = ProgressBar1.Maximum
        usrresp = True
        MsgBox("File Download Complete", MsgBoxStyle.Information, ".auth file download")
    End Sub

    Private Sub _Downloader_FileDownloadFailed(ByVal ex As System.Exception) Handles _Downloader.FileDownloadFailed
        ' Shows the downloader's exception text. The Temp folder is not cleaned up here; the next
        ' download attempt deletes and recreates it.
        MsgBox("An error has occured during download: " & ex.Message, MsgBoxStyle.Information, ".auth file download")
    End Sub

    Private Sub _Downloader_FileDownloadCancel() Handles _Downloader.FileDownloadFailed
        MsgBox("Download is cancelled by user.", MsgBoxStyle.Information, ".auth file download")
    End Sub

    ''' <summary>
    ''' Raised repeatedly while bytes arrive. The label is built with
    ''' WebFileDownloader.FormatFileSize from the received count and from the bar's Maximum, which
    ''' holds the total size reported earlier.
    ''' </summary>
    Private Sub _Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
        ' ProgressBar throws ArgumentOutOfRangeException for a Value above Maximum. This relies on
        ' FileDownloadSizeObtained having set Maximum to the full size first. The Int32 conversion
        ' has the same 2 GB limit as there.
        ProgressBar1.Value = Convert.ToInt32(iNewProgress)
        lblProgress1.Text = WebFileDownloader.FormatFileSize(iNewProgress) & " of " & WebFileDownloader.FormatFileSize(ProgressBar1.Maximum) & " downloaded"
        ' Application.DoEvents processes pending window messages so the new bar position and label
        ' paint at once. Keeping cmdDownload disabled during that pump stops a click on it from
        ' being dispatched then, which would re-enter cmdDownload_Click while this download is
        ' still running.
        cmdDownload.Enabled = False
        Application.DoEvents()
        cmdDownload.Enabled = True
    End Sub

    ''' <summary>
    ''' Posts op=14 to the login script on gserverurl. It returns "0" once the request is sent and
    ''' the reply fully read. When no network interface is available, or any step throws, it shows a
    ''' message box and leaves early, returning Nothing because the function result was never
    ''' assigned.
    ''' </summary>
    Private Function Update_sechduled_table() As String
        Dim mymsg As String = "0"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' ServicePointManager.SecurityProtocol is a process-wide setting. Assigning it
                ' here changes the allowed protocols for every later request in the process that
                ' relies on ServicePointManager, not only this one.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim fileReq As System.Net.HttpWebRequest
                Dim fileResp As System.Net.WebResponse
                Dim reader As StreamReader
                Dim uri As Uri
                Dim respStream As Stream = Nothing
                ' The endpoint is gserverurl with a fixed script name appended, so
                ' check_configfileexists must already have run.
                uri = New Uri(gserverurl + "/desktop_login.php")
                fileReq = System.Net.HttpWebRequest.Create(uri)
                Dim usrpass_str As String = ""
                ' The body carries only the operation code; no lesson link is sent with this
                ' request.
                usrpass_str = "&op=14"
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(usrpass_str)
                fileReq.Method = "POST"
                fileReq.ContentType = "application/x-www-form-urlencoded"
                ' The body is written and the request stream closed before GetResponse.
                ' HttpWebRequest needs the request stream closed before it sends the request and
                ' waits for the reply.
                Dim dataStream As Stream = fileReq.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                fileResp = fileReq.GetResponse()
                dataStream = fileResp.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                fileResp.Close()
            Else
                ' Exit Function returns the function's implicit result, which is Nothing here, not
                ' mymsg.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        ' Reached only after a successful round trip, so callers see either "0" or Nothing.
        Update_sechduled_table = mymsg
    End Function

    ''' <summary>
    ''' Asks the server whether a lesson link may be downloaded now by posting op=13 with the
    ''' escaped link and type=Lesson, and returns the reply text unchanged. cmdDownload_Click treats
    ''' "0", "00", "1" and "3" as go-ahead and "2" as not scheduled today. A reply containing "4#"
    ''' is also a go-ahead, and one containing "5#" carries a wait time in minutes after the "#".
    ''' </summary>
    Private Function check_authfle_sechdule(ByVal alink As String) As String
        Dim mymsg As String = ""
        Try
            ' Without a network interface, or on any exception, this shows a message and returns
            ' Nothing. In the caller, the equality tests then all fail and alesson.Contains throws
            ' NullReferenceException, which ends in the caller's outer Catch with a second
            ' message.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim fileReq As System.Net.HttpWebRequest
                Dim fileResp As System.Net.WebResponse
                Dim reader As StreamReader
                Dim uri As Uri
                Dim respStream As Stream = Nothing
                uri = New Uri(gserverurl + "/desktop_login.php")
                fileReq = System.Net.HttpWebRequest.Create(uri)
                Dim usrpass_str As String = ""
                usrpass_str = "&op=13&link=" + Uri.EscapeDataString(alink) + "&type=Lesson"
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(usrpass_str)
                fileReq.Method = "POST"
                fileReq.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = fileReq.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                fileResp = fileReq.GetResponse()
                dataStream = fileResp.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' The body is returned without trimming. A reply with a trailing newline will not
                ' equal "1" or "2" in the caller's comparisons, although the Contains tests for
                ' "4#" and "5#" still match.
                mymsg = responseFromServer
                reader.Close()
                dataStream.Close()
                fileResp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        check_authfle_sechdule = mymsg
    End Function

    ''' <summary>
    ''' Asks the server what kind of link the URL is by posting op=16 with the escaped link, and
    ''' returns the reply unchanged. cmdDownload_Click downloads for "0" at once, downloads for
    ''' "Lesson" after a schedule check, and refuses "Online" and "PPE". Any other reply, including
    ''' the Nothing returned after a failure here, matches no branch, and the click ends with no
    ''' further message.
    ''' </summary>
    Private Function check_authfle_type(ByVal alink As String) As String
        Dim mymsg As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim fileReq As System.Net.HttpWebRequest
                Dim fileResp As System.Net.WebResponse
                Dim reader As StreamReader
                Dim uri As Uri
                Dim respStream As Stream = Nothing
                uri = New Uri(gserverurl + "/desktop_login.php")
                fileReq = System.Net.HttpWebRequest.Create(uri)
                Dim usrpass_str As String = ""
                ' Only the operation code and the escaped link are sent; unlike the schedule
                ' query, there is no type field.
                usrpass_str = "&op=16&link=" + Uri.EscapeDataString(alink)
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(usrpass_str)
                fileReq.Method = "POST"
                fileReq.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = fileReq.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                fileResp = fileReq.GetResponse()
                dataStream = fileResp.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' Returned untrimmed, so the caller's comparisons with "0", "Online", "PPE" and
                ' "Lesson" need the reply to match exactly, with no extra whitespace.
                mymsg = responseFromServer
                reader.Close()
                dataStream.Close()
                fileResp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        check_authfle_type = mymsg
    End Function

    ''' <summary>
    ''' Loads gserverurl from one of three files under ProgramData_Path. Each file holds one
    ''' Base64-encoded UTF-8 value per line. When frmStartup.ProductActive is set, config.inc is
    ''' preferred and its fifth line is used, falling back to the first line of deflogin.inc.
    ''' Otherwise the first line of deflogindemo.inc is used. When the chosen file is missing,
    ''' gserverurl keeps its current value.
    ''' </summary>
    Private Sub check_configfileexists()
        If frmStartup.ProductActive Then
            Dim cfilename As String = "config.inc"
            Dim LineIn As String
            ' Starts with one empty slot. Each decoded line is written into the last slot and the
            ' array then grows by one. After n lines it holds n values plus a trailing Nothing
            ' slot, so UBound greater than zero means at least one line was read.
            Dim SSettings(0) As String
            Dim cfilepath As String = (ProgramData_Path() + "\" + cfilename)
            If File.Exists(cfilepath) Then
                Dim fs As New FileStream(cfilepath, FileMode.Open, FileAccess.Read)
                Dim sr As New StreamReader(fs)
                ' Peek returns -1 at end of stream. Each line is trimmed before decoding, so
                ' surrounding spaces don't break the Base64 parse. A blank line decodes to an
                ' empty string. Any other non-Base64 line throws FormatException, which is not
                ' caught here and propagates out through frmDownloadLesson_Load.
                Do Until sr.Peek = -1
                    LineIn = sr.ReadLine
                    LineIn = Trim(LineIn)
                    LineIn = base64Decode(LineIn)
                    SSettings(UBound(SSettings)) = LineIn
                    ReDim Preserve SSettings(UBound(SSettings) + 1)
                Loop
                ' Closing the StreamReader also closes the FileStream it wraps.
                sr.Close()
                If UBound(SSettings) > 0 Then
                    ' Index 4 is the fifth decoded line. With three or fewer lines it is out of
                    ' range and throws IndexOutOfRangeException. With exactly four lines it lands
                    ' on the trailing empty slot and sets gserverurl to Nothing.
                    gserverurl = SSettings(4)
                End If
            Else
                ' Used when the product is active but config.inc is absent. It reuses SSettings,
                ' which still holds its single empty slot because the config.inc loop did not run.
                Dim cfilename1 As String = "deflogin.inc"
                Dim LineIn1 As String
                Dim cfilepath1 As String = (ProgramData_Path() + "\" + cfilename1)
                If File.Exists(cfilepath1) Then
                    Dim fs As New FileStream(cfilepath1, FileMode.Open, FileAccess.Read)
                    Dim sr As New StreamReader(fs)
                    Do Until sr.Peek = -1
                        LineIn1 = sr.ReadLine
                        LineIn1 = Trim(LineIn1)
                        LineIn1 = base64Decode(LineIn1)
                        SSettings(UBound(SSettings)) = LineIn1
                        ReDim Preserve SSettings(UBound(SSettings) + 1)
                    Loop
                    sr.Close()
                    If UBound(SSettings) > 0 Then
                        ' In this branch the first decoded line of deflogin.inc is taken as the
                        ' server address; any further lines are read but ignored.
                        gserverurl = SSettings(0)
                    End If
                End If
            End If
        Else
            ' For an inactive product only deflogindemo.inc is consulted; config.inc and
            ' deflogin.inc are ignored even when present.
            Dim LineIn1 As String
            Dim SSettings1(0) As String
            Dim cfilename1 As String = "deflogindemo.inc"
            Dim cfilepath1 As String = (ProgramData_Path() + "\" + cfilename1)
            If File.Exists(cfilepath1) Then
                Dim fs As New FileStream(cfilepath1, FileMode.Open, FileAccess.Read)
                Dim sr As New StreamReader(fs)
                Do Until sr.Peek = -1
                    LineIn1 = sr.ReadLine
                    LineIn1 = Trim(LineIn1)
                    LineIn1 = base64Decode(LineIn1)
                    SSettings1(UBound(SSettings1)) = LineIn1
                    ReDim Preserve SSettings1(UBound(SSettings1) + 1)
                Loop
                sr.Close()
                If UBound(SSettings1) > 0 Then
                    ' A file with at least one line supplies its first decoded line; an empty file
                    ' leaves gserverurl as it was.
                    gserverurl = SSettings1(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns a Base64 string into bytes and decodes those bytes as UTF-8. Example: "aGk=" becomes
    ''' the bytes 0x68 0x69, which decode to "hi". Convert.FromBase64String throws FormatException
    ''' for text that is not valid Base64.
    ''' </summary>
    Private Function base64Decode(ByVal sData As String) As String
        Dim encoding As New System.Text.UTF8Encoding()
        Dim utf8Decode As System.Text.Decoder = encoding.GetDecoder()
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        ' GetCharCount sizes the buffer exactly, so GetChars fills all of it. For empty input the
        ' count is 0, the bound -1 creates an empty array, and the result is an empty string. A
        ' default UTF8Encoding replaces invalid byte sequences with U+FFFD instead of throwing.
        Dim charCount As Integer = utf8Decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
        Dim decoded_char() As Char = New Char(charCount - 1) {}
        utf8Decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
        Return New String(decoded_char)
    End Function

    ''' <summary>
    ''' Runs the whole import. It validates the typed URL, checks that it reports a positive
    ''' Content-Length, requires an .auth extension, then asks the server for the link's type and,
    ''' for lessons, its schedule. It downloads into Temp, opens the file as a zip archive, reads
    ''' the lesson name and version from notes.enc, and installs the files into a folder named after
    ''' the lesson, asking before it replaces an installed copy. The download-and-install sequence
    ''' appears three times, once per go-ahead branch, so a change to one copy must be repeated in
    ''' the others.
    ''' </summary>
    Private Sub cmdDownload_Click(sender As Object, e As EventArgs) Handles cmdDownload.Click
        ' Only an exactly empty box is refused here. Text made only of spaces passes, becomes
        ' "%20" sequences, and then fails the absolute-URI check below.
        If txtURLLesson.Text = "" Then
            MsgBox("Please enter the url.", MsgBoxStyle.Information, "Download URL Empty")
            Exit Sub
        End If
        Dim Result As Boolean
        ' Spaces are escaped only for the validity check and the header check below. DownURl and
        ' the file names are later taken from the untouched box text, so they keep literal spaces.
        Dim auth_link As String = txtURLLesson.Text.Replace(" ", "%20")
        Result = System.Uri.IsWellFormedUriString(auth_link.Trim(), UriKind.Absolute)
        If Result = False Then
            MsgBox("Please check the url.", MsgBoxStyle.Information, "Download URL Invalid")
            Exit Sub
        End If
        Try
            Dim webRequest As System.Net.WebRequest
            ' The default method for an http or https WebRequest is GET, and only the response
            ' headers are used before the response is closed. An HTTP error status such as 404
            ' makes GetResponse throw WebException, which the outer Catch reports.
            webRequest = System.Net.WebRequest.Create(auth_link)
            Dim webResponse As System.Net.WebResponse
            Dim header_result As Boolean = False
            webResponse = webRequest.GetResponse()
            ' ContentLength is -1 when the reply has no Content-Length header, so such a reply is
            ' refused in the same way as an empty file.
            Dim fileSize As Long = webResponse.ContentLength
            If fileSize > 0 Then
                header_result = True
            Else
                header_result = False
            End If
            webResponse.Close()
            webResponse.Dispose()
            If header_result = True Then
                ' Last segment of the trimmed raw text. A URL ending in "/" gives an empty segment
                ' and is refused.
                Dim fname = txtURLLesson.Text.Trim().Split("/").Last()
                If fname = "" Then
                    MsgBox("Please check the url.", MsgBoxStyle.Information, "Download URL Invalid")
                    Exit Sub
                Else
                    ' The extension is the text after the final "." and is compared with "auth".
                    ' Example: lesson.v2.auth gives "auth" and passes, lesson.auth?x=1 gives
                    ' "auth?x=1" and fails, and a name with no dot gives "".
                    Dim sourceFileSplit As String() = fname.Split(".")
                    Dim fileext As String = If(sourceFileSplit.Length > 1, sourceFileSplit.Last(), "")
                    If fileext = "auth" Then
                        DownURl = txtURLLesson.Text.Trim()
                        ' Every later branch depends on this reply. After a failure the query has
                        ' already shown its own message and returns Nothing, which matches none of
                        ' the branches below.
                        Dim atype As String = check_authfle_type(DownURl)
                        ' A type "0" link is downloaded and installed directly, with no schedule
                        ' check.
                        If atype = "0" Then
                            ' Temp is wiped and recreated first. File.Copy without overwrite and
                            ' ZipFile.ExtractToDirectory both throw IOException when a target file
                            ' already exists, which a leftover from an earlier attempt would
                            ' cause.
                            FileProgram = (ProgramData_Path() + "\Temp")
                            If IO.Directory.Exists(FileProgram) Then
                                IO.Directory.Delete(FileProgram, True)
                            End If
                            IO.Directory.CreateDirectory(FileProgram)
                            ProgressBar1.Visible = True
                            lblProgress1.Visible = True
                            Try
                                DownloadInProgress = True
                                ' Assigning the new instance to the WithEvents field hooks up the
                                ' size, progress and completion handlers before the download
                                ' starts. The local target is Temp plus the URL's last segment,
                                ' for example ...\Temp\lesson1.auth.
                                _Downloader = New WebFileDownloader
                                _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))
                                ' Success is judged only by the downloader's usrresp member after
                                ' the call returns. When it is not True this branch does nothing
                                ' further, and Temp is left for the next attempt to clear.
                                If _Downloader.usrresp = True Then
                                    Dim ff_path As String = (ProgramData_Path() + "\Temp")
                                    Dim fname1 = DownURl.Split("/").Last()
                                    Dim sourceFileSplit1 As String() = fname1.Split(".")
                                    ' The lesson's working name is the text before the first "."
                                    ' of the file name, so lesson.v2.auth gives "lesson".
                                    ' zipauthfile and dest_auth_path are the same path,
                                    ' Temp\lesson.zip, while tempzipauthfile is the downloaded
                                    ' file itself.
                                    Dim authname As String = sourceFileSplit1(0)
                                    Dim zipauthfile As String = ProgramData_Path() + "\Temp" + "\" + authname + ".zip"
                                    Dim tempzipauthfile As String = ProgramData_Path() + "\Temp" + "\" + fname1
                                    Dim dest_auth_path As String = ProgramData_Path() + "\Temp" + "\" + authname + ".zip"
                                    ' The .auth file is handled as a zip archive: it is copied
                                    ' under a .zip name and the copy is extracted into
                                    ' Temp\<name>. A file that is not a valid zip makes
                                    ' ExtractToDirectory throw InvalidDataException, which is
                                    ' caught at the end of this download block.
                                    File.Copy(tempzipauthfile.Trim(), dest_auth_path.Trim())
                                    Dim auth_file_directory As String = (ProgramData_Path() + "\Temp" + "\" + authname)
                                    System.IO.Compression.ZipFile.ExtractToDirectory(dest_auth_path.Trim(), auth_file_directory)
                                    ' An archive without notes.enc at its top level is refused as
                                    ' not being a lesson; the Else branch further down clears
                                    ' Temp.
                                    If File.Exists(ff_path + "\" + authname + "\notes.enc") Then
                                        ' notes.enc is read as "<module name>_<one
                                        ' character><version>" after CRLF pairs are removed and
                                        ' the text is trimmed. Example: "Anatomy_v1.2" has its
                                        ' last "_" at index 7 and a length of 12. The module name
                                        ' is "Anatomy", and the version is the 12 − 7 − 2 = 3
                                        ' characters starting at index 9, which is "1.2".
                                        Dim checkversionDesc As String = File.ReadAllText(ff_path + "\" + authname + "\notes.enc")
                                        checkversionDesc = checkversionDesc.Replace(vbCrLf, "")
                                        Dim check_idx = checkversionDesc.Trim().LastIndexOf("_")
                                        Dim check_idx_app = checkversionDesc.Trim().Length - check_idx - 2
                                        ' Text without any "_" gives an index of -1, and
                                        ' Substring(0, -1) then throws
                                        ' ArgumentOutOfRangeException, which is reported by the
                                        ' Catch at the end of this download block.
                                        Dim modulename As String = checkversionDesc.Trim().Substring(0, check_idx)
                                        Dim versionno As String = checkversionDesc.Trim().Substring(check_idx + 2, check_idx_app)
                                        ' System.Version needs at least major and minor parts, so
                                        ' a bare number gains ".0". Example: "Anatomy_v3" yields
                                        ' "3", stored as "3.0".
                                        If versionno.Contains(".") Then
                                        Else
                                            versionno = versionno + ".0"
                                        End If
                                        Dim frmDwnldnameR As Object
                                        ' The install folder is ProgramData_Path plus the module
                                        ' name taken from the archive. Because that name comes
                                        ' from the downloaded file, the containment check refuses
                                        ' names such as "..\..\Other" that would resolve outside
                                        ' ProgramData_Path. On refusal the download and Temp are
                                        ' deleted before returning.
                                        frmDwnldnameR = ProgramData_Path() + "\" + modulename.Trim()
                                        If Not IsPathInsideFolder(ProgramData_Path(), CStr(frmDwnldnameR)) Then
                                            MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                            ' DwCancelFrm is a member of the downloader. Refusals
                                            ' in this block set it True, while the finished and
                                            ' user-declined paths below set it False.
                                            _Downloader.DwCancelFrm = True
                                            If File.Exists(zipauthfile.Trim()) Then
                                                File.Delete(zipauthfile)
                                            End If
                                            If File.Exists(tempzipauthfile.Trim()) Then
                                                File.Delete(tempzipauthfile)
                                            End If
                                            If IO.Directory.Exists(ff_path) Then
                                                IO.Directory.Delete(ff_path, True)
                                            End If
                                            Exit Sub
                                        End If
                                        ' The install path is handed to frmTestModule before
                                        ' installation starts, so it stays set even if the user
                                        ' later declines the replacement or copying fails.
                                        frmTestModule.addNameLesson = frmDwnldnameR
                                        Try
                                            ' When the folder already exists, the installed
                                            ' notes.enc is parsed the same way and the two
                                            ' versions are compared. If the folder exists without
                                            ' notes.enc, nothing inside runs, nothing is copied,
                                            ' and control still reaches the cleanup and success
                                            ' message after this block.
                                            If System.IO.Directory.Exists(frmDwnldnameR) Then
                                                Dim app_path As String = frmDwnldnameR + "\notes.enc"
                                                If File.Exists(app_path) Then
                                                    Dim versionDesc As String = File.ReadAllText(frmDwnldnameR + "\notes.enc")
                                                    versionDesc = versionDesc.Replace(vbCrLf, "")
                                                    Dim idx = versionDesc.Trim().LastIndexOf("_")
                                                    Dim idx_app = versionDesc.Trim().Length - idx - 2
                                                    Dim modulename1 As String = versionDesc.Trim().Substring(0, idx)
                                                    Dim versionno1 As String = versionDesc.Trim().Substring(idx + 2, idx_app)
                                                    If versionno1.Contains(".") Then
                                                    Else
                                                        versionno1 = versionno1 + ".0"
                                                    End If
                                                    ' Version compares part by part as numbers: an
                                                    ' installed 1.10 is newer than a downloaded 1.9,
                                                    ' although "1.10" sorts before "1.9" as text. Either
                                                    ' constructor throws for malformed text such as
                                                    ' "1.x", which ends in this block's Catch.
                                                    Dim installedver As New Version(versionno1)
                                                    Dim downloadexitver As New Version(versionno)
                                                    ' All three outcomes ask for confirmation; they
                                                    ' differ only in the prompt's wording.
                                                    If installedver > downloadexitver Then
                                                        Dim result1 As MsgBoxResult = MsgBox("You have a newer version of the lesson module already installed. Do you want to replace the lesson module with an older version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                        If result1 = MsgBoxResult.Ok Then
                                                            ' Replacing deletes the whole installed folder,
                                                            ' including any files the new archive lacks, then
                                                            ' recreates it and copies in the extracted files.
                                                            System.IO.Directory.Delete(frmDwnldnameR, True)
                                                            System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                            Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                            ' GetFiles is not recursive, so only files at the
                                                            ' archive's top level are installed. Subfolders
                                                            ' extracted from it stay in Temp and are deleted
                                                            ' with it.
                                                            Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                            Dim fiCbt As FileInfo
                                                            For Each fiCbt In fiArrCbt
                                                                fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                            Next
                                                        Else
                                                            ' Declining keeps the installed copy. Here only the
                                                            ' progress bar is hidden; lblProgress1 keeps its
                                                            ' last text on screen. Deleting Temp also removes
                                                            ' the downloaded .auth inside it.
                                                            MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                                            ProgressBar1.Visible = False
                                                            _Downloader.DwCancelFrm = False
                                                            If File.Exists(zipauthfile.Trim()) Then
                                                                File.Delete(zipauthfile)
                                                            End If
                                                            If IO.Directory.Exists(ff_path) Then
                                                                IO.Directory.Delete(ff_path, True)
                                                            End If
                                                            Exit Sub
                                                        End If
                                                    ElseIf installedver < downloadexitver Then
                                                        ' Reached when the downloaded version is the newer
                                                        ' one.
                                                        Dim result1 As MsgBoxResult = MsgBox("You have an older version of the lesson module already installed. Do you want to replace the lesson module with a new version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                        If result1 = MsgBoxResult.Ok Then
                                                            ' On confirmation the older installed copy is
                                                            ' removed in full before the newer files go in, so
                                                            ' nothing from the old version survives.
                                                            System.IO.Directory.Delete(frmDwnldnameR, True)
                                                            System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                            Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                            Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                            Dim fiCbt As FileInfo
                                                            For Each fiCbt In fiArrCbt
                                                                fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                            Next
                                                        Else
                                                            ' Cancelling an upgrade cleans up exactly as a
                                                            ' declined downgrade does.
                                                            MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                                            ProgressBar1.Visible = False
                                                            _Downloader.DwCancelFrm = False
                                                            If File.Exists(zipauthfile.Trim()) Then
                                                                File.Delete(zipauthfile)
                                                            End If
                                                            If IO.Directory.Exists(ff_path) Then
                                                                IO.Directory.Delete(ff_path, True)
                                                            End If
                                                            Exit Sub
                                                        End If
                                                    Else
                                                        ' Reached for equal versions, for example an
                                                        ' installed "2" and a downloaded "2.0", which both
                                                        ' become 2.0 before the comparison.
                                                        Dim result1 As MsgBoxResult = MsgBox("You already have this version of the lesson module installed. Do you want to replace the lesson module?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                        If result1 = MsgBoxResult.Ok Then
                                                            System.IO.Directory.Delete(frmDwnldnameR, True)
                                                            System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                            Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                            Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                            Dim fiCbt As FileInfo
                                                            For Each fiCbt In fiArrCbt
                                                                fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                            Next
                                                        Else
                                                            MsgBox("Lesson module replacing cancelled", MsgBoxStyle.Information, "Lesson module already exists")
                                                            ProgressBar1.Visible = False
                                                            _Downloader.DwCancelFrm = False
                                                            If File.Exists(zipauthfile.Trim()) Then
                                                                File.Delete(zipauthfile)
                                                            End If
                                                            If IO.Directory.Exists(ff_path) Then
                                                                IO.Directory.Delete(ff_path, True)
                                                            End If
                                                            Exit Sub
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                ' No installed folder yet: it is created and the
                                                ' extracted top-level files are copied in without a
                                                ' prompt.
                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                Dim fiCbt As FileInfo
                                                For Each fiCbt In fiArrCbt
                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                Next
                                            End If
                                            ' Cleanup after a successful install removes the .zip
                                            ' copy, the downloaded .auth and the whole Temp
                                            ' folder, so only the install folder keeps the lesson
                                            ' files.
                                            If File.Exists(zipauthfile.Trim()) Then
                                                File.Delete(zipauthfile)
                                            End If
                                            If File.Exists(tempzipauthfile.Trim()) Then
                                                File.Delete(tempzipauthfile)
                                            End If
                                            If IO.Directory.Exists(ff_path) Then
                                                IO.Directory.Delete(ff_path, True)
                                            End If
                                            ' The success message also appears when an existing
                                            ' folder without notes.enc was left untouched above.
                                            MsgBox("Lesson added successfully.", MsgBoxStyle.Information, "Add Lesson")
                                            ProgressBar1.Visible = False
                                            lblProgress1.Visible = False
                                            _Downloader.DwCancelFrm = False
                                        Catch ex As Exception
                                            MsgBox("An error occured while adding the Lesson: " & ex.Message, MsgBoxStyle.Information, "Add Lesson")
                                            ProgressBar1.Visible = False
                                            lblProgress1.Visible = False
                                            _Downloader.DwCancelFrm = False
                                            If IO.Directory.Exists(ff_path) Then
                                                IO.Directory.Delete(ff_path, True)
                                            End If
                                        End Try
                                    Else
                                        ' Reached when the extracted archive has no notes.enc; the
                                        ' .zip, .auth and Temp are removed before returning.
                                        MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                        _Downloader.DwCancelFrm = True
                                        If File.Exists(zipauthfile.Trim()) Then
                                            File.Delete(zipauthfile)
                                        End If
                                        If File.Exists(tempzipauthfile.Trim()) Then
                                            File.Delete(tempzipauthfile)
                                        End If
                                        If IO.Directory.Exists(ff_path) Then
                                            IO.Directory.Delete(ff_path, True)
                                        End If
                                        Exit Sub
                                    End If
                                End If
                            Catch ex As Exception
                                ' Catches failures from the download call, the copy, zip
                                ' extraction and notes.enc parsing. Temp is not cleared here; the
                                ' next attempt clears it when it starts.
                                MessageBox.Show("Error: " & ex.Message)
                                _Downloader.DwCancelFrm = True
                            End Try
                        ElseIf atype = "Online" Then
                            ' "Online" and "PPE" links are refused with the same message, and
                            ' nothing is downloaded.
                            MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download .auth File")
                        ElseIf atype = "PPE" Then
                            MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download .auth File")
                        ElseIf atype = "Lesson" Then
                            ' For a lesson link, the download goes ahead only when the schedule
                            ' query allows it at this moment.
                            Dim alesson As String = check_authfle_sechdule(DownURl)
                            ' Exact go-ahead codes. Or evaluates all four comparisons, but plain
                            ' string comparisons have no side effects, so the result is the same
                            ' as with OrElse.
                            If alesson = "1" Or alesson = "00" Or alesson = "0" Or alesson = "3" Then
                                'proceed for downloading since its sechduled today
                                FileProgram = (ProgramData_Path() + "\Temp")
                                ' From here to the matching Catch, the sequence repeats the type
                                ' "0" branch; only the condition that led here differs.
                                If IO.Directory.Exists(FileProgram) Then
                                    IO.Directory.Delete(FileProgram, True)
                                End If
                                IO.Directory.CreateDirectory(FileProgram)
                                ProgressBar1.Visible = True
                                lblProgress1.Visible = True
                                Try
                                    DownloadInProgress = True
                                    ' The same downloader setup as above; its usrresp member again
                                    ' decides whether installation proceeds.
                                    _Downloader = New WebFileDownloader
                                    _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))
                                    If _Downloader.usrresp = True Then
                                        Dim ff_path As String = (ProgramData_Path() + "\Temp")
                                        Dim fname1 = DownURl.Split("/").Last()
                                        Dim sourceFileSplit1 As String() = fname1.Split(".")
                                        Dim authname As String = sourceFileSplit1(0)
                                        Dim zipauthfile As String = ProgramData_Path() + "\Temp" + "\" + authname + ".zip"
                                        Dim tempzipauthfile As String = ProgramData_Path() + "\Temp" + "\" + fname1
                                        Dim dest_auth_path As String = ProgramData_Path() + "\Temp" + "\" + authname + ".zip"
                                        File.Copy(tempzipauthfile.Trim(), dest_auth_path.Trim())
                                        Dim auth_file_directory As String = (ProgramData_Path() + "\Temp" + "\" + authname)
                                        ' ExtractToDirectory creates the destination folder when
                                        ' it is absent and does not overwrite existing files; the
                                        ' freshly recreated Temp folder has none.
                                        System.IO.Compression.ZipFile.ExtractToDirectory(dest_auth_path.Trim(), auth_file_directory)
                                        If File.Exists(ff_path + "\" + authname + "\notes.enc") Then
                                            Dim checkversionDesc As String = File.ReadAllText(ff_path + "\" + authname + "\notes.enc")
                                            checkversionDesc = checkversionDesc.Replace(vbCrLf, "")
                                            ' Example: "Physics_v2" has its last "_" at index 7
                                            ' and a length of 10, so the version length is 10 − 7
                                            ' − 2 = 1. The version is "2", which becomes "2.0"
                                            ' below.
                                            Dim check_idx = checkversionDesc.Trim().LastIndexOf("_")
                                            Dim check_idx_app = checkversionDesc.Trim().Length - check_idx - 2
                                            ' LastIndexOf lets module names contain underscores:
                                            ' "Unit_One_v1.1" gives the module "Unit_One" and the
                                            ' version "1.1".
                                            Dim modulename As String = checkversionDesc.Trim().Substring(0, check_idx)
                                            Dim versionno As String = checkversionDesc.Trim().Substring(check_idx + 2, check_idx_app)
                                            If versionno.Contains(".") Then
                                            Else
                                                versionno = versionno + ".0"
                                            End If
                                            Dim frmDwnldnameR As Object
                                            frmDwnldnameR = ProgramData_Path() + "\" + modulename.Trim()
                                            ' Example: a module name of "..\.." resolves to the
                                            ' parent of the application data folder and is refused
                                            ' here.
                                            If Not IsPathInsideFolder(ProgramData_Path(), CStr(frmDwnldnameR)) Then
                                                MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                                _Downloader.DwCancelFrm = True
                                                If File.Exists(zipauthfile.Trim()) Then
                                                    File.Delete(zipauthfile)
                                                End If
                                                If File.Exists(tempzipauthfile.Trim()) Then
                                                    File.Delete(tempzipauthfile)
                                                End If
                                                If IO.Directory.Exists(ff_path) Then
                                                    IO.Directory.Delete(ff_path, True)
                                                End If
                                                Exit Sub
                                            End If
                                            ' As in the first branch, the path is published to
                                            ' frmTestModule before any copying happens.
                                            frmTestModule.addNameLesson = frmDwnldnameR
                                            Try
                                                If System.IO.Directory.Exists(frmDwnldnameR) Then
                                                    Dim app_path As String = frmDwnldnameR + "\notes.enc"
                                                    If File.Exists(app_path) Then
                                                        Dim versionDesc As String = File.ReadAllText(frmDwnldnameR + "\notes.enc")
                                                        versionDesc = versionDesc.Replace(vbCrLf, "")
                                                        Dim idx = versionDesc.Trim().LastIndexOf("_")
                                                        Dim idx_app = versionDesc.Trim().Length - idx - 2
                                                        Dim modulename1 As String = versionDesc.Trim().Substring(0, idx)
                                                        ' The installed copy is parsed with the same
                                                        ' underscore rule. An installed notes.enc without
                                                        ' "_" throws here and lands in this block's Catch,
                                                        ' so the new files are not copied.
                                                        Dim versionno1 As String = versionDesc.Trim().Substring(idx + 2, idx_app)
                                                        If versionno1.Contains(".") Then
                                                        Else
                                                            versionno1 = versionno1 + ".0"
                                                        End If
                                                        Dim installedver As New Version(versionno1)
                                                        Dim downloadexitver As New Version(versionno)
                                                        ' Example: an installed 1.2.1 against a downloaded
                                                        ' 1.2 counts as newer, because Version treats the
                                                        ' missing build part of 1.2 as lower than any given
                                                        ' build number. That case asks about a downgrade.
                                                        If installedver > downloadexitver Then
                                                            Dim result1 As MsgBoxResult = MsgBox("You have a newer version of the lesson module already installed. Do you want to replace the lesson module with an older version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                            If result1 = MsgBoxResult.Ok Then
                                                                ' Deleting and recreating the folder before copying
                                                                ' keeps FileInfo.CopyTo, which does not overwrite,
                                                                ' from failing on files already there.
                                                                System.IO.Directory.Delete(frmDwnldnameR, True)
                                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                                Dim fiCbt As FileInfo
                                                                For Each fiCbt In fiArrCbt
                                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                                Next
                                                            Else
                                                                ' The declined path hides only the bar and leaves
                                                                ' the installed folder as it was.
                                                                MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = False
                                                                If File.Exists(zipauthfile.Trim()) Then
                                                                    File.Delete(zipauthfile)
                                                                End If
                                                                If IO.Directory.Exists(ff_path) Then
                                                                    IO.Directory.Delete(ff_path, True)
                                                                End If
                                                                Exit Sub
                                                            End If
                                                        ElseIf installedver < downloadexitver Then
                                                            ' Reached when the server's file carries the higher
                                                            ' version.
                                                            Dim result1 As MsgBoxResult = MsgBox("You have an older version of the lesson module already installed. Do you want to replace the lesson module with a new version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                            If result1 = MsgBoxResult.Ok Then
                                                                System.IO.Directory.Delete(frmDwnldnameR, True)
                                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                                Dim fiCbt As FileInfo
                                                                For Each fiCbt In fiArrCbt
                                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                                Next
                                                            Else
                                                                MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = False
                                                                If File.Exists(zipauthfile.Trim()) Then
                                                                    File.Delete(zipauthfile)
                                                                End If
                                                                If IO.Directory.Exists(ff_path) Then
                                                                    IO.Directory.Delete(ff_path, True)
                                                                End If
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            ' Reached when both versions are equal after ".0"
                                                            ' padding.
                                                            Dim result1 As MsgBoxResult = MsgBox("You already have this version of the lesson module installed. Do you want to replace the lesson module?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                            If result1 = MsgBoxResult.Ok Then
                                                                System.IO.Directory.Delete(frmDwnldnameR, True)
                                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                                Dim fiCbt As FileInfo
                                                                For Each fiCbt In fiArrCbt
                                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                                Next
                                                            Else
                                                                MsgBox("Lesson module replacing cancelled", MsgBoxStyle.Information, "Lesson module already exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = False
                                                                If File.Exists(zipauthfile.Trim()) Then
                                                                    File.Delete(zipauthfile)
                                                                End If
                                                                If IO.Directory.Exists(ff_path) Then
                                                                    IO.Directory.Delete(ff_path, True)
                                                                End If
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                Else
                                                    ' A first install of this lesson name: the folder is
                                                    ' created and filled without a prompt.
                                                    System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                    Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                    Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                    Dim fiCbt As FileInfo
                                                    For Each fiCbt In fiArrCbt
                                                        fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                    Next
                                                End If
                                                ' The same three-step cleanup as in the type "0"
                                                ' branch.
                                                If File.Exists(zipauthfile.Trim()) Then
                                                    File.Delete(zipauthfile)
                                                End If
                                                If File.Exists(tempzipauthfile.Trim()) Then
                                                    File.Delete(tempzipauthfile)
                                                End If
                                                If IO.Directory.Exists(ff_path) Then
                                                    IO.Directory.Delete(ff_path, True)
                                                End If
                                                MsgBox("Lesson added successfully.", MsgBoxStyle.Information, "Add Lesson")
                                                ProgressBar1.Visible = False
                                                lblProgress1.Visible = False
                                                _Downloader.DwCancelFrm = False
                                            Catch ex As Exception
                                                ' Errors while replacing or copying end here; only
                                                ' Temp is removed.
                                                MsgBox("An error occured while adding the Lesson: " & ex.Message, MsgBoxStyle.Information, "Add Lesson")
                                                ProgressBar1.Visible = False
                                                lblProgress1.Visible = False
                                                _Downloader.DwCancelFrm = False
                                                If IO.Directory.Exists(ff_path) Then
                                                    IO.Directory.Delete(ff_path, True)
                                                End If
                                            End Try
                                        Else
                                            ' Reached when the archive has no notes.enc; this
                                            ' refusal also sets DwCancelFrm True.
                                            MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                            _Downloader.DwCancelFrm = True
                                            If File.Exists(zipauthfile.Trim()) Then
                                                File.Delete(zipauthfile)
                                            End If
                                            If File.Exists(tempzipauthfile.Trim()) Then
                                                File.Delete(tempzipauthfile)
                                            End If
                                            If IO.Directory.Exists(ff_path) Then
                                                IO.Directory.Delete(ff_path, True)
                                            End If
                                            Exit Sub
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' Download, extraction and parsing errors of this branch are
                                    ' reported here; Temp stays until the next attempt.
                                    MessageBox.Show("Error: " & ex.Message)
                                    _Downloader.DwCancelFrm = True
                                End Try
                            ElseIf alesson = "2" Then
                                ' A reply of exactly "2" means not scheduled today; nothing is
                                ' downloaded.
                                MsgBox("This lesson is not sechduled for today.", MsgBoxStyle.Information, "Download .auth File")
                            ElseIf alesson.Contains("4#") Then
                                'we will proceed download procedure since anyonetime sechldule is availblle for this user
                                FileProgram = (ProgramData_Path() + "\Temp")
                                ' Replies containing "4#" are tested before "5#", so a reply
                                ' holding both is treated as a go-ahead. The rest of this branch
                                ' repeats the type "0" sequence.
                                If IO.Directory.Exists(FileProgram) Then
                                    IO.Directory.Delete(FileProgram, True)
                                End If
                                IO.Directory.CreateDirectory(FileProgram)
                                ProgressBar1.Visible = True
                                lblProgress1.Visible = True
                                Try
                                    DownloadInProgress = True
                                    _Downloader = New WebFileDownloader
                                    ' The download target again comes from GetFileNameFromURL, so
                                    ' a query string in DownURl becomes part of the local file
                                    ' name.
                                    _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))
                                    If _Downloader.usrresp = True Then
                                        Dim ff_path As String = (ProgramData_Path() + "\Temp")
                                        Dim fname1 = DownURl.Split("/").Last()
                                        Dim sourceFileSplit1 As String() = fname1.Split(".")
                                        Dim authname As String = sourceFileSplit1(0)
                                        Dim zipauthfile As String = ProgramData_Path() + "\Temp" + "\" + authname + ".zip"
                                        Dim tempzipauthfile As String = ProgramData_Path() + "\Temp" + "\" + fname1
                                        Dim dest_auth_path As String = ProgramData_Path() + "\Temp" + "\" + authname + ".zip"
                                        ' The copy throws if Temp already holds a file with the
                                        ' .zip name, which cannot happen right after Temp was
                                        ' recreated unless the downloaded file itself ends in
                                        ' .zip.
                                        File.Copy(tempzipauthfile.Trim(), dest_auth_path.Trim())
                                        Dim auth_file_directory As String = (ProgramData_Path() + "\Temp" + "\" + authname)
                                        System.IO.Compression.ZipFile.ExtractToDirectory(dest_auth_path.Trim(), auth_file_directory)
                                        If File.Exists(ff_path + "\" + authname + "\notes.enc") Then
                                            Dim checkversionDesc As String = File.ReadAllText(ff_path + "\" + authname + "\notes.enc")
                                            checkversionDesc = checkversionDesc.Replace(vbCrLf, "")
                                            ' Example: "Chem_v10" has its last "_" at index 4 and
                                            ' a length of 8, so the version is 8 − 4 − 2 = 2
                                            ' characters from index 6, "10", stored as "10.0".
                                            Dim check_idx = checkversionDesc.Trim().LastIndexOf("_")
                                            Dim check_idx_app = checkversionDesc.Trim().Length - check_idx - 2
                                            Dim modulename As String = checkversionDesc.Trim().Substring(0, check_idx)
                                            Dim versionno As String = checkversionDesc.Trim().Substring(check_idx + 2, check_idx_app)
                                            If versionno.Contains(".") Then
                                            Else
                                                versionno = versionno + ".0"
                                            End If
                                            Dim frmDwnldnameR As Object
                                            frmDwnldnameR = ProgramData_Path() + "\" + modulename.Trim()
                                            ' As in the other branches, an install folder outside
                                            ' ProgramData_Path is refused and all temporary files
                                            ' are removed.
                                            If Not IsPathInsideFolder(ProgramData_Path(), CStr(frmDwnldnameR)) Then
                                                MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                                _Downloader.DwCancelFrm = True
                                                If File.Exists(zipauthfile.Trim()) Then
                                                    File.Delete(zipauthfile)
                                                End If
                                                If File.Exists(tempzipauthfile.Trim()) Then
                                                    File.Delete(tempzipauthfile)
                                                End If
                                                If IO.Directory.Exists(ff_path) Then
                                                    IO.Directory.Delete(ff_path, True)
                                                End If
                                                Exit Sub
                                            End If
                                            ' The hand-off to frmTestModule happens here too,
                                            ' before the version comparison.
                                            frmTestModule.addNameLesson = frmDwnldnameR
                                            Try
                                                If System.IO.Directory.Exists(frmDwnldnameR) Then
                                                    Dim app_path As String = frmDwnldnameR + "\notes.enc"
                                                    If File.Exists(app_path) Then
                                                        Dim versionDesc As String = File.ReadAllText(frmDwnldnameR + "\notes.enc")
                                                        versionDesc = versionDesc.Replace(vbCrLf, "")
                                                        Dim idx = versionDesc.Trim().LastIndexOf("_")
                                                        Dim idx_app = versionDesc.Trim().Length - idx - 2
                                                        Dim modulename1 As String = versionDesc.Trim().Substring(0, idx)
                                                        Dim versionno1 As String = versionDesc.Trim().Substring(idx + 2, idx_app)
                                                        If versionno1.Contains(".") Then
                                                        Else
                                                            versionno1 = versionno1 + ".0"
                                                        End If
                                                        Dim installedver As New Version(versionno1)
                                                        Dim downloadexitver As New Version(versionno)
                                                        ' Example: an installed 2.0 against a downloaded
                                                        ' 10.0 takes the "older installed" prompt below,
                                                        ' because the comparison is numeric, not textual.
                                                        If installedver > downloadexitver Then
                                                            Dim result1 As MsgBoxResult = MsgBox("You have a newer version of the lesson module already installed. Do you want to replace the lesson module with an older version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                            If result1 = MsgBoxResult.Ok Then
                                                                System.IO.Directory.Delete(frmDwnldnameR, True)
                                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                                Dim fiCbt As FileInfo
                                                                For Each fiCbt In fiArrCbt
                                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                                Next
                                                            Else
                                                                MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = False
                                                                If File.Exists(zipauthfile.Trim()) Then
                                                                    File.Delete(zipauthfile)
                                                                End If
                                                                If IO.Directory.Exists(ff_path) Then
                                                                    IO.Directory.Delete(ff_path, True)
                                                                End If
                                                                Exit Sub
                                                            End If
                                                        ElseIf installedver < downloadexitver Then
                                                            Dim result1 As MsgBoxResult = MsgBox("You have an older version of the lesson module already installed. Do you want to replace the lesson module with a new version?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                            If result1 = MsgBoxResult.Ok Then
                                                                ' Confirmed upgrades replace the whole folder, as in
                                                                ' the other branches.
                                                                System.IO.Directory.Delete(frmDwnldnameR, True)
                                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                                Dim fiCbt As FileInfo
                                                                For Each fiCbt In fiArrCbt
                                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                                Next
                                                            Else
                                                                ' A declined upgrade leaves the installed lesson in
                                                                ' place and removes Temp.
                                                                MsgBox("Lesson replacing cancelled", MsgBoxStyle.Information, "Lesson Already Exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = False
                                                                If File.Exists(zipauthfile.Trim()) Then
                                                                    File.Delete(zipauthfile)
                                                                End If
                                                                If IO.Directory.Exists(ff_path) Then
                                                                    IO.Directory.Delete(ff_path, True)
                                                                End If
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            Dim result1 As MsgBoxResult = MsgBox("You already have this version of the lesson module installed. Do you want to replace the lesson module?", MsgBoxStyle.OkCancel, "Replace Lesson Module")
                                                            If result1 = MsgBoxResult.Ok Then
                                                                ' Confirmed reinstalls of the same version also
                                                                ' delete the folder first.
                                                                System.IO.Directory.Delete(frmDwnldnameR, True)
                                                                System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                                Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                                Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                                Dim fiCbt As FileInfo
                                                                For Each fiCbt In fiArrCbt
                                                                    fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                                Next
                                                            Else
                                                                ' A declined reinstall keeps the current files.
                                                                MsgBox("Lesson module replacing cancelled", MsgBoxStyle.Information, "Lesson module already exists")
                                                                ProgressBar1.Visible = False
                                                                _Downloader.DwCancelFrm = False
                                                                If File.Exists(zipauthfile.Trim()) Then
                                                                    File.Delete(zipauthfile)
                                                                End If
                                                                If IO.Directory.Exists(ff_path) Then
                                                                    IO.Directory.Delete(ff_path, True)
                                                                End If
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                Else
                                                    ' A first install of this lesson name in the
                                                    ' any-time branch.
                                                    System.IO.Directory.CreateDirectory(frmDwnldnameR)
                                                    Dim diCbt As New DirectoryInfo(auth_file_directory)
                                                    Dim fiArrCbt As FileInfo() = diCbt.GetFiles()
                                                    Dim fiCbt As FileInfo
                                                    For Each fiCbt In fiArrCbt
                                                        fiCbt.CopyTo(frmDwnldnameR + "\" + fiCbt.Name)
                                                    Next
                                                End If
                                                ' Successful installs end with the same cleanup and
                                                ' hide both progress controls.
                                                If File.Exists(zipauthfile.Trim()) Then
                                                    File.Delete(zipauthfile)
                                                End If
                                                If File.Exists(tempzipauthfile.Trim()) Then
                                                    File.Delete(tempzipauthfile)
                                                End If
                                                If IO.Directory.Exists(ff_path) Then
                                                    IO.Directory.Delete(ff_path, True)
                                                End If
                                                MsgBox("Lesson added successfully.", MsgBoxStyle.Information, "Add Lesson")
                                                ProgressBar1.Visible = False
                                                lblProgress1.Visible = False
                                                _Downloader.DwCancelFrm = False
                                            Catch ex As Exception
                                                ' Failures during replacement leave the install
                                                ' folder as the failing step left it.
                                                MsgBox("An error occured while adding the Lesson: " & ex.Message, MsgBoxStyle.Information, "Add Lesson")
                                                ProgressBar1.Visible = False
                                                lblProgress1.Visible = False
                                                _Downloader.DwCancelFrm = False
                                                If IO.Directory.Exists(ff_path) Then
                                                    IO.Directory.Delete(ff_path, True)
                                                End If
                                            End Try
                                        Else
                                            ' Reached when the archive has no notes.enc; it is
                                            ' cleaned up and refused.
                                            MsgBox("Only .auth file URls for lessons can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                                            _Downloader.DwCancelFrm = True
                                            If File.Exists(zipauthfile.Trim()) Then
                                                File.Delete(zipauthfile)
                                            End If
                                            If File.Exists(tempzipauthfile.Trim()) Then
                                                File.Delete(tempzipauthfile)
                                            End If
                                            If IO.Directory.Exists(ff_path) Then
                                                IO.Directory.Delete(ff_path, True)
                                            End If
                                            Exit Sub
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' Download, extraction and parsing errors in the any-time
                                    ' branch end here.
                                    MessageBox.Show("Error: " & ex.Message)
                                    _Downloader.DwCancelFrm = True
                                End Try
                            ElseIf alesson.Contains("5#") Then
                                'anytime display message not sechduled till that time please retry then
                                Dim tmes As String() = alesson.Split("#")
                                ' The reply is split on "#", and its second piece is taken as the
                                ' number of minutes until the link opens. Text before "5#" is
                                ' ignored: "x5#30" gives "30".
                                Dim timetaken As String = tmes(1)
                                ' timetaken is a String; comparing it with 60, dividing it and
                                ' taking Mod convert it to a number at run time. Example: "135" is
                                ' above 60, giving Floor(135 / 60) = 2 hours and 135 Mod 60 = 15
                                ' minutes, shown as "2 hour and 15 minutes". "45" and "60" are
                                ' shown as plain minutes. Text that is not a number, including the
                                ' empty piece from "5#", throws InvalidCastException, which the
                                ' outer Catch reports.
                                If timetaken > 60 Then
                                    Dim hours As Integer = Math.Floor(timetaken / 60)
                                    Dim mins As Integer = timetaken Mod 60
                                    MsgBox("Download link for this lesson will be available in " + hours.ToString() + " hour and " + mins.ToString() + " minutes, you will be able to download then.", MsgBoxStyle.Information, "Download .auth File")
                                Else
                                    MsgBox("Download link for this lesson will be available in " + timetaken.ToString() + " minutes, you will be able to download then.", MsgBoxStyle.Information, "Download .auth File")
                                End If

                            End If
                        End If
                    Else
                        ' A wrong extension is refused before any server query and sets the shared
                        ' DwCancel flag.
                        MsgBox("Only .auth file URls can be used.", MsgBoxStyle.Information, "Download URL Invalid")
                        DwCancel = True
                    End If
                End If
            Else
                ' Reached when the reported Content-Length is zero or missing.
                MsgBox("No .auth file was found at given url.", MsgBoxStyle.Information, "Download URL Invalid")
                DwCancel = True
            End If
        Catch ex As Exception
            ' WebRequest.Create errors for schemes it has no handler for, probe failures such as
            ' DNS errors or HTTP error statuses, and the failed minutes conversion all arrive
            ' here.
            MsgBox("An Error occured " & ex.Message, MsgBoxStyle.Information, "Download URL Invalid")
            DwCancel = True
        End Try

    End Sub

    ''' <summary>
    ''' Sets the shared cancel flag, which other code can read as frmDownloadLesson.DwCancel, then
    ''' closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DwCancel = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True when a stream to a fixed public web address can be opened, and False on any
    ''' exception. The Using blocks dispose the stream and client on both paths. Because it is
    ''' Shared, it can be called without a form instance.
    ''' </summary>
    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Using client = New System.Net.WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function
    Private Sub frmDownloadLesson_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the help page only after the connectivity check passes. Process.Start runs the
    ''' xdg-open command, which hands the address to the desktop's default handler. If that command
    ''' cannot be started, Process.Start throws, and nothing here catches it.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        If CheckForInternetConnection() Then
            Dim sURL As String
            sURL = "https://www.ellerix.com/BRAVAVIO/Help/engine-import-lesson-url.html"
            System.Diagnostics.Process.Start("xdg-open", sURL)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If
    End Sub

    ''' <summary>
    ''' Clears the URL box and hides the progress controls, then loads gserverurl. This must happen
    ''' before the first click, because every server query builds its address from gserverurl. An
    ''' exception from reading the config files propagates out of this handler.
    ''' </summary>
    Private Sub frmDownloadLesson_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtURLLesson.Text = ""
        ProgressBar1.Visible = False
        lblProgress1.Visible = False
        check_configfileexists()
    End Sub
End Class
