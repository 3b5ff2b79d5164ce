Imports System.Data.OleDb
Imports System.Net
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Xml
Imports System.Text
''' <summary>
''' Windows form that links the current exam (gfoldername) to candidate groups. Groups are picked by
''' a class, then a section, chosen in combo boxes. Membership and exam links are read from and
''' written to the server scripts by form-encoded POST. A set of local OleDb routines writes the
''' same links into Access tables.
''' </summary>
Public Class frmexamgrouplink1
    ''' <summary>
    ''' strgrpsname holds the latest raw "#"-separated list returned by the server. The class,
    ''' section and group fetches each reuse it, so each fill routine must read it before the next
    ''' fetch overwrites it. strtype is the exam type passed to the constructor.
    ''' </summary>
    Dim strgrpsname, strtype As String
    Public Sub New(ByVal strty As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        strtype = strty
    End Sub
    ''' <summary>
    ''' When the user closes the form, it is disposed right away. Closes for any other reason are
    ''' left to the default handling.
    ''' </summary>
    Private Sub frmexamgrouplink1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Me.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Candidates are loaded before classes because of how the class list is filled. Filling it
    ''' selects the first class, which goes on to select a section and then fill the group grid. The
    ''' group grid only shows groups that contain a candidate in dgaddcandgroup, so with an empty
    ''' candidate grid no group would appear.
    ''' </summary>
    Private Sub frmexamgrouplink1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populate_canddetails()
        populate_classdetails()
        Dim curdomain As String
        ' The label shows whatever text functo_display_domainname returns.
        curdomain = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & curdomain
    End Sub
    ''' <summary>
    ''' Rebuilds dggroupdetails from strgrpsname. A group gets a row only if at least one listed
    ''' candidate belongs to it. Column 0 holds a 1-based serial number and column 1 holds the group
    ''' name.
    ''' </summary>
    Private Sub fill_group_details()
        Dim i, j As Integer
        j = 0
        Dim strarr() As String
        Dim strtemptext As String = ""
        dggroupdetails.Rows.Clear()
        ' An empty list, set when the section fetch failed or returned nothing, leaves the grid
        ' cleared.
        If strgrpsname = "" Then
            Exit Sub
        End If
        strarr = Split(strgrpsname, "#")
        ' The loop stops before the last split element, so a reply ending in "#" gives no blank
        ' entry. For example, "G1#G2#" splits into G1, G2 and an empty string, and only G1 and G2
        ' are checked.
        If UBound(strarr) > 0 Then
            For i = 0 To UBound(strarr) - 1
                strtemptext = strarr(i)
                If check_candexists_inthisgroup(strtemptext) = True Then
                    dggroupdetails.Rows.Add()
                    ' j counts only the rows actually added, so serial numbers stay consecutive
                    ' even when some groups are skipped.
                    dggroupdetails.Rows(j).Cells(0).Value = j + 1
                    dggroupdetails.Rows(j).Cells(1).Value = strarr(i)
                    j = j + 1
                End If
            Next i
        ElseIf UBound(strarr) = 0 Then
            strtemptext = strarr(0)
            If check_candexists_inthisgroup(strtemptext) = True Then
                dggroupdetails.Rows.Add()
                ' i is still 0 here because the For loop above did not run, and the grid was just
                ' cleared, so this writes to the first row.
                dggroupdetails.Rows(i).Cells(0).Value = j + 1
                dggroupdetails.Rows(i).Cells(1).Value = strarr(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Asks the server once for each candidate in dgaddcandgroup, stopping at the first candidate
    ''' found in strgrpname. With N candidates and M groups, filling the group grid can make up to
    ''' N×M requests.
    ''' </summary>
    Private Function check_candexists_inthisgroup(ByVal strgrpname As String) As Boolean
        Dim i, intcandid As Integer
        Dim blt As Boolean = False
        For i = 0 To dgaddcandgroup.Rows.Count - 1
            ' Cells(0).Tag carries the candidate id set by display_canddet_ongrid. The cell Value
            ' holds only the row number.
            intcandid = dgaddcandgroup.Rows(i).Cells(0).Tag
            If check_candidate_foundinagroup(intcandid, strgrpname) Then
                blt = True
                Exit For
            End If
        Next
        If blt = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Asks the server whether candidate data exists for this account. If so, it downloads and
    ''' loads the candidate list into dgaddcandgroup.
    ''' </summary>
    Private Sub populate_canddetails()

        ' In mode "1" the shared global gstradminid is reset to "0" before being sent. Every
        ' server call in this form repeats this, so the admin id is always "0" whenever mode is
        ' "1".
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim stropcode As String
        stropcode = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then

                ' Lets the operating system pick the TLS version for the HTTPS connection.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

                Dim stream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                ' Fields are joined by hand into an application/x-www-form-urlencoded body. The
                ' leading "&" yields an empty first pair before op.
                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                ' A non-success HTTP status makes GetResponse throw a WebException, which the
                ' Catch below shows as a message box.
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()

                ' Reply "1" means nothing to load. Reply "2" starts the XML download. Any other
                ' reply leaves the candidate grid unchanged.
                If responseFromServer = "1" Then
                    MsgBox("Candidate details not found", MsgBoxStyle.Information, "no groups")
                ElseIf responseFromServer = "2" Then
                    proctoread_canddetfrom_xmlfile()
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Downloads Candidates.xml from the user's server folder into the application directory, then
    ''' fills dgaddcandgroup from it.
    ''' </summary>
    Private Sub proctoread_canddetfrom_xmlfile()
        Dim urldb As String = ""
        Dim locdb As String = ""
        Dim strcandname, strcandemailid As String
        Dim intcandid As Integer
        Dim k As Integer = 0
        Dim strpwd As String = ""
        Dim strfold As String = ""

        ' The server folder is "User" plus the candidate id in mode "1", or the admin id in mode
        ' "2". For any other mode strfold stays empty and the URL points at the server root.
        If gstrmode = "1" Then
            strfold = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfold = "User" & gstradminid
        End If

        urldb = gserverurl & "/" & strfold & "/Candidates.xml"

        locdb = App_path() & "\Candidates.xml"

        ' Deleting the old local copy matters because GetFile opens with FileMode.OpenOrCreate,
        ' which does not truncate. A shorter download would otherwise leave stale bytes from the
        ' previous file after its end. It also means a failed download leaves no file to load.
        If checkfor_fileexists(locdb) = True Then
            procto_delete_file(locdb)
        End If

        If NetworkInterface.GetIsNetworkAvailable() = True Then

            ' If the download fails, the grid is not cleared and keeps its previous rows.
            If GetFile(urldb, locdb) = True Then

                Dim xmldoc As XmlDocument
                Dim xmlnode As XmlNodeList
                Dim xmlnewnode As XmlNode
                ' The grid is cleared before the loop, so the row index k starting at 0 matches
                ' the index of each newly added row.
                dgaddcandgroup.Rows.Clear()
                xmldoc = New XmlDocument()
                ' With no resolver, the parser does not fetch external DTDs or entities referenced
                ' by the downloaded file.
                xmldoc.XmlResolver = Nothing
                xmldoc.Load(locdb)
                xmlnode = xmldoc.SelectNodes("Candidates/CandDetails")
                For Each xmlnewnode In xmlnode
                    ' Each CandDetails element is read by child position: id, name, email, then
                    ' password. The element order in the file must match this.
                    intcandid = xmlnewnode.ChildNodes.Item(0).InnerText
                    strcandname = xmlnewnode.ChildNodes.Item(1).InnerText
                    strcandemailid = xmlnewnode.ChildNodes.Item(2).InnerText
                    strpwd = xmlnewnode.ChildNodes.Item(3).InnerText
                    display_canddet_ongrid(k, strcandname, strcandemailid, intcandid, strpwd)
                    k = k + 1
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Row i must be the row just added, so callers pass indices 0, 1, 2 and so on in step with
    ''' Rows.Add. The candidate id is hidden in column 0's Tag and the password in column 1's Tag.
    ''' Both are read back later when saving.
    ''' </summary>
    Private Sub display_canddet_ongrid(ByVal i As Integer, ByVal strcandname As String, ByVal strcandemailid As String, ByVal intcandid As Integer, ByVal strpass As String)
        dgaddcandgroup.Rows.Add()
        dgaddcandgroup.Rows(i).Cells(0).Value = i + 1
        dgaddcandgroup.Rows(i).Cells(0).Tag = intcandid
        dgaddcandgroup.Rows(i).Cells(1).Value = strcandname
        dgaddcandgroup.Rows(i).Cells(1).Tag = strpass
        dgaddcandgroup.Rows(i).Cells(2).Value = strcandemailid
    End Sub
    ''' <summary>
    ''' Returns True only when the file exists. The Boolean defaults to False otherwise.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim bln As Boolean
        If File.Exists(strfname) = True Then
            bln = True
        End If
        Return bln
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Streams the HTTP response body into newFile in chunks. It returns True after the stream ends
    ''' and False if any exception occurs, such as an HTTP error status or a file error.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
        Dim File As HttpWebRequest = WebRequest.Create(filename)
        Dim GetResponse As HttpWebResponse = Nothing
        Dim LocalFile As FileStream = Nothing
        Try
            GetResponse = File.GetResponse()
            Dim ResponseStream As Stream = GetResponse.GetResponseStream()
            ' The buffer holds 1,000,001 bytes, since VB array bounds are inclusive. BytesToRead
            ' never changes, so the loop ends only when Read returns 0 at end of stream.
            Dim buffer(1000000) As Byte
            Dim BytesToRead As Integer = buffer.Length
            Dim BytesRead As Integer = 0
            LocalFile = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            While (BytesToRead > 0)
                Dim N As Integer = ResponseStream.Read(buffer, 0, BytesToRead)
                If (N = 0) Then
                    Exit While
                End If
                LocalFile.Write(buffer, 0, N)
                BytesRead += N
            End While
            ResponseStream.Close()
            LocalFile.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block closes the file and response even after an exception. Closing
            ' again after the normal-path Close has no further effect.
            If LocalFile IsNot Nothing Then LocalFile.Close()
            If GetResponse IsNot Nothing Then GetResponse.Close()
        End Try
    End Function
    ''' <summary>
    ''' OK saves links only on the server. The local save_groupdetails routine is not called from
    ''' here.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        save_groupdetails_toserver()
    End Sub
    ''' <summary>
    ''' Adds a Cand_Details row only when no row with this candid exists, so repeated calls for one
    ''' candidate write it once. The caller must have opened con.
    ''' </summary>
    Private Sub insert_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String, ByVal strpass As String)
        Dim cmd As New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows = False Then
            cmd = New OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword) values(" & intcandid & ",?,?,?)", con)
            ' Null strings are stored as empty text.
            cmd.Parameters.AddWithValue("?", If(strcandname, ""))
            cmd.Parameters.AddWithValue("?", If(stremailid, ""))
            cmd.Parameters.AddWithValue("?", If(strpass, ""))
            cmd.ExecuteNonQuery()
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Removes every Cand_Details row for the given candid. The name and email arguments do not
    ''' affect the delete.
    ''' </summary>
    Private Sub delete_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String)
        Dim cmd As New OleDbCommand("delete * from Cand_Details where candid=" & intcandid, con)
        cmd.ExecuteNonQuery()
    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rewrites the local tables from the grids. It first empties Cand_Details, group_details and
    ''' the "cg" links, plus this exam's "eg" links, then re-inserts from dggroupdetails. "eg" rows
    ''' tie a group to an exam name. "cg" rows tie a candidate id to a group name.
    ''' </summary>
    Private Sub save_groupdetails()
        Dim groupid As Integer
        Dim strcid As String = "eg"
        Dim strgid As String = "cg"
        Dim cmd As OleDbCommand
        Dim strgroupname As String
        Dim arrint() As Integer
        Dim intcandid, i, j, k As Integer
        Dim strcandname As String = ""
        Dim stremailid As String = ""
        Dim strpass As String = ""
        ' con is opened here if needed and closed at the end, so callers need not open it.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        cmd = New OleDbCommand("delete * from Cand_Details", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from group_details", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Tbl_Examgrouplink where typeid='" & strcid & "' and examname=?", con)
        cmd.Parameters.AddWithValue("?", If(gfoldername, ""))
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Tbl_Examgrouplink where typeid='" & strgid & "'", con)
        cmd.ExecuteNonQuery()
        For i = 0 To dggroupdetails.Rows.Count - 1
            ' group_details takes its groupid from column 0's Tag. fill_group_details sets only
            ' that column's Value, so the Tag is whatever other code stored there.
            groupid = dggroupdetails.Rows(i).Cells(0).Tag
            strgroupname = dggroupdetails.Rows(i).Cells(1).Value
            cmd = New OleDbCommand("insert into group_details(groupid,groupname) values(" & groupid & ",?)", con)
            cmd.Parameters.AddWithValue("?", If(strgroupname, ""))
            cmd.ExecuteNonQuery()
            ' Column 2 is the check box. Convert.ToBoolean returns False for an empty value, so a
            ' box never touched counts as unchecked.
            Dim blt As Boolean = Convert.ToBoolean(dggroupdetails.Rows(i).Cells(2).Value)
            If blt = True Then
                strgroupname = dggroupdetails.Rows(i).Cells(1).Value
                cmd = New OleDbCommand("insert into Tbl_Examgrouplink(typeid,groupname,examname) values('" & strcid & "',?,?)", con)
                cmd.Parameters.AddWithValue("?", If(strgroupname, ""))
                cmd.Parameters.AddWithValue("?", If(gfoldername, ""))
                cmd.ExecuteNonQuery()
                ' "Default group" links every candidate in dgaddcandgroup. Any other group links
                ' only the candidate ids returned by fetch_groupdetails_for_candidates.
                If strgroupname = "Default group" Then
                    insert_candidateandgroupdetails(strgroupname)
                Else
                    arrint = fetch_groupdetails_for_candidates(strgroupname)
                    ' The fetched array always ends with one unused slot, hence the upper bound
                    ' UBound-1. For example, two ids give {7, 9, 0} and j runs 0 to 1.
                    For j = 0 To UBound(arrint) - 1
                        cmd = New OleDbCommand("insert into Tbl_Examgrouplink(typeid,candid,groupname) values('" & strgid & "'," & arrint(j) & ",?)", con)
                        cmd.Parameters.AddWithValue("?", If(strgroupname, ""))
                        cmd.ExecuteNonQuery()
                        ' Finds the matching candidate row to copy its name, email and password
                        ' into Cand_Details. Ids with no matching grid row get a link but no
                        ' detail row.
                        For k = 0 To dgaddcandgroup.Rows.Count - 1
                            intcandid = dgaddcandgroup.Rows(k).Cells(0).Tag
                            If intcandid = arrint(j) Then
                                strcandname = dgaddcandgroup.Rows(k).Cells(1).Value
                                stremailid = dgaddcandgroup.Rows(k).Cells(2).Value
                                strpass = dgaddcandgroup.Rows(k).Cells(1).Tag
                                insert_canddetails(intcandid, strcandname, stremailid, strpass)
                                Exit For
                            End If
                        Next
                    Next
                End If
            ElseIf blt = False Then
                ' This runs for unchecked rows and removes the link between the exam and that
                ' group.
                cmd = New OleDbCommand("delete * from Tbl_Examgrouplink where typeid='" & strcid & "' and examname=? and groupname=?", con)
                cmd.Parameters.AddWithValue("?", If(gfoldername, ""))
                cmd.Parameters.AddWithValue("?", If(strgroupname, ""))
                cmd.ExecuteNonQuery()
            End If
        Next
        MsgBox(gfoldername & " is assigned to the Group")
        If con.State = ConnectionState.Open Then
            con.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reads the candidate ids of "cg" rows for a group through its own connection to
    ''' imagefiles\author_db.mdb, separate from con. The value in the row's second column is used as
    ''' the id.
    ''' </summary>
    Private Function fetch_groupdetails_for_candidates(ByVal strgrpname As String) As Integer()
        Dim newcon As OleDbConnection = Nothing
        Dim strtypeid As String = "cg"

        Dim nresult() As Integer
        ' The array starts with one slot, and each row fills the last slot and then grows by one.
        ' The result therefore always has a trailing unused element, and with no rows it is just
        ' {0}.
        ReDim nresult(0)

        Try
            newcon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<db-password>")
            newcon.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            ' On a failed open, {0} is returned, so a caller looping to UBound-1 does nothing.
            Return nresult
        End Try

        Dim cmd1 As New OleDbCommand("SELECT * from Tbl_Examgrouplink where typeid='" & strtypeid & "' and groupname=?", newcon)
        cmd1.Parameters.AddWithValue("?", If(strgrpname, ""))
        Dim reader1 As OleDbDataReader = cmd1.ExecuteReader
        Do While reader1.Read()
            nresult(UBound(nresult)) = reader1.Item(1)
            ReDim Preserve nresult(UBound(nresult) + 1)
        Loop
        reader1.Close()
        If newcon.State = ConnectionState.Open Then
            newcon.Close()
            newcon = Nothing
        End If

        Return nresult
    End Function
    ''' <summary>
    ''' Links every candidate in dgaddcandgroup to the given group and writes each one's details
    ''' into Cand_Details. con must already be open.
    ''' </summary>
    Private Sub insert_candidateandgroupdetails(ByVal strgrpname As String)
        Dim strtypeid As String = "cg"
        Dim groupid As Integer
        Dim cmd As OleDbCommand
        Dim strcandname As String
        Dim stremailid As String
        Dim strpass As String
        Dim i As Integer
        For i = 0 To dgaddcandgroup.Rows.Count - 1
            ' Despite the variable name, this Tag holds the candidate id set by
            ' display_canddet_ongrid.
            groupid = dgaddcandgroup.Rows(i).Cells(0).Tag
            strcandname = dgaddcandgroup.Rows(i).Cells(1).Value
            stremailid = dgaddcandgroup.Rows(i).Cells(2).Value
            strpass = dgaddcandgroup.Rows(i).Cells(1).Tag
            cmd = New OleDbCommand("insert into Tbl_Examgrouplink(typeid,candid,groupname) values('" & strtypeid & "'," & groupid & ",?)", con)
            cmd.Parameters.AddWithValue("?", If(strgrpname, ""))
            cmd.ExecuteNonQuery()
            insert_canddetails(groupid, strcandname, stremailid, strpass)
        Next
    End Sub
    ''' <summary>
    ''' Asks the server (op "13") whether a candidate belongs to a group within the selected class
    ''' and section. The class goes in groupname and the group name in subsectionname.
    ''' </summary>
    Private Function check_candidate_foundinagroup(ByVal intcandid As Integer, ByVal strgrpname As String) As Boolean

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim blt As Boolean = False

        Dim stridGrp As String = "cg"
        Dim stropcode As String
        stropcode = "13"

        Dim strclassname As String
        strclassname = cboclassname.Text

        Dim strsectionname As String
        strsectionname = cbosectioname.Text

        Try

            If NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

                Dim stream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&candid=" & intcandid & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&typeid=" & stridGrp & "&as=" & gstrmode & "&adminid=" & gstradminid _
                    & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname

                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()

                ' Only reply "1" gives True. Reply "0", any other reply, no network (Exit
                ' Function) or an exception all return False.
                If responseFromServer = "0" Then
                    blt = False
                ElseIf responseFromServer = "1" Then
                    blt = True
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return blt
    End Function
    ''' <summary>
    ''' For each row in dggroupdetails, a checked box links the exam to that group on the server and
    ''' an unchecked box removes the link. The wait cursor stays on while the requests run.
    ''' </summary>
    Private Sub save_groupdetails_toserver()
        Dim i, grpid As Integer

        Dim strgrpname As String
        Dim k As Integer = 0
        Dim blt As Boolean
        Me.Cursor = Cursors.WaitCursor

        For i = 0 To dggroupdetails.Rows.Count - 1
            grpid = dggroupdetails.Rows(i).Cells(0).Tag
            strgrpname = dggroupdetails.Rows(i).Cells(1).Value

            blt = Convert.ToBoolean(dggroupdetails.Rows(i).Cells(2).Value)
            If blt = True Then
                strgrpname = dggroupdetails.Rows(i).Cells(1).Value
                ' k counts only groups the server confirmed, so the message below appears only if
                ' at least one link succeeded.
                If save_examgroupto_server(strgrpname) = True Then
                    k = k + 1
                End If
            ElseIf blt = False Then
                ' Unchecked groups are sent a delete request even if they were never linked.
                ' Failures are not counted or reported here.
                delete_examgroupdetails_fromserver(strgrpname)
            End If
        Next

        If k > 0 Then
            MsgBox("Exam is assigned to the Group", MsgBoxStyle.Information, "assign exam to group")
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends op "14" to link the exam (gfoldername) to a group under the selected class and
    ''' section. It returns True only when the server replies "3".
    ''' </summary>
    Private Function save_examgroupto_server(ByVal strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim strsubtest As String = gstrsubtest
        Dim blt As Boolean = False
        ' An empty sub-test name is sent as "NA".
        If strsubtest = "" Then
            strsubtest = "NA"
        End If
        blt = False

        Dim strclassname As String
        strclassname = cboclassname.Text

        Dim strsectionname As String
        strsectionname = cbosectioname.Text

        Dim typeid As String
        typeid = strtype

        Dim stropcode As String
        stropcode = "14"

        Try

            If NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

                Dim stream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&typeid=" & typeid & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&as=" & gstrmode & "&adminid=" & gstradminid _
                      & "&subtest=" & WebUtility.UrlEncode(strsubtest) & "&sectionname=" & WebUtility.UrlEncode(strsectionname) & "&subsectionname=" & WebUtility.UrlEncode(strgrpname)

                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()

                ' Reply "1" is accepted without a message but still returns False. Reply "2" shows
                ' an error. Any other reply returns False silently.
                If responseFromServer = "1" Then

                ElseIf responseFromServer = "2" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "assign exam to group")
                ElseIf responseFromServer = "3" Then
                    blt = True
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return blt
    End Function

    ''' <summary>
    ''' Sends op "17" with the same fields as save_examgroupto_server to remove the exam-group link.
    ''' The server's reply is read but does not change anything.
    ''' </summary>
    Private Sub delete_examgroupdetails_fromserver(ByVal strgrpname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strsubtest As String = gstrsubtest
        If strsubtest = "" Then
            strsubtest = "NA"
        End If

        Dim strclassname As String
        strclassname = cboclassname.Text

        Dim strsectionname As String
        strsectionname = cbosectioname.Text
        Dim typeid As String = strtype
        Dim stropcode As String
        stropcode = "17"

        Try

            If NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

                Dim stream As Stream = Nothing

                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&typeid=" & typeid & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&as=" & gstrmode & "&adminid=" & gstradminid _
                    & "&subtest=" & WebUtility.UrlEncode(strsubtest) & "&sectionname=" & WebUtility.UrlEncode(strsectionname) & "&subsectionname=" & WebUtility.UrlEncode(strgrpname)


                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()

                If responseFromServer = "1" Then
                ElseIf responseFromServer = "2" Then
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fetching must come first because it sets strgrpsname, which fill_classdetails reads.
    ''' </summary>
    Private Sub populate_classdetails()
        fetch_classdetails_fromserver()
        fill_classdetails()
    End Sub
    ''' <summary>
    ''' Loads the "#"-separated class list (op "10") into strgrpsname. Replies "1" and "2" are the
    ''' two "no class" cases and leave the field empty.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()

        strgrpsname = ""

        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim stropcode As String
        stropcode = "10"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

                Dim stream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                ' The raw reply is stored first and cleared below only for the two known "no
                ' class" codes.
                strgrpsname = responseFromServer

                If responseFromServer = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    reader.Close()
                    response.Close()
                    Exit Sub
                ElseIf responseFromServer = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    reader.Close()
                    response.Close()
                    Exit Sub
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the class combo from strgrpsname, using the same trailing-"#" split rule as
    ''' fill_group_details.
    ''' </summary>
    Private Sub fill_classdetails()
        Dim strarr() As String
        Dim i As Integer = 0
        cboclassname.Items.Clear()
        If strgrpsname = "" Then
            Exit Sub
        End If
        strarr = Split(strgrpsname, "#")
        If UBound(strarr) > 0 Then
            For i = 0 To UBound(strarr) - 1
                cboclassname.Items.Add(strarr(i))
            Next
        ElseIf UBound(strarr) = 0 Then
            cboclassname.Items.Add(strarr(0))
        End If
        If cboclassname.Items.Count > 0 Then
            ' Setting SelectedIndex raises cboclassname_SelectedIndexChanged, which fetches
            ' sections into strgrpsname. This runs only after the loop, so the class list is fully
            ' read before the field is overwritten.
            cboclassname.SelectedIndex = 0
        End If
    End Sub
    Private Sub cboclassname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim strclassname As String
        strclassname = cboclassname.Text
        ' The section list is cleared before fetching, because fill_sections only adds items and
        ' does not clear.
        cbosectioname.Items.Clear()
        fetch_sectionforgroup(strclassname)
        fill_sections()
    End Sub

    ''' <summary>
    ''' Loads the "#"-separated section list for a class (op "3" on AuthorOpScript.php) into
    ''' strgrpsname. Reply "1" leaves it empty. Exceptions are swallowed.
    ''' </summary>
    Private Sub fetch_sectionforgroup(ByVal strclassname As String)

        strgrpsname = ""

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim stropcode As String
        stropcode = "3"

        Try

            If NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault


                Dim stream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorOpScript.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&adminid=" & gstradminid

                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strgrpsname = responseFromServer


                If responseFromServer = "1" Then
                    strgrpsname = ""
                    reader.Close()
                    response.Close()
                    Exit Sub
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills the section combo from strgrpsname. Choosing the first item raises
    ''' cbosectioname_SelectedIndexChanged, which loads that section's groups.
    ''' </summary>
    Private Sub fill_sections()
        Dim strarr() As String
        Dim i As Integer = 0

        ' With no sections, no selection event fires, so the group grid is cleared here to stop it
        ' showing groups from the previous class.
        If strgrpsname = "" Then
            dggroupdetails.Rows.Clear()
            Exit Sub
        End If

        strarr = Split(strgrpsname, "#")
        If UBound(strarr) > 0 Then
            For i = 0 To UBound(strarr) - 1
                cbosectioname.Items.Add(strarr(i))
            Next
        ElseIf UBound(strarr) = 0 Then
            cbosectioname.Items.Add(strarr(0))
        End If

        If cbosectioname.Items.Count > 0 Then
            cbosectioname.SelectedIndex = 0
        End If
    End Sub
    Private Sub cbosectioname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbosectioname.SelectedIndexChanged

        Dim strsecname As String

        strsecname = cbosectioname.Text
        ' The fetch must run before fill_group_details, which builds the grid from the strgrpsname
        ' value this call sets.
        fetch_groupdetails_fromserver(strsecname)
        fill_group_details()
    End Sub

    ''' <summary>
    ''' Loads the "#"-separated group list (op "4") for the selected class and the given section
    ''' into strgrpsname. Reply "2" clears the list.
    ''' </summary>
    Private Sub fetch_groupdetails_fromserver(ByVal strsecname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpsname = ""
        Dim strclassname As String
        strclassname = cboclassname.Text
        Dim stropcode As String
        stropcode = "4"

        Try

            If NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault


                Dim stream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorOpScript.php")
                Dim req As HttpWebRequest = WebRequest.Create(uri)

                Dim str As String = ""

                str = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & WebUtility.UrlEncode(strclassname) & "&sectionname=" & strsecname & "&adminid=" & gstradminid

                Dim jsonbytes As Byte() = Encoding.UTF8.GetBytes(str)


                ' Set type to POST
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Create the data we want to send
                ' Get the request stream.
                Dim dataStream As Stream = req.GetRequestStream()

                ' Write the data to the request stream.
                dataStream.Write(jsonbytes, 0, jsonbytes.Length)

                ' Close the Stream object.
                dataStream.Close()

                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strgrpsname = responseFromServer

                ' Reply "1" is not cleared, so the literal "1" stays in strgrpsname and
                ' fill_group_details treats it as a one-item list.
                If responseFromServer = "1" Then

                ElseIf responseFromServer = "2" Then
                    strgrpsname = ""
                End If

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
