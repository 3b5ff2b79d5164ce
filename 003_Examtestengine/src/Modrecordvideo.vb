Imports System.Net
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Security.Permissions
Imports System.Device.Location
Imports System.Device.Location.GeoCoordinateWatcher
Imports System.Drawing
Imports System.Drawing.Imaging
Module Modrecordvideo
    Public video As Bitmap
    Public FinalVideo As AForge.Video.DirectShow.VideoCaptureDevice = Nothing
    Public gintidcnt As Integer
    Dim strdomname As String = ""
    Private Watcher As GeoCoordinateWatcher
    Public gstrlat As String
    Public gstrlong As String
    Dim struserid, strgroupname, strsecname, strsubsectionname As String
    Public blndispftplogin As Boolean
    Public intnumoflogin As Integer
    Public gblnftplogincancel As Boolean
    Public gstrsrrecpath As String
    Public gstractiveexamid As String
    Public Sub close_video()
        If FinalVideo Is Nothing Then Exit Sub
        If Not FinalVideo Is Nothing Then
            If FinalVideo.IsRunning Then
                FinalVideo.Stop()
                If Not video Is Nothing Then
                    video.Dispose()
                End If
            End If
        End If
    End Sub

    Public Sub upload_uservideo_toserver(ByVal strfilename As String)
        Dim strftpmainurl As String, strftprootfname As String, strcheckftpfname As String
        strftpmainurl = functoretfinalftppath()
        strftprootfname = ""
        Dim strexamname, struserfolname, stradminid, strfpath, strlocfpath As String
        strexamname = functo_ret_examname()
        stradminid = functo_ret_adminid()

        strfpath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strfilename
        strlocfpath = strfpath
        struserfolname = "User" & stradminid & "_" & strexamname

        Dim fileToUpload As String = strlocfpath
        Dim locfilename As String = strfilename
        Dim FTPAddress As String = strftpmainurl & "/" & struserfolname & "/user_video/" & gstruservidfoldename & "/" & strfilename
        Try
            Dim blnftpcon As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If blnftpcon Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(FTPAddress), FtpWebRequest)
                request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                request.EnableSsl = True
                request.Method = WebRequestMethods.Ftp.UploadFile

                Dim fileContents As Byte() = IO.File.ReadAllBytes(fileToUpload)

                Dim requestStream As IO.Stream = request.GetRequestStream
                requestStream.Write(fileContents, 0, fileContents.Length)

                requestStream.Close()
                requestStream.Dispose()

            Else

                MsgBox("You need internet connection to upload user image", MsgBoxStyle.Information, "No internet connection")

                Exit Sub
            End If

        Catch ex2 As WebException
            Dim response As FtpWebResponse = ex2.Response
            If FtpStatusCode.NotLoggedIn = response.StatusCode Then
                If intnumoflogin < 5 And Not gblnftplogincancel Then
                    blndispftplogin = True
                Else
                    blndispftplogin = False
                    gblnftplogincancel = False
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End Try
    End Sub

    Public Sub upload_user_screenrecordtoserver(ByVal strfilename As String)
        Dim strftpmainurl As String, strftprootfname As String, strcheckftpfname As String
        strftpmainurl = functoretfinalftppath()
        strftprootfname = ""
        Dim strexamname, struserfolname, stradminid, strfpath, strlocfpath As String
        strexamname = functo_ret_examname()
        stradminid = functo_ret_adminid()

        strfpath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strfilename
        strlocfpath = strfpath
        struserfolname = "User" & stradminid & "_" & strexamname

        Dim fileToUpload As String = strlocfpath
        Dim locfilename As String = strfilename
        Dim FTPAddress As String = strftpmainurl & "/" & struserfolname & "/user_video/" & gstruservidfoldename & "/" & strfilename
        Try
            Dim blnftpcon As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If blnftpcon Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(FTPAddress), FtpWebRequest)
                request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                request.EnableSsl = True
                request.Method = WebRequestMethods.Ftp.UploadFile

                Dim fileContents As Byte() = IO.File.ReadAllBytes(fileToUpload)

                Dim requestStream As IO.Stream = request.GetRequestStream
                requestStream.Write(fileContents, 0, fileContents.Length)

                requestStream.Close()
                requestStream.Dispose()

            Else

                MsgBox("You need internet connection to upload user image", MsgBoxStyle.Information, "No internet connection")

                Exit Sub
            End If

        Catch ex2 As WebException
            Dim response As FtpWebResponse = ex2.Response
            If FtpStatusCode.NotLoggedIn = response.StatusCode Then
                If intnumoflogin < 5 And Not gblnftplogincancel Then
                    blndispftplogin = True
                Else
                    blndispftplogin = False
                    gblnftplogincancel = False
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End Try
    End Sub

    Private Function functo_ret_adminid() As String
        Dim strexamname As String = ""
        Dim cmdexam As New OleDb.OleDbCommand("Select * from Cand_Details where candemailid=?", con)
        cmdexam.Parameters.AddWithValue("@candemailid", If(gstrsuser, ""))
        Dim drdexam As OleDb.OleDbDataReader = cmdexam.ExecuteReader
        Dim stradminid As String
        stradminid = ""
        If drdexam.HasRows Then
            drdexam.Read()
            stradminid = drdexam.Item(4)
        End If
        drdexam.Close()
        Return stradminid
    End Function

    Private Function functo_ret_examname() As String
        Dim strexamname As String = ""
        Dim cmdexam As New OleDb.OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        Dim drdexam As OleDb.OleDbDataReader = cmdexam.ExecuteReader
        If drdexam.HasRows Then
            drdexam.Read()
            strexamname = drdexam.Item(0)

        End If
        drdexam.Close()
        Dim strstr As String()
        strstr = Split(strexamname, "#")
        If UBound(strstr) > 0 Then
            strexamname = strstr(0)
            Return strexamname
        End If
        Return strexamname
    End Function

    Public Function functoretfinalftppath() As String
        Return "ftp://ellerix.example/Laasdemo"
    End Function

    Private Function check_ipaddress_inurl() As Boolean
        Dim strtmpip, strlen, strurl As String
        strurl = gserverurl
        Dim inthoc As Integer
        strtmpip = ""
        If strurl.Contains("//") Then
            inthoc = InStr(strurl, "//")
            If inthoc > 0 Then
                strlen = Mid(strurl, inthoc + 2)
                inthoc = InStrRev(strlen, "/")
                If inthoc > 0 Then
                    strtmpip = Mid(strlen, 1, inthoc - 1)
                    inthoc = InStrRev(strtmpip, "/")
                    If inthoc > 0 Then
                        strtmpip = Mid(strtmpip, 1, inthoc - 1)
                    Else

                    End If
                Else
                    strtmpip = strlen
                End If
            End If
        Else
            Exit Function
        End If
        If CheckValidate(strtmpip) = False Then
            Return False
        End If
        Return True
    End Function

    Public Function CheckValidate(ByVal strFindin As String) As Boolean
        Dim blnvalid As Boolean
        Dim reIP As New Regex("^(([01]?\d\d?|2[0-4]\d|25[0-5])\.){3}([01]?\d\d?|25[0-5]|2[0-4]\d)$")
        CheckValidate = True
        If reIP.IsMatch(strFindin) Then
        Else
            CheckValidate = False
        End If
    End Function

    Private Function extract_ipaddress_fromurl() As String
        Dim strtmpip, strlen, strurl As String
        strurl = gserverurl
        Dim inthoc As Integer
        strtmpip = ""
        If strurl.Contains("//") Then
            inthoc = InStr(strurl, "//")
            If inthoc > 0 Then
                strlen = Mid(strurl, inthoc + 2)
                inthoc = InStrRev(strlen, "/")
                If inthoc > 0 Then
                    strtmpip = Mid(strlen, 1, inthoc - 1)
                    inthoc = InStrRev(strtmpip, "/")
                    If inthoc > 0 Then
                        strdomname = Mid(strtmpip, inthoc + 1)
                        strtmpip = Mid(strtmpip, 1, inthoc - 1)
                    Else
                        strdomname = ""
                    End If
                Else
                    strtmpip = strlen
                End If
            End If
        Else
            Exit Function
        End If
        Return strtmpip
    End Function

    Private Function ExtractDomainfromURL() As String
        Dim urlName As String = ""
        Dim strurl As String = gserverurl
        If strurl.Contains("//") Then
            Dim s As String = strurl

            Dim URLPathSplit As String() = s.Split(New Char() {"/"c})
            'index 2 is the hostnames (domain)

            Dim temp As String = URLPathSplit(2)
            Dim startPosition As Integer = temp.LastIndexOf("."c)
            Dim tlen As Integer = startPosition - 1
            For index As Integer = tlen To 0 Step -1
                If temp(index) = "." Then
                    urlName = temp.Substring(index + 1, temp.Count - (index + 1))
                    Exit For
                End If
            Next
        Else
            urlName = "Unable to extract Domain information."
        End If
        Return urlName
    End Function

    Private Function proctoextractfoldernamefromurl() As String
        Dim strurl As String = gserverurl
        Dim strdom As String = ""
        Dim strlen As String = ""
        Dim inthoc As Integer
        inthoc = InStrRev(strurl, "/")
        If inthoc > 0 Then
            strdom = Mid(strurl, inthoc + 1)
        Else
            strdom = ""
        End If
        Return strdom
    End Function

    Public Sub procto_getuserloc()
        ' Create the watcher.
        Watcher = New GeoCoordinateWatcher()

        ' Catch the StatusChanged event.
        AddHandler Watcher.StatusChanged, AddressOf Watcher_StatusChanged

        ' Start the watcher.
        Try
            Watcher.Permission.ToString()

            '  Start the watcher.
            Watcher.Start()

            If Watcher.Status = GeoPositionStatus.NoData Then

                If Not gstruservidfoldename = "" Then

                    save_candexamdetails_toserver()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Watcher_StatusChanged(ByVal sender As Object, ByVal e As GeoPositionStatusChangedEventArgs)

        Dim strlat As String = ""
        Dim strlong As String = ""
        Dim strstreet As String = ""

        Try
            If e.Status = GeoPositionStatus.Ready Then
                If Watcher.Position.Location.IsUnknown Then
                    strlat = ""
                    strlong = ""
                Else
                    strlat = Watcher.Position.Location.Latitude.ToString()
                    strlong = Watcher.Position.Location.Longitude.ToString()

                End If
            Else
                strlat = ""
                strlong = ""
            End If
            If Not strlat = "" And Not strlong = "" Then
                gstrlat = strlat
                gstrlong = strlong
                Watcher.Dispose()


                If Not gstruservidfoldename = "" Then

                    procto_upload_userloctoserver(strlat, strlong)
                    update_candexamdetails_toserver()

                End If
            Else

                If Not gstruservidfoldename = "" Then
                    save_candexamdetails_toserver()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub procto_upload_userloctoserver(strlat As String, strlong As String)
        Dim strtmpfilepath As String, strlocfname As String, strfinalfilepath As String
        Dim streditedexamname As String
        strlocfname = getuniquefilenamr()
        Dim strip As String
        strip = GetIPAddress()
        strlocfname = strlocfname & "_loc"
        strtmpfilepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strlocfname & ".txt"
        streditedexamname = strlocfname & ".txt"
        Dim writer As New StreamWriter(strtmpfilepath)
        writer.WriteLine("Lattitude: " & strlat)
        writer.WriteLine("Longitude: " & strlong)
        writer.WriteLine("IP Address: " & strip)
        writer.Close()
        upload_userloctoserver(strtmpfilepath, streditedexamname)
    End Sub
    Private Function getuniquefilenamr() As String
        Dim ret As String = gstremailid
        ret = Replace(ret, ".", "")
        ret = Replace(ret, "@", "")
        ret = Replace(ret, "-", "")
        Dim b As New Random
        Return ret

    End Function
    Private Sub upload_userloctoserver(ByVal strtmpfilepath As String, ByVal strlocfname As String)
        Dim strftpmainurl As String, strftprootfname As String, strcheckftpfname As String
        strftpmainurl = functoretfinalftppath()
        strftprootfname = ""
        Dim strexamname, struserfolname, stradminid, strfpath, strlocfpath As String
        strexamname = functo_ret_examname()
        stradminid = functo_ret_adminid()

        struserfolname = "User" & stradminid & "_" & strexamname

        Dim locfilename As String = strlocfname
        Dim fileToUpload As String = strtmpfilepath
        Dim FTPAddress As String = strftpmainurl & "/" & struserfolname & "/user_video/" & gstruservidfoldename & "/" & strlocfname
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(FTPAddress), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.EnableSsl = True
            request.Method = WebRequestMethods.Ftp.UploadFile

            Dim fileContents As Byte() = IO.File.ReadAllBytes(fileToUpload)

            Dim requestStream As IO.Stream = request.GetRequestStream
            requestStream.Write(fileContents, 0, fileContents.Length)

            requestStream.Close()
            requestStream.Dispose()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Public Sub procto_createxmlfile()
        Dim filename As String, strtmpfnameran As String, strtmpfilepath As String
        strtmpfnameran = getuniquefilenamr()
        strtmpfilepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strtmpfnameran & ".xml"
        If File.Exists(strtmpfilepath) Then
            File.Delete(strtmpfilepath)
        End If
        Dim writer As New StreamWriter(strtmpfilepath)
        writer.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & " standalone=" & Chr(34) & "yes" & Chr(34) & "?>")
        writer.WriteLine("<root>")
        writer.WriteLine("</root>")
        writer.Close()
    End Sub
    Public Function check_folderexists() As Boolean
        Dim blnret As Boolean = False
        Dim strftpmainurl As String, strftprootfname As String, strcheckftpfname As String
        strftpmainurl = functoretfinalftppath()

        Dim strexamname, struserfolname, stradminid As String
        strexamname = functo_ret_examname()
        stradminid = functo_ret_adminid()
        struserfolname = "User" & stradminid & "_" & strexamname
        Dim blndispftplogin As Boolean = False 'flag that states when ftp check folder window to be displayed
        Dim intnumoflogin As Integer = 0
        checkfor_ftploginfile()
        Do
            While (blndispftplogin)
                Dim strnewwin As New frmftplogin
                strnewwin.ShowDialog()
                blndispftplogin = False
                intnumoflogin = intnumoflogin + 1
            End While
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim request1 As FtpWebRequest = CType(WebRequest.Create(strftpmainurl & "/" & struserfolname & "/user_video/" & gstruservidfoldename & "/"), FtpWebRequest)
            request1.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request1.EnableSsl = True
            request1.Method = WebRequestMethods.Ftp.ListDirectory
            Try
                Using response As FtpWebResponse = CType(request1.GetResponse(), FtpWebResponse)
                    blnret = True
                End Using
            Catch ex As WebException
                Dim response As FtpWebResponse = ex.Response
                If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then

                    blnret = False
                ElseIf FtpStatusCode.NotLoggedIn = response.StatusCode Then

                    If intnumoflogin < 5 And Not gblnftplogincancel Then
                        MessageBox.Show("FTP login failed,please enter FTP login details")
                        blndispftplogin = True
                        Continue Do
                    Else
                        MsgBox("Login failed or cancelled")
                        blndispftplogin = False
                        gblnftplogincancel = False
                        blnret = False
                        Exit Do
                    End If
                End If
            End Try
            Exit Do
        Loop
        Return blnret
    End Function
    Public Sub procto_writetoxmlfile(strimguserimagefname As String, strtime As String)
        Dim strftpmainurl As String, strftprootfname As String, strcheckftpfname As String
        Dim stredittedimagefname As String
        strftpmainurl = functoretfinalftppath()
        strftprootfname = ""
        Dim strexamname, struserfolname, stradminid As String
        strexamname = functo_ret_examname()
        stradminid = functo_ret_adminid()
        struserfolname = "User" & stradminid & "_" & strexamname
        Dim strtmpfnameran As String
        strtmpfnameran = getuniquefilenamr()
        Dim strtmpfilepath As String
        strtmpfilepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strtmpfnameran & ".xml"


        Dim txtreader As String
        txtreader = ""
        txtreader = File.ReadAllText(strtmpfilepath)
        Dim strfinalimgaddress As String = gserverurl & "/" & struserfolname & "/user_video/" & gstruservidfoldename & "/" & strimguserimagefname
        txtreader = txtreader.Replace("</root>", "")
        txtreader = Trim(txtreader)
        txtreader = txtreader & Space(5) & "<galeria>" & vbCrLf & Space(10) & "<id>" & gintidcnt & "</id>" & vbCrLf & Space(10) & "<time>" & System.Security.SecurityElement.Escape(strtime) & "</time>" & vbCrLf & Space(10) & "<img>" & System.Security.SecurityElement.Escape(strfinalimgaddress) & "</img>" & vbCrLf & Space(5) & "</galeria>" & vbCrLf & "</root>"

        Dim fs As StreamWriter = New StreamWriter(strtmpfilepath, False)
        fs.Write(txtreader)
        fs.Close()
        strcheckftpfname = strtmpfnameran & ".xml"
        upload_userloctoserver(strtmpfilepath, strcheckftpfname)
    End Sub
    Private Function Trim_spaces(query As String) As String
        If Not query = "" Then
            Dim strstr As String() = Split(query, " ")
            Dim retstr As String = strstr(0)
            Dim intij As Integer
            For intij = 1 To UBound(strstr)
                If Not strstr(intij) = "" Then
                    retstr = retstr & " " & strstr(intij)

                End If
            Next
            Return retstr
        End If

    End Function
    Public Sub save_candexamdetails_toserver()
        Dim strvalexamtype, stradminid, strtimestarted, strdate, strduration, strfoldername, strurl, strGeoLocation, streditedstrurl As String
        strvalexamtype = functo_ret_examname()
        stradminid = functo_ret_adminid()
        strtimestarted = Date.Now.ToString("hh:mm:ss tt")
        strdate = Date.Now.ToString("yyyy/MM/dd")
        strduration = functoretexamduration()
        strurl = GetIPAddress()
        'fetch grouopname,section and subsection name
        fetch_candidandgroupname()
        If gstrlat = "" Then gstrlat = "NA"
        If gstrlong = "" Then gstrlong = "NA"
        If strurl = "" Then strurl = "NA"
        strGeoLocation = gstrlat & "," & gstrlong & "," & strurl
        Dim strresponse As String
        Dim stropid As String = "7"
        Try
            Dim blnftpcon As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If blnftpcon Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objRequest As HttpWebRequest
                Dim myurl As Uri
                Dim objStream As Stream = Nothing
                myurl = New Uri(gserverurl & "/desktop_login.php")
                'make web request to myURL
                objRequest = DirectCast(WebRequest.Create(myurl), HttpWebRequest)
                Dim stringtoPost As String = ""
                stringtoPost = "&op=" & stropid & "&adminid=" & stradminid & "&StudentID=" & struserid & "&GrouName=" & strgroupname & "&ExamName=" & strvalexamtype & "&GeoLocation=" & strGeoLocation & "&TimeStarted=" & strtimestarted & "&Date=" & strdate & "&Duration=" & strduration & "&FolderName=" & gstruservidfoldename & "&sectionname=" & strsecname & "&subsectionname=" & strsubsectionname
                ' Create a byte array of the data we want to send
                Dim byteData As Byte() = UTF8Encoding.UTF8.GetBytes(stringtoPost)
                objRequest.Method = "POST"
                objRequest.ContentType = "application/x-www-form-urlencoded"

                Dim sstream As Stream = objRequest.GetRequestStream()
                ' Write the data to the request stream.
                sstream.Write(byteData, 0, byteData.Length)
                'close stream
                sstream.Close()
                Dim objresponse= objRequest.GetResponse()
                objStream = objresponse.GetResponseStream()
                Dim objReader As New StreamReader(objStream)
                ' Response fron web server is read here
                Dim sLine As String = objReader.ReadToEnd()
                If sLine = "3" Then
                    ' patch to handle locenter id not being assigned
                    Exit Sub
                End If
                If sLine = "0" Then
                    'patch to handle adminid not being passed
                    Exit Sub
                End If
                strresponse = sLine
                procto_extract_activeid(strresponse)
                objReader.Close()
                objStream.Close()
                objresponse.Close()

            Else
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Function functoretexamduration() As String
        Dim inthrs, intmin As Int16
        inthrs = gintExamTime \ 60
        intmin = gintExamTime Mod 60
        Return inthrs & "." & intmin
    End Function
    Private Sub fetch_candidandgroupname()
        Dim strtestname As String = ""
        'fetch candidateid
        Dim intcandid As Integer
        Dim cmdvalidateuser As OleDb.OleDbCommand
        Dim drdvalidateuser As OleDb.OleDbDataReader
        Dim strgrpname, strsectionname As String
        strgrpname = ""
        Dim strstudenexam As String
        strstudenexam = functoret_mainorsubtest()
        cmdvalidateuser = New OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmdvalidateuser.Parameters.AddWithValue("@candemailid", If(gstremailid, ""))
        drdvalidateuser = cmdvalidateuser.ExecuteReader()
        If drdvalidateuser.HasRows Then
            drdvalidateuser.Read()

            intcandid = drdvalidateuser.Item("candid")
            struserid = drdvalidateuser.Item("user_id")
        End If
        drdvalidateuser.Close()

        cmdvalidateuser = New OleDb.OleDbCommand("select * from Tbl_Examgrouplink where candid=" & intcandid & " and typeid='cg'", con)
        drdvalidateuser = cmdvalidateuser.ExecuteReader()
        If drdvalidateuser.HasRows Then
            drdvalidateuser.Read()
            strgroupname = drdvalidateuser.Item("groupname")
            strsecname = drdvalidateuser.Item("sectionname")
            strsubsectionname = drdvalidateuser.Item("subsectionname")

        End If
        drdvalidateuser.Close()
    End Sub
    Private Function functoret_mainorsubtest() As String
        Dim strexamname As String = ""
        Dim cmdexam As New OleDb.OleDbCommand("select ExamName from AdminConfig", con)
        Dim drdexam As OleDb.OleDbDataReader = cmdexam.ExecuteReader
        If drdexam.HasRows Then
            drdexam.Read()
            strexamname = drdexam.Item(0)

        End If
        drdexam.Close()
        Dim strstr As String()
        strstr = Split(strexamname, "#")
        If UBound(strstr) > 0 Then
            Return "st"
        End If
        Return "mt"
    End Function
    Private Sub proctodelete_studentrecord_fromserver()
        Dim struserid, strduration, strfoldername, stradminid As String
        Dim stredittedimagefname, strurl, strGeoLocation, streditedstrurl As String
        Dim strtimestarted, strdate As String
        struserid = functoret_studid()
        stradminid = functo_ret_adminid()
        Dim stropid As String = "8"
        Try
            Dim blnftpcon As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If blnftpcon Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objRequest As HttpWebRequest
                Dim myurl As Uri
                Dim objStream As Stream = Nothing
                myurl = New Uri(gserverurl & "/desktop_login.php")
                'make web request to myURL
                objRequest = DirectCast(WebRequest.Create(myurl), HttpWebRequest)
                Dim stringtoPost As String = ""
                stringtoPost = "&op=" & stropid & "&adminid=" & stradminid & "&StudentID=" & struserid
                ' Create a byte array of the data we want to send
                Dim byteData As Byte() = UTF8Encoding.UTF8.GetBytes(stringtoPost)
                objRequest.Method = "POST"
                objRequest.ContentType = "application/x-www-form-urlencoded"
                Dim sstream As Stream = objRequest.GetRequestStream()
                ' Write the data to the request stream.
                sstream.Write(byteData, 0, byteData.Length)
                'close stream
                sstream.Close()
                Dim objresponse As WebResponse = objRequest.GetResponse()
                objStream = objresponse.GetResponseStream()
                Dim objReader As New StreamReader(objStream)
                ' Response fron web server is read here
                Dim sLine As String = objReader.ReadToEnd()
                If sLine = "0" Then

                ElseIf sLine = "1" Then

                End If
                objReader.Close()
                objStream.Close()
                objresponse.Close()

            Else
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Function functoret_studid() As String
        Dim strstudid As String = ""
        Dim strexamname As String = ""
        Dim cmdexam As New OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmdexam.Parameters.AddWithValue("@candemailid", If(gstremailid, ""))
        Dim drdexam As OleDb.OleDbDataReader = cmdexam.ExecuteReader
        If drdexam.HasRows Then
            drdexam.Read()
            strstudid = drdexam.Item("user_id")
        End If
        drdexam.Close()
        Return strstudid
    End Function
    Private Sub update_candexamdetails_toserver()
        Dim strvalexamtype, stradminid, strtimestarted, strdate, strduration, strfoldername, strurl, strGeoLocation, streditedstrurl As String
        strvalexamtype = functo_ret_examname()
        stradminid = functo_ret_adminid()
        strtimestarted = Date.Now.ToString("hh:mm:ss tt")
        strdate = Date.Now.ToString("yyyy/MM/dd")
        strduration = functoretexamduration()
        strurl = GetIPAddress()
        'fetch grouopname,section and subsection name
        fetch_candidandgroupname()
        If gstrlat = "" Then gstrlat = "NA"
        If gstrlong = "" Then gstrlong = "NA"
        If strurl = "" Then strurl = "NA"
        strGeoLocation = gstrlat & "," & gstrlong & "," & strurl
        Dim stropid As String = "10"
        Try
            Dim blnftpcon As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If blnftpcon Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objRequest As HttpWebRequest
                Dim myurl As Uri
                Dim objStream As Stream = Nothing
                myurl = New Uri(gserverurl & "/desktop_login.php")
                'make web request to myURL
                objRequest = DirectCast(WebRequest.Create(myurl), HttpWebRequest)
                Dim stringtoPost As String = ""
                stringtoPost = "&op=" & stropid & "&adminid=" & stradminid & "&StudentID=" & struserid & "&GrouName=" & strgroupname & "&ExamName=" & strvalexamtype & "&GeoLocation=" & strGeoLocation & "&TimeStarted=" & strtimestarted & "&Date=" & strdate & "&Duration=" & strduration & "&FolderName=" & gstruservidfoldename & "&sectionname=" & strsecname & "&subsectionname=" & strsubsectionname
                ' Create a byte array of the data we want to send
                Dim byteData As Byte() = UTF8Encoding.UTF8.GetBytes(stringtoPost)
                objRequest.Method = "POST"
                objRequest.ContentType = "application/x-www-form-urlencoded"

                Dim sstream As Stream = objRequest.GetRequestStream()
                ' Write the data to the request stream.
                sstream.Write(byteData, 0, byteData.Length)
                'close stream
                sstream.Close()
                Dim objresponse As WebResponse = objRequest.GetResponse()
                objStream = objresponse.GetResponseStream()
                Dim objReader As New StreamReader(objStream)
                ' Response fron web server is read here
                Dim sLine As String = objReader.ReadToEnd()
                If sLine = "3" Then

                    Exit Sub
                End If
                If sLine = "0" Then

                    Exit Sub
                End If

            Else
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Public Function GetIPAddress() As String
        Dim sIPAddress As String = String.Empty

        Dim ipHostEntry As System.Net.IPHostEntry = Nothing
        Dim hostName As String = Nothing

        hostName = System.Environment.MachineName

        ipHostEntry = System.Net.Dns.GetHostEntry(hostName)
        Dim ipAddress As System.Net.IPAddress
        For Each ipAddress In ipHostEntry.AddressList
            If (ipAddress.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork) Then
                sIPAddress = Convert.ToString(ipAddress)
            End If
        Next ipAddress

        Return sIPAddress
    End Function

    Public Sub checkfor_ftploginfile()
        'this procedure retrieves the username and password for connecting to ftpserver
        Dim strretstr, strlogfname As String
        Dim arrloginfo() As String
        ReDim arrloginfo(0)
        strlogfname = "ftplogindemo.enc"
        strretstr = ""
        Dim strftploginfilepath As String
        strftploginfilepath = App_path() & "\" & strlogfname
        If File.Exists(strftploginfilepath) Then
            Dim fs As FileStream = New FileStream(strftploginfilepath, FileMode.Open, FileAccess.Read)

            Dim sr As StreamReader = New StreamReader(fs)
            Do While sr.Peek() <> -1
                strretstr = sr.ReadLine()
                strretstr = Trim(strretstr)
                strretstr = base64Decode(strretstr)
                arrloginfo(UBound(arrloginfo)) = strretstr
                ReDim Preserve arrloginfo(UBound(arrloginfo) + 1)
            Loop
            sr.Close()
            If UBound(arrloginfo) > 0 Then
                gstrserusername = arrloginfo(0)
                gstrserpasswd = arrloginfo(1)
            End If
        End If

    End Sub
    Public Function base64Encode(ByVal sData As String) As String
        Try
            ' Convert to other encoding (Base 64)
            Dim encData_byte((sData.Length - 1)) As Byte
            encData_byte = System.Text.Encoding.UTF8.GetBytes(sData)
            Return Convert.ToBase64String(encData_byte)
        Catch ex As Exception
            Throw New Exception("Error is base64Encode" & ex.Message)
        End Try
    End Function
    Public Function base64Decode(ByVal sData As String) As String
        ' Decode a string from base64
        ' Note: returns a string! (i.e. for images a System.Convert.FromBase64String is still necessary after decoding)
        Dim encoder As New System.Text.UTF8Encoding()
        Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder()
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        Dim charCount As Integer = utf8Decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
        Dim decoded_char((charCount - 1)) As Char
        utf8Decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
        Dim result As New [String](decoded_char)
        Return result
    End Function

    Public Sub CompressImage(SoucePath As String, DestPath As String, quality As Integer)
        Dim strfname As String = Path.GetFileName(SoucePath)
        DestPath = DestPath & "\" & strfname
        Using bmp As New Bitmap(SoucePath)
            Dim jpgEncoder As ImageCodecInfo = GetEncoder(ImageFormat.Jpeg)
            Dim encoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
            Dim myEncoderParameters As New EncoderParameters(1)
            Dim myEncoderParameter As New EncoderParameter(encoder, quality)
            myEncoderParameters.Param(0) = myEncoderParameter
            bmp.Save(IO.Path.GetFullPath(DestPath), jpgEncoder, myEncoderParameters)
        End Using
    End Sub
    Private Function GetEncoder(format As ImageFormat) As ImageCodecInfo
        For Each codec As ImageCodecInfo In ImageCodecInfo.GetImageDecoders()
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next
        Return Nothing
    End Function
    Private Sub procto_extract_activeid(strexamid As String)

        Dim strretstr() As String
        strretstr = Split(strexamid, "#")
        If UBound(strretstr) > 0 Then
            gstractiveexamid = strretstr(1)

        End If
    End Sub

End Module
