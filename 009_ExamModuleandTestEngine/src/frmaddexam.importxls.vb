' Part of an exam-setup form that handles its menu and button clicks, hands out a sample candidate
' spreadsheet and imports candidates from spreadsheets into a server. Most handlers do nothing
' while gblnpreview is True; otherwise they run a server or local check first and only then open
' the next form. Server work uses form-encoded HTTP POSTs with an op code to PHP endpoints, plus
' an FTP upload. The import checks every sheet first, then loads the server's candidate list into
' the shared strcandemailidarr and strcanduseridarr arrays, then adds or updates each row.
' Duplicate rows use the shared gstrdialogtext and blnskipoverwriteall fields.
Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Threading
Imports System.Xml

Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks AuthorOperations.php (op 2) about the current candidate id. A reply of exactly "1"
    ''' gives False and any other reply, including an empty one, gives True. With no network it
    ''' shows a message and returns False. An exception shows its message and returns the flag as it
    ''' stood, which is False unless the reply was already read.
    ''' </summary>
    Private Function check_author_exists() As Boolean
        Dim blnauthorexists As Boolean = False
        Dim strop As String = "2"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then


                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim post_Data As String
                Dim bt_post_Data() As Byte
                Dim st_stream As System.IO.Stream = Nothing

                uri = New Uri(gserverurl & "/" & "AuthorOperations.php")
                request = DirectCast(WebRequest.Create(uri), HttpWebRequest)


                post_Data = ""
                ' The body starts with "&", so its first pair is empty; the server receives op and
                ' candidateid as form fields.
                post_Data = "&op=" & strop & "&candidateid=" & gstrcandid
                bt_post_Data = System.Text.Encoding.UTF8.GetBytes(post_Data)

                'Send the request
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ' The body must be written and the request stream closed before GetResponse, which
                ' sends the request and waits for the reply.
                st_stream = request.GetRequestStream()
                st_stream.Write(bt_post_Data, 0, bt_post_Data.Length)
                st_stream.Close()
                Dim response1 As WebResponse = request.GetResponse()
                st_stream = response1.GetResponseStream()
                Dim sr3 As New StreamReader(st_stream)
                Dim strresult As String
                strresult = sr3.ReadToEnd()
                If strresult = "1" Then
                    blnauthorexists = False

                Else
                    blnauthorexists = True

                End If


                sr3.Close()
                st_stream.Close()
                response1.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

            MsgBox(ex.Message)
        End Try
        Return blnauthorexists
    End Function

    ''' <summary>
    ''' In preview mode the click is ignored. If checkfor_noofauthors returns False, the add-author
    ''' form is not opened and the demo-limit message is shown instead.
    ''' </summary>
    Private Sub mnuaddauthor_Click(sender As Object, e As EventArgs) Handles mnuaddauthor.Click
        If gblnpreview = False Then

            Dim blnadauth As Boolean = checkfor_noofauthors()
            If blnadauth = True Then
                Dim fad As New frmaddauthor("cr", "cr")
                fad.Show()
                ' The new form is shown modelessly before this one is disposed, so the application
                ' moves on to it.
                Me.Dispose()
            Else
                MsgBox("Demo version allows to add one author only", MsgBoxStyle.Information, "Add author")
            End If
        Else
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Runs two checks in order. The author lookup goes over the network only after checkfor_exams
    ''' passes, and the assign form opens modally only when both checks pass.
    ''' </summary>
    Private Sub mnuexamtoauthor_Click(sender As Object, e As EventArgs) Handles mnuexamtoauthor.Click
        If gblnpreview = False Then

            Dim blnadauth As Boolean = checkfor_exams()
            If blnadauth = True Then
                Dim blnexists As Boolean = check_author_exists()
                If blnexists = True Then
                    Dim fab As New frmassignexamtoauthor
                    fab.ShowDialog()
                Else
                    MsgBox("No Author associated with this exam", MsgBoxStyle.Information, "No author")
                End If
            Else
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "No author")
            End If
        Else
            Exit Sub
        End If

    End Sub

    Private Sub butcandidatelog_Click(sender As Object, e As EventArgs) Handles butcandidatelog.Click
        ' Passes Nothing as the event args, so lblviewlog_LinkClicked must not read them.
        lblviewlog_LinkClicked(sender, Nothing)
    End Sub

    Private Sub butexit_Click(sender As Object, e As EventArgs) Handles butexit.Click
        If gblnpreview = False Then
            Me.Close()
        End If

    End Sub

    Private Sub butcreatetestmod_Click(sender As Object, e As EventArgs) Handles butcreatetestmod.Click

        ' checkfor_onlineexam runs before the preview test, so it is called even when the click is
        ' then ignored in preview mode.
        Dim blntestonline As Boolean = checkfor_onlineexam()
        If gblnpreview = False Then
            If blntestonline = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            Else

                Dim frmsub As New frmcreatesubtest("cr", "cr")
                frmsub.Show()
                ' Blocks the UI thread for one second between showing the new form and disposing
                ' this one.
                Thread.Sleep(1000)
                Me.Dispose()
            End If
        Else
            Exit Sub
        End If


    End Sub

    Private Sub buteditdeltestmod_Click(sender As Object, e As EventArgs) Handles buteditdeltestmod.Click
        ' Same flow as creating a test module, but the edit/delete form is opened with no pause
        ' before this form is disposed.
        Dim blntestonline As Boolean = checkfor_onlineexam()
        If gblnpreview = False Then
            If blntestonline = False Then
                MsgBox("No online exams associated with this account", MsgBoxStyle.Information, "exams not found")
                Exit Sub
            End If
            Dim frmsub As New frmeditdeletesubtest
            frmsub.Show()
            Me.Dispose()
        Else
            Exit Sub
        End If


    End Sub

    Private Sub lblcandexcelfile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblcandexcelfile.LinkClicked
        If gblnpreview = False Then
            Dim strsamplefile As String
            Dim strfilename1 As String

            ' The source is the sample shipped under App_path(). The desktop copy gets a different
            ' name, with an underscore.
            strsamplefile = App_path() & "\SampleCandExcelfile.xls"
            strfilename1 = "SampleCand_Excelfile.xls"

            Dim s_path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            Dim strdestfile As String

            strdestfile = s_path + "\" + strfilename1

            Try
                ' File.Copy without the overwrite flag throws if the target exists, so an earlier
                ' copy on the desktop is deleted first.
                If IO.File.Exists(strdestfile) Then
                    procto_delete_file(strdestfile)
                End If

                IO.Directory.CreateDirectory(s_path) ' a Linux home may have no Desktop folder yet
                IO.File.Copy(strsamplefile, strdestfile)
                ' Runs after the local copy succeeds. A failed copy jumps to the Catch, so nothing
                ' is uploaded and no success message is shown.
                upload_sample_excelfile()
                MsgBox("File is copied and saved to your desktop,please refer the file for format", MsgBoxStyle.Information, "Candidate excel file")

            Catch ex As Exception

                MsgBox(ex.Message)
            End Try
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Uploads the bundled SampleCandExcelfile.xls under the same name to the folder from
    ''' functoretfinalftppath(). It logs in with the global server credentials and uses explicit
    ''' TLS. The whole file is read into memory and written in one call. Exceptions are shown as a
    ''' message box and the cursor is reset.
    ''' </summary>
    Private Sub upload_sample_excelfile()
        Dim intcount As Integer
        Dim str_filename1 As String
        intcount = 0
        str_filename1 = "SampleCandExcelfile.xls"
        Dim myFile As String
        Dim blnerror As Boolean = False
        strexmessage = ""
        Me.Cursor = Cursors.WaitCursor
        Dim str_finalftppath As String
        str_finalftppath = functoretfinalftppath()
        myFile = App_path() & "\" & str_filename1
        Dim str_filename As String
        str_filename = str_filename1
        Try


            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim reqFTP As FtpWebRequest
                reqFTP = DirectCast(FtpWebRequest.Create(str_finalftppath + "/" + str_filename), FtpWebRequest)
                ' Normalize() puts the user name and password into Unicode normalization form C
                ' before they are sent.
                reqFTP.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
                reqFTP.EnableSsl = True

                reqFTP.Method = WebRequestMethods.Ftp.UploadFile

                Dim fileContents As Byte() = IO.File.ReadAllBytes(myFile)
                Dim requestStream As IO.Stream = reqFTP.GetRequestStream()
                requestStream.Write(fileContents, 0, fileContents.Length)
                requestStream.Close()
                requestStream.Dispose()
                strexmessage = ""
                Me.Cursor = Cursors.Default
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Routes by extension: ".xls" and ".xlsx" go to the OleDb importer and ".csv" goes to the CSV
    ''' importer. The match is case-sensitive, so a name ending ".XLS" matches neither branch and
    ''' nothing happens. An empty name means the dialog was cancelled.
    ''' </summary>
    Private Sub butimportcandidate_Click(sender As Object, e As EventArgs) Handles butimportcandidate.Click
        Dim strfilename As String
        strfilename = opendialog()

        If strfilename <> "" Then
            Dim str_extn As String
            str_extn = Path.GetExtension(strfilename)
            If str_extn = ".xls" Or str_extn = ".xlsx" Then

                procto_import_candidatedetails_fromexcel(strfilename)
            ElseIf str_extn = ".csv" Then
                procto_import_candidatedetails_fromcsv(strfilename)
            End If
        Else
            MsgBox("Operation cancelled", MsgBoxStyle.Information, "Import candidates")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reads every sheet in the workbook through the Jet OLE DB provider. The first pass runs
    ''' validateData on each sheet and collects the error text. Any error opens the log form and
    ''' stops before anything is saved. The second pass saves rows sheet by sheet, and row failures
    ''' are not caught inside the loop. One exception ends the whole import, and rows saved before
    ''' it stay saved.
    ''' </summary>
    Private Sub procto_import_candidatedetails_fromexcel(ByVal strexcelfilename As String)
        Dim dt As System.Data.DataTable
        Dim dbconn As System.Data.OleDb.OleDbConnection
        Dim ds As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim strtblname As String
        Dim blnexists As Boolean
        Dim dt_schema As System.Data.DataTable = Nothing
        Dim inttablecount As Integer
        Dim strdialogmessage As String
        Dim strtestname As String
        Dim strname As String
        Dim strsserialnoout As String
        Dim strmailid As String
        Dim strpassword1 As String
        Dim strprofilepic As String
        Dim strprofilepicname As String
        Dim strclassname As String
        Dim strsectionname As String
        Dim strgroupname As String
        Dim strprofilepicpath As String
        Dim strerandname As String
        Dim strerrormsg As String
        Dim strUserid As String
        Dim arrstrarr() As String
        Try
            If strexcelfilename <> "" Then
                ' The data source is App_path() plus "\import_candidates\" plus the given name.
                ' The Excel 8.0 extended property makes each worksheet appear as a table.
                dbconn = New OleDb.OleDbConnection("provider=Microsoft.jet.OLEDB.4.0;Data Source=" & App_path() & "\import_candidates\" & strexcelfilename & ";Extended Properties=Excel 8.0;")

                dbconn.Open()

                ' The "TABLE" restriction returns worksheets and named ranges. Each TABLE_NAME is
                ' used in brackets as the SELECT target.
                dt_schema = dbconn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

                strerrormsg = ""
                ' Loads the server's existing candidates before any row is checked or saved. Its
                ' failures are rethrown to this method's Catch.
                fetch_canddetails_from_server()
                For Each dr As DataRow In dt_schema.Rows
                    strtblname = dr("TABLE_NAME").ToString()
                    da = New OleDb.OleDbDataAdapter("Select * from [" & strtblname & "]", dbconn)
                    da.TableMappings.Add("Table", "TestTable")
                    ds = New DataSet
                    da.Fill(ds)
                    dt = ds.Tables(0)
                    ' Closing here does not break the next sheet. DataAdapter.Fill opens a closed
                    ' connection itself and closes it again afterwards.
                    dbconn.Close()
                    strerrormsg = strerrormsg + validateData(dt, strtblname)

                Next

                blnexists = False

                ' Errors from all sheets are gathered before this test, so one bad sheet blocks
                ' the import of all the others.
                If strerrormsg <> "" Then
                    MessageBox.Show("Error occured while importing from excel file,please refer log file for details", "import candidate")
                    Dim frme As New frmexcelfileerrorlog(strerrormsg)
                    frme.ShowDialog()
                    Exit Sub
                End If
                ' Holds one sheet name per schema row, filled in the same order as the loop.
                ReDim arrstrarr(dt_schema.Rows.Count - 1)
                inttablecount = 0
                For Each dr As DataRow In dt_schema.Rows
                    Me.Cursor = Cursors.WaitCursor
                    ' Both fields are reset for each sheet, so a "skip all" or "overwrite all"
                    ' answer lasts only until the current sheet ends.
                    blnskipoverwriteall = False
                    strdialogmessage = ""
                    gstrdialogtext = ""
                    arrstrarr(inttablecount) = dr("TABLE_NAME").ToString()
                    strtblname = arrstrarr(inttablecount)

                    da = New OleDb.OleDbDataAdapter("Select * from [" & strtblname & "]", dbconn)
                    da.TableMappings.Add("Table", "TestTable")
                    ds = New DataSet
                    da.Fill(ds)
                    dt = ds.Tables(0)
                    dbconn.Close()
                    ' Blank rows are removed first so they do not become candidates with empty
                    ' names and e-mail ids.
                    proctodelete_blankrowsfromdatatable(dt)
                    For Each dla As DataRow In dt.Rows

                        Me.Cursor = Cursors.WaitCursor
                        ' IIf evaluates both branches, which is harmless here because reading the
                        ' item twice has no side effects. Missing UserId and ProfilePic become
                        ' "NA" and other missing fields become "".
                        strname = IIf(IsDBNull(dla.Item("Name")) = True, "", dla.Item("Name"))
                        strUserid = IIf(IsDBNull(dla.Item("UserId")) = True, "NA", dla.Item("UserId"))
                        strsserialnoout = IIf(IsDBNull(dla.Item("Slno")) = True, "", dla.Item("Slno"))
                        strmailid = IIf(IsDBNull(dla.Item("EmailId")) = True, "", dla.Item("EmailId"))
                        strpassword1 = IIf(IsDBNull(dla.Item("Password")) = True, "", dla.Item("Password"))
                        strprofilepic = IIf(IsDBNull(dla.Item("ProfilePic")) = True, "NA", dla.Item("ProfilePic"))
                        ' A picture path is reduced to its file name and copied. The file is then
                        ' renamed after the e-mail id, and that new name is what gets saved. For
                        ' example, "C:\pics\p.jpg" for "a.b@x-y.com" could be stored as
                        ' "abxycom4821.jpg".
                        If strprofilepic <> "NA" Then
                            strprofilepicpath = strprofilepic
                            strprofilepicname = Path.GetFileName(strprofilepicpath)
                            strprofilepic = Path.GetFileName(strprofilepic)
                            copy_thefiles_toapppath(strprofilepicpath, strprofilepicname)
                            strprofilepic = proctorenameimage(strprofilepicname, strmailid)
                        End If

                        strclassname = IIf(IsDBNull(dla.Item("ClassName")) = True, "", dla.Item("ClassName"))
                        strsectionname = IIf(IsDBNull(dla.Item("SectionName")) = True, "", dla.Item("SectionName"))
                        strgroupname = IIf(IsDBNull(dla.Item("GroupName")) = True, "", dla.Item("GroupName"))
                        ' Class, section and group are saved for every row before the duplicate
                        ' check, so rows that are later skipped still add their groups. The three
                        ' calls follow the hierarchy, with each one passing its parent names.
                        save_groupdetails_toserver(strclassname)
                        save_sectiondetails_toserver(strsectionname, strclassname)
                        save_subsectiondetails_toserver(strgroupname, strclassname, strsectionname)


                        ' Values are trimmed only on this new-candidate path. The overwrite
                        ' branches below send them as read.
                        If check_candidateemaild_alreadyexists(strmailid) = False Then
                            strname = Trim(strname)
                            strmailid = Trim(strmailid)
                            strpassword1 = Trim(strpassword1)
                            strUserid = Trim(strUserid)
                            strprofilepic = Trim(strprofilepic)
                            save_candidatedetailsto_server(strname, strmailid, strpassword1, strUserid, strprofilepic)
                            save_Tbl_Examgrouplink(strclassname, strmailid, strsectionname, strgroupname)

                        Else
                            ' When an "all" answer is in force, the dialog is skipped and the
                            ' previous gstrdialogtext is used again. "overwriteall" updates every
                            ' later duplicate in the sheet and "skipall" leaves them alone. An
                            ' empty answer does nothing.
                            If check_candidateemaild_alreadyexists(strmailid) = True Then
                                If blnskipoverwriteall = False Then
                                    strdialogmessage = "Slno: " + strsserialnoout + " Candidate already exist do you want to skip or overwrite it"
                                    Dim frmd As New frmdialog(strdialogmessage)
                                    frmd.ShowDialog()
                                End If
                                If gstrdialogtext <> "" Then
                                    If gstrdialogtext = "overwrite" Then
                                        blnskipoverwriteall = False
                                        update_canddetails_toserver(strname, strmailid, strpassword1, strUserid, strprofilepic)
                                        save_Tbl_Examgrouplink(strclassname, strmailid, strsectionname, strgroupname)
                                    ElseIf gstrdialogtext = "skip" Then
                                        blnskipoverwriteall = False
                                    ElseIf gstrdialogtext = "skipall" Then
                                        blnskipoverwriteall = True
                                    ElseIf gstrdialogtext = "overwriteall" Then
                                        blnskipoverwriteall = True
                                        update_canddetails_toserver(strname, strmailid, strpassword1, strUserid, strprofilepic)
                                        save_Tbl_Examgrouplink(strclassname, strmailid, strsectionname, strgroupname)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    inttablecount = inttablecount + 1
                Next
                Me.Cursor = Cursors.Default
                ' Shown after every sheet is processed, even if every row was skipped as a
                ' duplicate.
                MsgBox("Imported successfully")

            Else
                Me.Cursor = Cursors.Default
                MsgBox("Operation cancelled")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Renames the file App_path()\import_candidates\&lt;strfilename1&gt; in place and keeps its
    ''' extension. RenameFile takes only the new name, not a path. Returns the new file name, which
    ''' the caller stores as the profile picture.
    ''' </summary>
    Private Function proctorenameimage(ByVal strfilename1 As String, ByVal stremailid As String) As String
        Dim struniqueid As String
        Dim strextn As String
        struniqueid = getuniquefilenamr(stremailid)
        strextn = System.IO.Path.GetExtension(strfilename1)
        Dim strfilefullpath As String
        strfilefullpath = App_path() & "\import_candidates\" & strfilename1
        My.Computer.FileSystem.RenameFile(strfilefullpath, struniqueid + strextn)
        Return struniqueid + strextn
    End Function
    ''' <summary>
    ''' Removes ".", "@" and "-" and appends a random number from 100 to 9998; Random.Next excludes
    ''' the upper bound. For example, "a.b@x-y.com" becomes "abxycom" followed by that number, such
    ''' as "abxycom57". No other characters are removed.
    ''' </summary>
    Private Function getuniquefilenamr(ByVal s_input As String) As String
        s_input = Replace(s_input, ".", "")
        s_input = Replace(s_input, "@", "")
        s_input = Replace(s_input, "-", "")
        Dim rnd As New Random()
        Dim i As Integer

        i = rnd.Next(100, 9999)
        s_input = s_input & i
        Return s_input


    End Function
    ''' <summary>
    ''' Asks AuthorCandOperations.php (op 6) whether the uploader has a candidate list. A reply of
    ''' "2" downloads and parses it into the shared arrays. A reply of "1" returns with the arrays
    ''' unchanged, and any other reply also changes nothing.
    ''' </summary>
    Private Sub fetch_canddetails_from_server()


        ' Changes the global admin id, not just this request. In mode "1" every later use of
        ' gstradminid sees "0".
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String
        strop = "6"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then


                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim post_Data As String
                Dim bt_post_Data() As Byte
                Dim st_stream As System.IO.Stream = Nothing

                uri = New Uri(gserverurl & "/" & "AuthorCandOperations.php")
                request = DirectCast(WebRequest.Create(uri), HttpWebRequest)


                post_Data = ""
                post_Data = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                bt_post_Data = System.Text.Encoding.UTF8.GetBytes(post_Data)

                'Send the request
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                st_stream = request.GetRequestStream()
                st_stream.Write(bt_post_Data, 0, bt_post_Data.Length)
                st_stream.Close()
                Dim response1 As WebResponse = request.GetResponse()
                st_stream = response1.GetResponseStream()
                Dim sr3 As New StreamReader(st_stream)
                Dim strresult As String
                strresult = sr3.ReadToEnd()
                If strresult = "1" Then
                    Exit Sub
                ElseIf strresult = "2" Then
                    proctoread_canddetfrom_xmlfile()
                End If


                sr3.Close()
                st_stream.Close()
                response1.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' The import's own Catch shows the message and stops before any row is saved, since
            ' with no list every existing candidate would be saved again as new.
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Clears the shared e-mail and user-id arrays. It then downloads the uploader's Candidates.xml
    ''' to App_path() and adds one entry per CandDetails node. If the network is down the arrays
    ''' stay cleared and nothing is downloaded. A failed download throws, and that exception reaches
    ''' the import's Catch.
    ''' </summary>
    Private Sub proctoread_canddetfrom_xmlfile()
        Dim str_filename As String
        Dim strfilenamefullpath As String
        Dim strttx As String
        Dim intCandExid As Integer
        Dim intcount As Integer = 0
        Dim xmlAuthorid As String
        Dim struserid As String
        Dim struploader As String
        ReDim strcandemailidarr(0)
        ReDim strcanduseridarr(0)
        str_filename = ""
        strttx = ""
        ' The server folder is "User" plus the candidate id in mode "1" and "User" plus the admin
        ' id in mode "2". For example, mode "2" with admin id 7 downloads
        ' "<server>/User7/Candidates.xml".
        If gstrmode = "1" Then
            struploader = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            struploader = "User" & gstradminid
        End If

        str_filename = gserverurl & "/" & struploader & "/" & "Candidates" & ".xml"
        strfilenamefullpath = App_path() & "\" & "Candidates.xml"
        ' Deletes the local copy from an earlier import before downloading again.
        If checkfor_fileexists(strfilenamefullpath) = True Then
            procto_delete_file(strfilenamefullpath)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(str_filename, strfilenamefullpath) = True Then
                Dim doc As New XmlDocument
                Dim nodes As XmlNodeList
                Dim node As XmlNode
                Dim strcandemailid As String
                Dim strcanduserid As String
                ' With no resolver, external DTDs and entities named in the downloaded file are
                ' not fetched while loading.
                doc.XmlResolver = Nothing
                doc.Load(strfilenamefullpath)
                nodes = doc.SelectNodes("Candidates/CandDetails")
                For Each node In nodes
                    ' Reads fields by child position: 0 is a numeric id, 2 is the e-mail and 4 is
                    ' the user id. A non-numeric id makes CInt throw, and a node with fewer than
                    ' five children fails on a missing child.
                    intCandExid = CInt(node.ChildNodes.Item(0).InnerText)
                    strcandemailid = node.ChildNodes.Item(2).InnerText
                    ' Each value fills the last slot and the array then grows by one. After two
                    ' nodes, each array has three elements and the last one is Nothing.
                    strcandemailidarr(UBound(strcandemailidarr)) = strcandemailid
                    ReDim Preserve strcandemailidarr(UBound(strcandemailidarr) + 1)
                    strcanduserid = node.ChildNodes.Item(4).InnerText
                    strcanduseridarr(UBound(strcanduseridarr)) = strcanduserid
                    ReDim Preserve strcanduseridarr(UBound(strcanduseridarr) + 1)
                    intcount = intcount + 1

                Next
            Else
                Throw New WebException("Could not download " & str_filename)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the path names an existing file. Otherwise the flag keeps its default
    ''' of False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim f_exists As Boolean
        If System.IO.File.Exists(strfname) = True Then
            f_exists = True
        End If
        Return f_exists
    End Function

    ''' <summary>
    ''' Checks that the file exists first, so a path with no file is left alone.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)

        If System.IO.File.Exists(strfname) = True Then

            System.IO.File.Delete(strfname)
        End If

    End Sub

End Class
