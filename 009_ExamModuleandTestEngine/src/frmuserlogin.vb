Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports dllconvertdb


''' <summary>
''' Signs an admin or author in to the exam server and then opens the main window that matches the
''' chosen role. On load, the server address is taken from config.inc or from the default, and every
''' later request builds its URL from gserverurl, so that step must run first. The combo box sets
''' strmode ("1" admin, "2" author), which picks the login op code, the remember-password file and
''' the window that opens after a "1" reply from desktop_login.php. Remember-password pairs a
''' per-user flag on the server with a base64 file for each mode under the program-data user folder.
''' Other routines register a license holder from actinfo.txt, and move an author to the admin's new
''' server by exporting and downloading a backup over FTP, rewriting config.inc, and re-adding
''' authors read from an XML file.
''' </summary>
Public Class frmuserlogin
    ''' <summary>
    ''' Email used by the registration and lookup requests. fetch_filecontent fills it from the
    ''' first line of actinfo.txt, and functoret_admindet_forauthor overwrites it with the email
    ''' text box, so its value depends on which of these ran last. check_rememberpassword declares a
    ''' local of the same name and leaves this field untouched.
    ''' </summary>
    Dim strtxtemailid As String
    Dim strtxtpasswd As String
    ''' <summary>
    ''' Third line of actinfo.txt, sent as the orderid field by procto_insert_record.
    ''' functo_fetchpasswd declares its own local of the same name, so that function never changes
    ''' this field.
    ''' </summary>
    Dim strorderid As String
    ''' <summary>
    ''' Login role: "1" for Admin, "2" for Author, and "3" for Candidate, which only the
    ''' forgot-password link sets. The empty default means no role has been chosen yet, and
    ''' txtemailid_LostFocus checks for exactly that.
    ''' </summary>
    Dim strmode As String = ""
    ''' <summary>
    ''' Second line of actinfo.txt, sent as the name field in the registration requests.
    ''' </summary>
    Dim strtxtusername As String
    ''' <summary>
    ''' Cleared at the start of check_authorandadminon_sameconfig and set to True when adding an
    ''' author gets reply "2" or "3", meaning the author exists but still needs activation.
    ''' </summary>
    Dim blncheckauthor As Boolean
    ''' <summary>
    ''' Prepares the form: clears the shared server globals, picks the banner, and shows which
    ''' server is in use. The server must be resolved before functo_display_domainname runs so that
    ''' the label reflects the address actually chosen.
    ''' </summary>
    Private Sub frmuserlogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gserverurl = ""
        gblnftplogincancel = False
        lblmsg.Visible = False
        ' The Tag holds this exact backslash path as a state marker. picshowpass_MouseDown and
        ' MouseUp compare the Tag against strings built the same way, so changing the format here
        ' breaks the show/hide toggle.
        picshowpass.Tag = App_path() & "\img_hidepass.jpg"
        ' config.inc (written by the server configuration) wins over the default server.
        proctoset_server()
        procto_addlogo()
        Dim strdomainname As String = ""
        ' Runs after proctoset_server so that the name shown comes from the final gserverurl,
        ' whether it was read from config or set to the default.
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
    End Sub

    ''' <summary>
    ''' Loads the license holder's email, name and order id from actinfo.txt in the common
    ''' application data folder. If the file is missing, GetEmailFile is called and the existence
    ''' check is repeated once. If the file is still absent, the three fields keep their previous
    ''' values.
    ''' </summary>
    Private Sub proctoreadfrom_file()
        Dim strfname As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise\user\actinfo.txt"
        If System.IO.File.Exists(strfname) Then
            fetch_filecontent(strfname)
        Else
            GetEmailFile()
            If System.IO.File.Exists(strfname) Then
                fetch_filecontent(strfname)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the file line by line into a growing array, then copies the first three lines into the
    ''' email, name and order fields used by the registration requests.
    ''' </summary>
    Private Sub fetch_filecontent(ByVal strfilepath As String)
        '******This method is used to read email id from actinfo.txt file created while creating candidate******
        Dim s As FileStream = New FileStream(strfilepath, FileMode.Open, FileAccess.Read)
        Dim sr As StreamReader = New StreamReader(s)
        Dim strstreamline As String
        Dim strarrfilecontent(0) As String
        ' Peek returns -1 at end of stream, so the loop stops after the last line, including a
        ' last line that has no newline.
        While sr.Peek <> -1
            strstreamline = sr.ReadLine
            strstreamline = Trim(strstreamline)
            ' Each trimmed line goes into the current last slot, and the array then grows by one,
            ' so an empty slot is always left at the end. For example, a three-line file ends with
            ' four slots and a UBound of 3.
            strarrfilecontent(UBound(strarrfilecontent)) = strstreamline
            ReDim Preserve strarrfilecontent(UBound(strarrfilecontent) + 1)
        End While
        sr.Close()
        ' Because of that trailing empty slot, UBound equals the number of lines read, so this
        ' test means the file had at least one line.
        If UBound(strarrfilecontent) > 0 Then
            strtxtemailid = strarrfilecontent(0)
            strtxtusername = strarrfilecontent(1)
            strorderid = strarrfilecontent(2) 'this will be a blank value as the feature of login is already given on the server
        End If
    End Sub

    ''' <summary>
    ''' Asks the current server, with op 1, whether a login already exists for the license email.
    ''' Reply "0" starts procto_insert_record, which creates one. Reply "1" needs no action here.
    ''' strtxtemailid and strtxtusername must already be loaded from actinfo.txt, because they are
    ''' sent as they stand.
    ''' </summary>
    Private Sub proctocheck_emailid_present()
        '******This method is used to check whether the email-id from which license is activated 
        'has already got userid and passwd for the login and if yes then the details will get emailed
        'to the user******
        Dim intindex As String = "1"
        Try
            ' GetIsNetworkAvailable only reports whether some network interface is up. It does not
            ' show that the server can be reached, so request failures still end up in the Catch.
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' SecurityProtocol is a process-wide ServicePointManager setting, so this line
                ' affects every later HTTP and FTP request in the application, not only this one.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/desktop_login_standard.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&uemail=" + strtxtemailid + "&name=" + strtxtusername
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                ' The form-encoded body must be written and its stream closed before GetResponse,
                ' because the request is only sent in full once the body stream is closed.
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                ' The same variable is reused to hold the response stream, so the Close calls
                ' below act on the response stream, not the request stream.
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                ' The server answers with a bare status digit, so the whole body is compared as a
                ' string. Any reply other than "0" or "1" falls through silently.
                If responseread = "0" Then
                    'check whether the email id present in this installation server has been used for any of other servers
                    'and if it has already been used for other server than pass the password from that other onto the
                    'current server
                    'technique -  
                    'a) get email id
                    'b) check whether this id is present in demo server and account is activate
                    'c) if yes pass the password for this id
                    'd) else dont pass any password
                    'call proedure to insert record
                    procto_insert_record()
                ElseIf responseread = "1" Then
                End If
                ' These Close calls run only when the code reaches the end of the If. An exception
                ' jumps straight to the Catch, which only shows the message.
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure in the request, including an unreachable server, is shown to the user
            ' and not rethrown.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Registers the license holder on the current server with op 2. It first chooses a password:
    ''' the one already held by the demo server if the email is found there, and otherwise a fresh
    ''' random one. Then it fetches the product type and posts email, password, server link, type
    ''' "full", product type, name and order id.
    ''' </summary>
    Private Sub procto_insert_record()
        '*** here check only once if email-id registered before in demo server and if yes
        'then get its password and give it to the user just entered his record in registration table
        ' so that he does not need to chnge his password again and again every time he buys new version
        Dim intindex As String = "2"
        ' Both demo-server calls use strtxtemailid and strtxtusername, so the actinfo values must
        ' be loaded before this runs.
        If check_emailid_existsindemoserver() Then
            strtxtpasswd = functo_fetchpasswd()
            ' functo_fetchpasswd returns Nothing on a network failure or exception, and Nothing
            ' compares equal to "" in Visual Basic. So this fallback also gives a random password
            ' when the demo lookup fails.
            If strtxtpasswd = "" Then
                strtxtpasswd = random_password()
            End If
        Else
            strtxtpasswd = random_password()
        End If

        Dim strtype As String = "full"
        ' Made before the network check below, so the type lookup is attempted even when that
        ' check later fails. A failed lookup leaves strproducttype as Nothing, which concatenates
        ' as an empty ptype value.
        Dim strproducttype As String = functoret_type()
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/desktop_login_standard.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                ' The request body starts with "&", which gives an empty first pair ahead of op.
                ' The same leading "&" appears in every form post in this class.
                strpostdata = "&op=" + intindex + "&uemail=" + strtxtemailid + "&pwd=" + strtxtpasswd + "&dlink=" + gserverurl + "&type=" + strtype + "&ptype=" + strproducttype + "&name=" + strtxtusername + "&orderid=" + strorderid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                ' Replies "0", "2" and "3" return with no message. Only "1" tells the user that
                ' login details were emailed. For all four of these replies, the method returns
                ' before the Close calls below.
                If responseread = "0" Then
                    Exit Sub
                ElseIf responseread = "1" Then
                    MsgBox("Your Login details are sent to your registered email-id", MsgBoxStyle.Information, "Insert record")
                    Exit Sub
                ElseIf responseread = "2" Then
                    Exit Sub
                ElseIf responseread = "3" Then
                    Exit Sub
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Asks a fixed external registration service for the product type that belongs to
    ''' strtxtemailid. The raw reply is returned unless it is "0". On a "0" reply, with no network,
    ''' or on any exception, nothing is assigned, so the function returns Nothing. Errors are
    ''' swallowed without any message.
    ''' </summary>
    Private Function functoret_type() As String
        Dim intindex As String = "6"
        Dim strreturn As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                ' Unlike most requests in this class, this one does not use gserverurl, so it goes
                ' to the same host whichever server is configured.
                Dim mainurl As New Uri("https://www.regservice.example/authorcheckversion.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&email=" + strtxtemailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                ' "0" means no type was found. Leaving the return value unassigned gives Nothing
                ' to procto_insert_record.
                If responseread = "0" Then
                Else
                    functoret_type = responseread
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' OK button: turns the combo text into strmode and runs the login. The same mapping also
    ''' happens in cbologin_SelectedIndexChanged, so strmode is normally already set when this runs.
    ''' A combo text other than Admin or Author, such as Candidate, leaves strmode at whatever value
    ''' it had before.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        '******This will allow login to the user if he is havig valid userid and password*****
        If cbologin.Text <> "" And cbologin.Text <> "[SELECT]" Then
            If cbologin.Text = "Admin" Then
                strmode = "1"
            ElseIf cbologin.Text = "Author" Then
                strmode = "2"
            End If
            ' On success, checkusernameandpassword has already opened the next window and disposed
            ' this form, so nothing else happens here in either case.
            If checkusernameandpassword() = False Then
                Exit Sub
            End If
        Else
            MsgBox("Please select the mode of login from dropdown", MsgBoxStyle.Information, "Select mode")
            cbologin.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Picks the server for this session. A config.inc that yields an address wins. Otherwise
    ''' procto_setdefaultserver supplies one, and gblndefserv records whether the default was used.
    ''' The globals are cleared first so that a value left over from an earlier read cannot survive.
    ''' </summary>
    Private Sub proctoset_server()
        gserverurl = ""
        gblnftplogincancel = False
        gblndefserv = False
        ' check_configfileexists returns True whenever the file exists, even if it has fewer than
        ' five lines. In that case gserverurl stays empty, and the inner test below still falls
        ' back to the default.
        If check_configfileexists() = True Then
            gblndefserv = False
            If gserverurl <> "" Then
                'TO AVOID OVERWRITING OF GSERVERURL check for this
            Else
                procto_setdefaultserver()
            End If
        Else
            gblndefserv = True
            procto_setdefaultserver()
        End If
    End Sub

    ''' <summary>
    ''' Checks the email and password fields, then posts them to desktop_login.php. The op code
    ''' depends on the role: admin mode "1" sends op "2", and author mode "2" sends op "4" with
    ''' type=auth. Reply "1" opens the next window. The function returns False only for a blank or
    ''' invalid email, a blank password, or reply "0". No network, reply "2", any other reply, or an
    ''' exception all leave the initial True in place. Every exit path restores the default cursor.
    ''' </summary>
    Private Function checkusernameandpassword() As Boolean
        'Select the operation for first output description
        Me.Cursor = Cursors.WaitCursor
        Dim strmode1 As String = ""
        Dim strclass As String = "auth"
        If strmode = "1" Then
            strmode1 = "2"
        ElseIf strmode = "2" Then
            strmode1 = "4"
        End If
        Dim strest_day As String = ""
        Dim strexpiry As String = ""
        Dim strfin_subs As String = ""
        Dim strfin_type As String = ""
        checkusernameandpassword = True
        '********This method is used to login to the server******
        Dim strtxtemail As String = txtemailid.Text
        strtxtemail = strtxtemail.Trim
        Dim strtxtpasswd As String = txtpassword.Text
        strtxtpasswd = strtxtpasswd.Trim
        ' Trimming strmode in place changes the field itself, so later uses such as
        ' proctocall_authorexe see the trimmed value.
        strmode = strmode.Trim
        If txtemailid.Text = "" Then
            MsgBox("Please enter the Email-id", MsgBoxStyle.Information, "Email-id cannot be blank")
            txtemailid.Focus()
            checkusernameandpassword = False
            Me.Cursor = Cursors.Default
            Exit Function
        Else
            ' Covers the format rules in IsValidEmail, such as a single "@", at least one dot
            ' after the domain's first character, and no spaces.
            If IsValidEmail(txtemailid.Text) = False Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                checkusernameandpassword = False
                txtemailid.Focus()
                Me.Cursor = Cursors.Default
                Exit Function
            End If
        End If
        If txtpassword.Text = "" Then
            MsgBox("Please enter the password", MsgBoxStyle.Information, "Password cannot be blank")
            txtpassword.Focus()
            checkusernameandpassword = False
            Me.Cursor = Cursors.Default
            Exit Function
        Else
            Try
                If NetworkInterface.GetIsNetworkAvailable() Then
                    ' Both are process-wide ServicePointManager settings, so they also apply to
                    ' every request made after this one.
                    ServicePointManager.Expect100Continue = True
                    ServicePointManager.DefaultConnectionLimit = 9999
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                    Dim rdreq As System.IO.Stream = Nothing
                    Dim rdr_uri As New Uri(gserverurl + "/desktop_login.php")
                    Dim rdr_req As HttpWebRequest = WebRequest.Create(rdr_uri)
                    Dim strpostdata As String = ""
                    If strmode = "1" Then
                        ' The email and password are URL-encoded here, so characters such as "&",
                        ' "+" or "=" in a password reach the server intact and are not read as
                        ' separate form fields.
                        strpostdata = "&op=" + strmode1 + "&uemail=" + WebUtility.UrlEncode(strtxtemail) + "&pwd=" + WebUtility.UrlEncode(strtxtpasswd) + "&as=" + strmode + "&dlink=" + gserverurl
                    ElseIf strmode = "2" Then
                        ' Author logins add type=auth. Admin logins leave the type field out.
                        strpostdata = "&op=" + strmode1 + "&uemail=" + WebUtility.UrlEncode(strtxtemail) + "&pwd=" + WebUtility.UrlEncode(strtxtpasswd) + "&as=" + strmode + "&dlink=" + gserverurl + "&type=" + strclass
                    End If
                    Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                    rdr_req.Method = "POST"
                    rdr_req.ContentType = "application/x-www-form-urlencoded"
                    Dim rstr As Stream = rdr_req.GetRequestStream()
                    rstr.Write(byte1, 0, byte1.Length)
                    rstr.Close()
                    Dim rdrresp As WebResponse = rdr_req.GetResponse()
                    rstr = rdrresp.GetResponseStream()
                    Dim objReader As New StreamReader(rstr)
                    Dim strres As String = objReader.ReadToEnd()
                    ' Reply codes: "0" means wrong password, "1" means success, and "2" means the
                    ' account is not yet activated. Any other reply falls through without a
                    ' message and returns True.
                    If strres = "0" Then
                        MsgBox("Password provided for your email-id is incorrect", MsgBoxStyle.Information, "Incorrect password")
                        checkusernameandpassword = False
                        Me.Cursor = Cursors.Default
                        Exit Function
                    ElseIf strres = "1" Then
                        ' proctocall_authorexe shows the next window and disposes this form. The
                        ' cursor reset and the stream closes after it still run on the disposed
                        ' instance.
                        proctocall_authorexe()
                        Me.Cursor = Cursors.Default
                    ElseIf strres = "2" Then
                        ' Returns True even though the login did not go ahead. butok_Click only
                        ' acts on False, so nothing further happens either way.
                        MsgBox("Your account is not activated.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                        Me.Cursor = Cursors.Default
                        Exit Function
                    End If
                    objReader.Close()
                    rstr.Close()
                    rdrresp.Close()
                Else
                    ' With no network, the function returns silently, and with a result of True.
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Function

    ''' <summary>
    ''' Runs after a successful login. It publishes the email and mode to the globals used by the
    ''' next window, stores the remember-password choice, looks up the id for the role, then shows
    ''' the matching form and disposes this one.
    ''' </summary>
    Private Sub proctocall_authorexe()
        gstremailid = txtemailid.Text
        Dim strauthid As String = gstremailid
        ' gstrmode must be set before update_rememberpassword, because save_password_tolocal and
        ' delete_password_localfile choose adminpass.enc or authpass.enc from gstrmode, not from
        ' strmode.
        gstrmode = strmode
        'save the password if remember pass is checked else delete the password file if used remember pass
        update_rememberpassword()
        If strmode = "1" Then
            ' fetch_candidateid_from_server posts gstremailid, so it relies on the assignment at
            ' the top of this method.
            gstrcandid = fetch_candidateid_from_server()
            Dim stradminidanddet As String = fetch_adminid(strauthid)
            ' The admin lookup reply is parsed as "id#name" into gstradminid and gstradminname
            ' before frmaddexam opens.
            procto_extractadmin_details(stradminidanddet)
            Dim frm As New frmaddexam
            frm.Show()
            ' The next form is shown before this one is disposed, so the application keeps an open
            ' window throughout the switch.
            Me.Dispose()
        ElseIf strmode = "2" Then
            gstrcandid = fetch_authid_from_server()
            Dim frm As New frmauthoraddeditques
            frm.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the local password file and the server's remember flag in step with the checkbox. When
    ''' checked, the current email and password are written to the file for the mode and setpwd=1 is
    ''' sent. When unchecked, the file is deleted and setpwd=0 is sent. The server reply is read but
    ''' ignored, and no network or an exception is silent.
    ''' </summary>
    Private Sub update_rememberpassword()
        Dim strauthid As String = ""
        Dim strintindex As String = "34"
        Dim intrem_pass As Integer ''This is variable for storing the remembered password status under Author table 0-> not remember pass 1-> remember pass
        ' The local file changes before, and whether or not, the server call succeeds, so with no
        ' network the file and the server flag can disagree.
        If chkrememberpassword.Checked = True Then
            intrem_pass = 1
            save_password_tolocal()
        Else
            intrem_pass = 0
            delete_password_localfile()
        End If
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                ' op 34 on AuthorExamOperations.php stores the flag. check_rememberpassword reads
                ' it back with op 33 for the same email and mode.
                strpostdata = "&op=" + strintindex + "&uemail=" + gstremailid + "&as=" + gstrmode + "&setpwd=" + CStr(intrem_pass)
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "0" Then
                ElseIf responseread = "1" Then
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits a reply of the form "id#name" into gstradminid and gstradminname. For example,
    ''' "7#Admin" sets the id to "7" and the name to "Admin". A reply with no "#" has a UBound of 0,
    ''' so both globals keep their earlier values. Any parts after the second are ignored.
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim arrstruserdetatils() As String = Split(stradmindetails, "#")
        'adminid#adminname
        If UBound(arrstruserdetatils) > 0 Then
            gstradminid = arrstruserdetatils(0)
            gstradminname = arrstruserdetatils(1)
        End If
    End Sub

    ''' <summary>
    ''' Returns the raw reply of op 5 on AuthorCreatedb.php for gstremailid. With no network or on
    ''' an exception, the result stays Nothing, and proctocall_authorexe stores that in gstrcandid.
    ''' </summary>
    Private Function fetch_candidateid_from_server() As String
        ''********This method is used to fetch candidateid by passing the uemail******
        Dim intindex As String = "5"
        Dim strcandid As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorCreatedb.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&uemail=" + gstremailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                ' The whole body is returned as it is, with no check for an error code, so callers
                ' get whatever text the server sent.
                fetch_candidateid_from_server = responseread
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    Private Function IsValidEmail(ByVal email As String) As Boolean
        If IsAlphaNum(email) Then
            IsValidEmail = True
            Dim pos3 As Integer
            Dim pos2 As Integer
            Dim pos1 As Integer
            Dim pos As Integer
            Dim pos4 As Integer
            Dim pos5 As Integer
            Dim pos6 As Integer
            ' pos is the first space. The later test rejects any space, even though IsAlphaNum has
            ' already rejected spaces.
            pos = InStr(1, email, " ", vbTextCompare)
            ' The first and last "@" positions are compared later. If they differ, the address has
            ' more than one "@".
            pos2 = InStrRev(email, "@", , vbTextCompare)
            pos1 = InStr(1, email, "@", vbTextCompare)
            pos3 = InStr(1, email, "@.", vbTextCompare)
            pos5 = InStr(1, email, ".@", vbTextCompare)
            pos4 = InStr(pos1 + 2, email, ".", vbTextCompare)
            pos6 = InStr(pos1 + 2, email, "..", vbTextCompare)
            ' Any single failing test makes the result False. When there is no "@", pos1 is 0 and
            ' the result is False whatever the other positions are.
            If pos3 > 0 Or pos5 > 0 Or pos2 <> pos1 Or pos > 0 Or pos1 = 0 _
            Or pos4 = 0 Or pos6 > 0 Or Strings.Right(email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    ''' <summary>
    ''' Returns False if the text contains any character outside digits, letters, ".", "@", "_" and
    ''' "-". The Like pattern matches any string that contains at least one character outside that
    ''' set. An empty string has no character to match, so it returns True.
    ''' </summary>
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        '****** This funtion will allow only alphabets, numbers and . @ _ - into textbox********
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function

    ''' <summary>
    ''' Same request pattern as fetch_candidateid_from_server, but with op 6. It returns the raw
    ''' reply for gstremailid, or Nothing with no network or on an exception.
    ''' </summary>
    Private Function fetch_authid_from_server() As String
        ''********This method is used to fetch candidateid from the table author by passing the uemail******
        Dim intindex As String = "6"
        Dim strcandid As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorCreatedb.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&uemail=" + gstremailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                fetch_authid_from_server = responseread
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Opens the forgot-password dialog with the typed email and a mode code. This link also
    ''' accepts Candidate ("3"). The mode is stored in the strmode field, so it stays set after the
    ''' dialog closes.
    ''' </summary>
    Private Sub lblforgotpass_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        If cbologin.Text <> "" And cbologin.Text <> "[SELECT]" Then
            Dim stremail As String = ""
            stremail = txtemailid.Text
            If cbologin.Text = "Admin" Then
                strmode = "1"
            ElseIf cbologin.Text = "Author" Then
                strmode = "2"
            ElseIf cbologin.Text = "Candidate" Then
                strmode = "3"
            End If
            Dim frm As New frmforgotpassword(stremail, strmode)
            ' ShowDialog blocks until the dialog closes, so the user cannot use the login form
            ' while a reset is in progress.
            frm.ShowDialog()
        Else
            MsgBox("Please select mode of login from the dropdown", MsgBoxStyle.Information, "Login mode")
            cbologin.Focus()
        End If
    End Sub

    Private Sub lblchangepasswd_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblchangepasswd.LinkClicked

        ' Shown modally, so no login can be started while it is open.
        Dim frm As New frmchangepassword
        frm.ShowDialog()
    End Sub

    Private Sub lblchangepasswd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblchangepasswd.KeyDown
        If e.KeyCode = Keys.Delete Then  'if press delete key
            e.Handled = True  ' do nothing
        End If
    End Sub

    ''' <summary>
    ''' Both branches set Handled to True, so no typed key, backspace included, changes the combo
    ''' text. A role can only be chosen from the list.
    ''' </summary>
    Private Sub cbologin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbologin.KeyPress
        If e.KeyChar = ControlChars.Back Then    'if press backspace key
            e.Handled = True ' Do nothing
        Else
            e.Handled = True '**** Restrict Typing ******
        End If
    End Sub

    ''' <summary>
    ''' KeyPress does not see Delete, so it is blocked here to keep the combo text from being
    ''' cleared.
    ''' </summary>
    Private Sub cbologin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbologin.KeyDown
        If e.KeyCode = Keys.Delete Then  'if press delete key
            e.Handled = True  ' do nothing
        End If
    End Sub

    ''' <summary>
    ''' When the user closes the form, this ends the whole application, unless gblnpreview shows
    ''' that another window, such as the server configuration form, is still open. In that case the
    ''' close is cancelled. Closes for any other reason go ahead with no extra action.
    ''' </summary>
    Private Sub frmuserlogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview = False Then
                    e.Cancel = False
                    ' Application.Exit closes all forms, because this login form acts as the start
                    ' of the application.
                    Application.Exit()
                Else
                    MsgBox("Please close any opened window", MsgBoxStyle.Information, "Close window")
                    e.Cancel = True
                End If
            Case Else
        End Select
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        ' Opens the help page in the default browser through xdg-open, which is the desktop opener
        ' on Linux-style systems.
        System.Diagnostics.Process.Start("xdg-open", "https://www.examvendor.example/BRAVAVIO/Help/author-engine-login.html")
    End Sub

    ''' <summary>
    ''' Opens the server configuration form without blocking and sets gblnpreview, so FormClosing
    ''' refuses to close the login form while that flag is True.
    ''' </summary>
    Private Sub butconfiguredatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butconfiguredatabase.Click
        Dim frm As New frmloginforserverconfig
        frm.Show()
        gblnpreview = True
    End Sub

    Private Function check_configfileexists() As Boolean
        Dim strfname As String = "config.inc"
        Dim strstreamline, strarrfilecontent(0) As String
        Dim strfpath As String = App_programdatapath() & "\" & strfname
        If File.Exists(strfpath) Then
            Dim s As FileStream = New FileStream(strfpath, FileMode.Open, FileAccess.Read)
            Dim sr As StreamReader = New StreamReader(s)
            While sr.Peek <> -1
                strstreamline = sr.ReadLine
                strstreamline = Trim(strstreamline)
                ' Each line is decoded on its own, so anything that writes config.inc must store
                ' one base64 value per line.
                strstreamline = base64Decode(strstreamline)
                strarrfilecontent(UBound(strarrfilecontent)) = strstreamline
                ReDim Preserve strarrfilecontent(UBound(strarrfilecontent) + 1)
            End While
            sr.Close()
            ' UBound equals the line count, because the array always keeps one empty trailing
            ' slot. With exactly four lines, the test passes, but index 4 is that empty slot, so
            ' gserverurl becomes "" and the callers fall back to the default server. With three or
            ' fewer lines, the globals keep their previous values.
            If UBound(strarrfilecontent) > 3 Then
                gstrserusername = strarrfilecontent(1)
                gstrserpasswd = strarrfilecontent(2)
                gserverurl = strarrfilecontent(4)
            End If
            check_configfileexists = True
        Else
            check_configfileexists = False
            gstrserusername = ""
            gstrserpasswd = ""
            gserverurl = ""
        End If
    End Function

    ''' <summary>
    ''' Shows custombanner.png stretched to fit if it exists in the application folder. Otherwise it
    ''' shows banner.png at its natural size.
    ''' </summary>
    Private Sub procto_addlogo()
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            picbanner.Image = Image.FromFile((My.Application.Info.DirectoryPath & "/custombanner.png"))
            picbanner.SizeMode = PictureBoxSizeMode.StretchImage

        Else
            picbanner.Image = Image.FromFile((My.Application.Info.DirectoryPath & "/banner.png"))
            picbanner.SizeMode = PictureBoxSizeMode.Normal
        End If
    End Sub

    ''' <summary>
    ''' Limits activation-email resends through the shared counter gintemailcnt. Clicks with a count
    ''' of 0, 1 or 2 raise it to 1, 2 or 3 and send a request. Once the count reaches 3, a
    ''' successful send disables the link, and any later click also disables it without sending.
    ''' </summary>
    Private Sub lblrecentactemail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblrecentactemail.LinkClicked
        If gintemailcnt < 3 Then
            gintemailcnt = gintemailcnt + 1
            procto_sendactivationemailid()
        Else
            lblrecentactemail.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Posts the typed email and the current server link to resend-activation.php. Reply "1"
    ''' confirms the send, and "2" reports that it failed. Any other reply shows nothing.
    ''' </summary>
    Private Sub procto_sendactivationemailid()
        Dim intindex As String = "1"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/resend-activation.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                ' Uses the text box directly, not strtxtemailid, so it resends for whatever email
                ' is currently typed.
                strpostdata = "&uemail=" + txtemailid.Text + "&dlink=" + gserverurl
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "1" Then
                    MsgBox("Activation Email sent", MsgBoxStyle.Information, "Email sent")
                    ' The counter was already raised by the link handler, so after the third
                    ' successful send it equals 3 and the link is disabled right away.
                    If gintemailcnt < 3 Then
                    Else
                        lblrecentactemail.Enabled = False
                    End If
                ElseIf responseread = "2" Then
                    MsgBox("Could not send activation Email", MsgBoxStyle.Information, "Email not send")
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks a fixed demo server, with op 1 and type=demo, whether the license email already exists
    ''' there. Reply "1" returns True and "0" returns False. Any other reply, no network, or an
    ''' exception leaves the Boolean default of False, so procto_insert_record then makes a random
    ''' password.
    ''' </summary>
    Private Function check_emailid_existsindemoserver() As Boolean
        '********This method is used to check whether the email-id here is existing in demo server
        '' or not and if yes then is used to pass their password to the current user if he has got 
        '' his account in activated state, if he hasnt activated yet it will give him option to pass password
        Dim intindex As String = "1"
        Dim strdemo As String = "demo"
        Dim strdemoserver As String = "https://demo.examvendor.example/Demo/Laasdemo"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(strdemoserver + "/desktop_login_standard.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                ' Sends strtxtemailid and strtxtusername from actinfo.txt, not the login text
                ' boxes.
                strpostdata = "&op=" + intindex + "&uemail=" + strtxtemailid + "&name=" + strtxtusername + "&type=" + strdemo
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "0" Then
                    check_emailid_existsindemoserver = False
                    Exit Function
                ElseIf responseread = "1" Then
                    check_emailid_existsindemoserver = True
                    Exit Function
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the password stored on the demo server for strtxtemailid with op 11, and returns the
    ''' whole reply. No network or an exception leaves the result as Nothing, which the caller
    ''' treats like "".
    ''' </summary>
    Private Function functo_fetchpasswd() As String
        '******** This method is used to fetch the passwd by passing the uemail ******
        Dim intindex As String = "11"
        Dim strdemoserver As String = "https://demo.examvendor.example/Demo/Laasdemo"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                ' This local hides the class field of the same name, so the order id read from
                ' actinfo.txt is not overwritten.
                Dim strorderid As String
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(strdemoserver + "/desktop_login.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&uemail=" + strtxtemailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                strorderid = responseread
                functo_fetchpasswd = strorderid
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' While the mouse button is held on the eye icon, the password shows as plain text. Nothing
    ''' changes when the password box is empty. The Tag string records the current state, and the
    ''' image is reloaded to match.
    ''' </summary>
    Private Sub picshowpass_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picshowpass.MouseDown
        If txtpassword.Text <> "" Then ''if password textbox is not blank
            If picshowpass.Tag = App_path() & "\img_hidepass.jpg" Then
                picshowpass.Tag = App_path() & "\img_showpass.jpg"
                picshowpass.Load(App_path() & "/img_showpass.jpg")
                ' Assigning "" to PasswordChar converts to the null character, which makes the
                ' text box show its text unmasked.
                txtpassword.PasswordChar = ""
            ElseIf picshowpass.Tag = App_path() & "\img_showpass.jpg" Then
                picshowpass.Tag = App_path() & "\img_hidepass.jpg"
                picshowpass.Load(App_path() & "/img_hidepass.jpg")
                txtpassword.PasswordChar = "*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releasing the button always masks the password again, so the password is only visible while
    ''' the button is held.
    ''' </summary>
    Private Sub picshowpass_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picshowpass.MouseUp
        If picshowpass.Tag = App_path() & "\img_showpass.jpg" Then
            picshowpass.Tag = App_path() & "\img_hidepass.jpg"
            picshowpass.Load(App_path() & "/img_hidepass.jpg")
            txtpassword.PasswordChar = "*"
        End If
    End Sub

    ''' <summary>
    ''' Reads the server's remember-password flag (op 33) for the typed email and current strmode.
    ''' Reply "1" returns True. Reply "0", any other reply, no network, or an exception returns
    ''' False.
    ''' </summary>
    Private Function check_rememberpassword() As Boolean
        Dim strintindex As String = "33"
        ' This local copy of the text box hides the class field, so this check neither reads nor
        ' changes strtxtemailid.
        Dim strtxtemailid As String = txtemailid.Text
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&uemail=" + strtxtemailid + "&as=" + strmode + "&op=" + strintindex
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "0" Then
                    check_rememberpassword = False
                ElseIf responseread = "1" Then
                    check_rememberpassword = True
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sets strmode as soon as a role is picked. If no password has been entered, focus moves to
    ''' the password box, which makes txtpassword_GotFocus fill in a remembered password.
    ''' </summary>
    Private Sub cbologin_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbologin.SelectedIndexChanged
        If cbologin.Text <> "" And cbologin.Text <> "[SELECT]" Then
            If cbologin.Text = "Admin" Then
                strmode = "1"
                If txtpassword.Text = "" Then
                    txtpassword.Focus()
                End If
            ElseIf cbologin.Text = "Author" Then
                strmode = "2"
                If txtpassword.Text = "" Then
                    txtpassword.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the email box with text in it but no role chosen shows a prompt and sends focus to
    ''' the role list. The message stays visible until txtpassword_GotFocus hides it.
    ''' </summary>
    Private Sub txtemailid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtemailid.LostFocus
        If txtemailid.Text <> "" Then
            If strmode = "" Then
                lblmsg.Visible = True
                lblmsg.Text = "Please select the mode of login Admin/Author from dropdown"
                cbologin.Focus()
            Else
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Each time the password box gains focus with an email typed, the server flag is checked. If
    ''' the flag is on, the password saved locally for that email and role is filled in, and the
    ''' checkbox is ticked when one was found. If the flag is off, the box and checkbox are cleared,
    ''' so a password typed earlier is wiped on refocus. Each focus costs one request to the server.
    ''' </summary>
    Private Sub txtpassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.GotFocus
        If txtemailid.Text <> "" Then
            lblmsg.Visible = False
            If check_rememberpassword() = True Then
                ' strmode picks the file: "1" reads adminpass.enc and "2" reads authpass.enc. With
                ' no role chosen, neither branch runs and the box is left as it is.
                If strmode = "1" Then ''This code is for displaying password when remember password is on for admin
                    Dim strpass As String = functo_ret_adminpass()
                    txtpassword.Text = strpass
                    If txtpassword.Text <> "" Then
                        chkrememberpassword.Checked = True
                    End If
                ElseIf strmode = "2" Then ''This code is for displaying password when remember password is on for author
                    Dim strpass As String = functo_ret_authpass()
                    txtpassword.Text = strpass
                    If txtpassword.Text <> "" Then
                        chkrememberpassword.Checked = True
                    End If
                End If
            Else
                chkrememberpassword.Checked = False
                txtpassword.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts op 11 to the current server's desktop_login.php for strtxtemailid and returns the raw
    ''' reply. No network or an exception leaves it Nothing.
    ''' </summary>
    Private Function get_admin_password() As String
        Dim intindex As String = "11"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/desktop_login.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&uemail=" + strtxtemailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                get_admin_password = responseread
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the author's password from AuthorOperations.php with op 15. It first looks up the
    ''' admin for the typed email, which sets strtxtemailid, gstradminid and gstradminname.
    ''' gstradminid is then sent as candidateid, so the lookup must come before the post.
    ''' </summary>
    Private Function get_author_password() As String
        Dim intindex As String = "15"
        Dim strtype As String = "auth"
        Dim stradmindetails = functoret_admindet_forauthor()
        procto_extractadmin_details(stradmindetails)
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&uemail=" + strtxtemailid + "&type=" + strtype + "&candidateid=" + gstradminid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                get_author_password = responseread
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Posts op 8 with the typed email as authemailid and returns the raw reply, which
    ''' procto_extractadmin_details expects in the form "id#name". As a side effect, strtxtemailid
    ''' is overwritten with the text box value.
    ''' </summary>
    Private Function functoret_admindet_forauthor() As String
        ''********This method is used to get the admindid and name by passing the authorid email******
        Dim intindex As String = "8"
        ' Changing the shared field here also changes what later registration or password requests
        ' send.
        strtxtemailid = txtemailid.Text
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&authemailid=" + strtxtemailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                functoret_admindet_forauthor = responseread
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the typed email and password, each base64-encoded on its own line, to adminpass.enc
    ''' for mode "1" or authpass.enc for mode "2". functo_ret_adminpass and functo_ret_authpass read
    ''' the same two-line layout back. Any old file is deleted first, and the user folder is created
    ''' if needed.
    ''' </summary>
    Private Sub save_password_tolocal()
        '******This method is used to save the base64 encoded admin or auth id and passwd to the local file
        Dim strexpfilename As String = ""
        If gstrmode = "1" Then ''if the saving is remember password for admin then save admin
            strexpfilename = "adminpass.enc"
        ElseIf gstrmode = "2" Then
            strexpfilename = "authpass.enc"
        End If
        Dim strexpfullpath As String = App_programdatapath() & "\user\" & strexpfilename
        Dim strattusername1 As String = ""
        Dim strattpwd1 As String = ""
        strattusername1 = txtemailid.Text
        strattpwd1 = txtpassword.Text
        If File.Exists(strexpfullpath) Then
            File.Delete(strexpfullpath)
        End If
        ' CreateDirectory does nothing if the folder already exists, so it is safe to call on
        ' every save.
        Directory.CreateDirectory(App_programdatapath() & "\user")
        Dim strsw As New StreamWriter(strexpfullpath)
        strattusername1 = base64Encode(strattusername1)
        strsw.WriteLine(strattusername1)
        strattpwd1 = base64Encode(strattpwd1)
        strsw.WriteLine(strattpwd1)
        strsw.Close()
    End Sub

    ''' <summary>
    ''' Removes the saved-password file for the mode in gstrmode. A missing file is not an error.
    ''' </summary>
    Private Sub delete_password_localfile()
        '********This method is used to delete adminpass.enc or authpass.enc file
        Dim strfilename As String = ""
        If gstrmode = "1" Then ''if the saving is remember password for admin then save admin
            strfilename = "adminpass.enc"
        ElseIf gstrmode = "2" Then
            strfilename = "authpass.enc"
        End If
        Dim strexpfullpath As String = App_programdatapath() & "\user\" & strfilename
        If File.Exists(strexpfullpath) Then
            File.Delete(strexpfullpath)
        End If
    End Sub

    ''' <summary>
    ''' Returns the saved author password, but only when the email in the file's first line exactly
    ''' matches the typed email, with case counting. A missing file, or a different email, gives "".
    ''' A file with only one line also gives "", because index 1 is then the empty trailing slot.
    ''' </summary>
    Private Function functo_ret_authpass() As String
        Dim strfiletoread As String = "authpass.enc"
        Dim strstreamline As String = ""
        Dim strarrfilecontent(0) As String
        Dim strattusername As String = ""
        Dim strattpass As String = ""
        Dim strexpfullpath As String = App_programdatapath() & "\user\" & strfiletoread
        If File.Exists(strexpfullpath) Then
            Dim s As FileStream = New FileStream(strexpfullpath, FileMode.Open, FileAccess.Read)
            Dim sr As StreamReader = New StreamReader(s)
            While sr.Peek <> -1
                strstreamline = sr.ReadLine
                strstreamline = Trim(strstreamline)
                strstreamline = base64Decode(strstreamline)
                strarrfilecontent(UBound(strarrfilecontent)) = strstreamline
                ReDim Preserve strarrfilecontent(UBound(strarrfilecontent) + 1)
            End While
            sr.Close()
            If UBound(strarrfilecontent) > 0 Then
                strattusername = strarrfilecontent(0)
                If strattusername = txtemailid.Text Then strattpass = strarrfilecontent(1) ''only the password saved for the typed email id
            End If
        End If
        functo_ret_authpass = strattpass
    End Function

    ''' <summary>
    ''' Admin counterpart of functo_ret_authpass. It reads adminpass.enc with the same layout and
    ''' the same matching rules.
    ''' </summary>
    Private Function functo_ret_adminpass() As String
        Dim strfiletoread As String = "adminpass.enc"
        Dim strstreamline As String = ""
        Dim strarrfilecontent(0) As String
        Dim strattusername As String = ""
        Dim strattpass As String = ""
        Dim strexpfullpath As String = App_programdatapath() & "\user\" & strfiletoread
        If File.Exists(strexpfullpath) Then
            Dim s As FileStream = New FileStream(strexpfullpath, FileMode.Open, FileAccess.Read)
            Dim sr As StreamReader = New StreamReader(s)
            While sr.Peek <> -1
                strstreamline = sr.ReadLine
                strstreamline = Trim(strstreamline)
                strstreamline = base64Decode(strstreamline)
                strarrfilecontent(UBound(strarrfilecontent)) = strstreamline
                ReDim Preserve strarrfilecontent(UBound(strarrfilecontent) + 1)
            End While
            sr.Close()
            If UBound(strarrfilecontent) > 0 Then
                strattusername = strarrfilecontent(0)
                If strattusername = txtemailid.Text Then strattpass = strarrfilecontent(1) ''only the password saved for the typed email id
            End If
        End If
        functo_ret_adminpass = strattpass
    End Function

    ''' <summary>
    ''' Checks whether the admin linked to this author has moved to another server. The admin id
    ''' comes from a fixed portal and is sent to autoconfig.php with op 2 together with gstrcandid.
    ''' Reply "2" asks the user, and on Yes it backs up author data, writes the admin's config.inc,
    ''' and re-adds the authors. Other replies do nothing. gserverurl is not re-read after the
    ''' rewrite, so the backup and XML steps use the old server, while
    ''' procto_addauthorto_otherserver reads the new address from the freshly written file.
    ''' </summary>
    Private Sub check_authorandadminon_sameconfig()
        Dim strcheck As String = "2"
        Dim stradminid As String
        Dim struemail As String
        Dim strauthorid As String = ""
        blncheckauthor = False
        stradminid = fetch_adminidforauthor()
        ' The reply is "id#email". Without a "#", strauthorid stays "" and the check is sent with
        ' an empty adminid.
        Dim strarradmindetails() As String = Split(stradminid, "#")
        If UBound(strarradmindetails) > 0 Then
            strauthorid = strarradmindetails(0)
            struemail = strarradmindetails(1)
        End If
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/autoconfig.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + strcheck + "&adminid=" + strauthorid + "&authorid=" + gstrcandid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "1" Then
                ElseIf responseread = "2" Then
                    ' MsgBox returns a MsgBoxResult, which is stored here as an Integer and
                    ' compared with MsgBoxResult.Yes.
                    Dim strres As Integer = MsgBox("Admin has updated his configuration to different server, do you want to update for the same?", MsgBoxStyle.YesNo, "Check configuration")
                    If strres = MsgBoxResult.Yes Then
                        'take backup of current user config and exam config
                        procto_backup_authordata(strauthorid)
                        'fetch the admin configuration here from server
                        proctoget_configfile(strauthorid)
                        'add the author details to the added database
                        fetch_authordetails_from_server(strauthorid)
                    End If
                ElseIf responseread = "3" Then
                ElseIf responseread = "4" Then
                ElseIf responseread = "5" Then
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as functoret_admindet_forauthor, op 8, but it sends gstremailid to a fixed portal host
    ''' and not to gserverurl, so the admin is looked up in the same place whichever server is
    ''' configured.
    ''' </summary>
    Private Function fetch_adminidforauthor() As String
        ''********This method is used to get the admindid and name by passing the authorid email******
        Dim intindex As String = "8"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri("https://www.examportal.example/Bravavio//AuthorOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&authemailid=" + gstremailid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                fetch_adminidforauthor = responseread
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the admin's server configuration (op 3) and saves the reply as config.inc exactly as
    ''' sent. Readers base64-decode it line by line, so the server must reply in that format.
    ''' </summary>
    Private Sub proctoget_configfile(ByVal stradminid As String)

        Dim strcheck As String = "3"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/autoconfig.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + strcheck + "&adminid=" + stradminid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                proctowritetoconfigfile(responseread)
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces config.inc with the given text. WriteLine keeps any line breaks inside the text and
    ''' adds one at the end, which the readers' line loop handles without trouble.
    ''' </summary>
    Private Sub proctowritetoconfigfile(ByVal strdata As String)
        Dim strfname As String = App_programdatapath() & "\config.inc"
        If File.Exists(strfname) Then
            procto_delete_file(strfname)
        End If
        Dim sw As New StreamWriter(strfname)
        sw.WriteLine(strdata)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Deletes the file only if it exists, so callers can use it on paths that may be missing.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Asks AuthorExport.php to build an export for this admin and author, then downloads it over
    ''' FTP into the application folder. The reply is either the exact sentence meaning nothing is
    ''' assigned, or the name of the file to download. The admin id and author id go in the query
    ''' string, and the author id is also posted as aid.
    ''' </summary>
    Private Sub procto_backup_authordata(ByVal stradminid As String)
        ''Here this is considered is that the admin which is attached to user should not change
        Dim strtmpfilename As String = ""
        ''********This method is used to backup currently stored author database and if the author( admin id exists then the 
        'data belonging to that adminid is also backed up) and notify the user to extract these files
        'somewhere on disk and rename those file .dat to .rar and then extract the data
        'after doing this the exam user data gets appended in the database for the new selected admin
        'so that the user can access both new to and older database******
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdreq As System.IO.Stream = Nothing
                Dim rdr_uri As New Uri(gserverurl + "/AuthorExport.php?adminid=" + stradminid + "&authorid=" + gstrcandid)
                Dim rdr_req As HttpWebRequest = WebRequest.Create(rdr_uri)
                Dim strpostdata As String = ""
                strpostdata = "aid=" + gstrcandid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdr_req.Method = "POST"
                rdr_req.ContentType = "application/x-www-form-urlencoded"
                Dim rstr As Stream = rdr_req.GetRequestStream()
                rstr.Write(byte1, 0, byte1.Length)
                rstr.Close()
                Dim rdrresp As WebResponse = rdr_req.GetResponse()
                rstr = rdrresp.GetResponseStream()
                Dim objReader As New StreamReader(rstr)
                Dim strres As String = objReader.ReadToEnd()
                ' The comparison is exact and case-sensitive, so any other wording from the server
                ' is treated as a file name and passed on to the download.
                If strres = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.Information, "Backup server data")
                    Exit Sub
                Else
                    strtmpfilename = strres
                    ''***************The download zip exam files*******************************************************************
                    proctodownload_userbackup(strtmpfilename)
                End If
                objReader.Close()
                rstr.Close()
                rdrresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the FTP source from functoretfinalftppath plus the file name, and the local target
    ''' inside the application folder. An empty name, or a name that resolves outside that folder,
    ''' such as "..\x.dat", is skipped without a message.
    ''' </summary>
    Private Sub proctodownload_userbackup(ByVal strtmpfilename As String)
        Dim stremailpath As String
        stremailpath = functoretfinalftppath()
        Dim strftpsourcepath As String = stremailpath + "/" + strtmpfilename
        Dim strlocdestpath As String = ""
        '********This function will be used to download zip file from email folder********
        If strtmpfilename <> "" Then
            'localdestination folder wil be same as exe so that we dont need to give path every time
            strlocdestpath = App_path() & "\" & strtmpfilename
            If Not functo_isinsidefolder(App_path(), strlocdestpath) Then
                Exit Sub
            End If
            ' An old copy is deleted first so that the download always produces a fresh file under
            ' the same name.
            If checkfor_fileexists(strlocdestpath) Then
                'if the file exists alrrady then delete it and download new so that
                'we do not get same file if it exists we will have two files
                procto_delete_file(strlocdestpath)
            End If
            DownloadFile(strftpsourcepath, strlocdestpath)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only if the file path, once fully resolved, lies strictly inside the base
    ''' folder. The base gets a trailing separator before the prefix test, so with base C:\App, the
    ''' path C:\App\b.dat passes, C:\AppX\b.dat fails, and C:\App\ itself fails the length test. The
    ''' match ignores case.
    ''' </summary>
    Private Function functo_isinsidefolder(ByVal strbasepath As String, ByVal strfilepath As String) As Boolean
        Dim strfullbase As String = Path.GetFullPath(strbasepath & "\")
        If Not strfullbase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            strfullbase = strfullbase & Path.DirectorySeparatorChar
        End If
        Dim strfullfile As String = Path.GetFullPath(strfilepath)
        Return strfullfile.Length > strfullbase.Length AndAlso strfullfile.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Returns True if the file exists. When it does not, the function's default of False is
    ''' returned.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        '*************This method will just check whether or not file exists on the systme*************
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function

    ''' <summary>
    ''' Downloads one file over FTPS in 2048-byte chunks. The credentials are rebuilt from
    ''' gstrserusername and gstrserpasswd on every attempt. A NotLoggedIn error shows frmftplogin
    ''' and retries, with at most three dialogs. For example, four failed logins run as: fail,
    ''' dialog (count 1), fail, dialog (2), fail, dialog (3), fail, then "Login failed". Exceptions
    ''' other than WebException reach the caller's Catch.
    ''' </summary>
    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim length As Integer = 0
        Dim bytBuffer(2047) As Byte
        Dim intcntloginfile As Integer = 0
        Dim blnlogin As Boolean = False
        checkfor_ftploginfile()
        ' Each pass runs exactly once because of the Exit Do at the bottom. Only the Continue Do
        ' on a login failure starts another pass.
        Do
            'This code will help us to get the buffer length of file
            '================================================================================================================================
            If blnlogin = True Then
                Dim frm As New frmftplogin
                frm.ShowDialog()
                blnlogin = False
                intcntloginfile = intcntloginfile + 1
            End If
            '********Check for the sever configuration
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Try
                Dim reqFTP As FtpWebRequest
                reqFTP = DirectCast(FtpWebRequest.Create(New Uri(ftpSourceFilePath)), FtpWebRequest)
                reqFTP.Proxy = Nothing
                reqFTP.UsePassive = True
                reqFTP.UseBinary = True
                reqFTP.KeepAlive = False
                ' The credentials are read here on every pass, so values changed by the login
                ' dialog between passes are used on the next attempt.
                reqFTP.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                reqFTP.EnableSsl = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Dim ftpStream As IO.Stream = reqFTP.GetResponse.GetResponseStream
                ' FileMode.Create truncates an existing file, so a retry overwrites and does not
                ' append.
                Dim localFileStream As New IO.FileStream(localDestinationFilePath, IO.FileMode.Create)
                Do
                    ' Read returns 0 only at end of stream, and each chunk writes only the bytes
                    ' actually read.
                    length = ftpStream.Read(bytBuffer, 0, bytBuffer.Length)
                    If length = 0 Then
                        Exit Do
                    End If
                    localFileStream.Write(bytBuffer, 0, length)
                Loop
                localFileStream.Close()
                MsgBox("Author data is backed up successfuly and backup file is stored in the following path" & vbCrLf & localDestinationFilePath, MsgBoxStyle.Information, "Backup success")
            Catch ex As Net.WebException
                Dim reqFTPResponse As FtpWebResponse = CType(ex.Response, FtpWebResponse)
                ' A missing remote file and any other FTP status end the loop with no message.
                If reqFTPResponse.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                ElseIf reqFTPResponse.StatusCode = FtpStatusCode.NotLoggedIn Then
                    ' The retry limit is checked together with the shared cancel flag, and the
                    ' flag is reset after failure so that a later download starts clean.
                    If intcntloginfile < 3 And gblnftplogincancel = False Then
                        blnlogin = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled")
                        blnlogin = False
                        gblnftplogincancel = False
                    End If
                End If
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Checks, with op 2 and the admin id, whether author records exist for that admin. Reply "1"
    ''' reports none. Reply "2" goes on to read the authors from the server's XML file. No network
    ''' shows a message, and exceptions are swallowed.
    ''' </summary>
    Private Sub fetch_authordetails_from_server(ByVal stradminid As String)
        Dim intindex As String = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(gserverurl + "/AuthorOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&candidateid=" + stradminid
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "1" Then
                    MsgBox("No record found", MsgBoxStyle.Information, "author profile")
                ElseIf responseread = "2" Then
                    proctoread_authordetfrom_xmlfile(stradminid)
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Downloads User&lt;adminid&gt;/AuthorDetails.xml from the current server into the application
    ''' folder, then re-adds to the configured server each author entry whose first child equals
    ''' gstrcandid. Child nodes are read by position: 0 id, 1 first name, 2 last name, 3 email, 4
    ''' password, 5 examiner flag. An entry with fewer than six children throws, and so does a first
    ''' child that is not a number.
    ''' </summary>
    Private Sub proctoread_authordetfrom_xmlfile(ByVal stradminid As String)
        '*********This method is used to read xml file from the server and add the author with particular
        'adminid to the candidate database
        Dim stremailpath As String = ""
        Dim strlocpath As String = ""
        Dim strfianlpath As String = "User" + stradminid
        Dim intindex As Integer = 0
        Dim strinsstring As String = ""
        '**************Read info from xml file*********************************"
        '***************Path of AuthorDetails.xml file***********************************************
        stremailpath = gserverurl + "/" + strfianlpath + "/" + "AuthorDetails.xml"
        '***************Copying AuthorDetails.xml file from server to application folder********************************
        strlocpath = App_path() & "\" & "AuthorDetails.xml"
        ' GetFile opens its target with OpenOrCreate, which does not truncate, so an older, larger
        ' copy must be deleted first or its tail would remain after the new data.
        If checkfor_fileexists(strlocpath) Then
            procto_delete_file(strlocpath)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(stremailpath, strlocpath) = True Then
                Dim intadminid As Integer
                Dim strauthfname, strauthlname, strauthemailid, strauthpasswd, strexaminer As String
                'Create the XML Document
                Dim xmldoc As New XmlDocument()
                ' With no resolver, the parser does not fetch external DTDs or entities named in
                ' the downloaded file.
                xmldoc.XmlResolver = Nothing
                'Load your file into a variable
                xmldoc.Load(strlocpath)
                'Create an object of your nodelist and assign it to the author nodes in the xml file
                Dim XNdList As XmlNodeList = xmldoc.SelectNodes("Authors/AuthorDetails")
                'Create a XMLNode object from your xmldoc node list 
                Dim Node As XmlNode
                For Each Node In XNdList
                    'Accessing the child nodes from the parent one
                    intadminid = Node.ChildNodes.Item(0).InnerText 'adminid
                    strauthfname = Node.ChildNodes.Item(1).InnerText 'auth name 
                    strauthlname = Node.ChildNodes.Item(2).InnerText 'auth last 
                    strauthemailid = Node.ChildNodes.Item(3).InnerText 'email  
                    strauthpasswd = Node.ChildNodes.Item(4).InnerText 'passwrod
                    strexaminer = Node.ChildNodes.Item(5).InnerText
                    '*************check for adminid************************************************************ 
                    If intadminid = gstrcandid Then
                        'insert these details in author table
                        procto_addauthorto_otherserver(intindex, strauthfname, strauthlname, strauthemailid, intadminid, strauthpasswd, strexaminer)
                        ' Counts the authors added so far. This counter is passed to
                        ' procto_addauthorto_otherserver as its first argument.
                        intindex = intindex + 1
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads a URL to a local file in one buffered pass and returns True on success or False on
    ''' any exception. The buffer holds 1,000,001 bytes, because Visual Basic array bounds are
    ''' inclusive. Reading stops at end of stream or when the buffer is full, and only the bytes
    ''' read are written. The Finally block closes the response and file even when the request
    ''' fails.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim SrcReq As HttpWebRequest = WebRequest.Create(filename)
        Dim SrcResp As HttpWebResponse = Nothing
        Dim NewPic As FileStream = Nothing
        Try
            SrcResp = SrcReq.GetResponse
            Dim PicStream As Stream = SrcResp.GetResponseStream
            Dim MyData(1000000) As Byte
            Dim SizeDown As Integer = MyData.Length
            Dim OffSet As Integer = 0
            Do While SizeDown > 0
                ' Each Read fills from the current offset, and the space left shrinks by the bytes
                ' read, so partial reads build up without overwriting one another.
                Dim Loaded As Integer = PicStream.Read(MyData, OffSet, SizeDown)
                If Loaded = 0 Then Exit Do

                OffSet += Loaded
                SizeDown = SizeDown - Loaded
            Loop
            ' Write the retrieved data to disk
            NewPic = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            NewPic.Write(MyData, 0, OffSet)
            PicStream.Close()
            NewPic.Close()
            GetFile = True
        Catch ex As Exception
            GetFile = False
        Finally
            If NewPic IsNot Nothing Then NewPic.Close()
            If SrcResp IsNot Nothing Then SrcResp.Close()
        End Try
    End Function
  
    ''' <summary>
    ''' Adds one author to the server named in config.inc, not to gserverurl, by posting op 1 to its
    ''' AuthorOperations.php with type auth. The examiner flag is sent as "Yes" only when it is "1".
    ''' Reply codes: "0" and "1" mean already registered, "2" means already registered but not
    ''' activated, "3" means added and awaiting activation, "4" means failure, and "5" means added
    ''' but the activation email failed. "2" and "3" also set blncheckauthor.
    ''' </summary>
    Private Sub procto_addauthorto_otherserver(ByVal i As Integer, ByVal strauthfname As String, ByVal strauthlname As String, ByVal strauthemailid As String, ByVal strauthid As String, ByVal strauthpasswd As String, ByVal strexaminer As String)
        Dim intindex As String = "1"
        Dim strtype As String = "auth"
        '*******This method is used to add the author to the server given in the config file******
        If strexaminer = "1" Then
            strexaminer = "Yes"
        Else
            strexaminer = "No"
        End If
        ' When config.inc is missing or has no address line, this is Nothing or "". The Uri
        ' constructor then throws on the relative path, and the empty Catch swallows it, so no
        ' author is added and no message is shown.
        Dim strurl As String = functoret_otherserverurl()
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim rdrerequestdata As System.IO.Stream = Nothing
                Dim mainurl As New Uri(strurl + "/AuthorOperations.php")
                Dim rdrequestdata As HttpWebRequest = WebRequest.Create(mainurl)
                Dim strpostdata As String = ""
                strpostdata = "&op=" + intindex + "&candidateid=" + gstrcandid + "&authfirstname=" + strauthfname + "&authlastname=" + strauthlname + "&authemailid=" + strauthemailid + "&authpasswd=" + strauthpasswd + "&dlink=" + strurl + "&type=" + strtype + "&examiner=" + strexaminer
                Dim byte1 As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                rdrequestdata.Method = "POST"
                rdrequestdata.ContentType = "application/x-www-form-urlencoded"
                Dim requestWriter As Stream = rdrequestdata.GetRequestStream()
                requestWriter.Write(byte1, 0, byte1.Length)
                requestWriter.Close()
                Dim responsewriter As WebResponse = rdrequestdata.GetResponse()
                requestWriter = responsewriter.GetResponseStream()
                Dim responsereader As New StreamReader(requestWriter)
                Dim responseread As String = responsereader.ReadToEnd()
                If responseread = "1" Then
                    MsgBox("This Email id already registered as author")
                    Exit Sub
                ElseIf responseread = "0" Then
                    MsgBox("This Email id already registered as author")
                    Exit Sub
                ElseIf responseread = "2" Then
                    MsgBox("Email id already registered, please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                    blncheckauthor = True
                    Exit Sub
                ElseIf responseread = "3" Then
                    MsgBox("Author added successfully,Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                    blncheckauthor = True
                    Exit Sub
                ElseIf responseread = "4" Then
                    MsgBox("Could not register author please try again", MsgBoxStyle.Information, "Author registration")
                    Exit Sub
                ElseIf responseread = "5" Then
                    MsgBox("Author is registered, but could not send activation Email, please ask your server admin to check Emails folder on server", MsgBoxStyle.Information, "author registration")
                    Exit Sub
                End If
                responsereader.Close()
                requestWriter.Close()
                responsewriter.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function functoret_otherserverurl() As String
        Dim strfname As String = "config.inc"
        Dim strstreamline, strarrfilecontent(0) As String
        Dim strserverurl As String = ""
        Dim strfpath As String = App_programdatapath() & "\" & strfname
        If File.Exists(strfpath) Then
            Dim s As FileStream = New FileStream(strfpath, FileMode.Open, FileAccess.Read)
            Dim sr As StreamReader = New StreamReader(s)
            While sr.Peek <> -1
                strstreamline = sr.ReadLine
                strstreamline = Trim(strstreamline)
                strstreamline = base64Decode(strstreamline)
                strarrfilecontent(UBound(strarrfilecontent)) = strstreamline
                ReDim Preserve strarrfilecontent(UBound(strarrfilecontent) + 1)
            End While
            sr.Close()
            If UBound(strarrfilecontent) > 3 Then
                strserverurl = strarrfilecontent(4)
            End If
        Else
            Exit Function
        End If
        functoret_otherserverurl = strserverurl
    End Function

    ''' <summary>
    ''' Re-resolves the server and refreshes the label, in the same way as proctoset_server but
    ''' without clearing gserverurl first. If config.inc exists with fewer than four lines,
    ''' gserverurl keeps its earlier value, and the default is only used when that value is empty.
    ''' </summary>
    Private Sub procto_ret_serverurl()
        If check_configfileexists() = True Then 'this is for taking the new implementation of extarcting server address from a config file
            gblndefserv = False
            If gserverurl <> "" Then
                'TO AVOID OVERWRITING OF GSERVERURL check for this
            Else
                procto_setdefaultserver()
            End If
        Else
            gblndefserv = True
            procto_setdefaultserver()
        End If
        Dim strdomainname As String = ""
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
    End Sub

End Class
