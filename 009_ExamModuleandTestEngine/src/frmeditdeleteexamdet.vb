' Lists the exams held on the server for the current candidate, filtered by exam type, and lets
' the user open one for editing or delete one. Load and the two radio buttons set strexamtype,
' post a list request to the server into strexams, then rebuild the grid from that reply. Edit
' passes the selected row's name, author, folder tag and type to frmeditexaminfo. Delete sends the
' selected exam's name to one of two server scripts, chosen by the radio buttons. Other helpers
' work on local exam folders next to the executable, which hold exam.enc and author_db.mdb files.
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Public Class frmeditdeleteexamdet
    ''' <summary>
    ''' Holds three "*"-separated sections, each a "#"-separated list. It is empty when the server
    ''' has no exams or the fetch failed.
    ''' </summary>
    Dim strexams As String 'contains exam names, authors and folder names sent from server
    ''' <summary>
    ''' Holds "Online" or "PPE". It is sent to the server as examtype on every fetch and passed on
    ''' to the edit form.
    ''' </summary>
    Dim strexamtype As String

    ''' <summary>
    ''' Only a close with reason UserClosing goes back to a new frmaddexam. Other close reasons skip
    ''' that step.
    ''' </summary>
    Private Sub frmeditdeleteexamdet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim closeReason As CloseReason
        closeReason = e.CloseReason
        If closeReason = CloseReason.UserClosing Then
            Dim frmaddexams As New frmaddexam
            frmaddexams.Show()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' The fetch must run before the fill, because the fill reads only strexams, which the fetch
    ''' sets.
    ''' </summary>
    Private Sub frmeditdeleteexamdet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strdomainname As String
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
        rdoonline.Checked = True
        strexamtype = "Online"
        procto_fetch_examdetails_fromserver()
        procto_fill_examdetails_ingrid()
    End Sub


    ''' <summary>
    ''' Builds the grid from local folders instead of the server. It scans the application
    ''' directory's subfolders, skips "imagefiles", and keeps those that contain exam.enc. It reads
    ''' each kept file, splits it on "_", and shows the first two parts with the folder name in
    ''' column 0's Tag.
    ''' </summary>
    Private Sub procto_fillexamdetails()
        Dim strfolders(), strfoldername, strfolderfullname As String
        Dim intcnt As Integer = 0
        Dim dirselfiles() As System.IO.DirectoryInfo
        Dim filefolder As DirectoryInfo
        Dim strfeatures() As String
        Dim txt As String
        Dim intj As Integer = 0

        ' The array starts with one empty slot, which always serves as the next write position.
        ReDim strfolders(0)

        filefolder = New DirectoryInfo(My.Application.Info.DirectoryPath)

        dirselfiles = filefolder.GetDirectories("*.*")

        For Each fil As System.IO.DirectoryInfo In dirselfiles
            Dim ffile As New System.IO.DirectoryInfo(fil.Name)
            strfoldername = fil.Name
            strfolderfullname = fil.FullName
            If strfoldername <> "imagefiles" Then
                If check_file_exists(strfolderfullname) = True Then
                    ' Each hit fills the last slot and then grows the array by one. So two
                    ' matching folders leave a size-3 array with index 2 empty.
                    strfolders(UBound(strfolders)) = fil.Name
                    ReDim Preserve strfolders(UBound(strfolders) + 1)
                End If
            End If
        Next fil

        ' The loop stops at UBound - 1 so the trailing empty slot is never read. In the example
        ' above it visits indexes 0 and 1.
        For intcnt = 0 To UBound(strfolders) - 1
            txt = procto_readfromfile(strfolders(intcnt))
            strfeatures = Split(txt, "_")

            ' UBound above 0 means the text held at least one "_", so strfeatures(1) exists.
            If UBound(strfeatures) > 0 Then
                dgeditreuseract.Rows.Add()
                dgeditreuseract.Rows(intcnt).Cells(0).Value = intcnt + 1
                dgeditreuseract.Rows(intcnt).Cells(0).Tag = strfolders(intcnt)
                dgeditreuseract.Rows(intcnt).Cells(1).Value = strfeatures(0)
                dgeditreuseract.Rows(intcnt).Cells(2).Value = strfeatures(1)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Posts op=2 with the candidate id and exam type to AuthorCreatedb.php as a form body, then
    ''' reads the whole reply as a string. A reply of "1" reports an error. A reply of "2" means no
    ''' exams. Without a network, or on any exception, a message is shown and strexams stays empty.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strrespmsg As String
        Dim strresponse As String
        Dim strop As String
        strop = "2" 'check op sent to server
        ' strexams is emptied first, so on any failure the grid fill leaves the grid empty.
        strexams = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' SystemDefault lets the operating system choose the TLS version for the HTTPS
                ' connection.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim siz As Integer
                Dim s As System.IO.Stream = Nothing
                Dim request As System.Net.HttpWebRequest
                Dim chunk As Byte()
                Dim reqStream As IO.Stream
                Dim posturi As Uri
                posturi = New Uri(gserverurl & "/AuthorCreatedb.php") 'url to server
                request = System.Net.HttpWebRequest.Create(posturi)
                Dim pstrData As String = ""
                pstrData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examtype=" & strexamtype
                Dim pByte() As Byte = System.Text.Encoding.UTF8.GetBytes(pstrData)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                reqStream = request.GetRequestStream()
                reqStream.Write(pByte, 0, pByte.Length)
                reqStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse
                Dim rstream As IO.Stream = response.GetResponseStream
                Dim sr As New System.IO.StreamReader(rstream)
                ' The Finally block closes the reader, stream and response even if ReadToEnd
                ' throws. The outer Catch then shows the failure message.
                Try
                    strrespmsg = sr.ReadToEnd
                Finally
                    sr.Close()
                    rstream.Close()
                    response.Close()
                End Try
                If strrespmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "2" Then
                    strexams = ""
                    Exit Sub
                End If
                ' strexams takes the raw reply only after the status codes are checked, so any
                ' reply other than "1" or "2" reaches the grid fill as it is.
                strexams = strrespmsg
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Could not fetch the exam list", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the grid, then rebuilds it from strexams. The three sections give parallel lists of
    ''' exam names, authors and folder names, and index i of each list forms one row. An empty
    ''' strexams leaves the grid empty.
    ''' </summary>
    Private Sub procto_fill_examdetails_ingrid()
        Dim intcnt As Integer = 0
        Dim strrstable() As String
        Dim strfeature, strexamnname, strauthorname, strfolder As String
        Dim strexam() As String
        Dim strauthor() As String
        Dim strfoldername() As String
        Dim intj As Integer
        dgeditreuseract.Rows.Clear()
        If strexams <> "" Then
            ' The reply must contain at least two "*" separators so that indexes 1 and 2 exist.
            ' The author and folder lists must have at least as many entries as the exam list.
            strrstable = Split(strexams, "*")
            strexamnname = strrstable(0)
            strauthorname = strrstable(1)
            strfolder = strrstable(2)
            strexam = Split(strexamnname, "#")
            strauthor = Split(strauthorname, "#")
            strfoldername = Split(strfolder, "#")
            ' A trailing "#" makes the last element empty, so the loop stops at UBound - 1. For
            ' example, "A#B#*x#y#*f1#f2#" gives {"A","B",""}, and the loop adds two rows for
            ' indexes 0 and 1.
            If UBound(strexam) > 0 Then
                For intcnt = 0 To UBound(strexam) - 1
                    dgeditreuseract.Rows.Add()
                    dgeditreuseract.Rows(intcnt).Cells(0).Value = intcnt + 1
                    dgeditreuseract.Rows(intcnt).Cells(1).Value = strexam(intcnt)
                    dgeditreuseract.Rows(intcnt).Cells(2).Value = strauthor(intcnt)
                    ' The folder name rides in column 2's Tag, which butedit_Click reads back.
                    dgeditreuseract.Rows(intcnt).Cells(2).Tag = strfoldername(intcnt)
                Next
            ElseIf UBound(strexam) = 0 Then
                dgeditreuseract.Rows.Add()
                dgeditreuseract.Rows(intcnt).Cells(0).Value = intcnt + 1
                dgeditreuseract.Rows(intcnt).Cells(1).Value = strexam(0)
                dgeditreuseract.Rows(intcnt).Cells(2).Value = strauthor(0)
                dgeditreuseract.Rows(intcnt).Cells(2).Tag = strfoldername(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads App_path()\folder\exam.enc whole and passes it through RemoveXtraSpaces. ReadAllText
    ''' throws if the file is missing, so procto_fillexamdetails calls it only for folders that
    ''' check_file_exists approved.
    ''' </summary>
    Private Function procto_readfromfile(ByVal strfilename As String) As String
        Dim strfilepath, txt As String
        strfilepath = App_path() & "\" & strfilename & "\exam.enc"
        txt = System.IO.File.ReadAllText(strfilepath)
        txt = RemoveXtraSpaces(txt)
        Return txt
    End Function
    ''' <summary>
    ''' Split with no delimiter splits on single spaces. The first piece is kept as is, and later
    ''' non-empty pieces are joined with one space. So "a  b c" becomes {"a","","b","c"}, which
    ''' gives "a b c". An empty query leaves the function's result as Nothing.
    ''' </summary>
    Private Function Trim_spaces(ByVal query As String) As String
        Dim my_arr(), strtemp As String
        Dim intcnt As Integer
        If query <> "" Then
            my_arr = Split(query)
            strtemp = my_arr(0)
            For intcnt = 1 To UBound(my_arr)
                If my_arr(intcnt) <> "" Then
                    strtemp = strtemp & " " & my_arr(intcnt)
                End If
            Next
            Trim_spaces = strtemp
        End If
    End Function

    ''' <summary>
    ''' Returns True only when destpath\exam.enc exists. The result starts as True and is switched
    ''' to False when the file is absent.
    ''' </summary>
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim filepath As String
        Dim filefolder As DirectoryInfo
        Dim dirselfiles() As System.IO.DirectoryInfo
        Dim strfiles(), strfilepath As String
        Dim intj As Integer = 0
        check_file_exists = True

        filepath = destpath & "\" & "exam.enc"
        strfilepath = filepath
        If File.Exists(filepath) = False Then
            check_file_exists = False
        Else
        End If
    End Function


    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the selected exam in frmeditexaminfo. The exam name comes from column 1 and is also
    ''' stored in gfoldername. The author comes from column 2's value and the folder from column 2's
    ''' Tag.
    ''' </summary>
    Private Sub butedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedit.Click
        Dim strpath As String = ""
        Dim introw As Integer
        Dim intcnt As Integer
        Dim strexamname As String
        Dim strauthorname As String
        Dim strfolder As String = ""


        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("No Exams for editing")
            Exit Sub
        End If

        introw = -1

        ' When several rows are selected, the one with the lowest index is used.
        For intcnt = 0 To dgeditreuseract.Rows.Count - 1
            If dgeditreuseract.Rows(intcnt).Selected = True Then
                introw = intcnt
                Exit For
            End If
        Next
        If introw = -1 Then
            MsgBox("Please select a row for editing a exam", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
            Exit Sub
        End If

        gfoldername = dgeditreuseract.Rows(introw).Cells(1).Value
        strexamname = dgeditreuseract.Rows(introw).Cells(1).Value
        strauthorname = dgeditreuseract.Rows(introw).Cells(2).Value
        strfolder = dgeditreuseract.Rows(introw).Cells(2).Tag

        Dim frmexam As New frmeditexaminfo(strexamname, strauthorname, strfolder, strexamtype)
        frmexam.Show()
        ' The form is disposed instead of closed here, so the FormClosing code that reopens
        ' frmaddexam is not the path taken.
        Me.Dispose()

    End Sub

    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        procto_delete_exam()
    End Sub

    ''' <summary>
    ''' Deletes the first selected row's exam through the server. The Online radio button sends it
    ''' to AuthorCreatedb.php with op 3. The offline one sends it to PaperExamScripts.php with op 2.
    ''' </summary>
    Private Sub procto_delete_exam()
        Dim strexamname As String = ""

        If dgeditreuseract.Rows.Count > 0 Then
            Dim intseldeleterow As Integer = -1
            Dim intcnt As Integer
            Dim intsrno As Integer
            Dim intselectedexam As Integer
            If dgeditreuseract.Rows.Count = 0 Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                Exit Sub
            End If
            For intcnt = 0 To dgeditreuseract.Rows.Count - 1
                If dgeditreuseract.Rows(intcnt).Selected Then
                    intselectedexam = dgeditreuseract.CurrentRow.Index
                    intseldeleterow = intcnt
                    strexamname = dgeditreuseract.Rows(intcnt).Cells(1).Value
                    ' Moving CurrentCell to this row matters because both delete routines remove
                    ' dgeditreuseract.CurrentRow on success. Without it, a different row could
                    ' disappear from the grid.
                    dgeditreuseract.CurrentCell = dgeditreuseract.Rows(intcnt).Cells(1)
                    If rdoonline.Checked = True Then
                        procto_send_examdetails_fordeleting(strexamname)
                    ElseIf rdooffline.Checked = True Then
                        procto_send_examdetails_fordeleting1(strexamname)
                    End If
                    Exit For
                End If
            Next
            If intseldeleterow = -1 Then
                MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                Exit Sub
            End If
        Else
            MsgBox("Exams are not found", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
        End If
    End Sub

    ''' <summary>
    ''' Posts op=3 with the candidate id and the exam name to AuthorCreatedb.php. Replies "1" to "3"
    ''' report failures and leave the grid unchanged. A reply of "4" confirms the deletion and
    ''' removes the current row. Any other reply shows nothing. Exceptions are swallowed with no
    ''' message.
    ''' </summary>
    Private Sub procto_send_examdetails_fordeleting(ByVal strexamname As String)
        Dim strrespmsg As String
        Dim strresponse As String
        Dim strop As String
        strop = "3" 'check op sent to server
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim siz As Integer
                Dim s As System.IO.Stream = Nothing
                Dim request As System.Net.HttpWebRequest
                Dim chunk As Byte()
                Dim reqStream As IO.Stream
                Dim posturi As Uri
                posturi = New Uri(gserverurl & "/AuthorCreatedb.php") 'url to server
                request = System.Net.HttpWebRequest.Create(posturi)
                Dim pstrData As String = ""
                ' Uri.EscapeDataString encodes the name so that characters such as "&", "=" or
                ' spaces cannot split the form body into extra fields.
                pstrData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strexamname)
                Dim pByte() As Byte = System.Text.Encoding.UTF8.GetBytes(pstrData)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                reqStream = request.GetRequestStream()
                reqStream.Write(pByte, 0, pByte.Length)
                reqStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse
                Dim rstream As IO.Stream = response.GetResponseStream
                Dim sr As New System.IO.StreamReader(rstream)
                Try
                    strrespmsg = sr.ReadToEnd
                Finally
                    sr.Close()
                    rstream.Close()
                    response.Close()
                End Try
                If strrespmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "4" Then
                    MsgBox("Exam deleted", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    dgeditreuseract.Rows.Remove(dgeditreuseract.CurrentRow)
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the Access database author_db.mdb inside the given folder through the Jet OLE DB
    ''' provider, using the shared connection con. It returns the row count of the Questions table
    ''' and closes the connection afterwards.
    ''' </summary>
    Private Function fetch_questions(ByVal strfoldername As String) As Integer
        Dim intcount As Integer
        Dim intfound As Integer
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader

        Try

            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" _
                       & strfoldername & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        cmd = New OleDbCommand("select count(*) from Questions", con)
        rdr = cmd.ExecuteReader
        rdr.Read()
        intfound = rdr(0)
        rdr.Close()
        intcount = intfound
        con.Close()
        Return intcount
    End Function
    ''' <summary>
    ''' Closes and drops the shared connection first, so that no open handle on the folder's
    ''' database file blocks the delete. Delete(True) then removes the folder with all its contents.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)
        If Not con Is Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If
        Dim dirfolder As New DirectoryInfo(App_path() & "\" & strfoldername)
        If dirfolder.Exists Then
            dirfolder.Delete(True)
        End If
    End Sub
    ''' <summary>
    ''' Removes the examinfo rows whose examfoldername matches the argument from
    ''' imagefiles\author_db.mdb. If the connection fails, a message is shown and nothing is
    ''' deleted.
    ''' </summary>
    Private Sub delete_examinfo_from_imagefiles(ByVal strfoldername As String)
        Dim consql As OleDbConnection = Nothing
        Dim cmd As OleDbCommand
        Try
            consql = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() _
                & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            consql.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try
        cmd = New OleDbCommand("delete * from examinfo where examfoldername=?", consql)
        ' OleDb binds "?" placeholders by position, not by name. If() turns a Nothing argument
        ' into an empty string so the parameter always has a value.
        cmd.Parameters.AddWithValue("@examfoldername", If(strfoldername, ""))
        cmd.ExecuteNonQuery()
        consql.Close()
        consql = Nothing
    End Sub

    ''' <summary>
    ''' Process.Start returns without waiting for the browser, so the form stays usable.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        Dim strlaunch As String
        strlaunch = "https://help.example/BRAVAVIO/Help/author-edit-del-exam.html"
        ' xdg-open hands the URL to the desktop's default browser.
        Process.Start("xdg-open", strlaunch)
    End Sub


    ''' <summary>
    ''' Click also fires on an already-checked button, so clicking Online again refetches the list.
    ''' The Checked test makes only the checked button act.
    ''' </summary>
    Private Sub rdoonline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoonline.Click
        If rdoonline.Checked = True Then
            strexamtype = "Online"
            dgeditreuseract.Rows.Clear()
            procto_fetch_examdetails_fromserver()
            procto_fill_examdetails_ingrid()
        End If
    End Sub

    ''' <summary>
    ''' "PPE" is the exam type sent to the server while the offline button is selected.
    ''' </summary>
    Private Sub rdooffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            strexamtype = "PPE"
            dgeditreuseract.Rows.Clear()
            procto_fetch_examdetails_fromserver()
            procto_fill_examdetails_ingrid()
        End If
    End Sub

    ''' <summary>
    ''' Works the same as procto_send_examdetails_fordeleting, with the same reply codes and the
    ''' same silent handling of exceptions. The difference is that it posts op=2 to
    ''' PaperExamScripts.php.
    ''' </summary>
    Private Sub procto_send_examdetails_fordeleting1(ByVal strexamname As String)
        Dim strrespmsg As String
        Dim strresponse As String
        Dim strop As String
        strop = "2" 'check op sent to server
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim siz As Integer
                Dim s As System.IO.Stream = Nothing
                Dim request As System.Net.HttpWebRequest
                Dim chunk As Byte()
                Dim reqStream As IO.Stream
                Dim posturi As Uri
                posturi = New Uri(gserverurl & "/PaperExamScripts.php") 'url to server
                request = System.Net.HttpWebRequest.Create(posturi)
                Dim pstrData As String = ""
                pstrData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strexamname)
                Dim pByte() As Byte = System.Text.Encoding.UTF8.GetBytes(pstrData)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                reqStream = request.GetRequestStream()
                reqStream.Write(pByte, 0, pByte.Length)
                reqStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse
                Dim rstream As IO.Stream = response.GetResponseStream
                Dim sr As New System.IO.StreamReader(rstream)
                Try
                    strrespmsg = sr.ReadToEnd
                Finally
                    sr.Close()
                    rstream.Close()
                    response.Close()
                End Try
                If strrespmsg = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "2" Then
                    MsgBox("Could not delete one of the tables", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "3" Then
                    MsgBox("Could not delete from Web Link", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    Exit Sub
                ElseIf strrespmsg = "4" Then
                    MsgBox("Exam deleted", MsgBoxStyle.Information, "Edit/Delete Exam - QB")
                    dgeditreuseract.Rows.Remove(dgeditreuseract.CurrentRow)
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
