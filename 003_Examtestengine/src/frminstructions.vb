' Shows exam instructions with the candidate's photo. When the start label is clicked, it decides
' whether the candidate may begin and then opens frmexam with the caption given to the
' constructor. In exam mode the form loads the proctoring flags (webcam image casting, screen
' recording, geolocation) from AdminConfig at load time. Those flags steer proctocheck_examcond,
' which creates local and FTP folders, handles location, tests the webcam and then opens the exam.
' When gblnsch is set, the click first asks the server through desktop_login.php whether the exam
' is scheduled (op 15) and whether it was already taken (op 17); a reply carrying a start offset
' runs tmrcountdown, whose fields calulate_timeleft sets and the tick handler counts down.
' gstruservidfoldename is cleared on load and set by procto_create_directory before
' FtpFolderCreate and fetch_userloc read it.
Imports System.IO
Imports System
Imports System.Net
Imports System.Text
Imports System.Data.OleDb
Imports System.Threading
Imports System.Management
Public Class frminstructions
    ''' <summary>
    ''' Caption passed to the constructor; it is copied to the Text of every frmexam this form
    ''' opens.
    ''' </summary>
    Private strtemptext As String
    ''' <summary>
    ''' Hours, minutes and seconds left before the exam may start; calulate_timeleft sets them and
    ''' tmrcountdown_Tick decrements them with borrowing.
    ''' </summary>
    Dim mintExamHrs As Integer
    Dim mintExamMins As Integer
    Dim mintExamSec As Integer
    Dim strstarttime As String = ""
    Dim struserid As String
    Dim strgroupname As String = "" 'declared to take the Group name of the logged in user
    ''' <summary>
    ''' Proctoring switches read by checkfor_enablevideo from the AdminConfig row with [Index] = 1.
    ''' They stay False when that row is missing or the form is not in exam mode, which skips the
    ''' folder, location and camera steps in proctocheck_examcond.
    ''' </summary>
    Private blngeoloc As Boolean
    Private blnimagecasting As Boolean
    Private blnscrrec As Boolean

    ''' <summary>
    ''' Video input devices found by initialize_videodevice; start_video opens only the first one.
    ''' </summary>
    Dim VideoCapture_Devices As AForge.Video.DirectShow.FilterInfoCollection
    ''' <summary>
    ''' Latest frame cloned by Final_Video_NewFrame; check_webcamera_ison treats Nothing after
    ''' start_video's wait as a camera that gave no picture.
    ''' </summary>
    Dim videobitmap As Bitmap ' declared to create a bitmap variable to pass to class file bitmap variable
    Private Final_Video As AForge.Video.DirectShow.VideoCaptureDevice = Nothing ' declared to capture video device in the code
    ''' <summary>
    ''' Class, section and subsection of the candidate, filled by fetch_candidandgroupname and sent
    ''' URL-encoded in the op 15 request; they keep their earlier values (Nothing at first) when no
    ''' link row is found.
    ''' </summary>
    Dim strgrpname, strsecname, strsubsec As String
    Public Sub New(ByVal tmpval As String)
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        strtemptext = tmpval
    End Sub


    ''' <summary>
    ''' Only a close with CloseReason.UserClosing leads to another form. Without gblnsch the user
    ''' goes back to frmmode in exam mode or to frmsettings otherwise; with gblnsch the user goes to
    ''' frmuserlogin.
    ''' </summary>
    Private Sub frminstructions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If Not (gblnsch) Then
                    If gblnExamMode Then
                        Dim obj As New frmmode
                        obj.Show()
                    Else
                        Dim obj As New frmsettings
                        obj.Show()
                    End If
                ElseIf gblnsch Then
                    Dim obj As New frmuserlogin
                    obj.Show()
                End If
                Me.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Clearing gstruservidfoldename first means the folder name used later for uploads and the
    ''' location file comes only from procto_create_directory run by this form. The countdown, video
    ''' notice and instruction check box start hidden. The notice and check box appear only in exam
    ''' mode, where checkfor_enablevideo also loads the flags proctocheck_examcond needs.
    ''' </summary>
    Private Sub frminstructions_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        gstruservidfoldename = ""
        fetchuserphoto_fromdatabase()
        tmrcountdown.Enabled = False
        lblenvideo.Visible = False
        lblinst.Visible = False
        chkinst.Visible = False
        If gblnExamMode Then
            checkfor_enablevideo()
            lblinst.Visible = True
            chkinst.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The three columns are assigned straight to Boolean fields, so the row must hold values VB
    ''' can convert. The notice is built only when gblnexamonline is set: webcam plus screen text,
    ''' screen text alone, webcam text alone, or nothing. The geolocation flag is read here but does
    ''' not change the text.
    ''' </summary>
    Private Sub checkfor_enablevideo()

        Dim mysqlcommand As OleDbCommand = New OleDbCommand("SELECT imagecasting,geolocation,videocasting FROM AdminConfig where [Index] = 1 ", con)
        Dim strstatus As OleDbDataReader = mysqlcommand.ExecuteReader()
        If strstatus.HasRows() = True Then
            strstatus.Read()
            blnimagecasting = strstatus("imagecasting")
            blngeoloc = strstatus("geolocation")
            blnscrrec = strstatus("videocasting")
        End If
        strstatus.Close()
        If gblnexamonline Then
            If (blnimagecasting And blnscrrec) Then
                lblenvideo.Visible = True
                lblenvideo.Text = "You are monitored online during the test duration with the help of a " & vbNewLine & "webcam or USB WEB cam." & vbNewLine & vbNewLine & "Your System Screen will be recorded for exam duration"
            ElseIf (blnimagecasting = False And blnscrrec = True) Then
                lblenvideo.Visible = True
                lblenvideo.Text = "Your System Screen will be recorded for exam duration"

            ElseIf (blnimagecasting = True And blnscrrec = False) Then
                lblenvideo.Visible = True
                lblenvideo.Text = "You are monitored online during the test duration with the help of a " & vbNewLine & "webcam or USB WEB cam."
            Else
                lblenvideo.Visible = False
                lblenvideo.Text = ""
            End If
        Else
            lblenvideo.Visible = False
            lblenvideo.Text = ""

        End If


    End Sub

    ''' <summary>
    ''' Shows a hand cursor over the start label; the click handler switches it to the wait cursor.
    ''' </summary>
    Private Sub lblstartexam_MouseHover(sender As System.Object, e As System.EventArgs) Handles lblstartexam.MouseHover

        Me.Cursor = Cursors.Hand

    End Sub
    ''' <summary>
    ''' The stored candprofpic value is a path relative to App_path(). defaultprofpic.jpg is loaded
    ''' instead when there is no row for gstrsuser (Nothing is sent as ""), when the value is "NA"
    ''' or DBNull, or when the file is missing. If the default file is missing too, profpic is left
    ''' as it was.
    ''' </summary>
    Private Sub fetchuserphoto_fromdatabase()

        Dim sqlcmd As OleDbCommand = New OleDbCommand("select candprofpic from Cand_Details where candemailid=?", con)
        sqlcmd.Parameters.AddWithValue("@candemailid", If(gstrsuser, ""))
        Dim sqldr As OleDbDataReader = sqlcmd.ExecuteReader()
        Dim strpiccheck As String
        If sqldr.HasRows() Then
            sqldr.Read()
            ' DBNull becomes "", and File.Exists on App_path() & "\" is False because that names a
            ' folder, so the default picture is used.
            strpiccheck = IIf(IsDBNull(sqldr(0)), "", sqldr(0))
            If strpiccheck <> "NA" Then
                If System.IO.File.Exists(App_path() & "\" & strpiccheck) Then
                    profpic.Load(IO.Path.GetFullPath(App_path() & "\" & strpiccheck))
                Else
                    If System.IO.File.Exists(App_path() & "\defaultprofpic.jpg") Then
                        profpic.Load(IO.Path.GetFullPath(App_path() & "\defaultprofpic.jpg"))
                    End If
                End If
            Else
                If System.IO.File.Exists(App_path() & "\defaultprofpic.jpg") Then
                    profpic.Load(IO.Path.GetFullPath(App_path() & "\defaultprofpic.jpg"))
                End If
            End If
        Else
            If System.IO.File.Exists(App_path() & "\defaultprofpic.jpg") Then
                profpic.Load(IO.Path.GetFullPath(App_path() & "\defaultprofpic.jpg"))
            End If
        End If
        sqldr.Close()

    End Sub

    ''' <summary>
    ''' Outside exam mode, and for the user "default_user", frmexam opens at once with no
    ''' scheduling, proctoring or already-taken checks. With gblnsch set the server decides: "three"
    ''' or no reply starts the exam, a reply containing '#' may start a countdown, and anything else
    ''' ends the application.
    ''' </summary>
    Private Sub lblstartexam_Click(sender As System.Object, e As System.EventArgs) Handles lblstartexam.Click
        Me.Cursor = Cursors.WaitCursor
        If gblnExamMode Then
            If gstrsuser <> "default_user" Then
                Me.Cursor = Cursors.WaitCursor

                Me.Cursor = Cursors.WaitCursor
                If gblnsch Then
                    Dim strexamstatus As String
                    strexamstatus = checkexamscheduled()
                    Dim strarrexamstatus() As String

                    ' The reply is split before the checks, so a reply such as "x#15" yields ("x",
                    ' "15") and its second field can be used below.
                    strarrexamstatus = Split(strexamstatus, "#")
                    ' With no reply (no network or a failed request) the exam goes ahead, as the
                    ' login and the already-taken check below let it.
                    If strexamstatus = "three" Or strexamstatus Is Nothing Then
                        Dim blnalreadytakentest As Boolean

                        blnalreadytakentest = check_examtaken_already()
                        If blnalreadytakentest = False Then
                            MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam")
                            proctocheck_examcond()
                        End If
                    ElseIf UBound(strarrexamstatus) > 0 Then
                        Dim blnalreadytakentest As Boolean
                        blnalreadytakentest = check_examtaken_already()
                        If blnalreadytakentest = False Then
                            gintexstarttime = strarrexamstatus(1)
                            If gintexstarttime <> 0 Then

                                tmrcountdown.Enabled = True
                                tmrcountdown.Start()

                                calulate_timeleft(gintexstarttime) ' present time is less than the start time
                            Else
                                MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam")
                                proctocheck_examcond()
                            End If
                        End If

                    Else
                        ' Reached for "zero", "zzero", "one", "two" and "four", and for any reply
                        ' without a '#'.
                        MsgBox("Time is over,you can't take the exam", MsgBoxStyle.Information, "Time up")
                        Me.Cursor = Cursors.Default

                        ' Application.Exit closes open forms with CloseReason.ApplicationExitCall,
                        ' so FormClosing here opens no other form.
                        Application.Exit()
                    End If
                Else

                    MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam")
                    proctocheck_examcond()
                End If

            Else
                ' The "default_user" account goes straight to the exam form with no server or
                ' proctoring steps.
                Dim objfrmexam As New frmexam()
                objfrmexam.Text = strtemptext
                objfrmexam.Show()
                Me.Cursor = Cursors.Default
                Me.Dispose()
            End If
        Else

            Dim objfrmexam As New frmexam()
            objfrmexam.Text = strtemptext
            objfrmexam.Show()
            Me.Cursor = Cursors.Default
            Me.Dispose()
        End If

    End Sub
    Private Sub procto_create_directory()
        Dim strfolderval As String
        If blnimagecasting Then

            strfolderval = getuniquefilenamr()
            strfolderval = strfolderval & "_vid"
            gstruservidfoldename = strfolderval
            'proceed to create shared folder names for emailid

            If Directory.Exists(App_path() & "\user_video") = False Then
                Directory.CreateDirectory(App_path() & "\user_video")
            End If


            If Directory.Exists(App_path() & "\user_video\" & strfolderval) = False Then
                Directory.CreateDirectory(App_path() & "\user_video\" & strfolderval)


            End If
            create_folder_inlocalpath()
            If check_folderexists() = False Then 'if the folder does not exist then proceed to create it
                FtpFolderCreate()
            End If
            Me.Cursor = Cursors.WaitCursor
            procto_createxmlfile()

        Else
            ' "NA" marks no webcam folder, but a later screen-recording or geolocation block
            ' overwrites it with the folder name.
            gstruservidfoldename = "NA"
        End If
        If blnscrrec Then

            If Directory.Exists(App_path() & "\user_video") = False Then
                Directory.CreateDirectory(App_path() & "\user_video")
            End If

            strfolderval = getuniquefilenamr()
            strfolderval = strfolderval & "_vid"
            gstruservidfoldename = strfolderval
            'proceed to create shared folder names for emailid

            If Directory.Exists(App_path() & "\user_video") = False Then
                Directory.CreateDirectory(App_path() & "\user_video")
            End If

            If Directory.Exists(App_path() & "\user_video\" & strfolderval) = False Then
                Directory.CreateDirectory(App_path() & "\user_video\" & strfolderval)


            End If
            If check_folderexists() = False Then 'if the folder does not exist then proceed to create it
                FtpFolderCreate()
            End If
            Me.Cursor = Cursors.WaitCursor
        End If

        If blngeoloc Then

            If Directory.Exists(App_path() & "\user_video") = False Then
                Directory.CreateDirectory(App_path() & "\user_video")
            End If

            strfolderval = getuniquefilenamr()
            strfolderval = strfolderval & "_vid"
            gstruservidfoldename = strfolderval
            'proceed to create shared folder names for emailid

            If Directory.Exists(App_path() & "\user_video") = False Then
                Directory.CreateDirectory(App_path() & "\user_video")
            End If

            If Directory.Exists(App_path() & "\user_video\" & strfolderval) = False Then
                Directory.CreateDirectory(App_path() & "\user_video\" & strfolderval)


            End If
            If check_folderexists() = False Then 'if the folder does not exist then proceed to create it
                FtpFolderCreate()
            End If
            Me.Cursor = Cursors.WaitCursor
        End If



    End Sub


    ''' <summary>
    ''' Makes the candidate's folder on the FTP server over explicit TLS with gstrserusername and
    ''' gstrserpasswd. With admin id "7" and ExamName "Maths#Part1" the URL ends in
    ''' /User7_Maths/user_video/joexmailcom_vid. It returns True when the MKD succeeds, and False
    ''' when there is no response, on a 550, or after the login retries give up. Any other error
    ''' status falls out of the Try, and the function returns Boolean's default, False.
    ''' </summary>
    Private Function FtpFolderCreate() As Boolean
        Dim strsharedfolder, strfoldnames, strfinalparentfolname As String
        strsharedfolder = functoretfinalftppath()

        strfoldnames = functo_ret_examname()
        strfinalparentfolname = functo_ret_adminid()
        strfinalparentfolname = "User" & strfinalparentfolname & "_" & strfoldnames


        Dim inttryno As Integer = 0
        Dim blnftplogin As Boolean = False
        ' Cleared before the first attempt, so only a cancel made during this call stops the login
        ' retries.
        gblnftplogincancel = False
        checkfor_ftploginfile()
