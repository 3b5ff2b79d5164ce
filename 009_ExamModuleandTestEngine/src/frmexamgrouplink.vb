Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Net
Public Class frmexamgrouplink
    ''' <summary>
    ''' Folder part for each exam, filled in the same order as the exam combo items so that
    ''' cboexamname.SelectedIndex can index it directly. After a rebuild it ends with one spare
    ''' empty slot.
    ''' </summary>
    Private str_tmpfoldername() As String
    ''' <summary>
    ''' Reply buffer shared by the class, section and group fetches. Each fetch overwrites it, so
    ''' the matching fill_ method must read it before the next fetch runs.
    ''' </summary>
    Private strgrpsname As String
    ''' <summary>
    ''' Raw exam-list reply. It holds three sections joined by "*" (names, folders and numbers), and
    ''' each section is a "#"-separated list.
    ''' </summary>
    Private strexamnames As String
    ''' <summary>
    ''' Exam number for each combo item, aligned by index with cboexamname and str_tmpfoldername.
    ''' </summary>
    Private strtmpexamnumber() As String
    ''' <summary>
    ''' Subtest names read from SubTests.xml, followed by a trailing empty slot that
    ''' populate_subtests_incombo skips.
    ''' </summary>
    Private strtmpsubtests() As String
    ''' <summary>
    ''' Holds "Online" or "PPE". The radio buttons set it, and it is posted as examtype whenever the
    ''' exam list is fetched.
    ''' </summary>
    Private strexamtype As String
    ''' <summary>
    ''' Only a close started by the user resets gblnpreview and disposes the form; closes for any
    ''' other reason fall through without either step.
    ''' </summary>
    Private Sub frmexamgrouplink_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview = True Then
                    gblnpreview = False
                End If
                MyBase.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Order matters here. Candidates load first because fill_group_details, reached through the
    ''' class and section selection events, keeps only groups that contain a candidate listed in
    ''' dgaddcandgroup. Classes load before exams so that the group grid exists when the exam
    ''' selection re-ticks it.
    ''' </summary>
    Private Sub frmexamgrouplink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The radio is set before any fetch so that strexamtype ("Online") and the typeid later
        ' derived from rdoonline ("eg") agree from the start.
        rdoonline.Checked = True
        strexamtype = "Online"
        populate_canddetails()
        populate_classdetails()
        fetch_examdetails()
        Dim strservername As String = ""
        ' functo_display_domainname supplies the server label; the label is cleared and then
        ' rewritten with the prefix.
        strservername = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strservername
        ' Repeats the tick pass now that candidates, groups and the first exam are all loaded, so
        ' the checkboxes reflect the server's links for that exam.
        check_groupselectedfortheexam()
    End Sub

    ''' <summary>
    ''' The endpoint is picked by gstrmode: "1" takes the candidate path and "2" the author/admin
    ''' path. Any other mode leaves the combo empty.
    ''' </summary>
    Private Sub fetch_examdetails()
        cboexamname.Items.Clear()
        Me.Cursor = Cursors.WaitCursor
        If gstrmode = "1" Then
            fetch_examnames_fromserver()
        ElseIf gstrmode = "2" Then
            procto_fetch_examdetails_fromserver_forauthor()
        End If
        ' Setting SelectedIndex to 0 raises cboexamname_SelectedIndexChanged, which loads subtests
        ' and group ticks for the first exam.
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Posts op 2 with the candidate id and strexamtype to AuthorCreatedb.php, stores the raw reply
    ''' in strexamnames and rebuilds the combo from it. An exception empties strexamnames, which
    ''' produces an empty combo. With no network available it shows a message and returns without
    ''' touching the combo.
    ''' </summary>
    Private Sub fetch_examnames_fromserver()
        Dim strop As String = "2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' SystemDefault lets the operating system choose the TLS version.
                ' ServicePointManager settings are process-wide, so this also affects every later
                ' request in the application.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                ' The body starts with "&", so its first pair is empty. None of these three values
                ' goes through URL encoding, so they are sent exactly as held.
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&examtype=" & strexamtype
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                ' The body bytes are written and the request stream closed before GetResponse
                ' reads the reply.
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                strexamnames = ostrmsg
                sr.Close()
                mystream.Close()
                myresp.Close()
                ' Replies of exactly "1" or "2" are status codes, not an exam list, so they return
                ' before the parse. The combo stays as the caller cleared it, while strexamnames
                ' still holds the code.
                If ostrmsg = "1" Then
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexamnames = ""
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Author-mode variant: posts op 5 to AuthorOperations.php with gstrcandid as authid plus the
    ''' admin id. Unlike the candidate path, a reply of "2" falls through to the parse. Since "2"
    ''' contains no "*", Split yields one element and the combo ends up empty.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver_forauthor()
        Dim stros As String = "5"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                ' As with the candidate fetch, these values are concatenated unencoded.
                postdataandroid = "&op=" & stros & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                strexamnames = ostrmsg
                sr.Close()
                mystream.Close()
                myresp.Close()
                If ostrmsg = "1" Then
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexamnames = ""
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Parses strexamnames into the combo and the two parallel arrays. Example:
    ''' "Math#Sci#*f1#f2#*10#11#" splits into "Math#Sci#", "f1#f2#" and "10#11#". Each "#" split
    ''' yields a trailing empty item, so the loops stop at UBound-1 and add Math and Sci.
    ''' str_tmpfoldername ends as f1, f2, "" and strtmpexamnumber as 10, 11, "".
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim i As Integer = 0
        Dim arr_exams() As String
        Dim tmpexamname As String
        Dim strtmpexamname As String = ""
        Dim tmpfoldername As String = ""
        Dim tmpexamnumbers As String = ""
        ' Resetting both arrays to a single empty slot lets each append below write into the last
        ' slot and then grow the array by one.
        ReDim str_tmpfoldername(0)
        ReDim strtmpexamnumber(0)
        cboexamname.Items.Clear()

            ' An empty string, including the one left after a caught exception, leaves the combo
            ' cleared and both arrays holding one empty slot.
            If strexamnames <> "" Then
                arr_exams = Split(strexamnames, "*")
                ' Requires at least one "*". The code then reads indexes 0 to 2, so the reply is
                ' expected to carry all three sections.
                If UBound(arr_exams) > 0 Then
                tmpexamname = arr_exams(0) 'ExamNames
                    strtmpexamname = arr_exams(1)  'Foldername
                    tmpexamnumbers = arr_exams(2)
                    Dim arr_tmpexamnames() As String
                    Dim arr_tmpfoldername() As String
                    Dim arr_tmpexamnumbers() As String
                    arr_tmpexamnames = Split(tmpexamname, "#")
                    If UBound(arr_tmpexamnames) > 0 Then
                        ' Here a section with a trailing "#", such as "Math#", gives UBound 1, so
                        ' only "Math" is added.
                        For i = 0 To UBound(arr_tmpexamnames) - 1
                            cboexamname.Items.Add(arr_tmpexamnames(i))
                        Next
                    ElseIf UBound(arr_tmpexamnames) = 0 Then
                        cboexamname.Items.Add(arr_tmpexamnames(0))
                    End If

                    arr_tmpfoldername = Split(strtmpexamname, "#")
                    If UBound(arr_tmpfoldername) > 0 Then
                        For i = 0 To UBound(arr_tmpfoldername) - 1
                            ' Fills the spare last slot, then ReDim Preserve adds a new spare one.
                            ' This keeps index i of this array equal to combo index i.
                            str_tmpfoldername(UBound(str_tmpfoldername)) = arr_tmpfoldername(i)
                            ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                        Next
                    ElseIf UBound(arr_tmpfoldername) = 0 Then
                        str_tmpfoldername(UBound(str_tmpfoldername)) = arr_tmpfoldername(0)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    End If

                    ' Exam numbers are appended the same way as folders, so all three lists stay
                    ' aligned as long as the server sends them in the same order.
                    arr_tmpexamnumbers = Split(tmpexamnumbers, "#")
                    If UBound(arr_tmpexamnumbers) > 0 Then
                        For i = 0 To UBound(arr_tmpexamnumbers) - 1
                            strtmpexamnumber(UBound(strtmpexamnumber)) = arr_tmpexamnumbers(i)
                            ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                        Next
                    ElseIf UBound(arr_tmpexamnumbers) = 0 Then
                        strtmpexamnumber(UBound(strtmpexamnumber)) = arr_tmpexamnumbers(0)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    End If
                End If
                ' Selecting item 0 raises cboexamname_SelectedIndexChanged, which indexes the
                ' arrays just built.
                If cboexamname.Items.Count <> 0 Then
                    cboexamname.SelectedIndex = 0
                End If
            End If

    End Sub
    ''' <summary>
    ''' Returns the text before the first "_", so "Math_f1" gives "Math". A name without "_" comes
    ''' back unchanged. This undoes the name_folder join made in cboexamname_SelectedIndexChanged.
    ''' </summary>
    Private Function procto_extract_examname(ByVal strtmpexamname As String) As String
        Dim arr_filename As String() = Split(strtmpexamname, "_")
        If UBound(arr_filename) > 0 Then
            strtmpexamname = arr_filename(0)
        End If
        Return strtmpexamname
    End Function
    ''' <summary>
    ''' Reads exam.enc from the folder strfilename under App_path() and passes the text through
    ''' RemoveXtraSpaces. File.ReadAllText throws if the file is missing.
    ''' </summary>
    Private Function procto_readrfrom_directory(ByVal strfilename As String) As String
        Dim appath As String = App_path() & "\" & strfilename & "\exam.enc"
        Dim a As String = System.IO.File.ReadAllText(appath)
        a = RemoveXtraSpaces(a)
        Return (a)
    End Function
    ''' <summary>
    ''' Returns True when destpath\exam.enc exists. check_file_exists1 below performs the same test.
    ''' </summary>
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim fpath As Boolean = True
        Dim filename As String = destpath & "\exam.enc"
        If Not System.IO.File.Exists(filename) Then
            fpath = False
        Else
        End If
        Return fpath
    End Function
    Private Function check_file_exists1(ByVal destpath As String) As Boolean
        Dim fpath As Boolean = True
        Dim filename As String = destpath & "\exam.enc"
        If Not System.IO.File.Exists(filename) Then
            fpath = False
        Else
        End If
        Return fpath
    End Function
    ''' <summary>
    ''' Binds the local Cand_Details table (name and email, ordered by candid) to the grid through
    ''' the shared OleDb connection con. It then labels and sizes the first two columns; the column
    ''' indexes follow the order of the select list.
    ''' </summary>
    Private Sub populate_canddetails1()
        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter("select candname,candemailid from Cand_Details order by candid", con)
        Dim ds1 As DataSet = New DataSet
        da1.Fill(ds1)
        dgaddcandgroup.DataSource = ds1.Tables(0)
        ds1 = Nothing
        da1 = Nothing
        dgaddcandgroup.Columns(0).HeaderText = "Candidate Name"
        dgaddcandgroup.Columns(0).Width = 200
        dgaddcandgroup.Columns(1).HeaderText = "Email-Id"
        dgaddcandgroup.Columns(1).Width = 200
    End Sub
    ''' <summary>
    ''' Fetches the candidate list by posting op 6 with the mode and admin id. Reply "1" shows a
    ''' no-candidates message, "2" downloads Candidates.xml and fills the grid, and any other reply
    ''' changes nothing. Exceptions are swallowed, leaving the grid as it was.
    ''' </summary>
    Private Sub populate_canddetails()
        Me.Cursor = Cursors.WaitCursor
        ' In mode 1 the global gstradminid is forced to "0" before it is posted. The global keeps
        ' that value for any other code that reads it later.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "6"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                ' The mode goes out as "as", letting the server choose between the candidate id
                ' and the admin id.
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                    MsgBox("Candidate details not found", MsgBoxStyle.Information, "No candidates")
                ElseIf ostrmsg = "2" Then
                    proctoread_canddetfrom_xmlfile()
                End If
                Me.Cursor = Cursors.Default
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Downloads Candidates.xml from the account's folder on the server into App_path() and adds
    ''' one grid row per CandDetails node. The folder is "User" plus the candidate id in mode 1, or
    ''' plus the admin id in mode 2. For example, admin id 7 reads User7/Candidates.xml under
    ''' gserverurl.
    ''' </summary>
    Private Sub proctoread_canddetfrom_xmlfile()
        Dim webpath As String = ""
        Dim appath As String = ""
        Dim i As Integer
        Dim candname As String
        Dim candemailid As String
        Dim candid As Integer
        Dim j As Integer = 0
        Dim strpass As String = ""
        Dim serverpath As String = ""
        If gstrmode = "1" Then
            serverpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            serverpath = "User" & gstradminid
        End If
        webpath = gserverurl & "/" & serverpath & "/Candidates.xml"
        appath = App_path() & "\Candidates.xml"
        ' The old copy must be deleted first because GetFile opens the target with
        ' FileMode.OpenOrCreate, which does not truncate. Without the delete, a shorter download
        ' would keep stale bytes from the previous file at its end.
        If checkfor_fileexists(appath) = True Then
            procto_delete_file(appath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            If GetFile(webpath, appath) Then
                ' Rows are cleared only after a successful download, so a failed GetFile leaves
                ' the previous candidates on screen. Clearing also makes j match the index of each
                ' new row.
                dgaddcandgroup.Rows.Clear()
                Dim doc As New XmlDocument
                doc.Load(appath)
                ' Child nodes are read by position: 0 is the id, 1 the name, 2 the email and 3 the
                ' value kept as strpass. The id text is converted implicitly to Integer, so a
                ' non-numeric id throws here.
                Dim BookList As XmlNodeList = doc.SelectNodes("Candidates/CandDetails")
                For Each node As XmlNode In BookList
                    candid = node.ChildNodes.Item(0).InnerText
                    candname = node.ChildNodes.Item(1).InnerText
                    candemailid = node.ChildNodes.Item(2).InnerText
                    strpass = node.ChildNodes.Item(3).InnerText
                    display_canddet_ongrid(j, candname, candemailid, candid, strpass)
                    j = j + 1
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends a row and then writes to row i, so i must be the index of the row just added; this
    ''' holds only if the grid started empty.
    ''' </summary>
    Private Sub display_canddet_ongrid(ByVal i As Integer, ByVal strcandname As String, ByVal strcandemailid As String, ByVal intcandid As Integer, ByVal strpass As String)
        dgaddcandgroup.Rows.Add()
        dgaddcandgroup.Rows(i).Cells(0).Value = i + 1
        ' Column 0 shows the 1-based position and carries the candidate id in its Tag, which
        ' check_candexists_inthisgroup reads. Column 1 carries strpass in its Tag.
        dgaddcandgroup.Rows(i).Cells(0).Tag = intcandid
        dgaddcandgroup.Rows(i).Cells(1).Value = strcandname
        dgaddcandgroup.Rows(i).Cells(1).Tag = strpass
        dgaddcandgroup.Rows(i).Cells(2).Value = strcandemailid
    End Sub
    ''' <summary>
    ''' Returns False for an absent file because fstatus starts at the Boolean default.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim fstatus As Boolean
        If System.IO.File.Exists(strfname) Then
            fstatus = True
        End If
        Return fstatus
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Downloads the URL in filename to newFile and returns True on success. Any exception returns
    ''' False, including the WebException that GetResponse throws for an HTTP error status. The
    ''' whole body is held in memory before anything is written to disk.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

        Dim response As Net.HttpWebResponse = Nothing
        Dim request As Net.HttpWebRequest = Net.WebRequest.Create(filename)
        Dim fsNewFile As IO.FileStream = Nothing
        Try
            response = request.GetResponse()
            Dim ResponseStream As IO.Stream = response.GetResponseStream()
            ' Because VB array bounds are inclusive, Buffer(1000000) holds 1,000,001 bytes.
            Dim Buffer(1000000) As [Byte] ' buffer for stream, doubled below whenever it fills
            Dim nRemaining As Integer = Buffer.Length
            Dim nAddpos As Integer = 0
            ' Reads until Read returns 0. nAddpos counts the bytes stored so far, and nRemaining
            ' is the free space after them.
            While (nRemaining > 0)
                Dim nRead As Integer = ResponseStream.Read(Buffer, nAddpos, nRemaining)
                If (nRead = 0) Then
                    Exit While
                End If
                nAddpos = nAddpos + nRead
                nRemaining = nRemaining - nRead
                ' A full buffer is doubled. For example, 1,000,001 bytes become 2,000,002, nAddpos
                ' stays 1,000,001 and nRemaining becomes 1,000,001, so the loop continues instead
                ' of stopping when nRemaining reaches 0.
                If nRemaining = 0 Then
                    ReDim Preserve Buffer(Buffer.Length * 2 - 1)
                    nRemaining = Buffer.Length - nAddpos
                End If
            End While
            fsNewFile = New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            ' Only the nAddpos bytes actually received are written, not the unused tail of the
            ' buffer.
            fsNewFile.Write(Buffer, 0, nAddpos)
            ResponseStream.Close()
            fsNewFile.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block closes the file and the response on every path. Calling Close on
            ' an already closed FileStream has no further effect.
            If fsNewFile IsNot Nothing Then fsNewFile.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function
    ''' <summary>
    ''' Inserts a checkbox column at position j, named "group" plus the group id and headed by the
    ''' group name. The selection colours are set to the ordinary window colours, so selected cells
    ''' look unselected.
    ''' </summary>
    Private Sub add_checkbox_column(ByVal strgroupname As String, ByVal j As Integer, ByVal intgrpid As Integer)
        Dim new_column As New DataGridViewCheckBoxColumn()
        new_column.HeaderText = strgroupname
        new_column.Name = "group" & intgrpid
        new_column.Width = 65
        dgaddcandgroup.Columns.Insert(j, new_column)
        dgaddcandgroup.EndEdit()
        dgaddcandgroup.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        dgaddcandgroup.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        dgaddcandgroup.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
    End Sub
    Private Sub populate_exmdetails()

    End Sub
    Private Sub add_checkboxcoltoexam(ByVal strgroupname As String, ByVal j As Integer, ByVal intgrpid As Integer)

    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' OK hands all work to save_groupdetails_toserver, which adds or removes a link for every
    ''' group row.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        save_groupdetails_toserver()
    End Sub
    ''' <summary>
    ''' Inserts the candidate into the local Cand_Details table only when no row with that candid
    ''' exists yet. OleDb binds "?" placeholders by position, so the AddWithValue order must match
    ''' the column list; the @ names play no part in the matching. Null strings are stored as empty
    ''' text.
    ''' </summary>
    Private Sub insert_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String, ByVal strpass As String)
        Dim selcmd As New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)
        Dim reader As OleDbDataReader = selcmd.ExecuteReader
        If reader.HasRows = False Then
            selcmd = New OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword) values(?,?,?,?)", con)
            selcmd.Parameters.AddWithValue("@candid", intcandid)
            selcmd.Parameters.AddWithValue("@candname", If(strcandname, ""))
            selcmd.Parameters.AddWithValue("@candemailid", If(stremailid, ""))
            selcmd.Parameters.AddWithValue("@candpassword", If(strpass, ""))
            selcmd.ExecuteNonQuery()
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Deletes the local Cand_Details rows whose candid matches intcandid.
    ''' </summary>
    Private Sub delete_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String)
        Dim selcmd As New OleDbCommand("delete * from Cand_Details where candid=" & intcandid, con)
        selcmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Every typed key, Backspace included, is marked handled, so the exam can change only by
    ''' picking a list item. This keeps SelectedIndex a valid index into str_tmpfoldername and
    ''' strtmpexamnumber.
    ''' </summary>
    Private Sub cboexamname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboexamname.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Publishes the chosen exam to globals and reloads the data that depends on it. gfoldername
    ''' takes the display name, and gstrexamfoldername joins that name with the folder at the same
    ''' index, so "Math" with folder "f1" gives "Math_f1". gstrexamnumber takes the matching number.
    ''' </summary>
    Private Sub cboexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboexamname.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        Dim selindex As Integer = 0
        Dim strtmpexamname As String
        If cboexamname.Text <> "" Then
            gfoldername = cboexamname.Text
            selindex = cboexamname.SelectedIndex
            gstrexamfoldername = gfoldername & "_" & str_tmpfoldername(selindex)
            gstrexamnumber = strtmpexamnumber(selindex)
            strtmpexamname = cboexamname.Text
            cbosubtest.Items.Clear()
            ' The subtest combo is cleared and hidden before the fetch. fetch_subtestfromserver
            ' shows it again only if the exam has a SubTests.xml on the server.
            lblsubtest.Visible = False
            cbosubtest.Visible = False
            If strtmpexamname <> "" Then
                fetch_subtestfromserver(strtmpexamname)
            End If
            ' The ticks are recomputed after the subtest step because check_groupname_exists reads
            ' cbosubtest.Text, which has just been reset.
            check_groupselectedfortheexam()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns True when the local Cand_Details table holds a row with this candid.
    ''' </summary>
    Private Function check_candexists(ByVal intcandid As Integer, ByVal stremailid As String) As Boolean
        Dim bexists As Boolean = False
        Dim selcmd As New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)
        Dim reader As OleDbDataReader = selcmd.ExecuteReader
        If reader.HasRows = True Then
            bexists = True
        Else
            bexists = False
        End If
        reader.Close()
        Return bexists
    End Function
    ''' <summary>
    ''' Asks the server (op 16) whether group strgrpname under the selected class and section is
    ''' already linked to the selected exam and subtest. The function has no declared return type,
    ''' so it returns Object. Reply "0" sets False and "1" sets True; any other reply, or a missing
    ''' network, leaves the default Nothing. Exceptions show their message.
    ''' </summary>
    Private Function check_groupname_exists(ByVal strgrpname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "16"
        Dim strexamtypeid As String = ""
        ' The offline radio maps to "pg" and the online radio to "eg". If neither is checked, an
        ' empty typeid is sent.
        If rdooffline.Checked = True Then
            strexamtypeid = "pg"
        ElseIf rdoonline.Checked = True Then
            strexamtypeid = "eg"
        End If
        Dim strexamname As String = cboexamname.Text
        Dim strclassname As String = cboclassname.Text
        Dim strsectionname As String = cbosectioname.Text
        Dim strsubtestname As String = cbosubtest.Text
        ' An empty subtest is sent as "NA", the same placeholder the save and delete calls use, so
        ' lookups and links match.
        If strsubtestname = "" Then
            strsubtestname = "NA"
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                ' Only the class name is URL-encoded here. The exam, section, group and subtest
                ' values go out as typed.
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&examname=" & strexamname & "&typeid=" & strexamtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname & "&subtest=" & strsubtestname
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "0" Then
                    check_groupname_exists = False
                ElseIf ostrmsg = "1" Then
                    check_groupname_exists = True
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
        Return
    End Sub
    ''' <summary>
    ''' Builds the group grid from strgrpsname, which must hold the list just fetched by
    ''' fetch_groupdetails_fromserver. A group gets a row only if check_candexists_inthisgroup finds
    ''' at least one grid candidate in it, so j counts added rows. For example, "A#B#C#" with
    ''' candidates only in A and C gives rows 1 A and 2 C.
    ''' </summary>
    Private Sub fill_group_details()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim arr_grps() As String
        Dim strgrptmp As String = ""
        dggroupdetails.Rows.Clear()
        If strgrpsname <> "" Then
            arr_grps = Split(strgrpsname, "#")
            If UBound(arr_grps) > 0 Then
                For i = 0 To UBound(arr_grps) - 1
                    strgrptmp = arr_grps(i)
                    If check_candexists_inthisgroup(strgrptmp) = True Then
                        dggroupdetails.Rows.Add()
                        dggroupdetails.Rows(j).Cells(0).Value = j + 1
                        dggroupdetails.Rows(j).Cells(1).Value = arr_grps(i)
                        j = j + 1
                    End If
                Next
            ElseIf UBound(arr_grps) = 0 Then
                ' A list with no "#", such as the "Default group" value, is treated as a single
                ' group. Here i is still 0 and the grid was cleared, so row 0 is the row just
                ' added.
                strgrptmp = arr_grps(0)
                If check_candexists_inthisgroup(strgrptmp) = True Then
                    dggroupdetails.Rows.Add()
                    dggroupdetails.Rows(i).Cells(0).Value = j + 1
                    dggroupdetails.Rows(i).Cells(1).Value = arr_grps(0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks every group row. A ticked checkbox in column 2 posts a link for the exam and the
    ''' selected class, section and subtest; an unticked one posts a removal, so unticking a linked
    ''' group unlinks it. totalassigned counts the links the server confirmed.
    ''' </summary>
    Private Sub save_groupdetails_toserver()
        Dim i As Integer
        Dim intgrpid As Integer
        Dim strgrpname As String
        Dim bsel As Boolean
        Dim strexamtypeid As String
        Dim totalassigned As Integer = 0
        strexamtypeid = "eg"
        If cboexamname.Text = "" Then
            MsgBox("select the exam")
            Exit Sub
        End If
        ' gfoldername is set here because save_examgroupto_server and
        ' delete_examgroupdetails_fromserver both read it for the examname field.
        gfoldername = cboexamname.Text
        'Check if group is deleted
        For i = 0 To dggroupdetails.Rows.Count - 1
            intgrpid = dggroupdetails.Rows(i).Cells(0).Tag
            strgrpname = dggroupdetails.Rows(i).Cells(1).Value
            ' Convert.ToBoolean turns an untouched cell (Nothing) into False, so rows never ticked
            ' are sent as removals.
            bsel = Convert.ToBoolean(dggroupdetails.Rows(i).Cells(2).Value)
            If bsel = True Then
                strgrpname = dggroupdetails.Rows(i).Cells(1).Value
                If save_examgroupto_server(strgrpname) = True Then
                    totalassigned = totalassigned + 1
                End If
            ElseIf bsel = False Then
                delete_examgroupdetails_fromserver(strgrpname)
            End If
        Next
        ' A message appears only when at least one link succeeded. It names the subtest only when
        ' the subtest combo is visible and has a selection.
        If totalassigned > 0 Then
            If cbosubtest.Visible = True Then
                If cbosubtest.Text <> "" Then
                    MsgBox(gfoldername & " and " & cbosubtest.Text & " is assigned to the Group")
                Else
                    MsgBox(gfoldername & " is assigned to the Group", MsgBoxStyle.Information, "assign groups")
                End If
            Else
                MsgBox(cboexamname.Text & " is assigned to the Group", MsgBoxStyle.Information, "Assign exam to class")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Posts op 14 to link one group to gfoldername. Only reply "3" counts as assigned, and "2"
    ''' shows an insert failure. Any other reply, a missing network or an exception returns False.
    ''' </summary>
    Private Function save_examgroupto_server(ByVal strgrpname As String) As Boolean
        Dim bassigned As Boolean
        Dim subtestname As String = ""
        Dim strexamtypeid As String = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' The subtest is "NA" unless the subtest combo is visible and has a selection.
        If cbosubtest.Visible = True Then
            If cbosubtest.Text <> "" Then
                subtestname = cbosubtest.Text
            Else
                subtestname = "NA"
            End If
        Else
            subtestname = "NA"
        End If
        Dim strclassname As String = cboclassname.Text
        Dim strsectionname As String = cbosectioname.Text
        If rdooffline.Checked = True Then
            strexamtypeid = "pg"
        ElseIf rdoonline.Checked = True Then
            strexamtypeid = "eg"
        End If
            Dim strop As String = "14"
            Try
                If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                    System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                    Dim myreq As System.Net.HttpWebRequest
                    Dim myresp As System.Net.WebResponse
                    Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                    Dim mystream As IO.Stream = Nothing
                    myreq = System.Net.WebRequest.Create(myuri)
                    Dim postdataandroid = ""
                ' Every text field apart from the mode, the ids and typeid passes through
                ' WebUtility.UrlEncode, so names containing spaces, "&" or "#" arrive intact.
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&typeid=" & strexamtypeid & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&as=" & gstrmode & "&adminid=" & gstradminid & "&subtest=" & WebUtility.UrlEncode(subtestname) & "&sectionname=" & WebUtility.UrlEncode(strsectionname) & "&subsectionname=" & WebUtility.UrlEncode(strgrpname)
                    Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                    myreq.Method = "POST"
                    myreq.ContentType = "application/x-www-form-urlencoded"
                    mystream = myreq.GetRequestStream()
                    mystream.Write(byte1, 0, byte1.Length)
                    mystream.Close()
                    myresp = myreq.GetResponse()
                    mystream = myresp.GetResponseStream()
                    Dim sr As New System.IO.StreamReader(mystream)
                    Dim ostrmsg As String = sr.ReadToEnd()
                    If ostrmsg = "1" Then
                    ElseIf ostrmsg = "2" Then
                        MsgBox("Could not insert", MsgBoxStyle.Information, "Assign group to exam")
                    ElseIf ostrmsg = "3" Then
                        bassigned = True
                    End If
                    sr.Close()
                    mystream.Close()
                    myresp.Close()
                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Return bassigned
    End Function
    ''' <summary>
    ''' Posts op 17 with the same fields as save_examgroupto_server to remove one group link. The
    ''' reply is read but none of its values changes what happens next; only exceptions are
    ''' reported.
    ''' </summary>
    Private Sub delete_examgroupdetails_fromserver(ByVal strgrpname As String)
        Dim subtestname As String = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        If cbosubtest.Visible = True Then
            If cbosubtest.Text <> "" Then
                subtestname = cbosubtest.Text
            Else
                subtestname = "NA"
            End If
        Else
            subtestname = "NA"
        End If
        ' IIf yields "pg" only when offline is checked. In every other case, including when
        ' neither radio is checked, it yields "eg", whereas the save path would send an empty
        ' value.
        Dim strexamtypeid As String = IIf(rdooffline.Checked, "pg", "eg")
        Dim strclassname As String = cboclassname.Text
        Dim strsectionname As String = cbosectioname.Text
        Dim strop As String = "17"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&typeid=" & strexamtypeid & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&as=" & gstrmode & "&adminid=" & gstradminid & "&subtest=" & WebUtility.UrlEncode(subtestname) & "&sectionname=" & WebUtility.UrlEncode(strsectionname) & "&subsectionname=" & WebUtility.UrlEncode(strgrpname)
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                ElseIf ostrmsg = "2" Then
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts op 3 with typeid "cg" and the group name to AuthorCreatedb.php. Replies "1", "2" and
    ''' "3" show their error messages and return; "4" reports success. Exceptions are swallowed.
    ''' </summary>
    Private Sub proctosave_candidate_grouptoserver(ByVal strgrpname As String, ByVal intcandid As Integer)
        Dim stros As String = "3"
        Dim strtypeid As String = "cg"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCreatedb.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                ' candidateid appears twice in this body, and the group name is not URL-encoded.
                postdataandroid = "&op=" & stros & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "4" Then
                    MsgBox("candidates deleted", MsgBoxStyle.Information, "assign candidate to exam group")
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sends op 3 to AuthorCreatedb.php with only the candidate id. Reply handling matches
    ''' proctosave_candidate_grouptoserver.
    ''' </summary>
    Private Sub procto_delete_canddetails_fromserver()
        Dim stros As String = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCreatedb.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & stros & "&candidateid=" & gstrcandid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "4" Then
                    MsgBox("candidates deleted", MsgBoxStyle.Information, "assign candidate to exam group")
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sends exactly the same body as procto_delete_canddetails_fromserver, so the server receives
    ''' identical requests from both methods.
    ''' </summary>
    Private Sub procto_delete_groupdetails_fromserver()
        Dim stros As String = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCreatedb.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & stros & "&candidateid=" & gstrcandid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "4" Then
                    MsgBox("candidates deleted", MsgBoxStyle.Information, "assign candidate to exam group")
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same op 3 request, with typeid "cg" added and no group name.
    ''' </summary>
    Private Sub procto_delete_candidategroup_fromserver()
        Dim strtypeid As String = "cg"
        Dim stros As String = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCreatedb.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & stros & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "4" Then
                    MsgBox("candidates deleted", MsgBoxStyle.Information, "assign candidate to exam group")
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same op 3 request, with typeid "eg" and the unencoded gfoldername added. gfoldername must
    ''' therefore be set before this is called.
    ''' </summary>
    Private Sub procto_delete_examgroup_fromserver()
        Dim strtypeid As String = "eg"
        Dim stros As String = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCreatedb.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & stros & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&examname=" & gfoldername
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "assign candidate to exam group")
                    Exit Sub
                ElseIf ostrmsg = "4" Then
                    MsgBox("candidates deleted", MsgBoxStyle.Information, "assign candidate to exam group")
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at the first candidate row that belongs to the group, which stops the loop
    ''' early. Each row checked costs one server request. An empty candidate grid returns False,
    ''' which hides every group in fill_group_details.
    ''' </summary>
    Private Function check_candexists_inthisgroup(ByVal strgrpname As String) As Boolean
        Dim bcandexists As Boolean = False
        Dim intcandid As Integer
        Dim j As Integer
        For j = 0 To dgaddcandgroup.Rows.Count - 1
            ' The Tag holds the candidate id stored by display_canddet_ongrid.
            intcandid = dgaddcandgroup.Rows(j).Cells(0).Tag
            bcandexists = check_candidate_foundinagroup(intcandid, strgrpname)
            If bcandexists = True Then
                Exit For
            End If

        Next
        If bcandexists = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Asks the server (op 13, typeid "cg") whether candidate intcandid is in group strgrpname
    ''' under the selected class and section. Reply "1" gives True. Reply "0", any other reply, an
    ''' exception or a missing network gives False.
    ''' </summary>
    Private Function check_candidate_foundinagroup(ByVal intcandid As Integer, ByVal strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim bexists As Boolean = False
        Dim strtypeid As String = "cg"
        Dim strsectionname As String = cbosectioname.Text
        Dim strclassname As String = cboclassname.Text
        Dim strop As String = "13"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                ' The class name is encoded; the section and group names are sent as they are.
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&candid=" & intcandid & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "0" Then
                    bexists = False
                ElseIf ostrmsg = "1" Then
                    bexists = True
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        Return bexists
    End Function

    ''' <summary>
    ''' Opens the help page through xdg-open, which hands the address to the desktop's default
    ''' handler.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", "https://www.vendor.example/BRAVAVIO/Help/author-assign-group.html")
    End Sub
    ''' <summary>
    ''' Posts op 21 for the exam and then always calls procto_download_subtests; the reply text is
    ''' read but not inspected. Any exception, including one from the download step, is swallowed,
    ''' leaving the subtest combo hidden as the caller left it.
    ''' </summary>
    Private Sub fetch_subtestfromserver(ByVal strtmpexamname As String)
        Dim stros As String = "21"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & stros & "&candidateid=" & gstrcandid & "&examname=" & strtmpexamname & "&as=" & gstrmode
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                procto_download_subtests(strtmpexamname)
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks for SubTests.xml in the exam's server folder. The folder name is "User" plus the
    ''' candidate id (mode 1) or admin id (mode 2), then "_" and the exam name; candidate 12 with
    ''' exam Math uses User12_Math. Presence is checked over FTP under functoretfinalftppath(),
    ''' while the file itself is fetched over HTTP from gserverurl.
    ''' </summary>
    Private Sub procto_download_subtests(ByVal strtmpexamname As String)
        Dim webpath As String
        Dim appath As String
        Dim i As Integer = 0
        Dim serverpath As String = ""
        ' Reset to a single empty slot. Each subtest then fills the last slot and grows the array
        ' by one.
        ReDim strtmpsubtests(0)
        Dim finalftpath As String = functoretfinalftppath()
        If gstrmode = "1" Then
            serverpath = "User" & gstrcandid & "_" & strtmpexamname
        ElseIf gstrmode = "2" Then
            serverpath = "User" & gstradminid & "_" & strtmpexamname
        End If
        webpath = gserverurl & "/" & serverpath & "/" & "SubTests.xml"
        appath = App_path() & "\SubTests.xml"
        Dim examfolder As String
        examfolder = App_path() & "/"
        If checkfor_fileexists(appath) = True Then
            procto_delete_file(appath)
        End If
        ' If the FTP check passes but the download fails, the combo is still shown, just with no
        ' items.
        If CheckIfFtpFileExists(finalftpath & "/" & serverpath & "/SubTests.xml") = True Then
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                If GetFile(webpath, appath) Then
                    Dim doc As New XmlDocument
                    doc.Load(appath)
                    ' Each child of the SubTestList root is one subtest, and its InnerText is the
                    ' name shown.
                    Dim BookList As XmlNodeList = doc.SelectNodes("SubTestList")
                    For Each node As XmlNode In BookList
                        Dim m As Integer = node.ChildNodes.Count
                        For j As Integer = 0 To m - 1
                            strtmpsubtests(UBound(strtmpsubtests)) = node.ChildNodes.Item(j).InnerText
                            ReDim Preserve strtmpsubtests(UBound(strtmpsubtests) + 1)
                        Next
                    Next
                End If
            End If
            lblsubtest.Visible = True
            cbosubtest.Visible = True
            populate_subtests_incombo()
        Else
            cbosubtest.Items.Clear()
            lblsubtest.Visible = False
            cbosubtest.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Issues an FTP GetFileSize over SSL using gstrserusername and gstrserpasswd, which are loaded
    ''' after checkfor_ftploginfile runs. Success returns True. A WebException returns False only
    ''' when there is no response or the status is ActionNotTakenFileUnavailable; any other FTP
    ''' status returns True. Exceptions of other types propagate to the caller.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        'Get the object used to communicate with the server.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

        Dim request As FtpWebRequest = WebRequest.Create(fileUri)
        checkfor_ftploginfile()
        request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        request.EnableSsl = True
        request.Method = WebRequestMethods.Ftp.GetFileSize
        Try
            Dim response As FtpWebResponse = request.GetResponse
        Catch ex As WebException
            Dim ftpResponse As FtpWebResponse = ex.Response
            If ftpResponse Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = ftpResponse.StatusCode Then
                Return False
            End If
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Stops at UBound-1 to skip the trailing empty slot. The combo is not cleared here, so callers
    ''' must clear it first, as cboexamname_SelectedIndexChanged does.
    ''' </summary>
    Private Sub populate_subtests_incombo()
        Dim i As Integer
        For i = 0 To UBound(strtmpsubtests) - 1
            cbosubtest.Items.Add(strtmpsubtests(i))
        Next
    End Sub
    ''' <summary>
    ''' All typing is suppressed, so the subtest can change only by choosing an item.
    ''' </summary>
    Private Sub cbosubtest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubtest.KeyPress
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Re-ticks each group row for the new subtest. check_groupname_exists reads cbosubtest.Text,
    ''' so the ticks show the links for this exam and subtest. The ElseIf branch calls
    ''' check_groupname_exists again, which is a second server request for that row.
    ''' </summary>
    Private Sub cbosubtest_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbosubtest.SelectedIndexChanged
        Dim strtmpexamname As String = ""
        If cboexamname.Text <> "" Then
            If cbosubtest.Text <> "" Then
                strtmpexamname = cbosubtest.Text
                Dim i As Integer
                Dim intgrpid As Integer
                Dim strgrpname As String
                For i = 0 To dggroupdetails.Rows.Count - 1
                    intgrpid = dggroupdetails.Rows(i).Cells(0).Tag
                    strgrpname = dggroupdetails.Rows(i).Cells(1).Value
                    If check_groupname_exists(strgrpname) = True Then
                        dggroupdetails.Rows(i).Cells(2).Value = True
                    ElseIf check_groupname_exists(strgrpname) = False Then
                        dggroupdetails.Rows(i).Cells(2).Value = False
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same query as check_groupname_exists, but with op 20 and the subtest passed as an argument.
    ''' Reply "0" gives False and "1" gives True; any other reply or an exception leaves the Boolean
    ''' default False.
    ''' </summary>
    Private Function check_groupname_exists_forsubtest(ByVal strgrpname As String, ByVal strsubtestname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "20"
        Dim strexamtypeid As String = ""
        If rdooffline.Checked = True Then
            strexamtypeid = "pg"
        ElseIf rdoonline.Checked = True Then
            strexamtypeid = "eg"
        End If
        Dim strclassname As String = cboclassname.Text
        Dim strsectionname As String = cbosectioname.Text
        Dim strexamname As String = cboexamname.Text
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&examname=" & strexamname & "&typeid=" & strexamtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid & "&subtest=" & strsubtestname & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                If ostrmsg = "0" Then
                    check_groupname_exists_forsubtest = False
                ElseIf ostrmsg = "1" Then
                    check_groupname_exists_forsubtest = True
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Switching to online sets strexamtype to "Online", clears the exam combo and refetches the
    ''' list for the current mode. When the list is rebuilt, item 0 is selected, which reloads
    ''' subtests and group ticks.
    ''' </summary>
    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        If rdoonline.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            strexamtype = "Online"
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            If gstrmode = "1" Then
                fetch_examnames_fromserver()
            ElseIf gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Works like rdoonline_Click but sets strexamtype to "PPE". While this radio is checked, the
    ''' lookup, save and delete calls send typeid "pg".
    ''' </summary>
    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            strexamtype = "PPE"
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            If gstrmode = "1" Then
                fetch_examnames_fromserver()
            ElseIf gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' The fetch and fill run back to back because both work on strgrpsname.
    ''' </summary>
    Private Sub populate_classdetails()
        fetch_classdetails_fromserver()
        fill_classdetails()
    End Sub
    ''' <summary>
    ''' Posts op 10 for the account's classes into strgrpsname. Replies "1" and "2" show a message
    ''' and leave it empty. Because it is cleared first, exceptions and a missing network also leave
    ''' it empty.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()
        strgrpsname = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "10"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorCandOperations.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                ' Any other reply is kept as the "#"-separated class list.
                strgrpsname = ostrmsg
                If ostrmsg = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    sr.Close()
                    myresp.Close()
                    Exit Sub
                ElseIf ostrmsg = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    sr.Close()
                    myresp.Close()
                    Exit Sub
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Splits the class list on "#" like the other lists: "ClassA#ClassB#" adds two items, and a
    ''' single value without "#" is added whole. Selecting item 0 raises
    ''' cboclassname_SelectedIndexChanged, which cascades into sections and then groups.
    ''' </summary>
    Private Sub fill_classdetails()
        Dim i As Integer = 0
        cboclassname.Items.Clear()
        If strgrpsname <> "" Then
            Dim arr_grps() As String = Split(strgrpsname, "#")
            If UBound(arr_grps) > 0 Then
                For i = 0 To UBound(arr_grps) - 1
                    cboclassname.Items.Add(arr_grps(i))
                Next
            ElseIf UBound(arr_grps) = 0 Then
                cboclassname.Items.Add(arr_grps(0))
            End If
        End If
        If cboclassname.Items.Count > 0 Then
            cboclassname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Clears the sections, fetches those of the new class into strgrpsname and fills them. The
    ''' fill must follow the fetch directly, because the section selection it triggers starts a
    ''' group fetch that overwrites strgrpsname.
    ''' </summary>
    Private Sub cboclassname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim strclassname As String = cboclassname.Text
        cbosectioname.Items.Clear()
        fetch_sectionforgroup(strclassname)
        fill_sections()
    End Sub
    ''' <summary>
    ''' Posts op 3 to AuthorOpScript.php with the encoded class name. Reply "1" leaves strgrpsname
    ''' empty, and fill_sections then adds no sections.
    ''' </summary>
    Private Sub fetch_sectionforgroup(ByVal strclassname As String)
        strgrpsname = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorOpScript.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&adminid=" & gstradminid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                strgrpsname = ostrmsg
                If ostrmsg = "1" Then
                    strgrpsname = ""
                    sr.Close()
                    myresp.Close()
                    Exit Sub
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sections are appended without clearing, so the caller clears the combo first. With an empty
    ''' list no section is selected and no group fetch runs, so the group grid is cleared here
    ''' instead, dropping groups left from the previous class.
    ''' </summary>
    Private Sub fill_sections()
        Dim i As Integer = 0
        If strgrpsname <> "" Then
            Dim arr_grps() As String = Split(strgrpsname, "#")
            If UBound(arr_grps) > 0 Then
                For i = 0 To UBound(arr_grps) - 1
                    cbosectioname.Items.Add(arr_grps(i))
                Next
            ElseIf UBound(arr_grps) = 0 Then
                cbosectioname.Items.Add(arr_grps(0))
            End If
        Else
            dggroupdetails.Rows.Clear()
        End If
        If cbosectioname.Items.Count > 0 Then
            cbosectioname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Loads the groups of the chosen section, keeps only those that contain candidates, then ticks
    ''' the ones linked to the current exam.
    ''' </summary>
    Private Sub cbosectioname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosectioname.SelectedIndexChanged
        Dim strsecname As String = cbosectioname.Text
        fetch_groupdetails_fromserver(strsecname)
        fill_group_details()
        check_groupselectedfortheexam()
    End Sub
    ''' <summary>
    ''' Sets each group row's checkbox in column 2 from check_groupname_exists for the current
    ''' class, section, exam and subtest. Each call is a server request, and the ElseIf branch makes
    ''' a second request when the first answer is not True.
    ''' </summary>
    Private Sub check_groupselectedfortheexam()
        Dim i As Integer
        Dim intgrpid As Integer
        Dim strgrpname As String
        For i = 0 To dggroupdetails.Rows.Count - 1
            intgrpid = dggroupdetails.Rows(i).Cells(0).Tag
            strgrpname = dggroupdetails.Rows(i).Cells(1).Value
            If check_groupname_exists(strgrpname) = True Then
                dggroupdetails.Rows(i).Cells(2).Value = True
            ElseIf check_groupname_exists(strgrpname) = False Then
                dggroupdetails.Rows(i).Cells(2).Value = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Posts op 4 with the encoded class name and the unencoded section name. Reply "1" becomes the
    ''' single group "Default group" and "2" becomes an empty list; anything else is kept as the
    ''' "#"-separated group list. Exceptions show their message.
    ''' </summary>
    Private Sub fetch_groupdetails_fromserver(ByVal strsecname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpsname = ""
        Dim strclassname As String = cboclassname.Text
        Dim strop As String = "4"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim myreq As System.Net.HttpWebRequest
                Dim myresp As System.Net.WebResponse
                Dim myuri As New Uri(gserverurl & "/AuthorOpScript.php")

                Dim mystream As IO.Stream = Nothing
                myreq = System.Net.WebRequest.Create(myuri)
                Dim postdataandroid = ""
                postdataandroid = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&sectionname=" & strsecname & "&adminid=" & gstradminid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postdataandroid)
                myreq.Method = "POST"
                myreq.ContentType = "application/x-www-form-urlencoded"
                mystream = myreq.GetRequestStream()
                mystream.Write(byte1, 0, byte1.Length)
                mystream.Close()
                myresp = myreq.GetResponse()
                mystream = myresp.GetResponseStream()
                Dim sr As New System.IO.StreamReader(mystream)
                Dim ostrmsg As String = sr.ReadToEnd()
                strgrpsname = ostrmsg
                If ostrmsg = "1" Then
                    strgrpsname = "Default group"
                ElseIf ostrmsg = "2" Then
                    strgrpsname = ""
                End If
                sr.Close()
                mystream.Close()
                myresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' All typed characters are blocked, as is the Delete key in KeyDown below, so the class combo
    ''' changes only through list selection.
    ''' </summary>
    Private Sub cboclassname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboclassname.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cboclassname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboclassname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same blocking for the section combo, so its text is always one of the fetched sections.
    ''' </summary>
    Private Sub cbosectioname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosectioname.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosectioname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosectioname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Completes the exam combo's input blocking by also suppressing the Delete key.
    ''' </summary>
    Private Sub cboexamname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboexamname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
End Class
