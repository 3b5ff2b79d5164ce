Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Xml
Public Class frmeditdeletecandetails
    ''' <summary>
    ''' Holds one profile-picture value per grid row, indexed by row number. The Load handler sizes
    ''' it to a single empty slot, and each row added fills the last slot and then grows the array
    ''' by one, so after n rows the upper bound is n.
    ''' </summary>
    Dim strcandprofpicarr() As String
    ''' <summary>
    ''' Class and section read from the current XML node. They are overwritten for each candidate
    ''' and only used to build that row's Tag as "class#section".
    ''' </summary>
    Dim strclass As String
    Dim strsec As String
    ''' <summary>
    ''' Only a close started by the user (title-bar X or butclose) opens another form. Mode "1"
    ''' returns to frmaddexam, mode "2" returns to frmauthoraddeditques, and other close reasons or
    ''' modes just let the form close.
    ''' </summary>
    Private Sub frmeditdeletecandetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case e.CloseReason
            Case CloseReason.UserClosing
                'add exam 
                If (gstrmode = "1") Then
                    Dim OBJ As New frmaddexam
                    OBJ.Show()
                    ' Dispose runs after the next form is shown, so that form is already on screen
                    ' when this one is released.
                    Dispose()
                ElseIf (gstrmode = "2") Then
                    Dim OBJ As New frmauthoraddeditques
                    OBJ.Show()
                    Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shows which server is in use, resets the picture array and then loads the grid from the
    ''' server. The ReDim must come before populate_datagrid, because display_canddet_ongrid writes
    ''' into the array's last slot.
    ''' </summary>
    Private Sub frmeditdeletecandetails_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim strdispname As String

        strdispname = functo_display_domainname()
        ' The label is cleared and then immediately set to the prefix plus the name returned by
        ' functo_display_domainname.
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdispname

        'first declare the array to hold the prof pic
        ReDim strcandprofpicarr(0)
        populate_datagrid()
    End Sub

    ''' <summary>
    ''' Opens a Jet OLEDB connection to author_db.mdb in the imagefiles folder under App_path and
    ''' stores it in the shared con variable. If Open throws, the user sees "Connection failed" and
    ''' con keeps the new, unopened connection object.
    ''' </summary>
    Private Sub procto_accdatabase1()
        Try

            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles" & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")


            con.Open()

        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
    End Sub
    ''' <summary>
    ''' Kept as the single entry point for filling the grid; the actual work is done by
    ''' fetch_canddetails_from_server.
    ''' </summary>
    Private Sub populate_datagrid()
        'fetch the candidate details from the server and load them in the grid

        fetch_canddetails_from_server()
    End Sub

    ''' <summary>
    ''' Downloads Candidates.xml from the user's folder on the server into the application folder,
    ''' then rebuilds the grid from it. It runs only after fetch_canddetails_from_server got reply
    ''' "2". Nothing is shown if there is no network or the download fails.
    ''' </summary>
    Private Sub proctoread_canddetfrom_xmlfile()


        '1.first fetch one by one from xml file Candidates.xml, under foldername User candid/adminid, depending on client or author/admin
        Dim strcandserverpath As String
        Dim strcandclientpath As String
        Dim strcandname As String
        Dim strcandemailid As String
        Dim intcandid As Integer
        Dim k As Integer
        Dim strtmpfullserverpath As String
        Dim strpass As String
        Dim struserid As String
        Dim strtmpprofpic As String
        ' k is both the grid row index and the count of candidates loaded. It stays in step with
        ' the rows only because the grid is cleared before the first row is added.
        k = 0
        strtmpfullserverpath = ""
        strpass = ""
        struserid = ""
        strtmpprofpic = ""
        ' The server folder is "User" followed by the candidate id in mode "1" or the admin id in
        ' mode "2". For example, admin id 12 in mode "2" gives gserverurl/User12/Candidates.xml.
        ' In any other mode the folder part is empty.
        If (gstrmode = "1") Then
            strtmpfullserverpath = "User" & gstrcandid
        ElseIf (gstrmode = "2") Then
            strtmpfullserverpath = "User" & gstradminid
        End If
        strcandserverpath = gserverurl & "/" & strtmpfullserverpath & "/Candidates.xml"
        strcandclientpath = App_path() & "\Candidates.xml"
        'first delete the file "candidates.xml" in the machine if exists before downloading the file

        If (checkfor_fileexists(strcandclientpath)) Then
            procto_delete_file(strcandclientpath)
        End If

        If (NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
            If (GetFile(strcandserverpath, strcandclientpath)) Then

                'first clear all rows in datagridview before loading
                dgeditreuseract.Rows.Clear()

                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(strcandclientpath)

                ' Each CandDetails element under the Candidates root becomes one grid row. If
                ' there are no such elements the loop does nothing and the grid stays empty after
                ' the clear.
                Dim ListOfChildren As XmlNodeList = doc.SelectNodes("Candidates/CandDetails")

                For Each node As XmlNode In ListOfChildren


                    ' Fields are taken by child position, not by element name: 0 id, 1 name, 2
                    ' email, 3 password, 4 user id, 5 profile picture, 6 class, 7 section. The XML
                    ' must keep this order. Element 0 is converted implicitly to Integer, so
                    ' non-numeric text raises an exception, which the caller's Catch absorbs.
                    intcandid = node.ChildNodes.Item(0).InnerText
                    strcandname = node.ChildNodes.Item(1).InnerText
                    strcandemailid = node.ChildNodes.Item(2).InnerText
                    strpass = node.ChildNodes.Item(3).InnerText
                    struserid = node.ChildNodes.Item(4).InnerText

                    strtmpprofpic = node.ChildNodes.Item(5).InnerText
                    strclass = node.ChildNodes.Item(6).InnerText
                    strsec = node.ChildNodes.Item(7).InnerText

                    'display the details on dgeditreuseract

                    display_canddet_ongrid(k, strcandname, strcandemailid, intcandid, strpass, struserid, strtmpprofpic)
                    ' The class and section travel with the row in its Tag. butedit_Click appends
                    ' this Tag as the last part of the string it passes on.
                    dgeditreuseract.Rows(k).Tag = strclass & "#" & strsec
                    k = k + 1

                Next node
            End If


        End If

    End Sub
    ''' <summary>
    ''' Adds row i and spreads one candidate's data over values and tags. Cell 0 shows the 1-based
    ''' serial (row 0 shows 1) and tags the candidate id. Cell 1 shows the name and tags the user
    ''' id. Cell 2 shows the email and tags the password. Callers must pass i equal to the current
    ''' row count, since Rows.Add appends at the end.
    ''' </summary>
    Private Sub display_canddet_ongrid(ByVal i As Integer, ByVal strcandname As String, ByVal strcandemailid As String, ByVal intcandid As Integer, ByVal strpass As String, ByVal struserid As String, ByVal strtmpprofpic As String)

        dgeditreuseract.Rows.Add()
        dgeditreuseract.Rows(i).Cells(0).Value = i + 1
        dgeditreuseract.Rows(i).Cells(0).Tag = intcandid
        dgeditreuseract.Rows(i).Cells(1).Value = strcandname
        dgeditreuseract.Rows(i).Cells(2).Value = strcandemailid
        dgeditreuseract.Rows(i).Cells(2).Tag = strpass
        dgeditreuseract.Rows(i).Cells(1).Tag = struserid

        'store the value of strtmpprofpic in array
        strcandprofpicarr(UBound(strcandprofpicarr)) = strtmpprofpic
        'redim the array strcandprofpicarr to one more value in array
        ReDim Preserve strcandprofpicarr(UBound(strcandprofpicarr) + 1)
    End Sub


    ''' <summary>
    ''' ret starts as False by default, so the function returns True only when File.Exists finds the
    ''' file.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim ret As Boolean
        If File.Exists(strfname) Then
            ret = True
        End If
        Return (ret)
    End Function

    ''' <summary>
    ''' Deletes the file only if it is present, so calling it for a missing path is harmless.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)


        If File.Exists(strfname) Then

            File.Delete(strfname)
        End If


    End Sub

    ''' <summary>
    ''' Downloads the URL in filename over HTTP and writes the whole body to newFile. It returns
    ''' True on success and False on any exception. The file is written only after the complete body
    ''' has been read into memory.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(filename)

        Dim response As System.Net.HttpWebResponse = Nothing
        Dim fs As FileStream = Nothing
        Try
            'Get response from the server and save as file
            response = request.GetResponse
            Dim responseStream As System.IO.Stream = response.GetResponseStream()
            ' The buffer has 1000001 bytes (bounds 0 to 1000000). Reads keep filling it at offset
            ' iTotalBytesRead, and iBytesToRead tracks the free space left.
            Dim bytBuffer(1000000) As Byte
            Dim iBytesRead As Integer
            Dim iTotalBytesRead As Integer
            Dim iBytesToRead = bytBuffer.Length

            While iBytesToRead > 0
                iBytesRead = responseStream.Read(bytBuffer, iTotalBytesRead, iBytesToRead)
                If iBytesRead = 0 Then
                    Exit While
                End If

                iTotalBytesRead += iBytesRead
                iBytesToRead -= iBytesRead
                ' When the buffer is full it doubles. For example, 1000001 bytes read leaves 0
                ' free, the ReDim makes 2000002 elements, and iBytesToRead becomes 2000002 -
                ' 1000001 = 1000001. The loop ends when Read returns 0.
                If iBytesToRead = 0 Then
                    ReDim Preserve bytBuffer(bytBuffer.Length * 2 - 1)
                    iBytesToRead = bytBuffer.Length - iTotalBytesRead
                End If

            End While

            fs = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' Only the iTotalBytesRead bytes actually received are written, not the unused tail of
            ' the buffer.
            fs.Write(bytBuffer, 0, iTotalBytesRead)
            responseStream.Close()
            fs.Close()
            Return (True)
        Catch ex As Exception

            Return (False)
        Finally
            ' The Finally closes the file and response again on every path, so they are also
            ' released when an exception skips the closes in the Try.
            If fs IsNot Nothing Then fs.Close()
            If response IsNot Nothing Then response.Close()
        End Try

    End Function


    ''' <summary>
    ''' Posts op=6 to AuthorCandOperations.php to ask whether candidate details exist. On reply "2"
    ''' it goes on to proctoread_canddetfrom_xmlfile to download and display them. Reply "1" shows
    ''' "not found", any other reply shows nothing, and exceptions are silently ignored.
    ''' </summary>
    Private Sub fetch_canddetails_from_server()

        'first chk whether the device is connected to an active network connection
        Dim objbytestream As Stream = Nothing
        Dim strbyteparameter As String
        Dim totalbyte() As Byte
        Dim isopen As WebResponse
        Dim opstr As String
        Dim strresponse As StreamReader
        Dim myUri As Uri
        Dim myHttpWebRequest As HttpWebRequest

        'assign value 0 to gstradminid

        If (gstrmode = "1") Then
            gstradminid = "0"
        End If
        Dim stropstype = "6"
        Try
            'fetch the cand info from the server
            If (NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                myUri = New Uri(gserverurl & "/" & "AuthorCandOperations.php")
                myHttpWebRequest = HttpWebRequest.Create(myUri)
                strbyteparameter = ""
                'append the parameters to the byteparameter

                strbyteparameter = strbyteparameter & "&op=" & stropstype & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                totalbyte = System.Text.Encoding.UTF8.GetBytes(strbyteparameter)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                objbytestream = myHttpWebRequest.GetRequestStream
                objbytestream.Write(totalbyte, 0, totalbyte.Length)
                objbytestream.Close()
                isopen = myHttpWebRequest.GetResponse()
                objbytestream = isopen.GetResponseStream
                strresponse = New StreamReader(objbytestream)
                opstr = strresponse.ReadToEnd()
                If (opstr = "1") Then
                    MsgBox("Candidate details not found", MsgBoxStyle.Information, "Edit/delete candidate")
                    Return
                ElseIf (opstr = "2") Then
                    'proceed to read the list of candidates from the xml file

                    proctoread_canddetfrom_xmlfile()
                End If
                strresponse.Close()
                objbytestream.Close()
                isopen.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return
            End If
        Catch ex As Exception
        End Try
    End Sub
   
    ''' <summary>
    ''' Builds a "#"-separated record from the first selected row and opens frmcandidatedetails in
    ''' "e" mode with it, then disposes this form. An empty grid or no selected row shows a message
    ''' and stops.
    ''' </summary>
    Private Sub butedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedit.Click
        Dim ix As Integer
        Dim selrw As Integer

        Dim struname As String
        Dim strpass As String
        Dim intcandid As String
        Dim strcandinfo As String
        Dim struserid As String
        Dim strtmpemailid As String

        Dim struserprofpic As String

        'initialize variables
        strpass = ""
        strtmpemailid = ""
        selrw = -1
        struserprofpic = ""
        If (dgeditreuseract.Rows.Count = 0) Then
            MsgBox("Candidate Profiles are not found")
            Return
        End If
        'here chk whether a row is selected
        For ix = 0 To dgeditreuseract.Rows.Count - 1

            If (dgeditreuseract.Rows(ix).Selected) Then
                selrw = ix
                Exit For
            End If

        Next ix
        If (selrw = -1) Then
            MsgBox("Please select a row for edit a profile")
            Return
        End If
        'if row is selected,then retrieve the values and pass it to frmcandidatedetails
        intcandid = dgeditreuseract.Rows(ix).Cells(0).Tag

        struname = dgeditreuseract.Rows(ix).Cells(1).Value


        strpass = dgeditreuseract.Rows(ix).Cells(2).Value

        strtmpemailid = dgeditreuseract.Rows(ix).Cells(2).Tag
        struserid = dgeditreuseract.Rows(ix).Cells(1).Tag

        'get the value from strcandprofpicarr for this row

        If (UBound(strcandprofpicarr) > 0) Then
            struserprofpic = strcandprofpicarr(ix)
        End If
        ' The order is id#name#cell-2 value#cell-2 tag#user id#picture#class#section. Because the
        ' row Tag already holds "class#section", the string has eight "#"-separated parts.
        strcandinfo = intcandid & "#" & struname & "#" & strpass & "#" & strtmpemailid & "#" & struserid & "#" & struserprofpic & "#" & dgeditreuseract.Rows(ix).Tag
        Dim OBJ As New frmcandidatedetails("e", strcandinfo)
        OBJ.Show()
        Dispose()

    End Sub


    ''' <summary>
    ''' After a Yes/No confirmation, removes the first selected row from the grid and asks the
    ''' server to delete that candidate. Answering No returns without changes, and having no
    ''' selected row shows a prompt.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click

        'get the email id for the row selected
        Dim strdelemblid As String
        strdelemblid = ""
        Dim intcandid As Integer
        If (dgeditreuseract.Rows.Count > 0) Then
            Dim selrw As Integer
            selrw = -1
            If (dgeditreuseract.Rows.Count = 0) Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Edit/delete candidate")
                Return
            End If
            'here chk whether a row is selected
            If (MsgBox("Do you want to delete the Candidate?", MsgBoxStyle.YesNo, "delete candidate") = MsgBoxResult.Yes) Then
                Dim ix, curws As Integer
                For ix = 0 To dgeditreuseract.Rows.Count - 1
                    If (dgeditreuseract.Rows(ix).Selected) Then
                        curws = dgeditreuseract.CurrentRow.Index
                        selrw = ix
                        ' The email and candidate id are read before RemoveAt, since the row can
                        ' no longer be reached once it is removed.
                        strdelemblid = dgeditreuseract.Rows(ix).Cells(2).Value
                        intcandid = dgeditreuseract.Rows(ix).Cells(0).Tag
                        dgeditreuseract.Rows.RemoveAt(ix)
                       
                        delete_userprofile(strdelemblid, intcandid)

                        Exit For
                    End If
                Next ix
                If (selrw = -1) Then
                    MsgBox("Please select a row to delete", MsgBoxStyle.Information, "delete candidate")
                    Return
                End If

            Else
                Return
            End If

        Else
            MsgBox("Candidate Profile doesn't exitst", MsgBoxStyle.Information, "Edit/delete candidate")
        End If


    End Sub

    ''' <summary>
    ''' Posts op=7 with typeid "cg", the escaped email and the candidate id. Reply "1" reports
    ''' failure, "2" reports success, other replies show nothing, and exceptions are ignored.
    ''' </summary>
    Private Sub delete_userprofile(ByVal stremailid As String, ByVal intcandid As Integer)
        Dim objbytestream As Stream = Nothing
        Dim strbyteparameter As String
        Dim totalbyte() As Byte
        Dim isopen As WebResponse
        Dim opstr As String
        Dim strresponse As StreamReader
        Dim myUri As Uri
        Dim myHttpWebRequest As HttpWebRequest
        Dim strcandtypeid As String
        'assign value 0 to gstradminid

        If (gstrmode = "1") Then
            gstradminid = "0"
        End If
        Dim stropstype = "7"
        strcandtypeid = "cg"
        Try
            'delete the candidate details on the server
            If (NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                myUri = New Uri(gserverurl & "/" & "AuthorCandOperations.php")
                myHttpWebRequest = HttpWebRequest.Create(myUri)
                strbyteparameter = ""
                'append the parameters to the byteparameter

                strbyteparameter = strbyteparameter & "&op=" & stropstype & "&candidateid=" & gstrcandid & "&candemailid=" & Uri.EscapeDataString(If(stremailid, "")) & "&candid=" & intcandid & "&typeid=" & strcandtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid
                totalbyte = System.Text.Encoding.UTF8.GetBytes(strbyteparameter)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                objbytestream = myHttpWebRequest.GetRequestStream
                objbytestream.Write(totalbyte, 0, totalbyte.Length)
                objbytestream.Close()
                isopen = myHttpWebRequest.GetResponse()
                objbytestream = isopen.GetResponseStream
                strresponse = New StreamReader(objbytestream)
                opstr = strresponse.ReadToEnd()
                If (opstr = "1") Then
                    MsgBox("Could not delete the candidate details", MsgBoxStyle.Information, "Edit/delete candidate")
                ElseIf (opstr = "2") Then
                    MsgBox("Candidate profile deleted sucessfully", MsgBoxStyle.Information, "Edit/delete candidate")

                End If
                strresponse.Close()
                objbytestream.Close()
                isopen.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Posts op=8 with typeid "cg" and the candidate id to AuthorCandOperations.php. Each reply
    ''' code from "1" to "5" shows its own message. Codes "1", "3", "4" and "5" return before the
    ''' streams are closed.
    ''' </summary>
    Private Sub delete_candfrom_group(ByVal intcandid As Integer)
        Dim objbytestream As Stream = Nothing
        Dim strbyteparameter As String
        Dim totalbyte() As Byte
        Dim isopen As WebResponse
        Dim opstr As String
        Dim strresponse As StreamReader
        Dim myUri As Uri
        Dim myHttpWebRequest As HttpWebRequest
        Dim strcandtypeid As String
        'assign value 0 to gstradminid

        If (gstrmode = "1") Then
            gstradminid = "0"
        End If
        Dim stropstype = "8"
        strcandtypeid = "cg"
        Try
            'remove the candidate from the group on the server
            If (NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                myUri = New Uri(gserverurl & "/" & "AuthorCandOperations.php")
                myHttpWebRequest = HttpWebRequest.Create(myUri)
                strbyteparameter = ""
                'append the parameters to the byteparameter

                strbyteparameter = strbyteparameter & "&op=" & stropstype & "&candidateid=" & gstrcandid & "&candid=" & intcandid & "&typeid=" & strcandtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid
                totalbyte = System.Text.Encoding.UTF8.GetBytes(strbyteparameter)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                objbytestream = myHttpWebRequest.GetRequestStream
                objbytestream.Write(totalbyte, 0, totalbyte.Length)
                objbytestream.Close()
                isopen = myHttpWebRequest.GetResponse()
                objbytestream = isopen.GetResponseStream
                strresponse = New StreamReader(objbytestream)
                opstr = strresponse.ReadToEnd()
                If (opstr = "1") Then
                    MsgBox("Candidate with this name already exists,give different name", MsgBoxStyle.Information, "Edit/delete candidate")

                    Return


                ElseIf (opstr = "2") Then

                    MsgBox("Groupname added sucessfully", MsgBoxStyle.Information, "Edit/delete candidate")
                ElseIf (opstr = "3") Then
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "Edit/delete candidate")
                    Return
                ElseIf (opstr = "4") Then
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "Edit/delete candidate")

                    Return
                ElseIf (opstr = "5") Then
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "Edit/delete candidate")
                    Return
                End If
                strresponse.Close()
                objbytestream.Close()
                isopen.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closing through Close raises FormClosing with the UserClosing reason, so the mode-based
    ''' navigation back to the previous form runs.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the help page by starting xdg-open with its address.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        'browse the web document
        System.Diagnostics.Process.Start("xdg-open", "https://www.examhelp.example/BRAVAVIO/Help/author-edit-del-cand.html")
    End Sub
End Class