' Retry point: on a 530 (NotLoggedIn) the code jumps back here, shows frmftplogin modally and
' counts the dialog in inttryno before sending the request again.
L1:
        If blnftplogin = True Then
            Dim obj As New frmftplogin()
            obj.ShowDialog()
            blnftplogin = False
            inttryno += 1
        End If
        Dim request1 As FtpWebRequest
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        request1 = DirectCast(WebRequest.Create(strsharedfolder & "/" & strfinalparentfolname & "/" & "user_video" & "/" & gstruservidfoldename), FtpWebRequest)
        request1.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        request1.EnableSsl = True
        request1.Method = WebRequestMethods.Ftp.MakeDirectory
        Try
            Using resp = DirectCast(request1.GetResponse(), FtpWebResponse)


                Return True
            End Using

        Catch ex As WebException
            Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If response Is Nothing Then
                Return False
            End If
            ' A 550 (file unavailable) ends the attempt with False and no retry.
            If response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                Return False
            End If

            If FtpStatusCode.NotLoggedIn = response.StatusCode Then
                ' inttryno counts the dialogs already shown. At 0, 1 and 2 another dialog follows,
                ' so there are at most three dialogs and four MKD attempts before the "Login
                ' failed or cancelled" message.
                If inttryno < 3 And gblnftplogincancel = False Then
                    MessageBox.Show("FTP login failed,please enter FTP login details")
                    blnftplogin = True
                    GoTo L1
                Else
                    MsgBox("Login failed or cancelled", MsgBoxStyle.Information, "Login failed")
                    gblnftplogincancel = False
                    blnftplogin = False
                    Return False
                End If

            End If

        End Try

    End Function
    ''' <summary>
    ''' Reads ExamName from the first row AdminConfig returns and keeps the part before the first
    ''' '#'. "Maths#Part1" gives "Maths", a name without '#' comes back whole, and no row gives "".
    ''' </summary>
    Private Function functo_ret_examname() As String
        Dim strgroupname As String = ""
        Dim strgrouparr() As String

        Dim mysqlcommand As OleDbCommand = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        Dim strstatus As OleDbDataReader = mysqlcommand.ExecuteReader()
        If strstatus.HasRows() = True Then
            strstatus.Read()
            strgroupname = strstatus(0)

        End If

        strstatus.Close()

        strgrouparr = Split(strgroupname, "#")
        If UBound(strgrouparr) > 0 Then
            strgroupname = strgrouparr(0)
            Return strgroupname

        Else
            Return strgroupname
        End If

    End Function
    ''' <summary>
    ''' Returns column 4 (the fifth column) of the candidate's Cand_Details row as the admin id, so
    ''' it depends on that table's column order; no row for gstrsuser gives "".
    ''' </summary>
    Private Function functo_ret_adminid() As String
        Dim strgroupname As String = ""
        Dim mysqlcommand As OleDbCommand = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        mysqlcommand.Parameters.AddWithValue("@candemailid", If(gstrsuser, ""))
        Dim strstatus As OleDbDataReader = mysqlcommand.ExecuteReader()
        If strstatus.HasRows() = True Then
            strstatus.Read()
            strgroupname = strstatus(4)

        End If

        strstatus.Close()
        Return strgroupname
    End Function
    ''' <summary>
    ''' The location file path is user_video\&lt;gstruservidfoldename&gt;\&lt;name&gt;_loc.txt, with
    ''' the name from getuniquefilenamr(). Any file already at that path is deleted before
    ''' procto_getuserloc runs, so procto_create_directory must have set gstruservidfoldename first.
    ''' </summary>
    Private Sub fetch_userloc()
        Me.Cursor = Cursors.WaitCursor
        Dim strgeofilenames As String
        strgeofilenames = getuniquefilenamr()
        strgeofilenames = strgeofilenames & "_loc"
        Dim strlocfold As String

        strlocfold = App_path() & "\user_video\" & gstruservidfoldename & "\" & strgeofilenames & ".txt"
        If File.Exists(strlocfold) = True Then
            File.Delete(strlocfold)
        End If

        procto_getuserloc()

    End Sub
    Private Function getuniquefilenamr() As String
        Dim foldername As String
        foldername = gstremailid

        foldername = Replace(foldername, ".", "")
        foldername = Replace(foldername, "@", "")
        foldername = Replace(foldername, "-", "")
        Dim RandomClass As New Random()
        foldername = foldername

        Return foldername
    End Function

    ''' <summary>
    ''' The proctoring steps run only when gblnexamonline is set: folders first, then location or
    ''' candidate details, then the webcam test. Offline, the exam form opens at once. The
    ''' proctoring flags must already have been loaded through checkfor_enablevideo, since they
    ''' decide each step.
    ''' </summary>
    Private Sub proctocheck_examcond()
        If gblnexamonline Then

            procto_create_directory()
            If blngeoloc = True Then
                ' The exam is stopped only when latitude and longitude are both empty; the form
                ' then closes and no exam opens.
                If gstrlat = "" And gstrlong = "" Then
                    MsgBox("Location for this device is off, please on the location using windows settings before taking the exam", MsgBoxStyle.Information, "Location for a device")
                    Me.Cursor = Cursors.Default

                    Me.Close()
                    Exit Sub
                Else
                    fetch_userloc()
                    ' Blocks the UI thread for 10 seconds after fetch_userloc, before the camera
                    ' test.
                    Thread.Sleep(10000)
                End If
            Else

                ' save_candexamdetails_toserver is called here only when geolocation is off.
                save_candexamdetails_toserver()
            End If

            ' A failed camera test leaves this form open after the message, so start can be
            ' clicked again.
            If check_webcamera_ison() = False Then
                MsgBox("Camera access for this device is off , please on the camera using windows settings before taking the exam or ask your exam supervisor" & vbNewLine & "to disable image casting feature in exam configuration", MsgBoxStyle.Information, "Camera access")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

        End If
        Dim objexam As New frmexam()
        objexam.Text = strtemptext
        objexam.Show()
        Me.Cursor = Cursors.Default
        Me.Dispose()


    End Sub

    ''' <summary>
    ''' True only when gstrExamTime and gstrExamDate are both non-empty.
    ''' </summary>
    Private Function checkthestarttimeset() As Boolean
        If gstrExamTime <> "" And gstrExamDate <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each tick removes one second and borrows from minutes and hours: 00:01:00 becomes 00:00:59,
    ''' and 01:00:00 becomes 00:59:59. When the hours go below zero, the timer stops and
    ''' proctocheck_examcond starts the exam. Each part is then padded to two digits, the string
    ''' being compared with 10 through VB's numeric conversion.
    ''' </summary>
    Private Sub tmrcountdown_Tick(sender As System.Object, e As System.EventArgs) Handles tmrcountdown.Tick
        mintExamSec = mintExamSec - 1
        If mintExamSec < 0 Then
            mintExamMins = mintExamMins - 1
            If mintExamMins < 0 Then
                mintExamHrs = mintExamHrs - 1
                If mintExamHrs < 0 Then
                    tmrcountdown.Enabled = False
                    MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam Time")
                    proctocheck_examcond()
                Else
                    mintExamMins = 59
                    mintExamSec = 59
                End If
            Else
                mintExamSec = 59
            End If
        End If

        Dim strhrs As String = mintExamHrs
        Dim strmins As String = mintExamMins
        Dim strsec As String = mintExamSec

        If strhrs < 10 Then
            strhrs = "0" & strhrs


        End If
        If strmins < 10 Then
            strmins = "0" & strmins


        End If
        If strsec < 10 Then
            strsec = "0" & strsec


        End If
        lbltime.Text = strhrs & ":" & strmins & ":" & strsec
    End Sub


    ''' <summary>
    ''' Starts the exam only on the day given by gstrExamDate. Today's date text and gstrExamDate
    ''' are compared through VB's string-to-Date conversion, so gstrExamDate must parse in the
    ''' current culture. Times are compared as parsed from gstrExamTime and from the 12-hour
    ''' "hh:mm:ss tt" text of now. Before the start time a countdown begins. At the exact time, or
    ''' when the minutes part of the lateness is 1 to 30, the exam starts; otherwise "Time is over"
    ''' is shown and the form closes.
    ''' </summary>
    Private Sub proctocheckcountdowntimer()
        Dim strstartdate As String = ""
        Dim strstarttime As String = ""
        Dim intminutegap As Integer
        Dim strmytime As String
        strstartdate = gstrExamDate
        strstarttime = gstrExamTime


        strmytime = Date.Now.Date
        Dim strmytimenow As String = Date.Now.ToString("hh:mm:ss tt")
        Dim date1 As DateTime = Convert.ToDateTime(strstarttime)
        Dim date2 As DateTime = Convert.ToDateTime(strmytimenow)
        Select Case DateTime.Compare(strmytime, strstartdate)
            Case 0

                If DateTime.Compare(date1, date2) > 0 Then 'the present time is less than start time
                    ' TimeSpan.Minutes is only the minutes part (0 to 59) of the gap. A start of
                    ' 10:00:00 checked at 09:40:30 gives 19:30, so 19, which calulate_timeleft
                    ' shows as 00:19:59.
                    intminutegap = date1.Subtract(date2).Minutes
                    tmrcountdown.Enabled = True
                    tmrcountdown.Start()

                    calulate_timeleft(intminutegap) ' present time is less than the start time
                ElseIf DateTime.Compare(date1, date2) = 0 Then 'time is set for the same time as the current time
                    proctocheck_examcond()
                    Me.Cursor = Cursors.Default
                    Me.Dispose()
                ElseIf DateTime.Compare(date1, date2) < 0 Then 'the present time is greater than the start time set for the exam
                    ' The same minutes-part rule applies here. A start of 10:00:00 checked at
                    ' 10:12:40 gives 12 and the exam starts; checked at 10:45:00 it gives 45 and
                    ' time is over.
                    intminutegap = date2.Subtract(date1).Minutes
                    If intminutegap >= 1 And intminutegap <= 30 Then
                        proctocheck_examcond()
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    Else
                        MsgBox("Time is over,you can't take the exam", MsgBoxStyle.Information, "Time up")
                        Me.Cursor = Cursors.Default
                        Me.Close()

                    End If
                Else
                    MsgBox("Time is over,you can't take the exam", MsgBoxStyle.Information, "Time up")
                    Me.Cursor = Cursors.Default
                    Me.Close()
                End If
            Case Else
                MsgBox("Exam is not scheduled for this date", MsgBoxStyle.Information, "Exam date")
                Me.Cursor = Cursors.Default
                Me.Close()

        End Select


    End Sub

    ''' <summary>
    ''' Takes a gap in minutes: 75 gives 1 hour, 15 minutes and 59 seconds, shown as "01:15:59".
    ''' VB's \ and Mod truncate toward zero, so -5 gives 0 hours and -5 minutes; the hours then drop
    ''' to -1 and the exam starts at once. Seconds always start at 59, and the label appears in bold
    ''' 12-point Segoe UI together with lbltime1.
    ''' </summary>
    Private Sub calulate_timeleft(ByVal timediff As Integer)
        mintExamHrs = timediff \ 60
        mintExamMins = timediff Mod 60
        mintExamSec = 59
        If mintExamMins < 0 Then

            mintExamHrs = mintExamHrs - 1
            If mintExamHrs < 0 Then
                MsgBox("The exam will begin in few seconds", MsgBoxStyle.Information, "Exam Time")
                proctocheck_examcond()
            Else
                mintExamMins = 59
            End If
        Else

            mintExamSec = 59
        End If

        Dim strhrs As String = mintExamHrs
        Dim strmins As String = mintExamMins
        Dim strsec As String = mintExamSec

        If strhrs < 10 Then
            strhrs = "0" & strhrs


        End If
        If strmins < 10 Then
            strmins = "0" & strmins


        End If
        If strsec < 10 Then
            strsec = "0" & strsec


        End If

        lbltime.Visible = True
        lbltime1.Visible = True
        lbltime.Font = New Font("Segoe UI", 12, FontStyle.Bold)
        lbltime.Text = strhrs & ":" & strmins & ":" & strsec
    End Sub
    ''' <summary>
    ''' Looks under HKLM\Software\Adobe\Acrobat Reader and returns True when any version subkey has
    ''' an InstallPath subkey. A missing Adobe or Acrobat Reader key gives False, since OpenSubKey
    ''' returns Nothing for a key that does not exist.
    ''' </summary>
    Private Function checkforadobereader() As Boolean
        Dim strreaderversion As String = ""

        Dim objkey, objsubkey, objsubkey1 As Microsoft.Win32.RegistryKey

        Dim blnadobereader As Boolean = False

        objsubkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software").OpenSubKey("Adobe")

        If Not objsubkey Is Nothing Then

            objkey = objsubkey.OpenSubKey("Acrobat Reader")

            If Not objkey Is Nothing Then
                For Each strval As String In objkey.GetSubKeyNames
                    strreaderversion = strval
                    objsubkey1 = objkey.OpenSubKey(strval & "\" & "InstallPath", False)

                    If Not objsubkey1 Is Nothing Then
                        Dim objobj2 As String = objsubkey1.GetValue("")
                        blnadobereader = True
                        objsubkey1.Close()

                    End If
                Next

                objkey.Close()

                objsubkey.Close()


            Else

                blnadobereader = False
            End If


        Else
            blnadobereader = False
        End If
        If blnadobereader = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the test only with image casting on. A machine with no video input device passes. With
    ''' a device, start_video opens the first one and waits two seconds, and the test fails only
    ''' when no frame arrived in that time. After a frame arrives the capture is stopped and the
    ''' frame released; exceptions during that cleanup are ignored and the stored result is
    ''' returned.
    ''' </summary>
    Private Function check_webcamera_ison() As Boolean
        Dim returnval As Boolean = True
        If blnimagecasting Then
            If initialize_videodevice() = True Then
                start_video()
                Try
                    If videobitmap Is Nothing Then
                        returnval = False
                        stop_camera()
                        Return False
                    End If

                    returnval = True
                    stop_camera()
                    RemoveHandler Final_Video.NewFrame, AddressOf Final_Video_NewFrame
                    Final_Video.Stop()
                    videobitmap.Dispose()
                    videobitmap = Nothing
                Catch ex As Exception

                End Try
                Return returnval
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Acts only on a running device: it stops it, disposes the current frame, signals stop and
    ''' detaches the frame handler.
    ''' </summary>
    Private Sub stop_camera()
        If Not Final_Video Is Nothing Then
            If Final_Video.IsRunning = True Then
                Final_Video.Stop()
                If Not videobitmap Is Nothing Then
                    videobitmap.Dispose()
                End If

                Final_Video.SignalToStop()
                RemoveHandler Final_Video.NewFrame, AddressOf Final_Video_NewFrame

            End If
        End If
    End Sub
    ''' <summary>
    ''' Removing the handler before adding it keeps a single subscription. Thread.Sleep(2000) blocks
    ''' the calling thread for two seconds so frames can arrive before check_webcamera_ison looks at
    ''' videobitmap.
    ''' </summary>
    Private Sub start_video()
        Final_Video = New AForge.Video.DirectShow.VideoCaptureDevice(VideoCapture_Devices(0).MonikerString)
        RemoveHandler Final_Video.NewFrame, AddressOf Final_Video_NewFrame
        AddHandler Final_Video.NewFrame, AddressOf Final_Video_NewFrame
        Final_Video.Start()
        Thread.Sleep(2000)
    End Sub


    ''' <summary>
    ''' Keeps a clone of each new frame and disposes the previous clone, so only one captured bitmap
    ''' is held at a time; any exception is swallowed so later frames are still handled.
    ''' </summary>
    Private Sub Final_Video_NewFrame(ByVal sender As Object, ByVal eventArgs As AForge.Video.NewFrameEventArgs)
        Try

            Dim oldbitmap As Bitmap = videobitmap
            videobitmap = DirectCast(eventArgs.Frame.Clone(), Bitmap) ' converted to bitmap
            If oldbitmap IsNot Nothing Then oldbitmap.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the device list on each call and returns True when at least one video input device
    ''' exists. The name array grows one slot per device and ends with an empty slot, so two cameras
    ''' give three entries with the last one empty.
    ''' </summary>
    Private Function initialize_videodevice() As Boolean
        Dim strvideocapdevname(0) As String
        Dim filterrow As AForge.Video.DirectShow.FilterInfo
        VideoCapture_Devices = New AForge.Video.DirectShow.FilterInfoCollection(AForge.Video.DirectShow.FilterCategory.VideoInputDevice)

        For Each filterrow In VideoCapture_Devices
            strvideocapdevname(UBound(strvideocapdevname)) = filterrow.Name
            ReDim Preserve strvideocapdevname(UBound(strvideocapdevname) + 1)
        Next

        Dim intvideodevicecount As Integer = VideoCapture_Devices.Count
        If intvideodevicecount > 0 Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Checks three places in order and returns True at the first hit. It first looks for version
    ''' subkeys with InstallPath under HKLM\Software\Adobe\Adobe Acrobat, then the same under
    ''' Acrobat Reader through checkforadobereader, then the App Paths entry for AcroRd32.exe
    ''' through check_adobe_other.
    ''' </summary>
    Private Function checkforadobereader_toopenthemanual() As Boolean
        Dim strreaderversion As String = ""

        Dim objkey, objsubkey, objsubkey1 As Microsoft.Win32.RegistryKey
        Dim intReadernumbercount As Integer = 0
        Dim blnadobereader As Boolean = False

        objsubkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software").OpenSubKey("Adobe")

        If Not objsubkey Is Nothing Then

            objkey = objsubkey.OpenSubKey("Adobe Acrobat")

            If Not objkey Is Nothing Then
                For Each strval As String In objkey.GetSubKeyNames
                    strreaderversion = strval
                    objsubkey1 = objkey.OpenSubKey(strval & "\" & "InstallPath", False)

                    If Not objsubkey1 Is Nothing Then
                        Dim objobj2 As String = objsubkey1.GetValue("")
                        blnadobereader = True
                        objsubkey1.Close()

                    End If
                Next

                objkey.Close()

                objsubkey.Close()


            Else

                blnadobereader = False
            End If


        Else
            blnadobereader = False
        End If

        If blnadobereader = True Then
            Return True
        Else
            If checkforadobereader() = True Then
                Return True
            Else
                If check_adobe_other() = True Then
                    Return True
                Else
                    Return False
                End If

            End If

        End If
    End Function

    ''' <summary>
    ''' True when HKLM\Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe exists and
    ''' has a default value.
    ''' </summary>
    Private Function check_adobe_other() As Boolean
        Dim blnadobestate As Boolean = False
        Dim objkey1 As Microsoft.Win32.RegistryKey
        objkey1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows").OpenSubKey("CurrentVersion").OpenSubKey("App Paths").OpenSubKey("AcroRd32.exe")

        If Not objkey1 Is Nothing Then
            Dim objvalue As Object = objkey1.GetValue("")
            If Not objvalue Is Nothing Then

                blnadobestate = True


            End If
        End If

        If blnadobestate = True Then
            Return True
        Else

            Return False
        End If

    End Function

    ''' <summary>
    ''' Ensures user_video exists under the application's own folder, as given by
    ''' My.Application.Info.DirectoryPath.
    ''' </summary>
    Private Sub create_folder_inlocalpath()
        Dim strfoldlocpath As String
        strfoldlocpath = My.Application.Info.DirectoryPath 'this is to get the application's home directory
        If Directory.Exists(strfoldlocpath & "\user_video") = False Then
            Directory.CreateDirectory(strfoldlocpath & "\user_video")
        End If


    End Sub
    ''' <summary>
    ''' Sends op 15 as a form-encoded POST to gserverurl/desktop_login.php. The body carries the
    ''' admin id, class, section and group, plus exam and sub-test names split from an ExamName such
    ''' as "Maths#Part1" ("NA" when there is no '#'). Replies "0", "00" and "1" to "4" become
    ''' "zero", "zzero" and "one" to "four"; any other reply is returned as it is. Without a
    ''' network, or after an exception shown in a message box, the function returns Nothing, which
    ''' lblstartexam_Click treats like "three".
    ''' </summary>
    Private Function checkexamscheduled() As String
        Dim strexamname, strexamarr(), strsubstestname, strtesttyp As String

        strexamname = functoret_examname() 'name of the exam
        strsubstestname = "NA"
        strexamarr = Split(strexamname, "#")
        If UBound(strexamarr) > 0 Then
            strexamname = strexamarr(0)
            strsubstestname = strexamarr(1)
        Else
            strsubstestname = "NA"
        End If


        Dim returnval As String
        Dim adminiddb As String
        adminiddb = functo_ret_adminid()
        strtesttyp = "Online"
        ' Must run before the body is built, since it fills strgrpname, strsecname and strsubsec.
        fetch_candidandgroupname() 'to get the group name of the logged in user
        Dim intopcode As String
        intopcode = "15"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim serveroutput As Stream = Nothing
                Dim adminuri As New Uri(gserverurl & "/desktop_login.php")
                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(adminuri)
                Dim strrequest As String = ""
                Dim bytearr() As Byte
                strrequest = "&op=" & intopcode & "&adminid=" & adminiddb & "&classname=" & WebUtility.UrlEncode(strgrpname) & "&examname=" & WebUtility.UrlEncode(strexamname) & "&sectionname=" & WebUtility.UrlEncode(strsecname) & "&groupname=" & WebUtility.UrlEncode(strsubsec) & "&type=" & strtesttyp & "&subtest=" & WebUtility.UrlEncode(strsubstestname)
                bytearr = System.Text.Encoding.UTF8.GetBytes(strrequest)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                serveroutput = request.GetRequestStream()
                serveroutput.Write(bytearr, 0, bytearr.Length)
                serveroutput.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                serveroutput = response.GetResponseStream()
                Dim srreader As StreamReader = New StreamReader(serveroutput)
                Dim serveroutput1 As String = srreader.ReadToEnd()
                srreader.Close()
                response.Close()
                If serveroutput1 = "0" Then 'then the exam is not scheduled for this group
                    returnval = "zero"
                    Return returnval
                End If
                If serveroutput1 = "00" Then 'then the exam is not scheduled for this group but exam start time got expired

                    returnval = "zzero"
                    Return returnval
                End If

                If serveroutput1 = "1" Then 'current time is after start time and before end time of exam
                    returnval = "one"
                    Return returnval
                End If

                If serveroutput1 = "2" Then 'current time is before start time of exam
                    returnval = "two"
                    Return returnval
                End If

                If serveroutput1 = "3" Then 'current time is before end time of exam
                    returnval = "three"
                    Return returnval
                End If


                If serveroutput1 = "4" Then 'current time is  passed end time of exam

                    returnval = "four"
                    Return returnval
                End If
                returnval = serveroutput1
                Return returnval

            Else
                Exit Function

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function



    ''' <summary>
    ''' Finds candid for gstremailid (Nothing is sent as ""), then the Tbl_Examgrouplink row for
    ''' that candid with typeid 'cg'. With no candidate row, candid stays 0 and goes into the second
    ''' query as it is. Only the first link row is read.
    ''' </summary>
    Private Sub fetch_candidandgroupname()
        Dim intcandid As Integer
        Dim strstuname As String = ""
        Dim mysqlcommand As OleDbCommand = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        mysqlcommand.Parameters.AddWithValue("@candemailid", If(gstremailid, ""))
        Dim strstatus As OleDbDataReader = mysqlcommand.ExecuteReader()
        Dim strgroupname As String = ""

        If strstatus.HasRows() = True Then
            strstatus.Read()
            intcandid = strstatus("candid")
        End If
        strstatus.Close()

        mysqlcommand = New OleDbCommand("select * from Tbl_Examgrouplink where candid=" & intcandid & " and typeid='cg'", con)
        strstatus = mysqlcommand.ExecuteReader()

        If strstatus.HasRows() = True Then
            strstatus.Read()
            strgrpname = strstatus("groupname")
            strsecname = strstatus("sectionname")
            strsubsec = strstatus("subsectionname")
        End If
        strstatus.Close()


    End Sub


    ''' <summary>
    ''' Returns the raw ExamName of the first AdminConfig row, '#' part included, or "" with no row;
    ''' callers split it themselves.
    ''' </summary>
    Private Function functoret_examname() As String
        Dim mysqlcommand As OleDbCommand = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        Dim strstatus As OleDbDataReader = mysqlcommand.ExecuteReader()
        Dim strgroupname As String = ""
        If strstatus.HasRows() = True Then
            strstatus.Read()
            strgroupname = strstatus(0)

        End If

        strstatus.Close()
        Return strgroupname
    End Function
    ''' <summary>
    ''' Sends op 17 with the candidate name, email, exam and sub-test names, the mode "Exam Mode"
    ''' and today's date as four-digit year, month and day. Only the reply "1" gives True. A reply
    ''' of "0", any other reply, no network, or an exception (shown in a message box) leaves
    ''' Boolean's default False, so the caller lets the candidate go on.
    ''' </summary>
    Private Function check_examtaken_already() As Boolean
        Dim strexamname, strexamarr(), strsubstestname, strtesttyp, examdate As String
        strexamname = functoret_examname() 'name of the exam
        strsubstestname = "NA"
        ' The invariant culture keeps '/' as the date separator.
        examdate = Date.Now.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
        strtesttyp = "Exam Mode"
        strexamarr = Split(strexamname, "#")
        If UBound(strexamarr) > 0 Then
            strexamname = strexamarr(0)
            strsubstestname = strexamarr(1)
        Else
            strsubstestname = "NA"
        End If


        Dim returnval As Boolean
        Dim adminiddb As String

        adminiddb = functo_ret_adminid()
        Dim intopcode As String
        intopcode = "17"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim serveroutput As Stream = Nothing
                Dim adminuri As New Uri(gserverurl & "/desktop_login.php")
                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(adminuri)
                Dim strrequest As String = ""
                Dim bytearr() As Byte

                ' Names are escaped with Uri.EscapeDataString, with Nothing sent as ""; the admin
                ' id, mode and date go in unescaped.
                strrequest = "&op=" & intopcode & "&adminid=" & adminiddb & "&CandidateName=" & Uri.EscapeDataString(If(gstrcname, "")) & "&ExamName=" & Uri.EscapeDataString(If(strexamname, "")) & "&UserName=" & Uri.EscapeDataString(If(gstremailid, "")) & "&Exammode=" & strtesttyp & "&SubTestName=" & Uri.EscapeDataString(If(strsubstestname, "")) & "&ExDate=" & examdate & "&exam=" & Uri.EscapeDataString(If(strexamname, ""))

                bytearr = System.Text.Encoding.UTF8.GetBytes(strrequest)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                serveroutput = request.GetRequestStream()
                serveroutput.Write(bytearr, 0, bytearr.Length)
                serveroutput.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                serveroutput = response.GetResponseStream()
                Dim srreader As StreamReader = New StreamReader(serveroutput)
                Dim serveroutput1 As String = srreader.ReadToEnd()
                srreader.Close()
                serveroutput.Close()
                response.Close()
                If serveroutput1 = "0" Then 'then the exam has not been given by the candidate yet
                    returnval = False
                    Return returnval
                End If

                If serveroutput1 = "1" Then 'then the exam has been given by the candidate already
                    returnval = True
                    Return returnval
                End If

            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

End Class
