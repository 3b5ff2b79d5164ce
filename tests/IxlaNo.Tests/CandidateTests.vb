Imports IxlaNo
Imports Xunit

''' <summary>Candidate login (frmcandlogin) up to the paper exam (frmstartexam), against the server stand-in.</summary>
<Collection("ui")>
Public Class CandidateTests
    Implements IDisposable

    Private Function Login(frm As Form, user As String, pwd As String, Optional mb As MsgBoxes = Nothing) As frmstartexam
        frm.Show()
        Ctl(Of TextBox)(frm, "txtusername").Text = user
        Ctl(Of TextBox)(frm, "txtpassword").Text = pwd
        Run(frm, "butenter_Click")
        Return OpenForm(Of frmstartexam)()
    End Function

    <Fact>
    Public Sub Candidate_logs_in_by_email_or_user_id_and_gets_the_paper_exam()
        Using mb As New MsgBoxes
            Dim exam As frmstartexam = Login(Seed.Start(), "asha@example.org", "secret1")
            Assert.NotNull(exam)
            Assert.Equal("Candidate: Asha Rao", Ctl(Of Label)(exam, "lblcandname").Text)
            CloseAll()
            exam = Login(Seed.Start(), "asha01", "secret1")
            Assert.NotNull(exam)
            Assert.Equal("asha@example.org", modcon.gstremailid)
        End Using
    End Sub

    <Fact>
    Public Sub Wrong_password_or_a_candidate_outside_the_exams_groups_is_refused()
        Using mb As New MsgBoxes
            Assert.True(Login(Seed.Start(), "asha@example.org", "secret2") Is Nothing, mb.ToString())
            CloseAll()
            Dim other As String = ";INSERT INTO Cand_Details (candid, candname, candemailid, candpassword, adminid, user_id, candprofpic) VALUES (2, 'Ben', 'ben@example.org', 'c2VjcmV0MQ==', '7', 'ben01', 'NA')"
            Assert.True(Login(Seed.Start(extrasql:=other), "ben@example.org", "secret1") Is Nothing, mb.ToString())
            CloseAll()
            Assert.True(Login(Seed.Start(extrasql:=";UPDATE Cand_Details SET user_id=NULL"), "", "") Is Nothing, mb.ToString())
            Assert.Equal(3, mb.Shown.Where(Function(s) s.StartsWith("Check login details")).Count())
        End Using
    End Sub

    <Fact>
    Public Sub Default_user_logs_in_without_password_when_no_group_has_the_exam()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start(extrasql:=";DELETE FROM Tbl_Examgrouplink WHERE typeid='pg';UPDATE AdminConfig SET default_user=True")
            frm.Show()
            Assert.True(Ctl(Of TextBox)(frm, "txtusername").ReadOnly)
            Assert.False(Ctl(Of TextBox)(frm, "txtpassword").Visible)
            Run(frm, "butenter_Click")
            Assert.NotNull(OpenForm(Of frmstartexam)())
            Assert.Equal("default_user", modcon.gstrcname)
        End Using
    End Sub

    <Fact>
    Public Sub Otp_mailed_by_the_server_is_asked_for_and_checked()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start(conf:="otp=yes")
            Assert.True(Login(frm, "asha@example.org", "secret1") Is Nothing, mb.ToString())
            Assert.True(Ctl(Of TextBox)(frm, "txtotppass").Visible)
            Dim outbox As String = IO.File.ReadAllText(IO.Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/server/data/outbox.txt"))
            Dim otp As String = outbox.Substring(outbox.IndexOf("OTP: ", outbox.LastIndexOf("To: asha@example.org")) + 5, 6)
            Ctl(Of TextBox)(frm, "txtotppass").Text = If(otp = "000000", "111111", "000000")
            Run(frm, "butenter_Click")
            Assert.Null(OpenForm(Of frmstartexam)())
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Invalid OTP"))
            Ctl(Of TextBox)(frm, "txtotppass").Text = otp
            Run(frm, "butenter_Click")
            Assert.NotNull(OpenForm(Of frmstartexam)())
        End Using
    End Sub

    <Fact>
    Public Sub Geolocation_without_a_position_still_starts_the_exam()
        Using mb As New MsgBoxes
            Dim exam As frmstartexam = Login(Seed.Start(conf:="geoloc=yes"), "asha@example.org", "secret1")
            Assert.NotNull(exam)
            Assert.Contains("Location: not available", Ctl(Of Label)(exam, "lblstatus").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Schedule_taken_and_elsewhere_gates_stop_the_login()
        Using mb As New MsgBoxes
            Dim name As String = "Gate" & Date.Now.Ticks
            Seed.AddSchedule(name, Date.Today.AddDays(1).AddHours(9), Date.Today.AddDays(1).AddHours(10))
            Assert.True(Login(Seed.Start(extrasql:=RenameExam(name)), "asha@example.org", "secret1") Is Nothing, mb.ToString())
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Cant take exam"))
            CloseAll()
            name = "Gate" & Date.Now.Ticks
            Seed.AddSchedule(name, Date.Now.AddMinutes(-5), Date.Now.AddHours(1))
            Seed.Post("desktop_login.php", "op=6&adminid=" & Seed.AdminId & "&UserName=asha@example.org&ExamName=" & name & "&SubTestName=NA&ExDate=" & Date.Now.ToString("yyyy/MM/dd"))
            Assert.True(Login(Seed.Start(extrasql:=RenameExam(name)), "asha@example.org", "secret1") Is Nothing, mb.ToString())
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Exam taken"))
            CloseAll()
            Dim frm As Form = Seed.Start()
            Seed.Post("desktop_login.php", "op=19&adminid=" & Seed.AdminId & "&studentemail=asha@example.org&host=otherpc&ip=10.0.0.9")
            Assert.True(Login(frm, "asha@example.org", "secret1") Is Nothing, mb.ToString())
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Already logged in"))
            CloseAll()
            frm = Seed.Start()
            frm.Show()
            modcon.gserverurl = "http://127.0.0.1:9" ' the server does not answer
            Assert.True(Login(frm, "asha@example.org", "secret1") Is Nothing, mb.ToString())
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Exam schedule"))
        End Using
    End Sub

    <Fact>
    Public Sub Timed_start_counts_down_then_opens_the_exam_within_a_minute_of_its_start()
        Using mb As New MsgBoxes
            Dim name As String = "Timed" & Date.Now.Ticks
            Dim start As Date = Date.Now.AddMinutes(3)
            Seed.AddSchedule(name, start, Date.Now.AddHours(1)) ' kept in whole minutes
            Dim frm As Form = Seed.Start(extrasql:=RenameExam(name))
            Assert.True(Login(frm, "asha@example.org", "secret1") Is Nothing, mb.ToString())
            Dim left As Double = (start.AddSeconds(-start.Second) - Date.Now).TotalSeconds
            Assert.True(Ctl(Of Control)(frm, "lbltime").Visible)
            Assert.Matches("^00:0[234]:59$", Ctl(Of Label)(frm, "lbltime").Text)
            Dim ticks As Integer = 0 ' the form's timer ticks once a second
            Do While OpenForm(Of frmstartexam)() Is Nothing AndAlso ticks < 5 * 60
                Run(frm, "tmrcountdown_Tick")
                ticks += 1
            Loop
            Assert.InRange(ticks, left - 1, left + 60)
        End Using
    End Sub

    <Fact>
    Public Sub Countdown_goes_on_past_a_full_hour_without_losing_a_minute()
        Using mb As New MsgBoxes
            Dim frm As Form = Seed.Start()
            frm.Show()
            Run(frm, "calulate_timeleft", 60) ' 01:00:59
            For i As Integer = 1 To 61
                Run(frm, "tmrcountdown_Tick")
            Next
            Assert.Equal("00:59:58", Ctl(Of Label)(frm, "lbltime").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Forgot_password_shows_the_password_as_typed()
        Using mb As New MsgBoxes
            Seed.Start()
            Dim frm As New frmforgotpass
            frm.Show()
            Ctl(Of TextBox)(frm, "txtemailid").Text = "asha@example.org"
            Run(frm, "butenter_Click")
            Assert.Contains(mb.Shown, Function(s) s.EndsWith("Your password is: secret1"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
