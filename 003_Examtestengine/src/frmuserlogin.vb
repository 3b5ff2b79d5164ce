Imports System.Net
Imports System.Linq
Imports System.Text
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.IO

''' <summary>
''' Candidate login form. On load it reads exam settings from AdminConfig, chooses the server URL
''' and collects the candidates assigned to the exam's groups. Enter then checks the typed
''' credentials against Cand_Details and, when enabled, an emailed OTP. It then asks the server
''' whether the exam is scheduled, and either opens the next form or shows why the exam cannot
''' start.
''' </summary>
Public Class frmuserlogin
    ''' <summary>
    ''' Email ids of the candidates linked to the current exam's groups. The array always keeps one
    ''' empty slot at the end, so every loop over it stops at UBound - 1. It is rebuilt by
    ''' check_candidate_assignedto_groupandexam and read by check_candidate_existsingroup.
    ''' </summary>
    Dim strcandnames() As String
    ''' <summary>
    ''' Six-digit one-time code, created once in frmuserlogin_Load when candidates are assigned. It
    ''' is posted to the server for mailing and compared with txtotppass by check_otp.
    ''' </summary>
    Dim random_num As String
    ''' <summary>
    ''' Set once the server answers "0" or "1" to the OTP request, so further Enter clicks do not
    ''' mail a new code. It stays False after a failed or unanswered request, so the next successful
    ''' login check tries to send again.
    ''' </summary>
    Dim blnotpsend As Boolean
    ''' <summary>
    ''' Copy of the otp column of AdminConfig, loaded by proctocheckexamcond. It only takes effect
    ''' when gblnexamonline is also True.
    ''' </summary>
    Dim blnotp As Boolean
    ''' <summary>
    ''' Copy of the geolocation column of AdminConfig. When True, proctoset_examcod calls
    ''' procto_getuserloc and then pauses before starting the exam.
    ''' </summary>
    Dim blngeoloc As Boolean
    Private Sub cbousername_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbousername.KeyPress
        ' Discards every keystroke, so the combo box can only be changed by picking an item from
        ' its list.
        e.Handled = True
    End Sub

    Private Sub cbousername_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbousername.SelectedIndexChanged
        ' The "default_user" entry logs in without a password, so the password box and
        ' forgot-password link are hidden for it. Any other name shows the password box and moves
        ' focus there.
        If cbousername.Text <> "default_user" Then
            lblpassword.Visible = True
            txtpassword.Visible = True
            txtpassword.Focus()

        Else
            lblpassword.Visible = False
            txtpassword.Visible = False
            lblforgotpass.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both login modes. A visible password box means candidate login with database, OTP
    ''' and server checks. A hidden one means default-user mode, where the typed name is accepted as
    ''' the identity without any lookup.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim stanstime As String
        Dim examstarttimestr() As String

        If txtpassword.Visible = True Then
            Dim retval As Object
            ' A successful check also mails the OTP the first time, when the exam is online and
            ' OTP is enabled. That is why the first click ends at the empty-OTP message below.
            retval = check_candidate_details()
            If retval = False Then
                MsgBox("Please check your login details or you have not been assigned to this exam", MsgBoxStyle.Information, "Candidate login")
            Else
                If gblnexamonline = True Then
                    ' Two-click OTP flow. The first click reveals the OTP box and exits while it
                    ' is empty; the next click compares the typed code. The credentials are
                    ' checked again on every click.
                    If blnotp = True Then
                        lblotppass.Visible = True
                        txtotppass.Visible = True
                        txtotppass.Focus()
                        If txtotppass.Text = "" Then
                            MsgBox("Please enter OTP send to your email-id", MsgBoxStyle.Information, "OTP sent")
                            Cursor = Cursors.Default
                            txtotppass.Focus()
                            Exit Sub
                        Else
                            Dim retval2 As Boolean
                            retval2 = check_otp()
                            If retval2 = False Then
                                MsgBox("Invalid OTP,please enter OTP mailed to your Email-id", MsgBoxStyle.Information, "OTP sent")
                                ' Only the box is cleared. random_num is unchanged, so the code
                                ' already mailed stays valid for the next try.
                                txtotppass.Text = ""
                                txtotppass.Focus()
                                Exit Sub
                            End If
                        End If
                    End If

                End If

                update_user_status_fromserver_tolocal()

                'update record in server
                update_recordinserver()

                ' checkexamscheduled turns the server codes into words ("zero", "zzero", "one" …
                ' "four"). Any other reply is returned as it is. It returns Nothing when there is
                ' no network or the request fails; Nothing matches none of the words and falls to
                ' the final Else branch.
                stanstime = checkexamscheduled()
                examstarttimestr = Split(stanstime, "#")

                ' Server code "0": no schedule applies. The candidate goes to the mode form
                ' without the exam-taken check, and gblnsch stays False.
                If stanstime = "zero" Then
                    gblnsch = False
                    If check_candidate_alreadyloggedin_othersystem() = False Then


                        Dim m As New frmmode
                        m.Show()
                        Cursor = Cursors.Default
                        ' The mode form is shown before this form is released, so the application
                        ' keeps a visible window.
                        Me.Dispose(False)

                    Else
                        Cursor = Cursors.Default
                        MsgBox("You have already logged in other system", MsgBoxStyle.Information, "Already logged in")
                    End If
                ElseIf stanstime = "zzero" Then
                    MsgBox("You can't take the exam right now since it has already ended.", MsgBoxStyle.Information, "Exam ended")
                    Cursor = Cursors.Default

                ElseIf stanstime = "one" Then

                    ' Server code "1": the exam was on an earlier date.
                    MsgBox("This exam was available on a previous date; you cannot take it now.", MsgBoxStyle.Information, "Cant take exam")
                    Cursor = Cursors.Default

                ElseIf stanstime = "two" Then

                    ' Server code "2": the exam is on a later date.
                    MsgBox("This exam will be available at a future date; you cannot take it now.", MsgBoxStyle.Information, "Cant take exam")
                    Cursor = Cursors.Default

                ElseIf stanstime = "three" Then
                    'exam scheduled then check whether exam is already taken for exam online
                    If check_examtaken_already() = False Then
                        If check_candidate_alreadyloggedin_othersystem() = False Then
                            proctoset_examcod()


                            Cursor = Cursors.Default

                        Else

                            Cursor = Cursors.Default
                            MsgBox("You have already logged in other system", MsgBoxStyle.Information, "Already logged in")

                        End If

                    Else
                        MsgBox("Exam is taken already", MsgBoxStyle.Information, "Exam taken")
                        Cursor = Cursors.Default
                    End If

                ElseIf stanstime = "four" Then
                    ' Server code "4": the exam is scheduled, but the window for starting it has
                    ' closed.
                    MsgBox("The time to begin the exam has ended.", MsgBoxStyle.Information, "Exam ended")
                    Cursor = Cursors.Default

                Else
                    If check_examtaken_already() = False Then
                        ' A reply such as "x#45" splits into {"x", "45"}, so gintexstarttime
                        ' becomes 45. A reply without "#" leaves a single element, so the start
                        ' time is 0.
                        If UBound(examstarttimestr) > 0 Then
                            gintexstarttime = CInt(examstarttimestr(1))
                        Else
                            gintexstarttime = 0
                        End If
                        If check_candidate_alreadyloggedin_othersystem() = False Then

                            proctoset_examcod()
                            Cursor = Cursors.Default

                        Else

                            Cursor = Cursors.Default
                            MsgBox("You have already logged in other system", MsgBoxStyle.Information, "Already logged in")

                        End If

                    Else
                        MsgBox("Exam is taken already", MsgBoxStyle.Information, "Exam taken")
                        Cursor = Cursors.Default
                    End If

                End If
            End If
        Else
            ' Default-user mode: the typed name is stored as the user, the email id and the
            ' candidate name. Empty text does nothing.
            If txtusername.Text <> "" Then
                gstrsuser = txtusername.Text
                gstremailid = gstrsuser
                gstrcname = txtusername.Text

                Dim m As New frmmode
                m.Show()
                Cursor = Cursors.Default
                Me.Dispose(False)

            Else
                Exit Sub
            End If
        End If


    End Sub
    Private Sub writerandmnumtofile()
        Dim file As System.IO.StreamWriter
        Dim strpath = "E:/t1.txt"
        If System.IO.File.Exists(strpath) Then
            System.IO.File.Delete(strpath)
        End If
        file = New StreamWriter(strpath)
        file.WriteLine(random_num)
        file.Close()
    End Sub
    Private Function check_otp() As Boolean
        Dim blnreturn As Boolean

        ' Exact string comparison with no trimming, so a code typed with surrounding spaces is
        ' rejected.
        If txtotppass.Text = random_num Then
            blnreturn = True
        Else
            blnreturn = False
        End If

        Return blnreturn
    End Function
    ''' <summary>
    ''' Reads config.inc from the application folder. Each line is trimmed and base64-decoded into
    ''' param. Returns True whenever the file exists, even if it holds too few lines for the server
    ''' settings to be read.
    ''' </summary>
    Private Function check_configfileexists() As Boolean
        Dim blnreturn As Boolean
        Dim strfilename As String
        Dim strpath As String
        Dim str1 As String
        Dim param() As String
        Dim file As IO.StreamReader
        strfilename = "config.inc"
        strpath = App_path() & "\" & strfilename
        ' Starts with one empty slot; each line fills the last slot and then adds a new one. After
        ' n lines, UBound(param) is n and param(n) is empty.
        ReDim param(0)

        If System.IO.File.Exists(strpath) = True Then
            Dim stream As New System.IO.FileStream(strpath, IO.FileMode.Open, IO.FileAccess.Read)
            file = New System.IO.StreamReader(stream)
            Try
            Do While (file.Peek() <> -1)
                str1 = file.ReadLine()
                str1 = Trim(str1)
                str1 = base64Decode(str1)
                param(UBound(param)) = str1
                ReDim Preserve param(UBound(param) + 1)
            Loop
            Finally
                file.Close()
            End Try
            If UBound(param) > 3 Then
                gstrserusername = (param(1))
                gstrserpasswd = (param(2))
                gserverurl = (param(4))
            End If
            blnreturn = True

        Else
            blnreturn = False
            gstrserusername = ""
            gstrserpasswd = ""
            gserverurl = ""

        End If
        Return blnreturn
    End Function

    Private Function remove_spaces(ByVal strtmppass As String) As String
        Dim strpassword As String
        strpassword = Regex.Replace(strtmppass, "\s", "")
        Return strpassword
    End Function
    Private Function proctoextractdata(ByVal strres As String) As String
        Dim param() As String
        param = Split(strres, "=")
        If UBound(param) > 0 Then
            strres = param(9)
            gstrserusername = param(3)
            gstrserpasswd = param(5)

        End If
        Return strres
    End Function
    ''' <summary>
    ''' Sets gstrcname from column 1 of the Cand_Details row whose email matches gstrsuser.
    ''' gstrcname is unchanged when no row matches.
    ''' </summary>
    Private Sub fetchcnameforuser(ByVal uname As String)
        Dim com As New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        com.Parameters.AddWithValue("@candemailid", gstrsuser)
        Dim rec As OleDbDataReader
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            gstrcname = rec.Item(1)
        End If
        rec.Close()
    End Sub
    Private Function checkforpassword() As Boolean
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim str As String
        str = ""
        com = New OleDbCommand("select candpassword from Cand_Details where candemailid=?", con)
        com.Parameters.AddWithValue("@candemailid", gstrsuser)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            str = rec.Item(0)
        End If
        If str = Trim(txtpassword.Text) Then
            checkforpassword = True
        Else
            checkforpassword = False
        End If

    End Function


    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    Private Sub frmuserlogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Me.Close from butexit_Click also arrives here as UserClosing, so both the exit
                ' button and the window's close box end the whole application.
                Application.Exit()
        End Select
    End Sub

    ''' <summary>
    ''' The order matters: proctocheckexamcond must load the OTP, online and geolocation flags
    ''' before anything reads them. The server URL must be fixed before any request. Globals are
    ''' then reset, and the candidate lookup decides which login mode the form shows.
    ''' </summary>
    Private Sub frmuserlogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        procto_addlogo()
        proctocheckexamcond()
        proctocheckfor_userconfigureddatabase()

        lblpassword.Visible = False
        txtpassword.Visible = False
        lblforgotpass.Visible = False
        gstrsuser = ""
        gstremailid = ""
        gintexstarttime = 0
        gblnsch = False
        If check_candidate_assignedto_groupandexam() = True Then

            lblpassword.Visible = True
            txtpassword.Visible = True
            lblforgotpass.Visible = True
            ' The OTP is generated once per form load. Because blnotpsend limits mailing to one
            ' successful send, the mailed code and the expected code stay the same.
            random_num = functo_getrandomnum()
            txtusername.Focus()
        Else

            ' No group has candidates for this exam. If AdminConfig enables the default user, a
            ' fixed read-only "default_user" login is offered; otherwise Enter is disabled.
            If check_defaultuserenabled() = True Then

                txtpassword.Visible = False
                lblpassword.Visible = False
                lblforgotpass.Visible = False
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
                MsgBox("Login details not found, assign exam to group or enable default_user", MsgBoxStyle.Information, "Login details")
            End If

        End If

    End Sub
    ''' <summary>
    ''' gserverurl is cleared first, so when the config file is missing or gives no URL line,
    ''' procto_setdefaultserver supplies the server.
    ''' </summary>
    Private Sub proctocheckfor_userconfigureddatabase()
        gserverurl = ""
        If check_configfileexists() = True Then

            If gserverurl <> "" Then
            Else
                procto_setdefaultserver()
            End If

        Else

            procto_setdefaultserver()
        End If

    End Sub


    Private Sub procto_addlogo()
        ' A custom banner is stretched to fill the picture box; the stock banner.png is shown at
        ' its natural size.
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            piclogo.Image = Bitmap.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Bitmap.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.Normal

        End If

    End Sub
    Private Sub adddefusertocombobox()
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        cbousername.Items.Clear()
        com = New OleDbCommand("select * from Singuser_login", con)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            cbousername.Items.Add(rec.Item(1))

        Else
            cbousername.Text = "[SELECT]"
        End If
        rec.Close()
    End Sub
    Private Sub fetch_userprofile()
        Dim indx As Integer
        If check_candidate_assignedto_groupandexam() = True Then

            For indx = 0 To UBound(strcandnames) - 1
                cbousername.Items.Add(strcandnames(indx))
            Next

        End If
    End Sub

    ''' <summary>
    ''' ExamName in AdminConfig is either "exam" or "exam#subtest". Rows with typeid 'eg' in
    ''' Tbl_Examgrouplink link that exam (and subtest in subtest mode) to a
    ''' group/section/subsection. The candidates of each linked group are gathered into
    ''' strcandnames. Returns True when any 'eg' row exists, even if no candidate is found.
    ''' </summary>
    Private Function check_candidate_assignedto_groupandexam() As Boolean
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim subquery As String

        Dim strgrpname As String
        Dim strsecname, strsubsecname As String
        Dim examname As String = ""
        Dim mhvalue, subtest As String
        ' "Physics#Unit1" gives "st", so the query below matches examname Physics and subtestname
        ' Unit1. "Physics" alone gives "mt" and matches on the exam name only.
        mhvalue = functoret_mainorsubtest()
        subtest = ""
        ReDim strcandnames(0)
        subquery = ""
        com = New OleDbCommand("select ExamName from AdminConfig", con)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            examname = rec.Item(0)
        End If
        rec.Close()
        Dim param() As String
        param = Split(examname, "#")
        If UBound(param) > 0 Then
            examname = param(0)
            subtest = param(1)
        Else
            subtest = "NA"
        End If
        If mhvalue = "mt" Then
            subquery = "select * from Tbl_Examgrouplink where typeid='eg' " & _
            "and examname=?"
        ElseIf mhvalue = "st" Then
            subquery = "select * from Tbl_Examgrouplink where typeid='eg' " & _
            "and subtestname=? and examname=?"
        End If

        ' OleDb parameters are bound by position, not by name, so subtestname must be added before
        ' examname to fill the two ? markers in order.
        com = New OleDbCommand(subquery, con)
        If mhvalue = "st" Then
            com.Parameters.AddWithValue("@subtestname", subtest)
        End If
        com.Parameters.AddWithValue("@examname", examname)
        rec = com.ExecuteReader
        If rec.HasRows Then
            check_candidate_assignedto_groupandexam = True
            While rec.Read
                strgrpname = rec("groupname")
                strsecname = rec("sectionname")
                strsubsecname = rec("subsectionname")
                fetch_canddetails_forgroup(strgrpname, strsecname, strsubsecname)

            End While
        Else
            check_candidate_assignedto_groupandexam = False

            Exit Function
        End If

        rec.Close()
    End Function
    ''' <summary>
    ''' Returns the text after the first "#", so "Physics#Unit1" yields "Unit1" and "Physics" yields
    ''' "Physics". gstrExamName therefore holds the subtest name when there is one.
    ''' </summary>
    Private Function procto_extractexname(ByVal strtmpexname As String) As String
        Dim param() As String
        param = Split(strtmpexname, "#")
        If UBound(param) > 0 Then
            Return param(1)
        Else
            Return strtmpexname
        End If

    End Function
    ''' <summary>
    ''' Reads the same ExamName value as its callers and reports subtest mode ("st") when it
    ''' contains "#", main-test mode ("mt") otherwise.
    ''' </summary>
    Private Function functoret_mainorsubtest() As String
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader

        Dim str As String
        str = ""
        com = New OleDbCommand("select ExamName from AdminConfig", con)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            str = rec.Item(0)
        End If
        rec.Close()

        Dim param() As String
        param = Split(str, "#")
        If UBound(param) > 0 Then
            Return "st" 'subtest
        Else
            Return "mt" 'maintest

        End If
    End Function
    ''' <summary>
    ''' Rows with typeid 'cg' link candidates to a group/section/subsection. Each candid found is
    ''' turned into an email and added once, so a candidate linked to several exam groups appears a
    ''' single time.
    ''' </summary>
    Private Sub fetch_canddetails_forgroup(ByVal strgrpname As String, ByVal strsecname As String, ByVal strsubsecname As String)
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim intcandid As Integer
        Dim candemailid As String
        intcandid = 0
        candemailid = ""
        com = New OleDbCommand("select candid from Tbl_Examgrouplink where typeid='cg' and groupname=? and sectionname=? and subsectionname=?", con)
        com.Parameters.AddWithValue("@groupname", strgrpname)
        com.Parameters.AddWithValue("@sectionname", strsecname)
        com.Parameters.AddWithValue("@subsectionname", strsubsecname)
        rec = com.ExecuteReader
        Do While rec.Read
            intcandid = rec.Item(0)
            candemailid = fetch_candemailid(intcandid)
            If check_candidate_already_exist(candemailid) = False Then


                ' Write into the spare last slot, then grow by one. This keeps the rule that
                ' strcandnames ends with one empty slot.
                strcandnames(UBound(strcandnames)) = candemailid
                ReDim Preserve strcandnames(UBound(strcandnames) + 1)
            End If
        Loop

        rec.Close()
    End Sub
    ''' <summary>
    ''' Linear search over the filled slots only; the trailing empty slot is skipped by the UBound -
    ''' 1 bound.
    ''' </summary>
    Private Function check_candidate_already_exist(ByVal stremailid As String) As Boolean
        Dim indx As Integer
        Dim result As Boolean = False
        indx = 0
        For indx = 0 To UBound(strcandnames) - 1
            If stremailid = strcandnames(indx) Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Returns "" when no Cand_Details row has this candid, and the caller stores that "" like any
    ''' other email.
    ''' </summary>
    Private Function fetch_candemailid(ByVal intcandid As Integer) As String
        Dim stremailid As String
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        stremailid = ""
        com = New OleDbCommand("select candemailid from Cand_Details where candid=" & intcandid, con)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            stremailid = rec.Item(0)
        End If
        fetch_candemailid = stremailid
        rec.Close()
    End Function
    ''' <summary>
    ''' Reads column 20 of the first AdminConfig row. With no rows, blnstatus keeps its default
    ''' False and the default user is treated as disabled.
    ''' </summary>
    Private Function check_defaultuserenabled() As Boolean
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim blnstatus As Boolean
        com = New OleDbCommand("select * from AdminConfig", con)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            blnstatus = rec.Item(20)
        End If
        rec.Close()
        If blnstatus = True Then
            check_defaultuserenabled = True
        ElseIf blnstatus = False Then
            check_defaultuserenabled = False
        End If
    End Function
    ''' <summary>
    ''' Declared without a return type, so it returns Object, and butenter_Click compares it with
    ''' False. Every Cand_Details row is scanned until the typed name matches column 2 (email, "em")
    ''' or column 5 (user id, "uid"). The stored password is then read, base64-decoded and compared
    ''' exactly with the typed one, and the email must also be in strcandnames.
    ''' </summary>
    Private Function check_candidate_details()
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim cname, username, validatedby, newusername, newpassword, strpasswd As String
        Dim blnret As Boolean
        cname = ""
        username = ""
        validatedby = ""
        newusername = txtusername.Text
        strpasswd = ""
        newpassword = txtpassword.Text
        com = New OleDbCommand("select * from Cand_Details", con)
        rec = com.ExecuteReader
        Do While rec.Read
            username = rec.Item(2)
            ' A null user id counts as "", so an empty typed name matches the first row that has
            ' no user id.
            cname = IIf(IsDBNull(rec.Item(5)), "", rec.Item(5))
            If newusername = username Then
                validatedby = "em"
                blnret = True
                Exit Do
            ElseIf newusername = cname Then
                validatedby = "uid"
                blnret = True
                Exit Do
            End If
        Loop
        rec.Close()
        If blnret = True Then
            If validatedby = "em" Then
                com = New OleDbCommand("select candpassword from Cand_Details where candemailid=?", con)
                com.Parameters.AddWithValue("@candemailid", username)
                rec = com.ExecuteReader
                If rec.HasRows Then
                    rec.Read()
                    strpasswd = rec.Item(0)
                    strpasswd = base64Decode(strpasswd)
                End If
                rec.Close()
            ElseIf validatedby = "uid" Then
                ' In the user-id path, username is replaced by the candidate's email. This way the
                ' group check and the globals set below always use the email.
                com = New OleDbCommand("select candpassword,candemailid from Cand_Details where user_id=?", con)
                com.Parameters.AddWithValue("@user_id", cname)
                rec = com.ExecuteReader
                If rec.HasRows Then
                    rec.Read()
                    strpasswd = rec.Item(0)
                    strpasswd = base64Decode(strpasswd)
                    username = rec.Item(1)
                End If
                rec.Close()
            End If

            ' Password and group membership must both match. A correct password for a candidate
            ' not assigned to this exam still fails.
            If newpassword = strpasswd And check_candidate_existsingroup(username) = True Then
                blnret = True
                check_candidate_details = True
                gstrsuser = username
                gstremailid = gstrsuser
                If gblnexamonline = True Then
                    If blnotp = True Then
                        ' The OTP is mailed only once per form instance; later successful checks
                        ' skip sending.
                        If blnotpsend = False Then
                            proctosend_otp_touseremailid()
                        End If
                    End If

                End If
                ' Runs after gstrsuser is set, because fetchcnameforuser looks the name up by
                ' gstrsuser.
                fetchcnameforuser(gstrsuser)
            Else
                blnret = False
                check_candidate_details = False
            End If
        Else
            check_candidate_details = False
        End If

    End Function
    Private Function check_candidate_existsingroup(ByVal strtmpemailid As String) As Boolean
        Dim indx As Integer
        Dim strtmpemailid2 As String
        Dim blnret As Boolean
        blnret = False
        For indx = 0 To UBound(strcandnames) - 1
            strtmpemailid2 = strcandnames(indx)
            If strtmpemailid = strtmpemailid2 Then
                blnret = True
                Exit For
            End If
        Next
        Return blnret
    End Function
    ''' <summary>
    ''' Posts op=9 with the email and random_num to desktop_login.php. Replies "0" and "1" are both
    ''' treated as mailed. Without a network it returns silently, and any exception is swallowed,
    ''' leaving blnotpsend False.
    ''' </summary>
    Private Sub proctosend_otp_touseremailid()
        Dim uemail As String
        Dim opcode As String
        uemail = gstremailid
        opcode = "9"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                ' SystemDefault lets the operating system choose the TLS versions for the request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim myhttprequest As HttpWebRequest
                Dim stream As Stream
                stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/desktop_login.php")

                myhttprequest = HttpWebRequest.Create(uri)
                Dim data As String = ""
                data = "&op=" & opcode & "&uemail=" & uemail & "&otp=" & random_num
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)
                ' Set the ContentType property of the WebRequest.
                myhttprequest.Method = "POST"
                myhttprequest.ContentType = "application/x-www-form-urlencoded"

                stream = myhttprequest.GetRequestStream()

                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()


                Dim myhttpresponse As WebResponse = myhttprequest.GetResponse()
                stream = myhttpresponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(stream)
                Dim strres As String
                strres = sr.ReadToEnd()

                If strres = "0" Then
                    MsgBox("OTP has been mailed to your Email-id", MsgBoxStyle.Information, "OTP sent")
                    blnotpsend = True

                ElseIf strres = "1" Then
                    MsgBox("OTP has been mailed to your Email-id", MsgBoxStyle.Information, "OTP sent")
                    blnotpsend = True
                End If
                sr.Close()
                stream.Close()
                myhttpresponse.Close()
            Else
                Exit Sub
            End If
        Catch exp As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Builds six digits from a cryptographic random source. Bytes 250–255 are rejected because 250
    ''' is the largest multiple of 10 not above 256, so each digit comes from exactly 25 byte values
    ''' and all ten digits are equally likely. Example: byte 137 gives 137 Mod 10 = 7, byte 252 is
    ''' discarded and redrawn. Leading zeros are kept because the result is a string.
    ''' </summary>
    Private Function functo_getrandomnum() As String
        Dim chars As String
        Dim stringChars As String
        chars = "0123456789"
        stringChars = ""
        Dim sb As New StringBuilder()
        Dim onebyte(0) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            Do While sb.Length < 6
                rng.GetBytes(onebyte)
                If onebyte(0) < 250 Then
                    sb.Append(chars(onebyte(0) Mod chars.Length))
                End If
            Loop
        End Using
        stringChars = sb.ToString()
        Return stringChars

    End Function

    ''' <summary>
    ''' Loads the OTP, online-exam and geolocation flags from the first AdminConfig row. With no
    ''' rows, the flags keep their existing values.
    ''' </summary>
    Private Sub proctocheckexamcond()
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        com = New OleDbCommand("select otp,examstatus,geolocation from AdminConfig", con)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            blnotp = rec.Item("otp")
            gblnexamonline = rec.Item("Examstatus")
            blngeoloc = rec.Item("geolocation")
        End If
        rec.Close()
    End Sub

    Private Sub lblforgotpass_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        ' Password recovery goes through the server, so it is offered only for online exams. The
        ' combo box text is passed to frmforgotpass as the email id.
        If gblnexamonline = True Then
            Dim stremailid As String
            stremailid = ""
            stremailid = cbousername.Text
            Dim m As New frmforgotpass(stremailid)

            m.ShowDialog()
        Else
            MsgBox("Exam is configured offline,please contact admin for password", MsgBoxStyle.Information, "Offline exam")

        End If
    End Sub

    ''' <summary>
    ''' Posts op=14 and reads the reply without using it. An error is shown as a message box, and
    ''' the login continues either way.
    ''' </summary>
    Private Sub update_recordinserver()
        Dim opcode As String
        opcode = "14"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim myhttprequest As HttpWebRequest
                Dim stream As Stream
                stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/desktop_login.php")
                myhttprequest = HttpWebRequest.Create(uri)
                Dim data As String = ""
                data = "&op=" & opcode
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)
                ' Set the ContentType property of the WebRequest.
                myhttprequest.Method = "POST"
                myhttprequest.ContentType = "application/x-www-form-urlencoded"

                stream = myhttprequest.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim myhttpresponse As WebResponse = myhttprequest.GetResponse()
                stream = myhttpresponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(stream)
                Dim strres As String
                strres = sr.ReadToEnd()
                sr.Close()
                stream.Close()
                myhttpresponse.Close()
            Else
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sends the candidate's admin id, group, section and subsection, exam, subtest and type
    ''' "Online" with op=15. The field names differ from the variables: strgrpname goes as classname
    ''' and strsubsec as groupname.
    ''' </summary>
    Private Function checkexamscheduled() As String
        Dim retstr As String = Nothing
        Dim opcode As String
        Dim examname As String
        Dim str As String
        Dim status As String
        examname = functo_ret_examname()
        Dim subtest As String
        subtest = "NA"
        Dim param() As String
        param = Split(examname, "#")
        If UBound(param) > 0 Then
            examname = param(0)
            subtest = param(1)
        Else
            subtest = "NA"
        End If
        str = functo_ret_adminid()
        status = "Online"
        ' Must run before the request body is built, because it fills the shared fields
        ' strgrpname, strsecname and strsubsec that the body reads.
        fetch_candidandgroupname()
        opcode = "15"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim myhttprequest As HttpWebRequest
                Dim stream As Stream
                stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/desktop_login.php")

                myhttprequest = HttpWebRequest.Create(uri)
                Dim data As String = ""
                data = "&op=" & opcode & "&adminid=" & str & "&classname=" & WebUtility.UrlEncode(strgrpname) & "&examname=" & WebUtility.UrlEncode(examname) & "&sectionname=" & WebUtility.UrlEncode(strsecname) & "&groupname=" & WebUtility.UrlEncode(strsubsec) & "&type=" & status & "&subtest=" & WebUtility.UrlEncode(subtest)
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)
                ' Set the ContentType property of the WebRequest.
                myhttprequest.Method = "POST"
                myhttprequest.ContentType = "application/x-www-form-urlencoded"
                stream = myhttprequest.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim myhttpresponse As WebResponse = myhttprequest.GetResponse()
                stream = myhttpresponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(stream)
                Dim strresponse As String
                strresponse = sr.ReadToEnd()
                ' Mapping to words keeps "0" and "00" apart and gives butenter_Click fixed values
                ' to branch on.
                If strresponse = "0" Then
                    retstr = "zero"
                ElseIf strresponse = "00" Then
                    retstr = "zzero"
                ElseIf strresponse = "1" Then
                    retstr = "one"
                ElseIf strresponse = "2" Then
                    retstr = "two"
                ElseIf strresponse = "3" Then
                    retstr = "three"
                ElseIf strresponse = "4" Then
                    retstr = "four"
                Else
                    retstr = strresponse
                End If

                sr.Close()
                stream.Close()
                myhttpresponse.Close()
            Else
                Exit Function
            End If

        Catch exp As Exception
            MsgBox(exp.Message)
        End Try

        Return retstr
    End Function
    ''' <summary>
    ''' Column 4 of the logged-in candidate's Cand_Details row, looked up by gstrsuser; "" when no
    ''' row matches.
    ''' </summary>
    Private Function functo_ret_adminid() As String
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim str As String
        str = ""
        com = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        com.Parameters.AddWithValue("@candemailid", gstrsuser)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            str = rec.Item(4)
        End If
        rec.Close()
        functo_ret_adminid = str

    End Function
    Private Function functo_ret_examname() As String
        Dim com2 As OleDbCommand
        Dim rec2 As OleDbDataReader
        Dim str As String
        str = ""
        com2 = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        rec2 = com2.ExecuteReader

        If rec2.HasRows Then
            rec2.Read()
            str = rec2.Item(0)
        End If
        rec2.Close()
        functo_ret_examname = str
    End Function
    ''' <summary>
    ''' Shared between fetch_candidandgroupname, which fills them, and checkexamscheduled, which
    ''' sends them to the server.
    ''' </summary>
    Dim strgrpname, strsecname, strsubsec As String
    ''' <summary>
    ''' Takes only the first 'cg' link of the candidate found by gstremailid. If the email is
    ''' unknown, intcandid stays 0 and candid 0 is queried. If no link row is found, the three
    ''' fields keep their earlier values.
    ''' </summary>
    Private Sub fetch_candidandgroupname()
        Dim intcandid As Integer
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim stremail As String
        stremail = ""
        Dim str2 As String
        str2 = ""
        com = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        com.Parameters.AddWithValue("@candemailid", gstremailid)
        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            intcandid = rec("candid")
        End If
        rec.Close()

        com = New OleDbCommand("select * from Tbl_Examgrouplink where candid=" & intcandid & " and typeid='cg'", con)

        rec = com.ExecuteReader
        If rec.HasRows Then
            rec.Read()
            strgrpname = rec("groupname")
            strsecname = rec("sectionname")
            strsubsec = rec("subsectionname")
        End If
        rec.Close()

    End Sub
    ''' <summary>
    ''' Records the start date and time, loads the exam name, question count, time limit and exam
    ''' code into globals, and sets exam mode. It optionally captures the location, marks exam mode
    ''' in user_font, and then hands over to proctosetexamcond.
    ''' </summary>
    Private Sub proctoset_examcod()
        Dim strname As String = ""

        update_qussno()
        Dim com2 As OleDbCommand
        Dim rec2 As OleDbDataReader

        ' Day without a leading zero, abbreviated month name and four-digit year. The month name
        ' follows the current culture.
        Dim tdate = Date.Now.ToString("d-MMM-yyyy")
        gstrExamDate = tdate
        gstrExamTime = Date.Now.ToString("HH:mm:ss")

        com2 = New OleDbCommand("SELECT ExamName,NofQues,MaxTime,ExamNum FROM AdminConfig ", con)
        rec2 = com2.ExecuteReader

        If rec2.HasRows Then
            rec2.Read()
            strname = rec2.Item(0)
            gstrExamName = procto_extractexname(strname)

            gstrExamName = gstrExamName
            gintExTotQues = rec2.Item(1)
            ' The maximum score is set to the number of questions in the exam.
            gintDerMaxScore = gintExTotQues

            gintExamTime = rec2.Item(2)

            gstrexamcode = rec2.Item(3)
        End If


        Me.Cursor = Cursors.WaitCursor
        gblnExamMode = True

        If blngeoloc = True Then

            procto_getuserloc()
            ' Blocks the UI thread for 10000 ms, that is 10 seconds, after procto_getuserloc
            ' before the exam setup continues.
            System.Threading.Thread.Sleep(10000)
        End If
        update_exammodetrue()

        proctosetexamcond()
    End Sub
    Private Sub update_exammodetrue()
        Dim com As OleDbCommand
        com = New OleDbCommand("update user_font set exammode=true", con)
        com.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' QuestIds and AnsIds are emptied before the question count is acted on, so earlier question
    ''' and answer state is cleared in both branches. With no questions, exam mode is undone both in
    ''' memory and in user_font. Otherwise the full exam is loaded from question 1, and the
    ''' instructions form replaces this one.
    ''' </summary>
    Private Sub proctosetexamcond()
        Me.Cursor = Cursors.WaitCursor
        Dim nofquesavailable As Integer
        Dim indx As Integer = 0
        Dim qnum As Short
        nofquesavailable = fetch_questions()
        Dim com As OleDbCommand
        com = New OleDbCommand("delete from QuestIds", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete from AnsIds", con)
        com.ExecuteNonQuery()
        If nofquesavailable = 0 Then
            MsgBox("Questions are not available", MsgBoxStyle.Information, "No questions")
            gblnExamMode = False
            update_exammodefalse()
            Cursor = Cursors.Default
        Else
            gblnFullExam = True
            qnum = 1


            Fetchquesfor_finalexam("Questions", gintExTotQues, True, False, qnum)

            gblnsch = True

            Dim ins As New frminstructions("Final Exam")
            ins.Show()
            Cursor = Cursors.Default
            Me.Dispose(False)
        End If


    End Sub

    ''' <summary>
    ''' count(*) always yields exactly one row, so Read is called without checking HasRows.
    ''' </summary>
    Private Function fetch_questions() As Integer
        Dim com As OleDbCommand
        Dim rec As OleDbDataReader
        Dim intcount As Integer
        com = New OleDbCommand("select count(*) from Questions", con)
        rec = com.ExecuteReader
        rec.Read()
        intcount = rec.Item(0)
        rec.Close()
        fetch_questions = intcount
    End Function

    Private Sub update_exammodefalse()
        Dim com As OleDbCommand
        com = New OleDbCommand("update user_font set exammode=false", con)
        com.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Posts op=17 with candidate, exam, subtest, username and today's date in invariant yyyy/MM/dd
    ''' form. "1" means the exam was already taken and "0" means not. Any other reply, no network or
    ''' an exception ends without a Return and yields False, so the login proceeds as if the exam
    ''' were not taken.
    ''' </summary>
    Private Function check_examtaken_already() As Boolean
        Dim examname As String
        Dim str2tmp As String
        Dim opcode As String
        str2tmp = DateTime.Now.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
        opcode = "17"
        Dim exammode As String
        exammode = "Exam Mode"
        examname = functo_ret_examname()
        Dim param() As String
        Dim subtest As String
        subtest = "NA"
        param = Split(examname, "#")
        If UBound(param) > 0 Then
            examname = param(0)
            subtest = param(1)
        Else
            subtest = "NA"
        End If
        Dim str As String
        str = functo_ret_adminid()
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim myhttprequest As HttpWebRequest
                Dim stream As Stream
                stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/desktop_login.php")
                myhttprequest = HttpWebRequest.Create(uri)
                Dim data As String = ""

                data = "&op=" & opcode & "&adminid=" & str & "&CandidateName=" & WebUtility.UrlEncode(gstrcname) & "&ExamName=" & WebUtility.UrlEncode(examname) & "&UserName=" & WebUtility.UrlEncode(gstremailid) & "&Exammode=" & exammode & "&SubTestName=" & WebUtility.UrlEncode(subtest) & "&ExDate=" & str2tmp & "&exam=" & WebUtility.UrlEncode(examname)
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)
                ' Set the ContentType property of the WebRequest.
                myhttprequest.Method = "POST"
                myhttprequest.ContentType = "application/x-www-form-urlencoded"

                stream = myhttprequest.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim myhttpresponse As WebResponse = myhttprequest.GetResponse()
                stream = myhttpresponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(stream)
                Dim strres As String
                strres = sr.ReadToEnd()
                sr.Close()
                myhttpresponse.Close()

                If strres = "0" Then
                    Return False
                ElseIf strres = "1" Then
                    Return True
                End If
            Else
                Exit Function
            End If
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try

    End Function

    Private Function check_candidate_alreadyloggedin_othersystem() As Boolean
        Dim stremailid As String
        Dim adminid As String
        Dim opcode As String
        Dim hostname As String
        Dim ipaddress As String
        Dim blnreturn As Boolean
        stremailid = gstremailid
        adminid = functo_ret_adminid()
        ' GetHostEntry resolves the machine name through DNS, and its HostName can be the fully
        ' qualified form that is sent to the server.
        hostname = Dns.GetHostName()
        Dim ipinfo As IPHostEntry = Dns.GetHostEntry(hostname)
        hostname = ipinfo.HostName
        ipaddress = GetIPAddress()
        opcode = "19"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim myhttprequest As HttpWebRequest
                Dim stream As Stream
                stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/desktop_login.php")
                myhttprequest = HttpWebRequest.Create(uri)
                Dim data As String = ""

                data = "&op=" & opcode & "&adminid=" & adminid & "&studentemail=" & stremailid & "&host=" & hostname & "&ip=" & ipaddress
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)
                ' Set the ContentType property of the WebRequest.
                myhttprequest.Method = "POST"
                myhttprequest.ContentType = "application/x-www-form-urlencoded"

                stream = myhttprequest.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim myhttpresponse As WebResponse = myhttprequest.GetResponse()
                stream = myhttpresponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(stream)
                Dim strres As String
                strres = sr.ReadToEnd()

                ' "1" means the candidate is already logged in on another machine and "2" means
                ' not. Other replies, no network or a caught exception leave blnreturn False, so
                ' the login is allowed.
                If strres = "1" Then
                    blnreturn = True
                ElseIf strres = "2" Then
                    blnreturn = False
                End If
                sr.Close()
                stream.Close()
                myhttpresponse.Close()
            Else
                Exit Function
            End If
        Catch exp As Exception
        End Try

        Return blnreturn
    End Function
End Class
