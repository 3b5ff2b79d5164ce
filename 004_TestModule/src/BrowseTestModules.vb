' Shows a window listing practice-test products read from libinfo.xml and installs the one the
' user picks. On load, each product becomes one row of a TableLayoutPanel with a bullet, its name
' and question count, a Download link and an install status. The status comes from looking up the
' exam number in a local Access database and comparing the version in the installed exam.enc with
' the listed version. Clicking a link maps the control's name back to its row index and passes
' that row's URL to DownloadTest. DownloadTest downloads the .auth file into a Temp folder, unzips
' it and copies its files into a folder named by its exam.enc, while the WebFileDownloader events
' drive the progress bar.
Imports System.IO
Imports System.Data.OleDb

Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Windows.Forms
Imports System.Xml

Public Class BrowseTestModules
    ''' <summary>
    ''' Shared flag set to True by the download-complete handler; nothing in this class sets it back
    ''' to False.
    ''' </summary>
    Public Shared usrresp As Boolean = False

    Public dynamicTable As New TableLayoutPanel
    Dim LblProductExam() As Label
    Dim LinkLabel() As LinkLabel
    Dim ImageList() As PictureBox
    ''' <summary>
    ''' Current row index shared by every Create* helper. Each helper grows its control array to
    ''' Pcount and names and tags its control with it, so Pcount must equal the row being built and
    ''' advance only after the whole row is done.
    ''' </summary>
    Private Pcount As Integer

    ''' <summary>
    ''' Parallel arrays filled in XML order. The same index is the table row and the link-name
    ''' suffix, so arrPDLink(i) is the URL behind the link named "Lnk.i".
    ''' </summary>
    Private arrPName(100) As String
    Private arrPDLink(100) As String
    Private arrQCount(100) As String
    Private arrVersion(100) As String

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to whichever downloader instance is assigned
    ''' here.
    ''' </summary>
    Private WithEvents _Downloader As WebFileDownloader
    Public DownURl As String
    Public FileProgram As String
    ''' <summary>
    ''' Set to True when a download starts; nothing in this class resets it.
    ''' </summary>
    Public DownloadInProgress As Boolean = False
    ''' <summary>
    ''' Chosen on close: True opens the URL download form, False returns to the test-module form.
    ''' </summary>
    Public AddURL As Boolean = False

    Private Sub BrowseTestModules_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim path As String = My.Application.Info.DirectoryPath & "\libinfo.xml"

        Dim doc As XmlDocument = New XmlDocument()
        doc.Load(path)
        Dim count As Integer = 0
        Dim nodes As XmlNodeList = doc.SelectNodes("product/productinfo")
        For Each node As XmlNode In nodes
            ' Children are read by position, so every productinfo node must list name, download
            ' link, question count and version in that order.
            Dim pname As String = node.ChildNodes.Item(0).InnerText
            Dim dlink As String = node.ChildNodes.Item(1).InnerText
            Dim qCount As String = node.ChildNodes.Item(2).InnerText
            Dim version As String = node.ChildNodes.Item(3).InnerText
            arrPName.SetValue(pname, count)
            arrPDLink.SetValue(dlink, count)
            arrQCount.SetValue(qCount, count)
            arrVersion.SetValue(version, count)
            count = count + 1
        Next

        'Populate 
        CreateDynamicTable(CStr(Pcount))
        ' Pcount still held its default of zero when the table was built, so the table has no
        ' fixed row count and grows as rows are placed. Resetting it here keeps it equal to i in
        ' the loop below.
        Pcount = 0
        Dim i As Integer
        For i = 0 To count - 1
            CreateImage(i, 0)
            CreateLabel(arrPName(i), arrQCount(i), i, 1)
            CreateDownloadLink(arrPDLink(i), i, 2)
            ' Derives the exam number from the last URL segment up to its first dot. For example
            ' ".../1234.auth" gives "1234.auth" and then "1234".
            Dim pdlink() As String = arrPDLink(i).Split("/")
            Dim ZipName As String = pdlink(pdlink.Length - 1)
            Dim ex() As String = ZipName.Split(".")
            Dim exNum As String = ex(0)
            ' A separate connection to the exam database in the program-data folder is opened for
            ' each product and closed at the end of that iteration.
            Dim objConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
            objConn.Open()
            Dim strSQL As String = "Select * from ExamInfo Where ExamNum=?"
            Dim objCmd As New OleDb.OleDbCommand(strSQL, objConn)
            objCmd.Parameters.AddWithValue("@ExamNum", exNum.Trim)
            Dim objDataRdr As OleDbDataReader
            objDataRdr = objCmd.ExecuteReader()
            Dim total As Integer = 0
            Dim exNumPath As String = ""
            ' Counts the matching rows and keeps column 3 (the install folder) of the last row
            ' read.
            While objDataRdr.Read()
                exNumPath = CStr(objDataRdr.Item(3))
                total = total + 1
            End While
            ' No database row means the product is not installed; more than one row adds no status
            ' label.
            If total = 0 Then
                CreateStatusLabel("0", i, 3)
            End If
            If total = 1 Then
                ' The installed version is the text after the last "_" in exam.enc, minus its
                ' first character. For example "Exam1_v3" gives "v3", then "3", then 3.
                Dim url As String = System.IO.File.ReadAllText(exNumPath & "\exam.enc")
                Dim fn() As String = url.Trim.Split("_")
                Dim versionfn As String = fn(fn.Length - 1)
                Dim version As String = versionfn.Substring(1, versionfn.Length - 1)
                Dim numversion As Integer = Integer.Parse(version)
                ' Equal versions give status 1 and an older install gives status 2. An installed
                ' version newer than the listed one matches neither case and leaves column 3
                ' empty.
                If (numversion = CDbl(arrVersion(i))) Then
                    CreateStatusLabel("1", i, 3)
                End If

                If (numversion < CDbl(arrVersion(i))) Then
                    CreateStatusLabel("2", i, 3)
                End If
            End If
            objConn.Close()
            ' Advances only after all four columns of row i are placed, keeping Pcount equal to
            ' the next i.
            Pcount = Pcount + 1
        Next
    End Sub

    Private Sub CreateImage(ByVal rownum As Integer, ByVal columnnum As Integer)
        ' ReDim Preserve grows the array by one slot per row and keeps earlier controls.
        ReDim Preserve ImageList(Pcount)
        ImageList(Pcount) = New PictureBox
        ImageList(Pcount).Size = New System.Drawing.Size(15, 15)
        ImageList(Pcount).AutoSize = False
        ImageList(Pcount).Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\bullet-Point.png"))
        dynamicTable.Controls.Add(ImageList(Pcount), columnnum, rownum)
    End Sub
    ''' <summary>
    ''' Maps "0", "1" and "2" to Not Installed (black), Latest (green) and New Version (red). Any
    ''' other value adds no control. Its label replaces CreateLabel's entry in the same array slot,
    ''' but the table still holds both controls.
    ''' </summary>
    Private Sub CreateStatusLabel(ByVal str As String, ByVal rownum As Integer, ByVal columnnum As Integer)
        ReDim Preserve LblProductExam(Pcount)

        Dim num As Integer = Integer.Parse(str)
        If (num = 0) Then
            LblProductExam(Pcount) = New Label
            LblProductExam(Pcount).Size = New System.Drawing.Size(1000, 30)
            LblProductExam(Pcount).AutoSize = False
            LblProductExam(Pcount).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            LblProductExam(Pcount).ForeColor = Color.Black
            LblProductExam(Pcount).Text = "Not Installed"
            LblProductExam(Pcount).Name = "Lb." & Pcount
            LblProductExam(Pcount).Tag = Pcount
            LblProductExam(Pcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            dynamicTable.Controls.Add(LblProductExam(Pcount), columnnum, rownum)
        End If
        If (num = 1) Then
            LblProductExam(Pcount) = New Label
            LblProductExam(Pcount).Size = New System.Drawing.Size(1000, 30)
            LblProductExam(Pcount).AutoSize = False
            LblProductExam(Pcount).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            LblProductExam(Pcount).ForeColor = Color.Green
            LblProductExam(Pcount).Text = "You have Latest Version"
            LblProductExam(Pcount).Name = "Lb." & Pcount
            LblProductExam(Pcount).Tag = Pcount
            LblProductExam(Pcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            dynamicTable.Controls.Add(LblProductExam(Pcount), columnnum, rownum)
        End If
        If (num = 2) Then
            LblProductExam(Pcount) = New Label
            LblProductExam(Pcount).Size = New System.Drawing.Size(1000, 30)
            LblProductExam(Pcount).AutoSize = False
            LblProductExam(Pcount).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            LblProductExam(Pcount).ForeColor = Color.Red
            LblProductExam(Pcount).Text = "New Version Available"
            LblProductExam(Pcount).Name = "Lb." & Pcount
            LblProductExam(Pcount).Tag = Pcount
            LblProductExam(Pcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            dynamicTable.Controls.Add(LblProductExam(Pcount), columnnum, rownum)
        End If
    End Sub
    ''' <summary>
    ''' Builds the name cell text, for example "Math  (50 Questions)" from str "Math" and str1 "50".
    ''' </summary>
    Private Sub CreateLabel(ByVal str As String, ByVal str1 As String, ByVal rownum As Integer, ByVal columnnum As Integer)

        ReDim Preserve LblProductExam(Pcount)
        LblProductExam(Pcount) = New Label
        LblProductExam(Pcount).Size = New System.Drawing.Size(1000, 30)
        LblProductExam(Pcount).AutoSize = False
        LblProductExam(Pcount).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Dim name As String = str & "  " & "(" & str1 & " Questions)"
        LblProductExam(Pcount).Text = name
        LblProductExam(Pcount).Name = "Lb." & Pcount
        LblProductExam(Pcount).Tag = Pcount
        LblProductExam(Pcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        dynamicTable.Controls.Add(LblProductExam(Pcount), columnnum, rownum)
    End Sub

    ''' <summary>
    ''' The link's name "Lnk.&lt;row&gt;" is the only link back to its URL; LinkLabel_HomeClicked
    ''' parses it.
    ''' </summary>
    Private Sub CreateDownloadLink(ByVal str As String, ByVal rownum As Integer, ByVal columnnum As Integer)

        ReDim Preserve LinkLabel(Pcount)
        LinkLabel(Pcount) = New LinkLabel
        LinkLabel(Pcount).Size = New System.Drawing.Size(100, 30)
        LinkLabel(Pcount).AutoSize = False
        LinkLabel(Pcount).TextAlign = System.Drawing.ContentAlignment.MiddleLeft

        LinkLabel(Pcount).Text = "Download"
        LinkLabel(Pcount).Name = "Lnk." & Pcount
        LinkLabel(Pcount).Tag = Pcount
        LinkLabel(Pcount).Dock = DockStyle.None
        LinkLabel(Pcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        LinkLabel(Pcount).Anchor = AnchorStyles.Top Or AnchorStyles.Left

        dynamicTable.Controls.Add(LinkLabel(Pcount), columnnum, rownum)
        AddHandler LinkLabel(Pcount).LinkClicked, AddressOf LinkLabel_HomeClicked

        ' A separate ToolTip component is created for each link.
        Dim ToolTip1 As New ToolTip
        ToolTip1.UseFading = True
        ToolTip1.UseAnimation = True
        ToolTip1.IsBalloon = True
        ToolTip1.ShowAlways = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 500
        ToolTip1.ReshowDelay = 500
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(LinkLabel(Pcount), "Download the Practice Test")
    End Sub


    ''' <summary>
    ''' Recovers the row from the clicked control's name. For example "Lnk.3" splits into "Lnk" and
    ''' "3", so arrPDLink(3) is downloaded.
    ''' </summary>
    Private Sub LinkLabel_HomeClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim LnkName As String = ""
        LnkName = sender.name

        Dim LnkSplit() = Split(Trim(LnkName), ".")

        Dim id As String = ""
        id = LnkSplit(1)

        Dim intValue As Integer = Convert.ToInt32(id)

        Dim ExamLink As String = ""
        ExamLink = arrPDLink(intValue)
        DownloadTest(ExamLink)

    End Sub

    ''' <summary>
    ''' Column 0 holds the bullet, 1 the name label, 2 the link and 3 the status. ExNum sets
    ''' RowCount, and the panel fills MainPanel.
    ''' </summary>
    Private Sub CreateDynamicTable(ByVal ExNum As String)
        ' Initialize TableLayoutPanel control
        dynamicTable.Location = New Point(30, 150)
        dynamicTable.Name = "TableControls"
        dynamicTable.AutoScroll = True
        dynamicTable.ColumnCount = 4 ' Number of Columns
        dynamicTable.RowCount = CInt(ExNum) ' Number of Rows
        dynamicTable.Dock = DockStyle.Fill

        ' The first column is a fixed 30 pixels. The three percent columns share the remaining
        ' width in proportion 70:20:30.
        dynamicTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Absolute, 30.0))

        dynamicTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 70.0))
        dynamicTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 20.0))
        dynamicTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 30.0))


        Dim ExamPercent As Double
        If CDbl(ExNum) = 0 Then
            ExamPercent = 1
        Else
            ExamPercent = 100 / CDbl(ExNum)
        End If

        Dim i As Integer = 0

        ' The loop runs from 0 to ExNum inclusive, so ExNum + 1 row styles of 40 pixels each are
        ' added, one when ExNum is 0.
        For i = 0 To CInt(ExNum)
            dynamicTable.RowStyles.Add(New System.Windows.Forms.RowStyle(SizeType.Absolute, 40.0))

        Next
        MainPanel.Controls.Add(dynamicTable)

    End Sub
    ''' <summary>
    ''' Validates the URL, downloads it into a cleared Temp folder, unzips it and installs its files
    ''' under the program-data folder, cleaning Temp on every reported outcome.
    ''' </summary>
    Private Sub DownloadTest(ByVal ReveivedUrl As String)

        If ReveivedUrl = "" Then
            MsgBox("Please enter the url.", MsgBoxStyle.Information, "Download URL Empty")
            Exit Sub
        End If

        Dim isValid As Boolean = System.Uri.IsWellFormedUriString(ReveivedUrl.Trim(), UriKind.Absolute)

        If (isValid = False) Then
            MsgBox("Please check the url.", MsgBoxStyle.Information, "Download URL Invalid")
            Exit Sub
        End If

        ' The URL's last path segment is the downloaded file's name and must be non-empty.
        Dim ZipName As String = ReveivedUrl.Trim.Split("/").Last()
        If (ZipName = "") Then
            MsgBox("Please check the url.", MsgBoxStyle.Information, "Download URL Invalid")
            Exit Sub
        End If

        Dim SplitZipName() As String = ZipName.Split(".")
        ' Only the second dot-separated part is checked. "1234.auth" gives "auth" and passes,
        ' while "a.b.auth" gives "b" and is rejected.
        Dim EndString As String = SplitZipName(1)
        If (EndString = "auth") Then
            DownURl = ReveivedUrl.Trim()
            ' Temp is deleted and recreated, so leftovers from an earlier download never mix with
            ' this one.
            FileProgram = ProgramData_Path() & "\Temp"
            If (Directory.Exists(FileProgram)) Then
                Directory.Delete(FileProgram, True)
            End If
            Directory.CreateDirectory(FileProgram)

            ProgressBar1.Visible = True
            Try
                DownloadInProgress = True
                _Downloader = New WebFileDownloader
                _Downloader.DownloadFileWithProgress(DownURl, FileProgram & GetFileNameFromURL(DownURl))

                ' Install continues only when the downloader's own flag reports success after the
                ' call returns.
                If (_Downloader.usrresp = True) Then
                    Dim Downloadpath As String = ProgramData_Path() & "\Temp"
                    Dim ZipNamestring As String = DownURl.Split("/").Last()

                    Dim SplitZName() As String = ZipNamestring.Split(".")
                    Dim ZName As String = SplitZName(0)
                    Dim ZipPath As String = ProgramData_Path() & "\Temp" & "\" & ZName & ".zip"
                    Dim ZPath As String = ProgramData_Path() & "\Temp" & "\" & ZipNamestring
                    Dim toPath As String = ProgramData_Path() & "\Temp" & "\" & ZName & ".zip"

                    ' The .auth file is copied to a .zip name beside it, and that copy is
                    ' extracted into Temp\<name before the first dot>.
                    File.Copy(ZPath.Trim(), toPath.Trim())
                    Dim UnZipPath As String = ProgramData_Path() & "\Temp" & "\" & ZName

                    ZipFile.ExtractToDirectory(toPath.Trim(), UnZipPath)

                    Dim url As String = System.IO.File.ReadAllText(Downloadpath & "\" & ZName & "\exam.enc")
                    ' The target folder name is exam.enc's text before its last "_". For example
                    ' "Exam1_v3" installs into <program data>\Exam1.
                    Dim fn As Integer = url.Trim().LastIndexOf("_")

                    Dim readfn As String = url.Substring(0, fn)
                    Dim pathname As Object = ProgramData_Path() & "\" & readfn.Trim()

                    ' Rejects a folder name that resolves outside the program-data folder, or to
                    ' that folder itself, and discards Temp before adding anything.
                    If Not IsWithinFolder(CStr(ProgramData_Path()), CStr(pathname)) Then
                        ProgressBar1.Visible = False
                        If (Directory.Exists(Downloadpath)) Then
                            Directory.Delete(Downloadpath, True)
                        End If
                        MsgBox("The test module could not be added.", MsgBoxStyle.Information, "Add Test Module")
                        Exit Sub
                    End If

                    ' addName is set before installing, so it holds the target even if copying
                    ' later fails.
                    frmTestModule.addName = pathname
                    Try
                        ' Replace flow: after OK, the old Reports and results folders and the exam
                        ' folder are removed and the folder is rebuilt from the extract. Cancel
                        ' removes the zip copy and Temp and leaves the old exam untouched.
                        If (Directory.Exists(pathname)) Then
                            Dim msg As MsgBoxResult = MsgBox("Exam already exists. Do you want to replace the exam? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                            If msg = MsgBoxResult.Ok Then
                                ' These deletes throw if either subfolder is missing or locked. The inner Catch
                                ' then cleans up Temp and shows the locked-files message.
                                Directory.Delete(pathname & "\Reports", True)
                                Directory.Delete(pathname & "\results", True)
                                Directory.Delete(pathname, True)
                                Directory.CreateDirectory(pathname)

                                Dim source As DirectoryInfo = New DirectoryInfo(UnZipPath)

                                ' Copies only top-level files of the extract; subfolders in the
                                ' archive are not copied.
                                For Each file As FileInfo In source.GetFiles()
                                    file.CopyTo(pathname & "\" & file.Name)
                                Next
                                Directory.CreateDirectory(pathname & "\Reports")
                                Directory.CreateDirectory(pathname & "\results")
                            Else
                                MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                ProgressBar1.Visible = False
                                If (File.Exists(ZipPath.Trim())) Then
                                    File.Delete(ZipPath)
                                End If

                                If (Directory.Exists(Downloadpath)) Then
                                    Directory.Delete(Downloadpath, True)
                                End If
                                Exit Sub

                            End If

                        Else
                            Directory.CreateDirectory(pathname)

                            Dim source As DirectoryInfo = New DirectoryInfo(UnZipPath)

                            For Each file As FileInfo In source.GetFiles()
                                file.CopyTo(pathname & "\" & file.Name)
                            Next
                            ' Fresh, empty Reports and results folders are created for every new
                            ' install.
                            Directory.CreateDirectory(pathname & "\Reports")
                            Directory.CreateDirectory(pathname & "\results")

                        End If
                        ' On success the zip copy, the downloaded .auth file and Temp are all
                        ' removed before the success message.
                        If (File.Exists(ZipPath.Trim())) Then
                            File.Delete(ZipPath)
                        End If

                        If (File.Exists(ZPath.Trim())) Then
                            File.Delete(ZPath)
                        End If

                        If (Directory.Exists(Downloadpath)) Then
                            Directory.Delete(Downloadpath, True)
                        End If
                        MsgBox("Test module added successfully.", MsgBoxStyle.Information, "Add Test Module")
                        ProgressBar1.Visible = False

                    Catch ex As Exception
                        ' Any failure while installing, including a missing Reports or results
                        ' folder during replace, removes the same temporary files and shows the
                        ' locked-files message.
                        If (File.Exists(ZipPath.Trim())) Then
                            File.Delete(ZipPath)
                        End If

                        If (File.Exists(ZPath.Trim())) Then
                            File.Delete(ZPath)
                        End If

                        If (Directory.Exists(Downloadpath)) Then
                            Directory.Delete(Downloadpath, True)
                        End If
                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")

                    End Try

                End If


            Catch ex As Exception
                ' Catches failures outside the install block, such as a download error or a bad
                ' archive, and shows only the exception message; Temp may remain until the next
                ' download clears it.
                MessageBox.Show("Error: " & ex.Message)

            End Try
        Else

            MsgBox("Only .auth file URls can be used.", MsgBoxStyle.Information, "Download URL Invalid")
            ProgressBar1.Visible = False

        End If

    End Sub
    ''' <summary>
    ''' Root folder for the exam database, Temp and installed exams: the common application-data
    ''' folder plus a fixed subfolder.
    ''' </summary>
    Private Function ProgramData_Path()

        Return System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
    End Function

    ''' <summary>
    ''' Adds a trailing separator to the base so a sibling with a longer name does not match. With
    ''' base C:\Data, "C:\Data\Exam1" passes, while "C:\DataX\Exam1" and "C:\Data" itself fail.
    ''' GetFullPath resolves "..", so "C:\Data\..\Other" fails.
    ''' </summary>
    Private Function IsWithinFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
        Dim basePath As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(candidate)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) AndAlso fullPath.Length > basePath.Length
    End Function

    ''' <summary>
    ''' Returns "\" plus the text after the last slash, for example "\1234.auth". It returns an
    ''' empty string when the URL has no slash.
    ''' </summary>
    Private Function GetFileNameFromURL(ByVal URL As String) As String
        If URL.IndexOf("/"c) = -1 Then
            Return String.Empty
        End If
        Return "\" & URL.Substring(URL.LastIndexOf("/"c) + 1)
    End Function

    ''' <summary>
    ''' Resets the bar for a new file. Convert.ToInt32 throws when the size exceeds Int32.MaxValue.
    ''' </summary>
    Private Sub _Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = Convert.ToInt32(iFileSize)
    End Sub

    ''' <summary>
    ''' Fills the bar and sets the shared completion flag before telling the user.
    ''' </summary>
    Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete
        ProgressBar1.Value = ProgressBar1.Maximum

        usrresp = True
        MessageBox.Show("File Download Complete")

    End Sub

    Private Sub _Downloader_FileDownloadFailed(ByVal ex As System.Exception) Handles _Downloader.FileDownloadFailed
        MessageBox.Show("An error has occured during download: " & ex.Message)
    End Sub

    ''' <summary>
    ''' Also bound to FileDownloadFailed. It shows the cancel message and closes the form, which
    ''' runs the FormClosing hand-off.
    ''' </summary>
    Private Sub _Downloader_FileDownloadCancel() Handles _Downloader.FileDownloadFailed
        MessageBox.Show("Download is cancelled by user: ")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each progress value must stay within the Maximum set when the size was obtained, or the
    ''' ProgressBar rejects it.
    ''' </summary>
    Private Sub _Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
        ProgressBar1.Value = Convert.ToInt32(iNewProgress)

        Application.DoEvents() 'Prevent the application from hanging during the download process.
    End Sub

    ''' <summary>
    ''' Setting AddURL before Close makes FormClosing open the URL download form instead of the
    ''' test-module form.
    ''' </summary>
    Private Sub cmdUrl_Click(sender As Object, e As EventArgs) Handles cmdUrl.Click
        AddURL = True
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every close opens exactly one follow-up form and disposes this one. Which form opens depends
    ''' only on AddURL.
    ''' </summary>
    Private Sub BrowseTestModules_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (AddURL = True) Then
            Dim DownloadTestForm = New frmDownloadTest
            DownloadTestForm.Show()
            MyBase.Dispose()
        Else
            Dim frm = New frmTestModule
            frm.Show()
            MyBase.Dispose()
        End If

    End Sub


End Class
