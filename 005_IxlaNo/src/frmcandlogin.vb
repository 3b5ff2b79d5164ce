Imports System.Data.OleDb
Imports System.Environment
Imports System.IO
Imports System.Security.Permissions
Imports System.Net
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Net.NetworkInformation
Imports Accord.Video
Imports Accord.Video.DirectShow
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Threading
Imports Accord
Imports System.Text
Imports System.Security.Cryptography

Public Class frmcandlogin

    Dim strcandnames() As String 'to store candidate names into an array,fetched from the database
    Dim dsqus As New DataSet
    Dim blnotp As Boolean 'used to determine if email otp should be verified dependent on the condition in Exampaperconf.xml
    Dim random_num As String 'to store random string generated
    Dim blnotpsend As Boolean 'to check if otp has been sent to the user's email id

    Dim videobitmap As Bitmap
    'For WebCam check at the time of login
    Dim VideoCapture_Devices As FilterInfoCollection
    Dim Final_Video As Accord.Video.DirectShow.VideoCaptureDevice = Nothing

    Public gintexstarttime As Integer

    Dim strgrpname, strsecname, strsubsec As String

    'Added for timer implementation - Always mins remaining 
    Private mintExamHrs As Integer
    Private mintExamMins As Integer
    Private mintExamSec As Integer

    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtpassword.Visible = True Then
            Me.Cursor = Cursors.WaitCursor
            If (check_candidate_details() = False) Then 'to check whether the candiate's login details have been defined and whether he has been assigned to this exam
                MsgBox("Check your login, or you have not been assigned to this exam", vbOKOnly + vbInformation, "Check login details")
                Me.Cursor = Cursors.Default
            Else

                If blnotp = True Then 'when valid candidate username-password has been provided,then OTP is checked for email-based user name
                    lblotppass.Visible = True
                    txtotppass.Visible = True
                    txtotppass.Focus()
                    If txtotppass.Text = "" Then
                        MsgBox("Please enter OTP send to your email-id", vbOKOnly + vbInformation, "Enter OTP")
                        Me.Cursor = Cursors.Default
                        txtotppass.Focus()
                        Exit Sub
                    End If
                    If check_otp() = False Then 'check if OTP provided by user is valid and is equal to OTP mailed to the registered email id
                        MsgBox("Invalid OTP,please enter OTP mailed to your Email-id", vbOKOnly + vbInformation, "Invalid OTP")
                        Me.Cursor = Cursors.Default
                        txtotppass.Text = ""
                        txtotppass.Focus()
                        Exit Sub
                    End If
                End If

                'latitude and longitude of the user which is set to database
                If gblngeoloc = True Then
                    Call procto_getuserloc()
                    Threading.Thread.Sleep(10000)
                End If
                update_recordinserver()

                'Check if the exam in which user has been assigned to has been scheduled(i.e., start-date and start-time has been provided by the admin) 
                Dim dateval As String = checkexamscheduled()
                Dim splitdate() As String = Split(dateval, "#")
                If dateval = "zero" Then 'user is can take the exam
                    gblnsch = False
                    If check_candidate_alreadyloggedin_othersystem() = False Then
                        Dim frmobj As New frmstartexam
                        frmobj.Show()
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    Else
                        Me.Cursor = Cursors.Default
                        MsgBox("You have already logged in other system", vbOKOnly + vbInformation, "Already logged in")
                    End If
                ElseIf dateval = "zzero" Then 'user can't take the exam since the end date and time has elapsed
                    MsgBox("You can't take the exam right now since it has already ended.", vbOKOnly + vbInformation, "Exam ended")
                    gblnsch = False
                    Me.Cursor = Cursors.Default
                ElseIf dateval = "one" Then 'User cannot take this exam as it was available earlier,it has been ended by Admin
                    MsgBox("This exam was available on a previous date; you cannot take it now.", vbOKOnly + vbInformation, "Cant take exam")
                    gblnsch = False
                    Me.Cursor = Cursors.Default
                ElseIf dateval = "two" Then 'User cannot take this exam as it will be available on a future date
                    MsgBox("This exam will be available at a future date; you cannot take it now.", vbOKOnly + vbInformation, "Cant take exam")
                    gblnsch = False
                    Me.Cursor = Cursors.Default
                ElseIf dateval = "three" Then 'User can take the exam,the exam is started and it is under progression
                    If check_examtaken_already() = False Then 'user has not yet taken the exam
                        MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam")
                        If check_candidate_alreadyloggedin_othersystem() = False Then
                            gblnsch = True
                            Dim frmobj As New frmstartexam 'start the exam with the candidate's login
                            frmobj.Show()
                            Me.Cursor = Cursors.Default
                            Me.Dispose()
                        Else
                            Me.Cursor = Cursors.Default
                            MsgBox("You have already logged in other system", vbOKOnly + vbInformation, "Already logged in")
                        End If
                    Else
                        MsgBox("Exam is taken already", vbOKOnly + vbInformation, "Exam taken")
                        Me.Cursor = Cursors.Default
                    End If
                ElseIf dateval Is Nothing Then 'schedule status could not be fetched from the server
                    MsgBox("Unable to check the exam schedule. Check your network connection and try again.", vbOKOnly + vbInformation, "Exam schedule")
                    Me.Cursor = Cursors.Default
                ElseIf dateval = "four" Then 'user cannot start the exam as the Admin would have ended the exam
                    MsgBox("The time to begin the exam has ended.", MsgBoxStyle.Information, "Exam ended")
                    Me.Cursor = Cursors.Default
                Else
                    If UBound(splitdate) > 0 Then 'user can start the exam
                        gintexstarttime = CInt(splitdate(1))
                    Else
                        gintexstarttime = 0
                    End If
                    If check_examtaken_already() = False Then 'check if user has already taken the exam before
                        If gintexstarttime <> 0 Then 'exam is to be started is determined then display it as timer-based
                            If check_candidate_alreadyloggedin_othersystem() = False Then
                                gblnsch = True
                                'display timer value
                                tmrcountdown.Enabled = True
                                tmrcountdown.Start()
                                butenter.Enabled = False
                                calulate_timeleft(gintexstarttime)
                            Else
                                Me.Cursor = Cursors.Default
                                MsgBox("You have already logged in other system", vbOKOnly + vbInformation, "Already logged in")
                            End If
                        Else
                            'to start the exam
                            If check_candidate_alreadyloggedin_othersystem() = False Then
                                gblnsch = True
                                Dim frmobj As New frmstartexam
                                frmobj.Show()
                                Me.Cursor = Cursors.Default
                                Me.Dispose()
                            Else
                                Me.Cursor = Cursors.Default
                                MsgBox("You have already logged in other system", vbOKOnly + vbInformation, "Already logged in")
                            End If
                        End If
                    Else
                        MsgBox("Exam is taken already", vbOKOnly + vbInformation, "Exam taken")
                        Me.Cursor = Cursors.Default
                    End If
                End If
            End If

        Else ' if user logon without any exam allocation (only attempt written exams), when the default_user mode is enabled
            If txtusername.Text = "" Then
                Exit Sub
            Else
                gstrsuser = txtusername.Text
                gstremailid = gstrsuser
                gstrcname = txtusername.Text
                Dim frmobj As New frmstartexam
                frmobj.Show()
                Me.Cursor = Cursors.Default
                Me.Dispose()
            End If
        End If
    End Sub

    'Check if the candidate's login details have been added in the Cand_Details table and whether he has been assigned to the designated exam to be taken
    Private Function check_candidate_details()
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim strtmpemailid As String = ""
        Dim struserid As String = ""
        Dim ustrname As String = txtusername.Text
        Dim strtmpname As String = ""
        Dim blnuserexists As Boolean
        Dim strvalue As String
        Dim strcnpassword As String = ""
        Dim strenteredpassword As String = txtpassword.Text

        cmd = New OleDbCommand("select * from Cand_Details", con)
        dr = cmd.ExecuteReader
        While dr.Read()
            strtmpemailid = CStr(dr.Item(2))
            struserid = CStr(IIf(IsDBNull(dr.Item(5)), "", dr.Item(5)))
            If ustrname = strtmpemailid Then
                strvalue = "em"
                blnuserexists = True
                Exit While
            ElseIf struserid <> "" AndAlso ustrname = struserid Then
                strvalue = "uid"
                blnuserexists = True
                Exit While
            End If
        End While
        dr.Close()

        If blnuserexists = True Then
            If strvalue = "em" Then
                cmd = New OleDbCommand("select candpassword from Cand_Details where candemailid=?", con)
                cmd.Parameters.AddWithValue("@candemailid", strtmpemailid)
                dr = cmd.ExecuteReader
                If dr.HasRows = True Then
                    dr.Read()
                    strcnpassword = dr.Item(0)
                    strcnpassword = base64Decode(strcnpassword)
                End If
                dr.Close()
            ElseIf strvalue = "uid" Then
                cmd = New OleDbCommand("select candpassword,candemailid from Cand_Details where user_id=?", con)
                cmd.Parameters.AddWithValue("@user_id", struserid)
                dr = cmd.ExecuteReader
                If dr.HasRows = True Then
                    dr.Read()
                    strcnpassword = dr.Item(0)
                    strcnpassword = base64Decode(strcnpassword)
                    strtmpemailid = dr.Item(1)
                End If
                dr.Close()
            End If

            If strenteredpassword = strcnpassword And check_candidate_existsingroup(strtmpemailid) = True Then
                blnuserexists = True
                check_candidate_details = True
                gstrsuser = strtmpemailid
                gstremailid = gstrsuser ' alternate value
                If blnotp = True Then
                    If blnotpsend = False Then
                        proctosend_otp_touseremailid()
                    End If
                End If
                fetchcnameforuser(gstrsuser)
                Exit Function
            Else
                blnuserexists = False
                check_candidate_details = False
            End If
        Else
            check_candidate_details = False
        End If

    End Function

    Private Sub proctosend_otp_touseremailid()

        Dim curemailid As String = gstremailid
        Dim op As String = "9" 'For email-based login

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ' See how the entire thing is contained in the "Try" block? If there's a timeout or a missing server, you'll see it in the details then.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objStream As Stream = Nothing
                Dim requestURL As New Uri(gserverurl & "/desktop_login.php")
                Dim objRequestD As HttpWebRequest = CType(WebRequest.Create(requestURL), HttpWebRequest)
                Dim postParams As String = ""
                postParams = "&op=" & op & "&uemail=" & Uri.EscapeDataString(curemailid) & "&otp=" & random_num
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postParams)
                objRequestD.Method = "POST"
                objRequestD.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = objRequestD.GetRequestStream()            'To give it a stream, basically just describes the type of data it will send.
                newStream.Write(data, 0, data.Length)                               'Write the data to that stream
                newStream.Close()

                'To Retrieve the response and send to the server
                Dim objResponse As WebResponse = objRequestD.GetResponse()          'To recieve a response, we create a variable and set it to the "GetResponse" It's a server Response, not yet a string response, just a series of connected bytes at the moment.
                newStream = objResponse.GetResponseStream()                         'Again, a generic stream variable, we set that variable to the output of the response stream.
                Dim objReader As New StreamReader(newStream)                        'Now let's set up our generic stream reader to utilize the output from the server
                Dim strResult = objReader.ReadToEnd()                               'Using "Read to end" converts from a series of bytes into a UTF8 String on load.

                If strResult = "0" Then

                    MsgBox("OTP has been mailed to your Email-id", vbOKOnly + vbInformation, "OTP sent")
                    blnotpsend = True
                ElseIf strResult = "1" Then 'otp mailed succesfully

                    MsgBox("OTP has been mailed to your Email-id", vbOKOnly + vbInformation, "OTP sent")
                    blnotpsend = True
                End If
                objReader.Close()
                newStream.Close()
                objResponse.Close()


            Else
                'No internet connection
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function check_candidate_existsingroup(strtmpemailid As String) As Boolean
        'to check if candidate's email is from exam  candidate list and whether they have been enrolled into a valid group assigned to the exam
        check_candidate_existsingroup = False
        Dim canemailid As String
        For i = 0 To UBound(strcandnames) - 1
            canemailid = strcandnames(i)
            If strtmpemailid = canemailid Then
                check_candidate_existsingroup = True
                Exit For
            End If
        Next
    End Function

    Private Sub fetchcnameforuser(uname As String)
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmd.Parameters.AddWithValue("@candemailid", gstrsuser)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            gstrcname = dr.Item(1) 'candidate name is fetched from database based on the login user
        End If
        dr.Close()
    End Sub

    Private Sub frmcandlogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        procto_addlogo()
        proctocheckfor_userconfigureddatabase()
        lblpassword.Visible = False
        txtpassword.Visible = False
        lblforgotpass.Visible = False
        lblotppass.Visible = False
        txtotppass.Visible = False
        gblngeoloc = False
        gblnimgcast = False
        gblnscrrec = False
        gblncameraacc = False
        gintexstarttime = 0
        gblnsch = False
        Call fetch_examconfxmlfile() 'to fetch the exam configuration file
        If check_candidate_assignedto_groupandexam() = True Then
            lblpassword.Visible = True
            txtpassword.Visible = True
            lblforgotpass.Visible = True
            random_num = functo_getrandomnum() 'to generate the random text value to be sent as email OTP
            txtusername.Focus()
        Else
            If check_defaultuserenabled() = True Then 'candidates can log in with a default user id even without having been assigned an exam
                txtpassword.Visible = False
                lblforgotpass.Visible = False
                lblpassword.Visible = False
                txtusername.Visible = True
                txtusername.Text = "default_user"
                txtusername.ReadOnly = True
                txtusername.BackColor = Color.FromKnownColor(KnownColor.Window)
                lblusername.Text = "UserName:"
                butenter.Enabled = True
            Else
                lblpassword.Visible = True
                txtpassword.Visible = True
                lblusername.Text = "User ID:"
                butenter.Enabled = False
                MsgBox("Login details not found, assign exam to group or enable default_user", vbOKOnly + vbInformation, "No login details")
            End If
        End If
    End Sub

    Private Sub proctocheckfor_userconfigureddatabase()
        gserverurl = ""
        'Fetch module constants from config file.
        If check_configfileexists() = True Then
            If gserverurl <> "" Then

            Else
                Call procto_setdefaultserver() 'default server is set
            End If
        Else
            Call procto_setdefaultserver()
        End If
    End Sub
    'To check if even without an exam being assigned to the user, default user login is permitted by the Admin application
    Private Function check_defaultuserenabled() As Boolean
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim blndefulusr As Boolean

        cmd = New OleDbCommand("select * from AdminConfig", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            blndefulusr = CBool(dr.Item(20))

        End If
        dr.Close()
        If blndefulusr = True Then
            check_defaultuserenabled = True
        ElseIf blndefulusr = False Then
            check_defaultuserenabled = False
        End If
    End Function

    Private Sub procto_addlogo()
        'to supply image as logo selected. First the custom logo is seen.If not found,then the default logo is fetched
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") = True Then
            piclogo.Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.Normal
        End If

    End Sub

    'Check if candidate has been assigned to a group and an exam to be taken
    Private Function check_candidate_assignedto_groupandexam() As Boolean
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim strexamname As String = ""
        Dim strgrpname, strsec, strsub As String
        Dim strmainorsub As String = functoret_mainorsubtest() 'check if test is multitest 
        strcandnames = New String(0) {} 'to store candidate names into an array
        Dim stresquery As String = ""
        Dim strsubtestname As String = ""
        cmd = New OleDbCommand("select ExamName from AdminConfig", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            strexamname = CStr(dr.Item(0))
        End If
        dr.Close()
        Dim splitdata() As String = Split(strexamname, "#")
        If UBound(splitdata) > 0 Then
            strexamname = splitdata(0) 'multitest-name 
            strsubtestname = splitdata(1) 'separate sub-test name in option of multitest
        Else
            strsubtestname = "NA"
        End If
        'Fetch the groups allocated correctly for the exams selected
        If strmainorsub = "mt" Then
            stresquery = "select * from Tbl_Examgrouplink where typeid='pg' and examname=?"
        ElseIf strmainorsub = "st" Then
            stresquery = "select * from Tbl_Examgrouplink where typeid='pg' and subtestname=? and examname=?"
        End If
        cmd = New OleDbCommand(stresquery, con)
        If strmainorsub = "st" Then
            cmd.Parameters.AddWithValue("@subtestname", strsubtestname)
        End If
        cmd.Parameters.AddWithValue("@examname", strexamname)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            check_candidate_assignedto_groupandexam = True
            While dr.Read()
                strgrpname = CStr(dr.Item("groupname"))
                strsec = CStr(dr.Item("sectionname"))
                strsub = CStr(dr.Item("subsectionname"))
                Call fetch_canddetails_forgroup(strgrpname, strsec, strsub) 'Fetch candidates from the Tbl_Examgrouplink
            End While
        Else
            check_candidate_assignedto_groupandexam = False
            dr.Close()
            Exit Function
        End If
        dr.Close()
    End Function

    'Choose main test or sub-test name
    Private Function procto_extractexname(strtmpexname As String) As String
        Dim dataval() As String = Split(strtmpexname, "#")
        If UBound(dataval) > 0 Then
            Return dataval(1)
        Else
            Return strtmpexname
        End If
    End Function

    Private Sub fetch_canddetails_forgroup(strgrpname As String, strsecname As String, strsubsecname As String)
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand

        Dim CandId As Integer = 0
        Dim Stremailid As String = ""
        cmd = New OleDbCommand("select candid from Tbl_Examgrouplink where typeid='cg' and groupname=? and sectionname=? and subsectionname=?", con)
        cmd.Parameters.AddWithValue("@groupname", strgrpname)
        cmd.Parameters.AddWithValue("@sectionname", strsecname)
        cmd.Parameters.AddWithValue("@subsectionname", strsubsecname)
        dr = cmd.ExecuteReader
        While dr.Read()
            CandId = CInt(dr.Item(0))
            Stremailid = fetch_candemailid(CandId) ' Fetch email-id of the candidate
            If check_candidate_already_exist(Stremailid) = False Then 'to check candidate's email-already exists in the strcandnames array
                strcandnames(UBound(strcandnames)) = Stremailid 'if not add the email in the candidate names list
                ReDim Preserve strcandnames(UBound(strcandnames) + 1)
            End If
        End While 'End of data row reading in table-1
        dr.Close()
    End Sub

    Private Function check_candidate_already_exist(stremailid As String) As Boolean
        Dim blnexists As Boolean = False
        Dim intctn As Integer = 0
        Dim strctemail As String
        For intctn = 0 To UBound(strcandnames) - 1
            strctemail = CStr(strcandnames(intctn))
            If stremailid = strctemail Then
                blnexists = True
                Exit For
            Else
                Continue For
            End If

        Next

        Return blnexists
    End Function

    'fetch email-id of the user from the Cand_Details table accordingly
    Private Function fetch_candemailid(intcandid As Integer) As String
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim email As String = ""

        cmd = New OleDbCommand("select candemailid from Cand_Details where candid=" & CStr(intcandid), con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            email = CStr(dr.Item(0))
        End If
        dr.Close()
        Return email
    End Function


    Private Function functoret_mainorsubtest() As String
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim stexname As String = ""
        cmd = New OleDbCommand("select ExamName from AdminConfig", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            stexname = dr.Item(0)

        End If
        dr.Close()
        Dim splitexdata() As String
        splitexdata = Split(stexname, "#")
        If UBound(splitexdata) > 0 Then
            Return "st"
        Else
            Return "mt"
        End If
    End Function

    Private Sub lblforgotpass_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        Dim frmobj As New frmforgotpass
        frmobj.ShowDialog()
    End Sub

    Private Sub butexit_Click(sender As Object, e As EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    'when candidate tires to close the login screen by mouse click
    Private Sub frmcandlogin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim reason As CloseReason = e.CloseReason
        If reason = CloseReason.UserClosing Then
            Application.Exit()
        End If
    End Sub

    'Fetch the details of location of application execution, webcam accessibility & image casting,
    ' send OTP for diresct email-based login or not, and screen recording
    Private Sub fetch_examconfxmlfile()

        Dim dt As New DataTable
        Dim stgeoloc As String = ""
        Dim stotp As String = ""
        Dim stimgcast As String = ""
        Dim stscrrec As String = ""

        Dim FinalPath As String = App_path() & "\" & "exampaperconf.xml"


        If File.Exists(App_path() & "\exampaperconf.xml") Then
            dsqus.ReadXml(App_path() & "\exampaperconf.xml")
            dt.Rows.Clear()
            dt = dsqus.Tables(0)
        End If

        For Each row As DataRow In dt.Rows


            If dt.Columns.Contains("geoloc") Then
                stgeoloc = IIf(IsDBNull(row("geoloc")), "no", row("geoloc"))
            End If
            If dt.Columns.Contains("otp") Then
                stotp = IIf(IsDBNull(row("otp")), "no", row("otp"))

            End If
            If dt.Columns.Contains("imagecasting") Then
                stimgcast = IIf(IsDBNull(row("imagecasting")), "no", row("imagecasting"))

            End If
            If dt.Columns.Contains("screenrec") Then
                stscrrec = IIf(IsDBNull(row("screenrec")), "no", row("screenrec"))

            End If


        Next

        If stotp = "yes" Then
            blnotp = True
        Else
            blnotp = False
        End If

        If stgeoloc = "yes" Then
            gblngeoloc = True
        Else
            gblngeoloc = False
        End If

        If stimgcast = "yes" Then
            gblnimgcast = True
        Else
            gblnimgcast = False
        End If

        If stscrrec = "yes" Then
            gblnscrrec = True
        Else
            gblnscrrec = False
        End If
    End Sub

    'check the email-received OTP verifies with what is expected
    Private Function check_otp() As Boolean

        If txtotppass.Text = random_num Then
            check_otp = True
        Else
            check_otp = False
        End If
    End Function

    'to generate the random text value to be sent as email OTP
    Private Function functo_getrandomnum() As String
        Dim strotp As String = "0123456789"
        Dim rng As RandomNumberGenerator = RandomNumberGenerator.Create()

        Dim finalString As String = New String(Enumerable.Repeat(strotp, 6).Select(Function(s) s(functo_getsecureindex(rng, s.Length))).ToArray())
        Return finalString
    End Function

    'returns a random index from 0 to intmax - 1
    Private Function functo_getsecureindex(rng As RandomNumberGenerator, intmax As Integer) As Integer
        Dim bytes(3) As Byte
        rng.GetBytes(bytes)
        Return CInt(BitConverter.ToUInt32(bytes, 0) Mod CUInt(intmax))
    End Function

    'check whether the webcam input is on,if the settings of imagecasting has been set to "yes"
    Private Function check_webcamera_ison() As Boolean
        check_webcamera_ison = True
        If gblnimgcast = True Then
            If initialize_videodevice() = True Then
                Call start_video()
                Try
                    If videobitmap Is Nothing Then
                        check_webcamera_ison = False
                        Call stop_camera()
                        Exit Function
                    Else
                        check_webcamera_ison = True
                        Call stop_camera()

                        RemoveHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
                        Final_Video.Stop()
                        videobitmap.Dispose()
                        videobitmap = Nothing
                    End If

                Catch ex As Exception
                    Exit Function
                End Try


            Else
                check_webcamera_ison = True 'Camera not found, so treat the test is successful,if required the CameraSnap component feature will do that job
            End If
        Else
            check_webcamera_ison = True 'image casting switched off and so the camera assistance is not releavent
        End If
    End Function

    'Diable the camera access before closing the application
    Private Sub stop_camera()
        If Final_Video IsNot Nothing Then
            If Final_Video.IsRunning Then
                Final_Video.Stop()
                If videobitmap IsNot Nothing Then
                    videobitmap.Dispose()
                End If
                Final_Video.SignalToStop()
                RemoveHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
            End If
        End If
    End Sub

    'Start the available camera
    Private Sub start_video()
        Final_Video = New Accord.Video.DirectShow.VideoCaptureDevice(VideoCapture_Devices(0).MonikerString)
        RemoveHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
        AddHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
        Final_Video.Start()
        System.Threading.Thread.Sleep(2000)
    End Sub

    'Event which is fired when camera starts sending out frames
    Private Sub Final_Video_NewFrame(sender As Object, eventArgs As NewFrameEventArgs)
        Try
            'as soon as we find any camera this will start dumping frames in the bitmap 
            Dim previous As Bitmap = videobitmap
            videobitmap = DirectCast(eventArgs.Frame.Clone(), Bitmap)
            If previous IsNot Nothing Then
                previous.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    'Initilize the system camera
    Private Function initialize_videodevice() As Boolean
        Dim strList(0) As String 'caution:-  if you are using ListBox.add command zero will be included do not do the common mistake
        VideoCapture_Devices = New FilterInfoCollection(FilterCategory.VideoInputDevice)
        For Each VideoCaptureDevice As FilterInfo In VideoCapture_Devices
            strList(UBound(strList)) = VideoCaptureDevice.Name
            ReDim Preserve strList(UBound(strList) + 1)
        Next
        'to get the total cameras (web  & non web used as image capture device)
        Dim CamerasAttached As Integer
        CamerasAttached = VideoCapture_Devices.Count
        If CamerasAttached > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub butresultslogin_Click(sender As Object, e As EventArgs) Handles butresultslogin.Click
        Dim frmobj As New frmresultslogin
        frmobj.Show()
        Me.Dispose()
    End Sub

    'Update the login activity to the server
    Private Sub update_recordinserver()
        Dim op As String = "14"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objStream As Stream = Nothing
                Dim requestURL As New Uri(gserverurl & "/desktop_login.php")
                Dim objRequestD As HttpWebRequest = CType(WebRequest.Create(requestURL), HttpWebRequest)
                Dim postParams As String = ""
                'String containing all the post parameters
                postParams = "&op=" & op
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postParams)
                objRequestD.Method = "POST"
                objRequestD.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = objRequestD.GetRequestStream()            'To give it a stream, basically just describes the type of data it will send.
                newStream.Write(data, 0, data.Length)                               'Write the data to that stream
                newStream.Close()

                'To Retrieve the response and send to the server
                Dim objResponse As WebResponse = objRequestD.GetResponse()          'To recieve a response, we create a variable and set it to the "GetResponse" It's a server Response, not yet a string response, just a series of connected bytes at the moment.
                newStream = objResponse.GetResponseStream()                         'Again, a generic stream variable, we set that variable to the output of the response stream.
                Dim objReader As New StreamReader(newStream)                        'Now let's set up our generic stream reader to utilize the output from the server
                Dim strResult = objReader.ReadToEnd()                               'Using "Read to end" converts from a series of bytes into a UTF8 String on load.

                objReader.Close()
                newStream.Close()
                objResponse.Close()
            Else
                'No internet connection
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    'To check the status of exam scheduling as defined by the Admin
    Private Function checkexamscheduled() As String
        Dim stexname As String = functo_ret_examname()
        Dim exsplitdata As String()
        Dim stsubtest As String = "NA"
        exsplitdata = Split(stexname, "#")
        If UBound(exsplitdata) > 0 Then
            stexname = exsplitdata(0) 'multitest-name 
            stsubtest = exsplitdata(1) 'separate sub-test name in option of multitest
        Else
            stsubtest = "NA"
        End If
        Dim stradminid As String = functo_ret_adminid()

        Dim strtype As String = "PPE"

        Call fetch_candidandgroupname()
        Dim op As String = "15" 'fetch exam scheduling status
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ' See how the entire thing is contained in the "Try" block? If there's a timeout or a missing server, you'll see it in the details then.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objStream As Stream = Nothing
                Dim requestURL As New Uri(gserverurl & "/desktop_login.php")
                Dim objRequestD As HttpWebRequest = CType(WebRequest.Create(requestURL), HttpWebRequest)
                Dim postParams As String = ""
                'String containing all the post parameters
                postParams = "&op=" & op & "&adminid=" & stradminid & "&classname=" & WebUtility.UrlEncode(strgrpname) & "&examname=" & WebUtility.UrlEncode(stexname) & "&sectionname=" & WebUtility.UrlEncode(strsecname) & "&groupname=" & WebUtility.UrlEncode(strsubsec) & "&type=" & strtype & "&subtest=" & WebUtility.UrlEncode(stsubtest)
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postParams)
                objRequestD.Method = "POST"
                objRequestD.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = objRequestD.GetRequestStream()            'To give it a stream, basically just describes the type of data it will send.
                newStream.Write(data, 0, data.Length)                               'Write the data to that stream
                newStream.Close()

                'To Retrieve the response and send to the server
                Dim objResponse As WebResponse = objRequestD.GetResponse()          'To recieve a response, we create a variable and set it to the "GetResponse" It's a server Response, not yet a string response, just a series of connected bytes at the moment.
                newStream = objResponse.GetResponseStream()                         'Again, a generic stream variable, we set that variable to the output of the response stream.
                Dim objReader As New StreamReader(newStream)                        'Now let's set up our generic stream reader to utilize the output from the server
                Dim strResult = objReader.ReadToEnd()                               'Using "Read to end" converts from a series of bytes into a UTF8 String on load.
                objResponse.Close() 'the replies below return before the closing lines

                If strResult = "0" Then 'exam scheduling has been completed and hence user can take exam
                    checkexamscheduled = "zero"
                    Exit Function
                ElseIf strResult = "00" Then 'admin-set end-date and end-time has elapsed hence user can't attempt the exam further more,show error message accordingly 
                    checkexamscheduled = "zzero"
                    Exit Function
                ElseIf strResult = "1" Then 'admin-set end-date has elapsed hence user can't attempt the exam further more,show error message accordingly
                    checkexamscheduled = "one"
                    Exit Function
                ElseIf strResult = "2" Then 'Exam to be started in the future,Warning message is shown
                    checkexamscheduled = "two"
                    Exit Function
                ElseIf strResult = "3" Then 'Exam start date reached and user can attempt it
                    checkexamscheduled = "three"
                    Exit Function
                ElseIf strResult = "4" Then 'admin-set end-time has elapsed hence user can't attempt the exam further more,show error message accordingly
                    checkexamscheduled = "four"
                    Exit Function
                Else 'time-based exam is to be started,this is an alert message
                    checkexamscheduled = strResult
                    Exit Function
                End If
            Else
                'No internet connection
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
    End Function

    'To fetch the candidate details based on the regsitered email-id
    Private Sub fetch_candidandgroupname()
        Dim dr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim candid As Integer
        cmd = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmd.Parameters.AddWithValue("@candemailid", gstremailid)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            candid = dr.Item("candid")
        End If
        dr.Close()


        cmd = New OleDbCommand("select * from Tbl_Examgrouplink where candid=" & candid & " and typeid='cg'", con)

        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            strgrpname = CStr(dr.Item("groupname"))
            strsecname = CStr(dr.Item("sectionname"))
            strsubsec = CStr(dr.Item("subsectionname"))

        End If
        dr.Close()
    End Sub

    'if admin has set time-based exam in which case any user can take only within the time period set,then set the timer based on the time quantum given by the admin 
    Private Sub calulate_timeleft(timediff As Integer)

        mintExamHrs = timediff \ 60
        mintExamMins = timediff Mod 60
        mintExamSec = 59
        If mintExamMins < 0 Then
            mintExamHrs = mintExamHrs - 1
            If mintExamHrs < 0 Then
                MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam Time")
                gblnsch = True
                Dim frmobj As New frmstartexam
                frmobj.Show()
                Me.Cursor = Cursors.Default
                Me.Dispose()
            Else
                mintExamMins = 59
            End If
        Else
            mintExamSec = 59
        End If
        Dim strhrs As String = CStr(mintExamHrs)
        Dim strmins As String = CStr(mintExamMins)
        Dim strsec As String = CStr(mintExamSec)
        If (strhrs < 10) Then
            strhrs = "0" + strhrs
        End If

        If strmins < 10 Then
            strmins = "0" + strmins
        End If

        If strsec < 10 Then
            strsec = "0" + strsec
        End If
        lbltime1.Visible = True
        lbltime.Visible = True
        lbltime.Font = New Font("Segoe UI", 12.0!, FontStyle.Bold) ' Increases the font size of label1.
        lbltime.Text = strhrs & ":" & strmins & ":" & strsec

    End Sub

    'timer-based exam to track the time constraint in real-time to allocate and monitor candidate's exam,to start as soon as the start-time gets elapsed on the start date of the exam
    Private Sub tmrcountdown_Tick(sender As Object, e As EventArgs) Handles tmrcountdown.Tick
        mintExamSec = mintExamSec - 1
        If mintExamSec < 0 Then
            mintExamMins = mintExamMins - 1
            If mintExamMins < 0 Then
                mintExamHrs = mintExamHrs - 1
                If mintExamHrs < 0 Then
                    tmrcountdown.Enabled = False
                    MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam Time...")
                    Dim frmobj As New frmstartexam
                    frmobj.Show()
                    Me.Cursor = Cursors.Default
                    Me.Dispose()
                Else
                    mintExamMins = 59
                    mintExamSec = 59
                End If
            Else
                mintExamSec = 59
            End If
        End If
        Dim strhrs As String = CStr(mintExamHrs)
        Dim strmins As String = CStr(mintExamMins)
        Dim strsec As String = CStr(mintExamSec)
        If (strhrs < 10) Then
            strhrs = "0" + strhrs
        End If

        If strmins < 10 Then
            strmins = "0" + strmins
        End If

        If strsec < 10 Then
            strsec = "0" + strsec
        End If
        lbltime.Text = strhrs & ":" & strmins & ":" & strsec

    End Sub

    'check whether the user has already taken the exam in the past
    Private Function check_examtaken_already() As Boolean
        Dim stexname As String = functo_ret_examname()
        Dim exsplitdata As String()
        Dim stsubtest As String = "NA"
        Dim stdate As String = Date.Now.ToString("yyyy/MM/dd")
        exsplitdata = Split(stexname, "#")
        If UBound(exsplitdata) > 0 Then
            stexname = exsplitdata(0) 'multitest-name 
            stsubtest = exsplitdata(1) 'separate sub-test name in option of multitest
        Else
            stsubtest = "NA"
        End If

        Dim stradminid As String = functo_ret_adminid()

        Dim op As String = "18" 'used to determine the exam take status of the user
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ' See how the entire thing is contained in the "Try" block? If there's a timeout or a missing server, you'll see it in the details then.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objStream As Stream = Nothing
                Dim requestURL As New Uri(gserverurl & "/desktop_login.php")
                Dim objRequestD As HttpWebRequest = CType(WebRequest.Create(requestURL), HttpWebRequest)
                Dim postParams As String = ""
                'String containing all the post parameters
                postParams = "&op=" & op & "&adminid=" & stradminid & "&ExamName=" & Uri.EscapeDataString(stexname) & "&UserName=" & Uri.EscapeDataString(gstremailid) & "&SubTestName=" & Uri.EscapeDataString(stsubtest) & "&ExDate=" & stdate
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postParams)
                objRequestD.Method = "POST"
                objRequestD.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = objRequestD.GetRequestStream()            'To give it a stream, basically just describes the type of data it will send.
                newStream.Write(data, 0, data.Length)                               'Write the data to that stream
                newStream.Close()

                'To Retrieve the response and send to the server
                Dim objResponse As WebResponse = objRequestD.GetResponse()          'To recieve a response, we create a variable and set it to the "GetResponse" It's a server Response, not yet a string response, just a series of connected bytes at the moment.
                newStream = objResponse.GetResponseStream()                         'Again, a generic stream variable, we set that variable to the output of the response stream.
                Dim objReader As New StreamReader(newStream)                        'Now let's set up our generic stream reader to utilize the output from the server
                Dim strResult = objReader.ReadToEnd()                               'Using "Read to end" converts from a series of bytes into a UTF8 String on load.
                objResponse.Close() 'the replies below return before the closing lines

                If strResult = "0" Then 'The candidate has not taken this exam before
                    check_examtaken_already = False
                    Exit Function
                ElseIf strResult = "1" Then 'The candidate has taken this exam before
                    check_examtaken_already = True
                    Exit Function
                End If
                objReader.Close()
                newStream.Close()
                objResponse.Close()
            Else
                'No internet connection
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            check_examtaken_already = True
            Exit Function
        End Try
    End Function

    'to ensure the logged in user is not using the application on multiple system-to avoid false identity misuse
    Private Function check_candidate_alreadyloggedin_othersystem() As Boolean
        Dim stremailid As String = gstremailid
        Dim stradminid As String = functo_ret_adminid()
        'Fetch system name and ip address to check if candidate has taken exam before of others avialing identity of email-id validity
        Dim strsysname As String
        Dim strIPaddress, strhostname As String

        strsysname = System.Net.Dns.GetHostName()
        Dim iphe As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(strsysname)
        strhostname = iphe.HostName
        strIPaddress = GetIPAddress()

        Dim op As String = "19" 'used to determine user login status
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ' See how the entire thing is contained in the "Try" block? If there's a timeout or a missing server, you'll see it in the details then.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim objStream As Stream = Nothing
                Dim requestURL As New Uri(gserverurl & "/desktop_login.php")
                Dim objRequestD As HttpWebRequest = CType(WebRequest.Create(requestURL), HttpWebRequest)
                Dim postParams As String = ""
                'String containing all the post parameters
                postParams = "&op=" & op & "&adminid=" & stradminid & "&studentemail=" & Uri.EscapeDataString(stremailid) & "&host=" & strhostname & "&ip=" & strIPaddress
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postParams)
                objRequestD.Method = "POST"
                objRequestD.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = objRequestD.GetRequestStream()            'To give it a stream, basically just describes the type of data it will send.
                newStream.Write(data, 0, data.Length)                               'Write the data to that stream
                newStream.Close()

                'To Retrieve the response and send to the server
                Dim objResponse As WebResponse = objRequestD.GetResponse()          'To recieve a response, we create a variable and set it to the "GetResponse" It's a server Response, not yet a string response, just a series of connected bytes at the moment.
                newStream = objResponse.GetResponseStream()                         'Again, a generic stream variable, we set that variable to the output of the response stream.
                Dim objReader As New StreamReader(newStream)                        'Now let's set up our generic stream reader to utilize the output from the server
                Dim strResult = objReader.ReadToEnd()                               'Using "Read to end" converts from a series of bytes into a UTF8 String on load.

                If strResult = "1" Then 'The candidate has already logged in from some other system
                    check_candidate_alreadyloggedin_othersystem = True
                ElseIf strResult = "2" Then 'The candidate has not logged in as yet
                    check_candidate_alreadyloggedin_othersystem = False
                End If
                objReader.Close()
                newStream.Close()
                objResponse.Close()
            Else
                'No internet connection
                check_candidate_alreadyloggedin_othersystem = True
                Exit Function
            End If
        Catch ex As Exception
            check_candidate_alreadyloggedin_othersystem = True
            Exit Function
        End Try
    End Function


End Class
