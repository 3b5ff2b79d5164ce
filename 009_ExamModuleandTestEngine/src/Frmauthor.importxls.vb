' Checks with a web service whether a candidate is assigned to an exam, checks whether an
' AdminConfig.xml file exists on an FTP server, and imports questions from an Excel workbook. The
' import runs in two passes over the same connection: every sheet is validated first, and rows are
' saved only if no sheet reported errors. During saving it adds unseen categories and
' sub-categories, copies any referenced media files and asks the user how to treat duplicates.
' Shared module-level values such as gstrmode, gstrcandid, gstradminid and gfoldername pick the
' identity and exam used by the server and FTP calls.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Windows.Forms

Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts op 8 to AuthorCandOperations.php and returns True only when the whole response body is
    ''' exactly "1"; "0", any other text, no network or any exception all give False.
    ''' </summary>
    Private Function check_candidate_assigned_toexam() As Boolean
        ' gstradminid is shared, so in mode "1" it stays "0" after this call returns, not just for
        ' this request.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' The default result is False, so the Catch path and unrecognised replies need no explicit
        ' assignment.
        check_candidate_assigned_toexam = False

        ' These two values go into the body without escaping, unlike the user-derived fields
        ' below.
        Dim strcandtypeid As String = "eg"
        Dim strop As String = "8"
        Try
            ' Without a network the user is told and no request is attempted.
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' Process-wide setting that lets the operating system choose the TLS version; it
                ' must be set before the request is created to apply to it.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim response As WebResponse
                Dim dataStream As Stream = Nothing
                Dim reader As StreamReader
                uri = New Uri(gserverurl & "/AuthorCandOperations.php")
                request = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                Dim postData As String = ""


                ' Form-encoded body; each caller-supplied value goes through EscapeDataString so
                ' characters such as & or = in an exam name cannot split fields.
                postData = "&op=" & strop & "&candidateid=" & Uri.EscapeDataString(gstrcandid) & "&typeid=" & _
                            strcandtypeid & "&examname=" & Uri.EscapeDataString(gfoldername) & "&as=" & Uri.EscapeDataString(gstrmode) & _
                            "&adminid=" & Uri.EscapeDataString(gstradminid)

                ' The body is sent as UTF-8 bytes, and the request stream is closed before
                ' GetResponse so the request is complete when the response is read.
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()

                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                response = request.GetResponse()
                ' The Finally releases the response connection even if reading the body throws.
                Try
                    dataStream = response.GetResponseStream()
                    reader = New StreamReader(dataStream)


                    ' The whole body is read and compared exactly, so a reply of "1" followed by a
                    ' newline would not match and would return False.
                    Dim strresult As String = reader.ReadToEnd()
                    If strresult = "0" Then
                        check_candidate_assigned_toexam = False
                    ElseIf strresult = "1" Then
                        check_candidate_assigned_toexam = True

                    End If

                    reader.Close()
                    dataStream.Close()
                Finally
                    response.Close()
                End Try

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Function

    ''' <summary>
    ''' Shows the wait cursor while the log viewer opens; ShowDialog blocks, so the default cursor
    ''' returns only after the viewer is closed.
    ''' </summary>
    Private Sub butviewlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butviewlog.Click
        Me.Cursor = Cursors.WaitCursor

        Dim frmviwlog As New frmviewlogfile("examlog")
        frmviwlog.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the exam's per-user folder name and asks CheckIfFtpFileExists whether AdminConfig.xml
    ''' is in it.
    ''' </summary>
    Private Function check_adminconfigfileexists() As Boolean
        Dim strlogbasefoldername As String
        strlogbasefoldername = ""

        Dim strfinalftppath As String

        strfinalftppath = functoretfinalftppath()

        ' Mode "1" uses the candidate id and mode "2" the admin id, e.g. admin id 7 with folder
        ' "Math" gives "User7_Math"; any other mode leaves the name empty and the path becomes
        ' base//AdminConfig.xml.
        If gstrmode = "1" Then

            strlogbasefoldername = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then

            strlogbasefoldername = "User" & gstradminid & "_" & gfoldername

        End If

        If CheckIfFtpFileExists(strfinalftppath & "/" & strlogbasefoldername & "/" & "AdminConfig.xml") Then

            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Probes an FTP file by asking for its size; returns True on success and False on "file
    ''' unavailable", on a transport error with no FTP reply, after failed logins or on any other
    ''' FTP error.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        Dim exist As Boolean
        Dim request As FtpWebRequest
        Dim response As FtpWebResponse
        Dim intcount As Integer = 0
        Dim blnrecall As Boolean = False
        ' Runs once before the first attempt; later attempts rely on the login form instead.
        Call checkfor_ftploginfile()

        ' Loops only through Continue Do after a "not logged in" reply; every other path leaves at
        ' an Exit Do.
        Do

            ' A retry first shows the login form and counts it; at most three prompts are shown,
            ' so there are at most four attempts in all.
            If blnrecall = True Then
                Dim frmftplogin As New frmftplogin
                Call frmftplogin.ShowDialog()

                blnrecall = False
                intcount = intcount + 1

            End If
            ' Request and credentials are built fresh on every pass, so login values changed while
            ' the form was open apply to the retry.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            request = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            ' The FTP session is asked to use SSL.
            request.EnableSsl = True
            ' GetFileSize fails with a 550-type status for a missing file, which makes it usable
            ' as an existence test.
            request.Method = WebRequestMethods.Ftp.GetFileSize

            Try

                response = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                exist = True
            Catch ex As WebException
                ' ex.Response is Nothing when no FTP reply arrived, such as a connection or TLS
                ' failure.
                Dim ftpResponse As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)

                If ftpResponse Is Nothing Then
                    MsgBox(ex.Message)
                    Exit Do
                End If

                If FtpStatusCode.ActionNotTakenFileUnavailable = ftpResponse.StatusCode Then
                    exist = False
                    Exit Do
                End If

                If FtpStatusCode.NotLoggedIn = ftpResponse.StatusCode Then

                    ' Retries while fewer than three prompts have been shown and the user did not
                    ' cancel the login form. Trace: the first 530 reply sets blnrecall, the form
                    ' is shown and intcount becomes 1; after three prompts intcount is 3 and the
                    ' next 530 falls to the else branch.
                    If intcount < 3 And gblnftplogincancel = False Then
                        blnrecall = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "login failed")
                        blnrecall = False
                        ' The cancel flag is cleared so the next FTP check starts with retries
                        ' enabled.
                        gblnftplogincancel = False
                        Me.Cursor = Cursors.Default
                        Exit Do
                    End If

                Else
                    MsgBox(ex.Message)
                    Exit Do
                End If

            End Try
            ' A successful GetResponse reaches here and ends the loop.
            Exit Do
        Loop


        Return exist
    End Function

    ''' <summary>
    ''' Imports question rows from an .xls file in the import_questions folder. It returns True
    ''' after a finished import or at the trial limit, and False on an empty file name, a category
    ''' that cannot be added or any exception. It also returns False when validation finds errors,
    ''' because the result is then never set.
    ''' </summary>
    Private Function importqus_database_xls(ByVal strexcelfilename As String) As Boolean
        Dim strcategory, strexplnavpath, strexplanation As String
        Dim strquessavpath, strexhibitpath As String
        Dim strdifficulitylevel, strquestion, strqno As String

        Dim strexpln As String

        Dim strans1, stans2, stans3, stans4, stans5, stans6 As String
        Dim strcorrect1 As String = "0"
        Dim strcorrect2 As String = "0"
        Dim strcorrect3 As String = "0"
        Dim strcorrect4 As String = "0"
        Dim strcorrect5 As String = "0"
        Dim strcorrect6 As String = "0"
        Dim stanscorrect As String
        Dim strquestinsert As String

        Dim str1 As String

        Dim stransarr() As String

        Dim strexplnfilename As String

        Dim intcount As Integer = 0
        Dim dt As DataTable = Nothing
        Dim dtsheet As DataTable

        Dim strgrade As String = ""

        Dim strquestionimagname As String

        ' Each import starts with empty tracking arrays, so they hold only categories and
        ' sub-categories added during this run.
        ReDim strcatarr(0)
        ReDim strsubcatarr(0)
        strsubqtype = "NA"
        ReDim strtmpimgfiles(0)
        Dim strSheetName As String
        Dim intQID As Integer = 0
        Dim intresult As Integer = 0
        Dim strsubcatname As String
        Dim strdiffinfo As String = ""
        Dim intcatmin As Integer = 0
        Dim intcatpass As Integer = 0
        Dim intcatmustpas As Integer = 0

        Dim intsubcatmin, intsubcatpass, intsubcatmustpass As Integer
        ' Questions already stored count toward the 10-question limit; with 10 or more, nothing is
        ' read and True is returned.
        intQID = fetch_totalques()
        If intQID >= 10 Then
            MsgBox("Trial version allows to add upto 10 questions only", MsgBoxStyle.Information, "Add question")
            Return True

        End If
        Try
            If strexcelfilename <> "" Then

                ' Uses the Jet 4.0 provider with Excel 8.0, so only the .xls format is read, and
                ' Jet runs only in a 32-bit process.
                Dim conn As New OleDb.OleDbConnection("provider=Microsoft.jet.OLEDB.4.0;Data Source=" & App_path() & "\import_questions\" & strexcelfilename & ";Extended Properties=Excel 8.0;")
                conn.Open()
                ' The Tables schema lists every table the provider sees in the workbook, usually
                ' sheet names ending in "$", and each is queried in brackets below.
                dt = conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, Nothing)
                Dim strerrrdetailstofile As String = ""
                Dim strsheetarr() As String
                ' First pass: every sheet is read and validated, and the error texts are
                ' concatenated so all problems are reported together.
                For Each row As DataRow In dt.Rows
                    strSheetName = row("TABLE_NAME").ToString()

                    Dim cmd As New OleDb.OleDbDataAdapter("Select * from [" & strSheetName & "]", conn)
                    cmd.TableMappings.Add("Table", "TestTable")

                    Dim dts As New DataSet()

                    cmd.Fill(dts)
                    dtsheet = dts.Tables(0)

                    ' Closing here is harmless because OleDbDataAdapter.Fill opens a closed
                    ' connection itself and closes it again afterwards.
                    conn.Close()

                    strerrrdetailstofile = strerrrdetailstofile & validateData(dtsheet, strSheetName)
                Next row
                ' Any validation error stops the import before a single row is saved.
                If strerrrdetailstofile <> "" Then
                    MessageBox.Show("Error occured While importing from excel file, please refer log file for details", "import from excel")
                    Dim frmerror As New frmexcelfileerrorlog(strerrrdetailstofile)
                    frmerror.ShowDialog()
                Else
                    ReDim strsheetarr(dt.Rows.Count - 1)
                    For i As Integer = 0 To dt.Rows.Count - 1

                        Dim row As DataRow = dt.Rows(i)
                        Me.Cursor = Cursors.WaitCursor
                        ' The count is reset for every sheet and seeded with the stored total only
                        ' on the first sheet, so on later sheets it starts again from zero.
                        intcount = 0
                        ' Reset per sheet, so a "skip all" or "overwrite all" choice applies only
                        ' to the rest of the current sheet.
                        blnskipoverwriteall = False
                        strdiffinfo = ""
                        gstrdialogtext = ""
                        ' The trial count starts from the number of questions already stored and
                        ' rises only for newly saved rows, across all sheets. With 7 stored, the
                        ' fourth new row ends the import. Duplicates that are skipped or
                        ' overwritten do not count.
                        If i = 0 Then intcount = intQID
                        ' Set for each sheet; later only a failed category add turns it back to
                        ' False.
                        importqus_database_xls = True
                        strsheetarr(i) = row("TABLE_NAME").ToString()
                        Dim strcursheetname As String = strsheetarr(i)
                        Dim cmd As New OleDb.OleDbDataAdapter("Select * from [" & strcursheetname & "]", conn)
                        cmd.TableMappings.Add("Table", "TestTable")
                        Dim dts As New DataSet()

                        cmd.Fill(dts)
                        dtsheet = dts.Tables(0)

                        conn.Close()


                        ' Blank rows are removed before the loop, so they neither reach the save
                        ' calls nor count toward the limit.
                        Call proctodelete_blankrowsfromdatatable(dtsheet)

                        For Each rw As DataRow In dtsheet.Rows

                            Me.Cursor = Cursors.WaitCursor

                            ' Runs under the same intcount > 0 condition as the duplicate check
                            ' further down.
                            If intcount > 0 Then
                                Call fetch_qusanscsvfile()
                            End If
                            ' The correct flags are declared outside the loop and must be cleared
                            ' per row, or a flag from an earlier row would mark the same option
                            ' correct here.
                            strquesttype = ""
                            strcorrect1 = "0"
                            strcorrect2 = "0"
                            strcorrect3 = "0"
                            strcorrect4 = "0"
                            strcorrect5 = "0"
                            strcorrect6 = "0"
                            ' IIf evaluates both branches, so each column must exist in the sheet
                            ' even when its cell is blank, and a missing column throws into the
                            ' Catch.
                            strcategory = IIf(IsDBNull(rw("Category")) = True, "", rw("Category"))
                            ' The "0" defaults are strings and are converted to Integer on
                            ' assignment; a non-numeric cell throws here.
                            intcatmin = IIf(IsDBNull(rw("CatMinScore")) = True, "0", rw("CatMinScore"))
                            intcatpass = IIf(IsDBNull(rw("CatPassScore")) = True, "0", rw("CatPassScore"))
                            intcatmustpas = IIf(IsDBNull(rw("CatMustPass")) = True, "0", rw("CatMustPass"))
                            strquesttype = IIf(IsDBNull(rw("QType")) = True, "", rw("QType"))
                            strqno = IIf(IsDBNull(rw("Slno")) = True, "", rw("Slno"))
                            ' Checked before the row is saved, so at most 10 questions exist when
                            ' the import stops. This exit skips the success message and the CSV
                            ' cleanup below.
                            If intcount >= 10 Then
                                MsgBox("Demo version allows to import upto 10 questions only" & vbCrLf & "imported questions", MsgBoxStyle.Information, "import from excel")
                                importqus_database_xls = True
                                Me.Cursor = Cursors.Default
                                Exit Function
                            End If
                            ' A new category is recorded in the tracking array and sent to the
                            ' server; if the add fails, the whole import returns False and leaves
                            ' rows already saved in place.
                            If check_category_alreadyexists(strcategory) = False Then


                                ' The array always keeps one empty slot at its end: the name fills
                                ' that slot and the array then grows by one. With ReDim(0), "Math"
                                ' goes to index 0 and index 1 is left empty.
                                strcatarr(UBound(strcatarr, 1)) = strcategory

                                ReDim Preserve strcatarr(UBound(strcatarr, 1) + 1)

                                If procto_add_category(strcategory, intcatmin, intcatpass, intcatmustpas) = False Then
                                    importqus_database_xls = False
                                    Me.Cursor = Cursors.Default
                                    Exit Function
                                End If

                            End If

                            ' A blank sub-category becomes "NA" and is never saved as a
                            ' sub-category, though "NA" is still passed on with the question.
                            strsubcatname = IIf(IsDBNull(rw("SubCategory")) = True, "NA", rw("SubCategory"))

                            intsubcatmin = IIf(IsDBNull(rw("SubCatMinScore")) = True, "0", rw("SubCatMinScore"))
                            intsubcatpass = IIf(IsDBNull(rw("SubCatPassScore")) = True, "0", rw("SubCatPassScore"))
                            intsubcatmustpass = IIf(IsDBNull(rw("SubCatMustPass")) = True, "0", rw("SubCatMustPass"))
                            If check_subcategory_alreadyexists(strsubcatname, strcategory) = False Then
                                If strsubcatname <> "NA" Then
                                    ' Sub-categories are tracked as "category#subcategory", using
                                    ' the same spare-slot growth as the category array.
                                    strsubcatarr(UBound(strsubcatarr, 1)) = strcategory & "#" & strsubcatname
                                    ReDim Preserve strsubcatarr(UBound(strsubcatarr, 1) + 1)
                                    procto_save_subcategorydetailsto_server(strcategory, strsubcatname, intsubcatmin, intsubcatpass, intsubcatmustpass)
                                End If

                            End If
                            strquestion = IIf(IsDBNull(rw("Question")) = True, "NA", rw("Question"))
                            strquestion = validate_questions(strquestion, strquesttype)
                            ' A blank difficulty defaults to "B".
                            strdifficulitylevel = IIf(IsDBNull(rw("DifficultyLevel")) = True, "B", rw("DifficultyLevel"))
                            str1 = strdifficulitylevel
                            strexplnavpath = IIf(IsDBNull(rw("Explnavpath")) = True, "", rw("Explnavpath"))
                            strquessavpath = IIf(IsDBNull(rw("Qusavpath")) = True, "", rw("Qusavpath"))

                            strexplanation = IIf(IsDBNull(rw("Expln")) = True, "NA", rw("Expln"))
                            strexplanation = validate_explanation(strexplanation, strquesttype)

                            ' An explanation media path is copied under its bare file name and
                            ' that name is added to the difficulty field. For example, "B" with
                            ' C:\media\ex1.mp3 is stored as "B#ex1.mp3".
                            If strexplnavpath <> "" Then
                                Dim stroldexplnam As String
                                stroldexplnam = strexplnavpath
                                strexplnfilename = Path.GetFileName(stroldexplnam)
                                strexplnavpath = Path.GetFileName(strexplnavpath)

                                Call copy_thefiles_toapppath(stroldexplnam, strexplnfilename)

                                strdifficulitylevel = str1 & "#" & strexplnavpath
                            Else
                                strdifficulitylevel = str1
                            End If

                            strexhibitpath = IIf(IsDBNull(rw("ExhibitPath")) = True, "NA", rw("ExhibitPath"))
                            strexhibitpath = functoret_exhibitpath(strexhibitpath)
                            ' A question media file is copied the same way, and its bare name is
                            ' added to the exhibit field after "#".
                            If strquessavpath <> "" Then
                                Dim stroldexplnam As String
                                stroldexplnam = strquessavpath
                                strexplnfilename = Path.GetFileName(strquessavpath)
                                strquessavpath = Path.GetFileName(strquessavpath)
                                Call copy_thefiles_toapppath(stroldexplnam, strexplnfilename)

                                strexhibitpath = strexhibitpath & "#" & strquessavpath
                            End If
                            strans1 = IIf(IsDBNull(rw("Option1")) = True, "NA", rw("Option1"))
                            strans1 = validate_ans(strans1, strquesttype, 1)
                            stans2 = IIf(IsDBNull(rw("Option2")) = True, "NA", rw("Option2"))
                            stans2 = validate_ans(stans2, strquesttype, 2)
                            stans3 = IIf(IsDBNull(rw("Option3")) = True, "NA", rw("Option3"))
                            stans3 = validate_ans(stans3, strquesttype, 3)
                            stans4 = IIf(IsDBNull(rw("Option4")) = True, "NA", rw("Option4"))
                            stans4 = validate_ans(stans4, strquesttype, 4)
                            stans5 = IIf(IsDBNull(rw("Option5")) = True, "NA", rw("Option5"))
                            stans5 = validate_ans(stans5, strquesttype, 5)
                            stans6 = IIf(IsDBNull(rw("Option6")) = True, "NA", rw("Option6"))
                            stans6 = validate_ans(stans6, strquesttype, 6)

                            stanscorrect = IIf(IsDBNull(rw("correctanswer")) = True, "", rw("correctanswer"))
                            stanscorrect = functoret_correctanser(stanscorrect)

                            ' A comma-separated answer gives a multi-answer question. For types
                            ' "S" and "M" the type itself becomes "M"; for other types it stays
                            ' and only the sub-type records "M".
                            stransarr = Split(stanscorrect, ",")
                            ' UBound above 0 means at least two tokens, e.g. "O1,O3" gives indexes
                            ' 0 and 1.
                            If UBound(stransarr, 1) > 0 Then
                                If strquesttype = "S" Or strquesttype = "M" Then
                                    strsubqtype = "NA"
                                    strquesttype = "M"
                                Else
                                    strsubqtype = "M"
                                End If
                                ' Each token is upper-cased but not trimmed, so "o2" matches O2
                                ' while " O2" with a space matches nothing and sets no flag.
                                For j As Integer = 0 To UBound(stransarr, 1)

                                    Select Case UCase(stransarr(j))

                                        Case "O1"

                                            strcorrect1 = "1"

                                        Case "O2"

                                            strcorrect2 = "1"
                                        Case "O3"

                                            strcorrect3 = "1"
                                        Case "O4"

                                            strcorrect4 = "1"
                                        Case "O5"
                                            strcorrect5 = "1"
                                        Case "O6"

                                            strcorrect6 = "1"
                                    End Select
                                Next
                            Else
                                ' A single answer follows the same rule with "S": types "S" and
                                ' "M" become "S", and other types keep their type with sub-type
                                ' "S".
                                If strquesttype = "S" Or strquesttype = "M" Then
                                    strsubqtype = "NA"
                                    strquesttype = "S"
                                Else
                                    strsubqtype = "S"
                                End If
                                Select Case UCase(stanscorrect)

                                    Case "O1"

                                        strcorrect1 = "1"

                                    Case "O2"

                                        strcorrect2 = "1"
                                    Case "O3"

                                        strcorrect3 = "1"
                                    Case "O4"

                                        strcorrect4 = "1"
                                    Case "O5"
                                        strcorrect5 = "1"
                                    Case "O6"

                                        strcorrect6 = "1"

                                End Select

                            End If
                            strgrade = IIf(IsDBNull(rw("Grade")) = True, "", rw("Grade"))
                            ' When intcount is 0 the duplicate lookup is skipped and intresult
                            ' keeps its earlier value, which starts at 0 for a new row to be
                            ' saved.
                            If intcount > 0 Then
                                intresult = check_question_alreadyexists(strquestion, strans1, stans2, stans3, stans4, stans5, stans6, strcorrect1, strcorrect2, strcorrect3, strcorrect4, strcorrect5, strcorrect6)
                            End If

                            ' Zero means no match, so the row is saved as new; a non-zero value is
                            ' the matching question's id and is passed to the update call.
                            If intresult = 0 Then
                                save_question_detailsto_server(strquestion, strdifficulitylevel, strexhibitpath, strgrade, strexplanation, strcategory, _
                                                      strans1, stans2, stans3, stans4, stans5, stans6, strcorrect1, strcorrect2, strcorrect3, strcorrect4, strcorrect5, strcorrect6, strsubcatname)

                                ' Only newly saved rows advance the count; skipped or overwritten
                                ' duplicates do not.
                                intcount = intcount + 1
                            Else


                                ' The dialog is shown only until an "all" choice is made; after
                                ' that gstrdialogtext keeps "skipall" or "overwriteall", and later
                                ' duplicates in this sheet follow it without asking.
                                If blnskipoverwriteall = False Then
                                    strdiffinfo = "Slno:    " & strqno & " Question already exist do you want to skip or overwrite it"

                                    Using frmdiag As New frmdialog(strdiffinfo)
                                        frmdiag.ShowDialog()
                                    End Using
                                End If
                                ' An empty gstrdialogtext, such as when the dialog is closed
                                ' without a choice, treats the row like a skip.
                                If gstrdialogtext <> "" Then
                                    If gstrdialogtext = "overwrite" Then
                                        blnskipoverwriteall = False
                                        update_quesdettoserver(strquestion, strdifficulitylevel, strexhibitpath, strgrade, strexplanation, _
                                                               strcategory, strans1, stans2, stans3, stans4, stans5, stans6, strcorrect1, strcorrect2, strcorrect3, strcorrect4, strcorrect5, strcorrect6, strsubcatname, intresult)
                                    ElseIf gstrdialogtext = "skip" Then
                                        blnskipoverwriteall = False

                                    ElseIf gstrdialogtext = "skipall" Then
                                        blnskipoverwriteall = True

                                    ElseIf gstrdialogtext = "overwriteall" Then
                                        blnskipoverwriteall = True
                                        update_quesdettoserver(strquestion, strdifficulitylevel, strexhibitpath, strgrade, strexplanation, _
                                                              strcategory, strans1, stans2, stans3, stans4, stans5, stans6, strcorrect1, strcorrect2, strcorrect3, strcorrect4, strcorrect5, strcorrect6, strsubcatname, intresult)
                                    End If
                                End If
                            End If

                        Next


                    Next
                    Me.Cursor = Cursors.Default
                    ' True unless a category add failed; that failure already leaves the function
                    ' earlier, so in practice this is reached only after all sheets import.
                    If importqus_database_xls = True Then

                        MsgBox("Imported successfully", MsgBoxStyle.Information, "import from excel")
                        ' The CSV files are removed only after a full successful import, not at
                        ' the trial-limit exit or after an exception.
                        procto_delete_csvfiles()
                    End If
                End If

            Else
                ' An empty file name means no workbook was chosen.
                Me.Cursor = Cursors.Default
                MsgBox("Operation cancelled", MsgBoxStyle.Information, "import from excel")

                Return False

            End If
        Catch ex As Exception
            ' Any failure ends the import here; rows saved before it stay saved.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Import question")
            Me.Cursor = Cursors.Default
            Return False
        End Try
    End Function


End Class
