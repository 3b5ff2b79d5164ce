' Adds backup, restore, candidate-import and notes handlers to the exam form. Restore picks a zip
' through an open dialog and hands it to a fresh clsrestrorebackup instance. The instance's
' changeprogressvalue event drives the progress bar while the restore runs. CSV import reads the
' file through the Jet text driver into a DataTable and validates every row into one error log.
' Only when that log is empty does it save groups, sections, candidates and links row by row,
' asking how to treat each e-mail already on the server. The notes handlers post to
' AuthorCreatedbNotes.php, and once an export handler sets the shared gblnpreview flag, the
' backup, notes and export handlers return at once.
Imports System.Data.OleDb
Imports System.Net
Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restore flow, repeated in mnurestore_Click with other message texts. A new clsrestrorebackup
    ''' is assigned before the dialog opens, so its changeprogressvalue event, wired through
    ''' Handles, reaches objcls_changeprogressvalue while proctorestore_examdata runs.
    ''' </summary>
    Private Sub butrestore_Click(sender As System.Object, e As System.EventArgs) Handles butrestore.Click

        objclsrestore = New clsrestrorebackup
        Dim strbackupfile As String = functoretbackupfilepath()
        Dim strmsg As String
        Me.Cursor = Cursors.WaitCursor

        ' An empty path means the dialog was cancelled, because functoretbackupfilepath returns ""
        ' in that case.
        If strbackupfile <> "" Then
            Me.Cursor = Cursors.Default

            prgbackup.Visible = True
            ' The returned text is an error message shown as-is. When it is empty, gblnrestore
            ' tells whether anything was actually restored.
            strmsg = objclsrestore.proctorestore_examdata(strbackupfile)

        Else   'cancel or backupfile doesnt exist
            MsgBox("Operation cancelled or backup file doesn't exist", MsgBoxStyle.Information, "Backup file not found")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If strmsg <> "" Then
            MsgBox(strmsg)
        Else
            If objclsrestore.gblnrestore = True Then
                ' Maximum is set back to 100 before Value, because the progress handler may have
                ' lowered Maximum below 100. A Value above Maximum makes the ProgressBar throw.
                prgbackup.Maximum = 100
                prgbackup.Value = 100
                MsgBox("Restored successfuly", MsgBoxStyle.Information, "Restore backups")
                prgbackup.Visible = False
            Else
                ' An empty message with gblnrestore False is reported to the user as an empty
                ' backup file.
                MsgBox("Unable to restore,Backup file is empty,please check", MsgBoxStyle.Information, "Restore backup failure")
                prgbackup.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Values up to 100 go straight into the bar. A value above 100 carries a new maximum offset by
    ''' 100: 150 sets both Maximum and Value to 50, so the bar shows full.
    ''' </summary>
    Private Sub objcls_changeprogressvalue(intprgcnt As Integer) Handles objclsrestore.changeprogressvalue

        If intprgcnt > 100 Then
            intprgcnt = intprgcnt - 100
            prgbackup.Maximum = intprgcnt
        End If
        prgbackup.Value = intprgcnt


    End Sub
    ''' <summary>
    ''' Returns the chosen zip's full path, or "" on cancel, which both restore handlers treat as
    ''' cancellation. On OK, the full path and its bare file name are passed to copy_thefiles before
    ''' the path is returned.
    ''' </summary>
    Private Function functoretbackupfilepath() As String

        Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()
        Dim savecopy_filename As String
        Dim strbackupfilepath As String = ""

        OpenFileDialog1.Title = "Load Backup File"
        OpenFileDialog1.Filter = "Backup files (*.zip)|*.zip"
        OpenFileDialog1.DefaultExt = ".zip"
        ' The dialog opens in the application folder, and the filter only lists .zip files.
        OpenFileDialog1.InitialDirectory = App_path()
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            strbackupfilepath = OpenFileDialog1.FileName
            savecopy_filename = OpenFileDialog1.FileName
            savecopy_filename = IO.Path.GetFileName(strbackupfilepath)
            savecopy_filename = IO.Path.GetFileName(strbackupfilepath)
            copy_thefiles(strbackupfilepath, savecopy_filename)
        Else
            strbackupfilepath = ""
        End If
        Return strbackupfilepath
    End Function
    ''' <summary>
    ''' Backup runs only when gblnpreview is False and checkfor_exams finds at least one exam for
    ''' the account. The bar is shown at progcnt 20 before that check and hidden again if the check
    ''' fails; otherwise proctobackup_server_data is called.
    ''' </summary>
    Private Sub mnubackup_Click(sender As System.Object, e As System.EventArgs) Handles mnubackup.Click

        If gblnpreview = True Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        progcnt = 20
        prgbackup.Visible = True
        prgbackup.Value = progcnt
        If checkfor_exams() = False Then
            MsgBox("Unable to take backup , No exams associated with this account", MsgBoxStyle.Information, "Exams not found")
            prgbackup.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default

        proctobackup_server_data()
    End Sub
    Private Sub mnurestore_Click(sender As System.Object, e As System.EventArgs) Handles mnurestore.Click

        objclsrestore = New clsrestrorebackup
        Dim strbackupfile As String = functoretbackupfilepath()
        Dim strmsg As String
        Me.Cursor = Cursors.WaitCursor

        If strbackupfile <> "" Then
            Me.Cursor = Cursors.Default
            prgbackup.Visible = True
            strmsg = objclsrestore.proctorestore_examdata(strbackupfile)
        Else   'cancel or backupfile doesnt exist
            MsgBox("Operation cancelled or backup file doesn't exist", MsgBoxStyle.Information, "backup file doesn't exist")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If strmsg <> "" Then
            MsgBox(strmsg)
        Else
            If objclsrestore.gblnrestore = True Then
                prgbackup.Maximum = 100
                prgbackup.Value = 100
                MsgBox("Restored successfuly")
                prgbackup.Visible = False
            Else
                MsgBox("Unable to restore,Backup file is empty,please check", MsgBoxStyle.Information, "Backup file is empty")
                prgbackup.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Only .xls, .xlsx and .csv extensions start an import. Any other extension falls through
    ''' every branch and returns without a message, while an empty choice reports cancellation.
    ''' </summary>
    Private Sub mnuimportcandidate_Click(sender As System.Object, e As System.EventArgs) Handles mnuimportcandidate.Click

        Dim strexceloropentext As String
        Dim strfilename As String
        Dim strfileextension As String
        strexceloropentext = opendialog()
        'imports  sheet must be sheetname "import_candidates" and the the file must be copyed to app_path() & "\import_candidates\"
        If strexceloropentext <> "" Then
            strfileextension = System.IO.Path.GetExtension(strexceloropentext)
            If strfileextension = ".xls" Or strfileextension = ".xlsx" Then
                procto_import_candidatedetails_fromexcel(strexceloropentext)
            ElseIf strfileextension = ".csv" Then
                procto_import_candidatedetails_fromcsv(strexceloropentext)
            End If
        Else
            MsgBox("Operation cancelled")
        End If
    End Sub
    ''' <summary>
    ''' CSV candidate import. The whole file is validated first, and nothing is sent to the server
    ''' unless the log comes back empty; then each row saves its class, section and group, and
    ''' either adds or overwrites the candidate.
    ''' </summary>
    Private Sub procto_import_candidatedetails_fromcsv(strexcelfname As String)


        Dim ds, dsimportdata As DataTable

        dsimportdata = Nothing
        Dim strdialogtext, gcand_profilepic As String
        Dim strlog As String = ""
        Dim strslno, strname, strclassname, stremailid, strpassword, strusername, strprofilepic As String
        Dim strsectionname, strgroupname As String
        Dim errlog_form As frmexcelfileerrorlog

        Try


            ' The argument is joined onto the import_candidates folder under App_path, so the CSV
            ' must already sit there.
            ds = importcandidatesfromcsvtodatatable(strexcelfname)

            ' Any log text aborts the import before any server call. The log is then shown in
            ' frmexcelfileerrorlog as a modal dialog.
            strlog = strlog + validateData_csvfile(ds)

            If strlog <> "" Then
                MessageBox.Show("Error occured while importing from excel file,please refer log file for details", "Import excel file")
                errlog_form = New frmexcelfileerrorlog(strlog)
                errlog_form.ShowDialog()

                Exit Sub
            End If

            ' validateData_csvfile already removed blank rows from this same table, so this pass
            ' repeats that on ds.
            proctodelete_blankrowsfromdatatable(ds)


            fetch_canddetails_from_server()

            For Each row As DataRow In ds.Rows

                Cursor = Cursors.WaitCursor

                ' A missing Name, Slno, EmailId, Password, ClassName, SectionName or GroupName
                ' becomes "". A missing UserId or ProfilePic becomes "NA" instead.
                strname = IIf(IsDBNull(row("Name")), "", row.Item("Name"))

                strusername = IIf(IsDBNull(row("UserId")), "NA", row.Item("UserId"))
                strslno = IIf(IsDBNull(row("Slno")), "", row.Item("Slno"))
                stremailid = IIf(IsDBNull(row("EmailId")), "", row.Item("EmailId"))
                strpassword = IIf(IsDBNull(row("Password")), "", row.Item("Password"))
                strprofilepic = IIf(IsDBNull(row("ProfilePic")), "NA", row.Item("ProfilePic"))

                If strprofilepic <> "NA" Then
                    gcand_profilepic = strprofilepic
                End If
                strclassname = IIf(IsDBNull(row("ClassName")), "", row.Item("ClassName"))
                strsectionname = IIf(IsDBNull(row("SectionName")), "", row.Item("SectionName"))
                strgroupname = IIf(IsDBNull(row("GroupName")), "", row.Item("GroupName"))

                ' These three saves run for every row before the duplicate check, so a row whose
                ' candidate is later skipped still sends its class, section and group.
                save_groupdetails_toserver(strclassname)
                save_sectiondetails_toserver(strsectionname, strclassname)
                save_subsectiondetails_toserver(strgroupname, strclassname, strsectionname)

                ' For an e-mail not yet on the server, the trimmed values are saved and then
                ' linked to the class, section and group through save_Tbl_Examgrouplink.
                If check_candidateemaild_alreadyexists(stremailid) = False Then

                    strname = Trim(strname)
                    stremailid = Trim(stremailid)
                    strpassword = Trim(strpassword)
                    strusername = Trim(strusername)
                    strprofilepic = Trim(strprofilepic)
                    save_candidatedetailsto_server(strname, stremailid, strpassword, strusername, strprofilepic)
                    save_Tbl_Examgrouplink(strclassname, stremailid, strsectionname, strgroupname)
                ElseIf check_candidateemaild_alreadyexists(stremailid) = True Then

                    ' When blnskipoverwriteall is True the dialog is not shown, and gstrdialogtext
                    ' keeps its previous answer. A "skipall" or "overwriteall" choice therefore
                    ' repeats for every later duplicate. "skip" and "overwrite" clear the flag, so
                    ' the next duplicate asks again. This method never resets the flag on entry.
                    If blnskipoverwriteall = False Then
                        strdialogtext = "Slno: " & strslno & " Candidate already exist do you want to skip or overwrite it"
                        Dim showdailog_frm2 As New frmdialog(strdialogtext)
                        showdailog_frm2.ShowDialog()
                    End If

                    ' The choice is read from gstrdialogtext after the dialog closes; an empty
                    ' value leaves the existing candidate untouched.
                    If gstrdialogtext <> "" Then
                        If gstrdialogtext = "overwrite" Then
                            blnskipoverwriteall = False
                            update_canddetails_toserver(strname, stremailid, strpassword, strusername, strprofilepic)
                            save_Tbl_Examgrouplink(strclassname, stremailid, strsectionname, strgroupname)

                        ElseIf gstrdialogtext = "skip" Then

                            blnskipoverwriteall = False

                        ElseIf gstrdialogtext = "skipall" Then

                            blnskipoverwriteall = True


                        ElseIf gstrdialogtext = "overwriteall" Then
                            blnskipoverwriteall = True
                            update_canddetails_toserver(strname, stremailid, strpassword, strusername, strprofilepic)
                            save_Tbl_Examgrouplink(strclassname, stremailid, strsectionname, strgroupname)


                        End If
                    End If


                End If
            Next

            Cursor = Cursors.Default
            MsgBox("Imported successfully", MsgBoxStyle.OkOnly)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, vbNullString)
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The Jet text driver treats the folder as the database and the file as a table. HDR=YES takes
    ''' column names from the first line, which must supply Slno, Name, UserId, EmailId, Password,
    ''' ProfilePic, ClassName, SectionName and GroupName for the loops that read them.
    ''' </summary>
    Private Function importcandidatesfromcsvtodatatable(strexcelfilename As String) As DataTable

        Dim strconn As String
        Dim ds As DataTable
        ds = New DataTable
        Dim sqlstr As String

        Dim csvfilepath_asimport_candidate As String = App_path() & "\import_candidates\" & strexcelfilename
        ' GetFullPath normalises the joined path so it can be split into the folder, used in the
        ' connection string, and the file name, used as the table.
        Dim filepath As String = IO.Path.GetFullPath(csvfilepath_asimport_candidate)
        Dim filename As String = IO.Path.GetFileName(filepath)
        Dim dirname As String = IO.Path.GetDirectoryName(filepath)

        strconn = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & dirname & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""

        ' Square brackets let a file name containing dots or spaces serve as the table name.
        sqlstr = "SELECT * FROM [" & filename & "]"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sqlstr, strconn)
        ' Fill creates the table's columns from the header line before adding one row per data
        ' line.
        da.Fill(ds)
        da.Dispose()

        Return ds
    End Function
    ''' <summary>
    ''' Two passes over the sheet. The first collects every non-blank UserId and EmailId; the second
    ''' checks each row and appends one line per problem, prefixed "Srl No.:". Returns "" when the
    ''' sheet is clean.
    ''' </summary>
    Private Function validateData_csvfile(dtsheetone As DataTable) As String

        Dim strlog, strslno, strname, stremailid, strclassname As String

        Dim strpassword, strusername, strprofilepic As String
        Dim strerr, strsectionname, struniquename, strgroupname As String
        strlog = ""
        ' Both arrays are reset to one empty slot on each call, so values from an earlier import
        ' don't linger.
        ReDim strcandemailidarr1(0)
        ReDim strcanduseridarr1(0)


        proctodelete_blankrowsfromdatatable(dtsheetone)

        ' Both early returns are non-empty, so the caller stops the import on either of them.
        If dtsheetone.Rows.Count = 0 Then
            strlog = "No Data Found."
            Return strlog & Environment.NewLine
        End If

        If validatecolumninfo(dtsheetone) = False Then
            strlog = "Unable to import , invalid excel file format or sheet Is empty,please check" & Environment.NewLine
            Return strlog & Environment.NewLine
        End If
        ' Each non-blank value is written into the last slot, then the array grows by one. The
        ' array therefore always ends with an empty slot: three e-mails fill indexes 0 to 2 and
        ' leave 3 empty. The first pass finishes before any row is checked.
        For Each row As DataRow In dtsheetone.Rows

            strusername = IIf(IsDBNull(row("UserId")), "", row.Item("UserId"))

            If strusername <> "" Then
                strcanduseridarr1(UBound(strcanduseridarr1)) = strusername
                ReDim Preserve strcanduseridarr1(UBound(strcanduseridarr1) + 1)
            End If

            stremailid = IIf(IsDBNull(row("EmailId")), "", row.Item("EmailId"))
            If stremailid <> "" Then
                strcandemailidarr1(UBound(strcandemailidarr1)) = stremailid
                ReDim Preserve strcandemailidarr1(UBound(strcandemailidarr1) + 1)
            End If

        Next
        ' Each row is checked against every rule, so one bad row can add several log lines.
        For Each row As DataRow In dtsheetone.Rows

            strslno = IIf(IsDBNull(row("Slno")), "", row.Item("Slno"))
            strname = IIf(IsDBNull(row("Name")), "", row.Item("Name"))
            strclassname = IIf(IsDBNull(row("ClassName")), "", row.Item("ClassName"))
            stremailid = IIf(IsDBNull(row("EmailId")), "", row.Item("EmailId"))


            strsectionname = IIf(IsDBNull(row("SectionName")), "", row.Item("SectionName"))
            strgroupname = IIf(IsDBNull(row("GroupName")), "", row.Item("GroupName"))

            If strslno = "" Then
                strlog = strlog + "Srl No.: " & strslno & " Slno cannot be blank" & Environment.NewLine
            End If
            If validate_slno(strslno) = False Then
                strlog = strlog + "Srl No.: " & strslno & " Invalid Slno, only numeric" & Environment.NewLine
            End If
            strerr = validate_candidatename(strname)

            If strerr <> "" Then
                strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
            End If
            strerr = validate_groupname(strclassname, "class")
            If strerr <> "" Then
                strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
            End If
            strerr = validate_groupname(strsectionname, "section")
            If strerr <> "" Then
                strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
            End If
            strerr = validate_groupname(strgroupname, "subsec")
            If strerr <> "" Then
                strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
            End If
            ' UserId is optional and is checked only when present. EmailId and Password are
            ' validated on every row.
            strusername = IIf(IsDBNull(row("UserId")), "", row.Item("UserId"))
            If strusername <> "" Then
                strerr = validate_userid(strusername)
                If strerr <> "" Then
                    strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
                End If
                If check_useridsame(strusername) = True Then
                    strlog = strlog & "Srl No.: " & "Two user ids cannot be same please check" & Environment.NewLine
                End If
            End If


            'validate_emailid
            strerr = validate_emailid(stremailid)
            If strerr <> "" Then
                strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
            End If
            If check_emailidsame(stremailid) = True Then
                strlog = strlog & "Srl No.: " & "Two email-ids cannot be same please check" & Environment.NewLine
            End If
            strpassword = IIf(IsDBNull(row("Password")), "", row.Item("Password"))
            strerr = validate_password(strpassword)

            If strerr <> "" Then
                strlog = strlog + "Srl No.: " & strslno & " " & strerr & Environment.NewLine
            End If
            ' ProfilePic is a file name relative to the import_candidates folder, and it must
            ' exist on disk there.
            strprofilepic = IIf(IsDBNull(row("ProfilePic")), "", row.Item("ProfilePic"))
            If strprofilepic <> "" Then
                If IO.File.Exists(App_path() & "\import_candidates\" & strprofilepic) = False Then
                    strlog = strlog + "Srl No.: " & strslno & " Profile pic file doesn't exist " & Environment.NewLine
                End If
            End If
        Next
        ' A non-empty log gets a trailing blank line.
        If strlog <> "" Then
            strlog = strlog & Environment.NewLine
        End If


        Return strlog
    End Function

    ''' <summary>
    ''' check_addnotestableexists returns nothing and shows its own errors. The notes form therefore
    ''' opens even when offline or when the server call fails, and this form is disposed right
    ''' after.
    ''' </summary>
    Private Sub butaddnotes_Click(sender As System.Object, e As System.EventArgs) Handles butaddnotes.Click
        Dim addnotes_form As frmcreatenotescontent
        If gblnpreview = True Then
            Exit Sub
        End If
        check_addnotestableexists()

        addnotes_form = New frmcreatenotescontent
        addnotes_form.Show()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Posts op 1 with the admin id and gstrmode to the notes script. The reply is read, and then
    ''' the streams and response are closed.
    ''' </summary>
    Private Sub check_addnotestableexists()

        Dim strop, strreqtype, strresponse As String
        strop = "1"
        strreqtype = gstrmode
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ' This is a process-wide setting that lets the operating system choose the TLS
                ' version for all later requests.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim webRequest1 As HttpWebRequest
                Dim uri1 As Uri
                Dim stream1 As IO.Stream = Nothing


                uri1 = New Uri(Modcon.gserverurl & "/AuthorCreatedbNotes.php")
                webRequest1 = CType(HttpWebRequest.Create(uri1), HttpWebRequest)

                Dim post_str1 As String = ""
                post_str1 = "&op=" & strop & "&adminid=" & gstrcandid & "&as=" & strreqtype

                Dim byteArray1() As Byte = System.Text.Encoding.UTF8.GetBytes(post_str1)

                webRequest1.Method = "POST"
                webRequest1.ContentType = "application/x-www-form-urlencoded"

                Dim writer1 As IO.Stream = webRequest1.GetRequestStream()
                writer1.Write(byteArray1, 0, byteArray1.Length)
                writer1.Close()


                ' GetResponse throws a WebException on an HTTP error status, which the Catch below
                ' shows in a message box.
                Dim reply1 As WebResponse = webRequest1.GetResponse()
                writer1 = reply1.GetResponseStream
                Dim sr1 As New IO.StreamReader(writer1)
                strresponse = sr1.ReadToEnd


                If strresponse = "0" Then


                ElseIf strresponse = "1" Then

                End If
                sr1.Close()
                writer1.Close()
                reply1.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub butpreviewnotes_Click(sender As System.Object, e As System.EventArgs)

        If gblnpreview = True Then
            Exit Sub
        End If
        If fetch_subjectdetails() = True Then


        End If


    End Sub
    ''' <summary>
    ''' The return type is Object. The result is True for any reply other than "0". It stays Nothing
    ''' when offline or when an exception is caught and shown, and Nothing = False is True, so callers
    ''' treat those cases as "no notes".
    ''' </summary>
    Private Function fetch_subjectdetails()

        ' Unlike check_addnotestableexists, this call sends op 6 with a fixed Type of L1 instead
        ' of gstrmode.
        Dim strop, strreqtype, strresponse, strresult As String
        strop = "6"
        strreqtype = "L1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim webRequest1 As HttpWebRequest
                Dim uri1 As Uri
                Dim stream1 As IO.Stream = Nothing


                uri1 = New Uri(Modcon.gserverurl & "/AuthorCreatedbNotes.php")
                webRequest1 = CType(HttpWebRequest.Create(uri1), HttpWebRequest)

                Dim post_str1 As String = ""
                post_str1 = "&op=" & strop & "&adminid=" & gstrcandid & "&Type=" & strreqtype

                Dim byteArray1() As Byte = System.Text.Encoding.UTF8.GetBytes(post_str1)

                webRequest1.Method = "POST"
                webRequest1.ContentType = "application/x-www-form-urlencoded"

                Dim writer1 As IO.Stream = webRequest1.GetRequestStream()
                writer1.Write(byteArray1, 0, byteArray1.Length)
                writer1.Close()


                Dim reply1 As WebResponse = webRequest1.GetResponse()
                writer1 = reply1.GetResponseStream
                Dim sr1 As New IO.StreamReader(writer1)
                strresponse = sr1.ReadToEnd


                ' A reply of "0" means no notes. The streams are closed here because Exit Function
                ' skips the shared closing lines below.
                If strresponse = "0" Then
                    fetch_subjectdetails = False
                    sr1.Close()
                    writer1.Close()
                    reply1.Close()
                    Exit Function
                Else
                    fetch_subjectdetails = True
                End If
                sr1.Close()
                writer1.Close()
                reply1.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Function
    Private Function checkfor_notes() As Boolean

        Return True
    End Function

    ''' <summary>
    ''' gblnpreview is set True before frmexportnotes opens, and nothing in this file sets it back
    ''' to False. Until other code resets it, the backup, notes and export handlers here that check
    ''' it exit at once.
    ''' </summary>
    Private Sub butexportcontent_Click(sender As System.Object, e As System.EventArgs) Handles butexportcontent.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        If fetch_subjectdetails() = False Then
            MsgBox("No notes associated with this account", MsgBoxStyle.OkOnly)
            Cursor = Cursors.Default
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        gblnpreview = True
        Dim exportnotes_form As New frmexportnotes
        exportnotes_form.Show()
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same steps as butexportcontent_Click; only the message box style and title differ.
    ''' </summary>
    Private Sub mnuexportcontent_Click(sender As System.Object, e As System.EventArgs) Handles mnuexportcontent.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        If fetch_subjectdetails() = False Then
            MsgBox("No notes associated with this account", MsgBoxStyle.Information, "Notes not found")
            Cursor = Cursors.Default
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        gblnpreview = True
        Dim exportnotes_form As New frmexportnotes
        exportnotes_form.Show()
        Cursor = Cursors.Default
    End Sub
End Class
