Imports System.Net
Imports System.IO

Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    Private Sub save_groupdetails_toserver(ByVal strgrpname As String)
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpname = Trim(strgrpname)
        gstradminid = Trim(gstradminid)
        stropcode = "9"
        Try
            Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
            If networkuse = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                objportaluri = New Uri(gserverurl & "/AuthorCandOperations.php")
                objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                strserdata = ""
                strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname & "&as=" & gstrmode & "&adminid=" & gstradminid
                objencoding = System.Text.Encoding.UTF8
                bytedata = objencoding.GetBytes(strserdata)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                objreqstream = objhttprequest.GetRequestStream
                objreqstream.Write(bytedata, 0, bytedata.Length)
                objreqstream.Close()
                objresp = objhttprequest.GetResponse
                objreqstream = objresp.GetResponseStream
                objsr = New StreamReader(objreqstream)
                strresp = objsr.ReadToEnd
                If strresp = "1" Then 'inserted
                ElseIf strresp = "2" Then 'error
                ElseIf strresp = "3" Then
                End If
                objsr.Close()
                objreqstream.Close()
                objresp.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub save_sectiondetails_toserver(ByVal strsecname As String, ByVal strgrpname As String)
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpname = Trim(strgrpname)
        gstradminid = Trim(gstradminid)
        stropcode = "1"
        Try
            Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
            If networkuse = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                objportaluri = New Uri(gserverurl & "/AuthorOpScript.php")
                objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                strserdata = ""
                strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname & "&sectionname=" & strsecname & "&as=" & gstrmode & "&adminid=" & gstradminid
                objencoding = System.Text.Encoding.UTF8
                bytedata = objencoding.GetBytes(strserdata)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                objreqstream = objhttprequest.GetRequestStream
                objreqstream.Write(bytedata, 0, bytedata.Length)
                objreqstream.Close()
                objresp = objhttprequest.GetResponse
                objreqstream = objresp.GetResponseStream
                objsr = New StreamReader(objreqstream)
                strresp = objsr.ReadToEnd
                If strresp = "1" Then 'inserted
                    Exit Sub
                ElseIf strresp = "2" Then 'error
                    Exit Sub
                ElseIf strresp = "3" Then
                    Exit Sub
                End If
                objsr.Close()
                objreqstream.Close()
                objresp.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub save_subsectiondetails_toserver(ByVal strsubsec As String, ByVal strgrpname As String, ByVal strsecname As String)
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpname = Trim(strgrpname)
        gstradminid = Trim(gstradminid)
        stropcode = "2"
        Try
            Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
            If networkuse = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                objportaluri = New Uri(gserverurl & "/AuthorOpScript.php")
                objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                strserdata = ""
                strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname & "&sectionname=" & strsecname & "&as=" & gstrmode & "&adminid=" & gstradminid & "&subsectionname=" & strsubsec
                objencoding = System.Text.Encoding.UTF8
                bytedata = objencoding.GetBytes(strserdata)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                objreqstream = objhttprequest.GetRequestStream
                objreqstream.Write(bytedata, 0, bytedata.Length)
                objreqstream.Close()
                objresp = objhttprequest.GetResponse
                objreqstream = objresp.GetResponseStream
                objsr = New StreamReader(objreqstream)
                strresp = objsr.ReadToEnd
                If strresp = "1" Then 'inserted
                    Exit Sub
                ElseIf strresp = "2" Then 'error
                    Exit Sub
                ElseIf strresp = "3" Then
                    Exit Sub
                End If
                objsr.Close()
                objreqstream.Close()
                objresp.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub save_candidatedetailsto_server(ByVal strcandname As String, ByVal strcandemailid As String, ByVal strcandpasswd As String, ByVal strcanduserid As String, ByVal strcandprofpic As String)
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        Dim strusrid As String
        Dim strprofpic As String
        strusrid = strcanduserid
        strprofpic = strcandprofpic
        strexmessage = ""
        If strcandprofpic <> "NA" Then
            proctoupload_candprofpic(strprofpic)
        End If
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        stropcode = "1"
        If strexmessage = "" Then
            Try
                Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
                If networkuse = True Then
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                    objportaluri = New Uri(gserverurl & "/AuthorCandOperations.php")
                    objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                    strserdata = ""
                    strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&candname=" & strcandname & "&candemailid=" & strcandemailid & "&candpasswd=" & WebUtility.UrlEncode(base64Encode(strcandpasswd)) & "&as=" & gstrmode & "&adminid=" & gstradminid & "&userid=" & strusrid & "&candprofpic=" & strprofpic
                    objencoding = System.Text.Encoding.UTF8
                    bytedata = objencoding.GetBytes(strserdata)
                    objhttprequest.Method = "POST"
                    objhttprequest.ContentType = "application/x-www-form-urlencoded"
                    objreqstream = objhttprequest.GetRequestStream
                    objreqstream.Write(bytedata, 0, bytedata.Length)
                    objreqstream.Close()
                    objresp = objhttprequest.GetResponse
                    objreqstream = objresp.GetResponseStream
                    objsr = New StreamReader(objreqstream)
                    strresp = objsr.ReadToEnd
                    If strresp = "1" Then 'inserted
                    ElseIf strresp = "2" Then
                        'alreadyupdated
                    ElseIf strresp = "3" Then
                        'noinsertion
                    ElseIf strresp = "4" Then 'invalidfile
                    End If
                    objsr.Close()
                    objreqstream.Close()
                    objresp.Close()
                Else
                    MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Candidate Is Not added, check your ftp login credentials to upload picture", MsgBoxStyle.Information, "FTP login failure")
        End If
    End Sub

    Private Sub proctoupload_candprofpic(ByVal strprofpic As String)
        Dim ftppath As String
        Dim uploadfileName As String
        Dim strfilefullpath As String
        Dim request As FtpWebRequest
        Dim ftpfinpath As String
        Dim strpreserve As String
        ftpfinpath = functoretfinalftppath()
        uploadfileName = ""
        Dim cnt As Integer
        Dim blnrec As Boolean
        cnt = 0
        blnrec = False
        strexmessage = ""
        checkfor_ftploginfile()
        Do

            If blnrec = True Then
                Dim frmftp As New frmftplogin
                frmftp.ShowDialog()
                blnrec = False
                cnt = cnt + 1
            End If
            Me.Cursor = Cursors.WaitCursor
            If gstrmode = "1" Then
                uploadfileName = "User" & gstrcandid
            ElseIf gstrmode = "2" Then
                uploadfileName = "User" & gstradminid
            End If
            strfilefullpath = App_path() & "\import_candidates\" & strprofpic
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                request = WebRequest.Create((ftpfinpath & "/" + uploadfileName + "/" + strprofpic))
                request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                request.EnableSsl = True
                request.Method = WebRequestMethods.Ftp.UploadFile
                Dim filedata As Byte() = IO.File.ReadAllBytes(strfilefullpath)
                Dim requestStream As IO.Stream = request.GetRequestStream
                requestStream.Write(filedata, 0, filedata.Length)
                requestStream.Close()
                requestStream.Dispose()
                strexmessage = ""
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                strexmessage = ex.Message
                If strexmessage.Contains("(530)") Then
                    If cnt < 3 Then
                        blnrec = True
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "Login failure")
                        gblnftplogincancel = False
                        blnrec = False
                        Me.Cursor = Cursors.Default
                    End If
                End If
            End Try
        Loop While (blnrec = True)
    End Sub

    Private Function update_canddetails_toserver(ByVal strcandname As String, ByVal strcandemailid As String, ByVal strcandpasswd As String, ByVal strcanduserid As String, ByVal strcandprofpic As String) As Boolean
        Dim objhttprequest As HttpWebRequest

        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        Dim strusrid As String
        Dim strprofpic As String
        Me.Cursor = Cursors.WaitCursor
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strusrid = strcanduserid
        strprofpic = strcandprofpic
        strexmessage = ""
        If strprofpic <> "NA" Then
            proctoupload_candprofpic(strprofpic)
        End If
        stropcode = "15"
        If strexmessage = "" Then
            Try
                Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
                If networkuse = True Then
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                    objportaluri = New Uri(gserverurl & "/AuthorCandOperations.php")
                    objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                    strserdata = ""
                    strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&candname=" & strcandname & "&candemailid=" & strcandemailid & "&candpasswd=" & WebUtility.UrlEncode(base64Encode(strcandpasswd)) & "&as=" & gstrmode & "&adminid=" & gstradminid & "&userid=" & strusrid & "&candprofpic=" & strprofpic
                    objencoding = System.Text.Encoding.UTF8
                    bytedata = objencoding.GetBytes(strserdata)
                    objhttprequest.Method = "POST"
                    objhttprequest.ContentType = "application/x-www-form-urlencoded"
                    objreqstream = objhttprequest.GetRequestStream
                    objreqstream.Write(bytedata, 0, bytedata.Length)
                    objreqstream.Close()
                    objresp = objhttprequest.GetResponse
                    objreqstream = objresp.GetResponseStream
                    objsr = New StreamReader(objreqstream)
                    strresp = objsr.ReadToEnd
                    If strresp = "1" Then 'inserted
                        update_canddetails_toserver = False
                    ElseIf strresp = 2 Then 'already updated
                        update_canddetails_toserver = True
                        Me.Cursor = Cursors.Default
                    End If
                    objsr.Close()
                    objreqstream.Close()
                    objresp.Close()
                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Candidate is not updated,check your ftp login credentials to upload picture", MsgBoxStyle.Information, "Candidate update failure")
            update_canddetails_toserver = False
        End If
    End Function

    Private Function fetch_candidateid_fromserver(ByVal stremailid As String) As Integer
        Dim strcandid As Integer
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If


        stropcode = "3"
        Try
            Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
            If networkuse = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                objportaluri = New Uri(gserverurl & "/AuthorCandOperations.php")
                objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                strserdata = ""
                strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&candidatemailid=" & stremailid & "&as=" & gstrmode & "&adminid=" & gstradminid
                objencoding = System.Text.Encoding.UTF8
                bytedata = objencoding.GetBytes(strserdata)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                objreqstream = objhttprequest.GetRequestStream
                objreqstream.Write(bytedata, 0, bytedata.Length)
                objreqstream.Close()
                objresp = objhttprequest.GetResponse
                objreqstream = objresp.GetResponseStream
                objsr = New StreamReader(objreqstream)
                strresp = objsr.ReadToEnd
                strcandid = CInt(strresp)
                If strresp = "0" Then
                    'operation failed
                Else
                    fetch_candidateid_fromserver = strcandid
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub save_Tbl_Examgrouplink(ByVal strgrpname As String, ByVal stremailid As String, ByVal strsecname As String, ByVal strsubsec As String)
        Dim strcandid As Integer
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim stropcode As String
        strcandid = fetch_candidateid_fromserver(stremailid)
        stropcode = "2"
        Dim cgid As String
        cgid = "cg"
        Try
            Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
            If networkuse = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                objportaluri = New Uri(gserverurl & "/AuthorCandOperations.php")
                objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                strserdata = ""
                strserdata = "&op=" & stropcode & "&candidateid=" & gstrcandid & "&typeid=" & cgid & "&candid=" & strcandid & "&groupname=" & strgrpname & "&as=" & gstrmode & "&adminid=" & gstradminid & "&sectionname=" & strsecname & "&subsectionname=" & strsubsec
                objencoding = System.Text.Encoding.UTF8
                bytedata = objencoding.GetBytes(strserdata)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                objreqstream = objhttprequest.GetRequestStream
                objreqstream.Write(bytedata, 0, bytedata.Length)
                objreqstream.Close()
                objresp = objhttprequest.GetResponse
                objreqstream = objresp.GetResponseStream
                objsr = New StreamReader(objreqstream)
                strresp = objsr.ReadToEnd
                If strresp = "1" Then
                    'inserted
                    Exit Sub
                ElseIf strresp = "2" Then
                    MsgBox("Could not insert")
                ElseIf strresp = "3" Then
                    'already inserted
                End If
                objsr.Close()
                objreqstream.Close()
                objresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub butbackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butbackup.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        progcnt = 20
        prgbackup.Visible = True
        prgbackup.Value = progcnt
        If checkfor_exams() = False Then
            MsgBox("Unable to take backup , No exams associated with this account", MsgBoxStyle.Information, "Backup failure")
            prgbackup.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
        proctobackup_server_data()
    End Sub

    Private Sub proctobackup_server_data()
        Dim objhttprequest As HttpWebRequest
        Dim objportaluri As Uri
        Dim objhttpstream As System.IO.Stream = Nothing
        Dim strserdata As String
        Dim objencoding As System.Text.Encoding
        Dim bytedata As Byte()
        Dim objreqstream As System.IO.Stream
        Dim objresp As WebResponse
        Dim objsr As StreamReader
        Dim strresp As String
        Dim strmsg As String
        progcnt = progcnt + 20
        prgbackup.Value = progcnt
        strmsg = ""
        Try
            Dim networkuse As Boolean = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
            If networkuse = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                objportaluri = New Uri(gserverurl & "/AuthorExamBackup.php?aid=" & gstrcandid)
                objhttprequest = DirectCast(HttpWebRequest.Create(objportaluri), HttpWebRequest)
                strserdata = ""
                strserdata = "aid=" & gstrcandid
                objencoding = System.Text.Encoding.UTF8
                bytedata = objencoding.GetBytes(strserdata)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                objreqstream = objhttprequest.GetRequestStream
                objreqstream.Write(bytedata, 0, bytedata.Length)
                objreqstream.Close()
                objresp = objhttprequest.GetResponse
                objreqstream = objresp.GetResponseStream
                objsr = New StreamReader(objreqstream)
                strresp = objsr.ReadToEnd
                strmsg = strresp
                progcnt = progcnt + 20
                prgbackup.Value = progcnt
                proctodownload_userbackup(strmsg)
                objsr.Close()
                objreqstream.Close()
                objresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub proctodownload_userbackup(ByVal strtmpfilename As String)
        Dim strpathaddress, strfinpath As String
        Dim strlocaldestpath As String
        strpathaddress = functoretfinalftppath()
        progcnt = progcnt + 10
        prgbackup.Value = progcnt
        strfinpath = strpathaddress & "/" & strtmpfilename
        strlocaldestpath = ""
        progcnt = progcnt + 10
        prgbackup.Value = progcnt
        If strtmpfilename <> "" Then
            strlocaldestpath = App_path() & "\" & strtmpfilename
            If is_within_folder(App_path(), strlocaldestpath) = False Then
                MsgBox("Unable to take backup , invalid backup file name", MsgBoxStyle.Information, "Backup failure")
                prgbackup.Visible = False
                Exit Sub
            End If
            If checkfor_fileexists(strlocaldestpath) = True Then
                procto_delete_file(strlocaldestpath)
            End If
            DownloadFile(strfinpath, strlocaldestpath)
        End If
    End Sub

    Private Function is_within_folder(ByVal strbase As String, ByVal strpath As String) As Boolean
        Dim strfullbase As String = Path.GetFullPath(strbase & "\")
        Dim strfullpath As String = Path.GetFullPath(strpath)
        Return strfullpath.Length > strfullbase.Length AndAlso strfullpath.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim reqFTP As FtpWebRequest
        Dim Size As Integer
        Dim fs As FileStream
        Dim ioStream As Stream
        Dim bf As Byte()
        Dim cnt As Integer
        Dim blnrec As Boolean

        Size = 0
        ReDim bf(2047)
        cnt = 0
        blnrec = False
        checkfor_ftploginfile()
        Do

            If blnrec = True Then
                Dim frmftp As New frmftplogin()
                frmftp.ShowDialog()
                blnrec = False
                cnt = cnt + 1
            End If
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            progcnt = progcnt + 20
            prgbackup.Value = Math.Min(progcnt, prgbackup.Maximum)
            Try
                reqFTP = DirectCast(FtpWebRequest.Create(New Uri(ftpSourceFilePath)), FtpWebRequest)
                reqFTP.Proxy = Nothing
                reqFTP.UsePassive = True
                reqFTP.UseBinary = True
                reqFTP.KeepAlive = False
                reqFTP.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                reqFTP.EnableSsl = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile

                ioStream = reqFTP.GetResponse.GetResponseStream
                fs = New FileStream(localDestinationFilePath, System.IO.FileMode.Create)

                Do
                    Size = ioStream.Read(bf, 0, bf.Length)
                    If (Size = 0) Then
                        Exit Do
                    End If
                    fs.Write(bf, 0, Size)
                Loop
                fs.Close()
                prgbackup.Value = 100
                MsgBox("Backed up successfuly and backup file is stored in following path" & vbNewLine & localDestinationFilePath, MsgBoxStyle.Information, "Backup succes")
                prgbackup.Visible = False
            Catch ex As WebException
                Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                If response Is Nothing Then
                    MsgBox(ex.Message)
                    prgbackup.Visible = False
                    Exit Sub
                End If
                If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                ElseIf FtpStatusCode.NotLoggedIn = response.StatusCode Then
                    If cnt < 3 And gblnftplogincancel = False Then
                        blnrec = True
                    Else
                        MsgBox("Login failed or canceled")
                        blnrec = False
                        gblnftplogincancel = False
                    End If
                End If
            End Try
        Loop While (blnrec = True)
    End Sub

End Class
