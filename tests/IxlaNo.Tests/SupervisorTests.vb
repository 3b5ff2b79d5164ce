Imports IxlaNo
Imports Xunit

''' <summary>Paper configuration (pconf): supervisor login against the server stand-in, forgot password, the configuration.</summary>
<Collection("ui")>
Public Class SupervisorTests
    Implements IDisposable

    Private Function SupLogin(user As String, pwd As String) As frmpaperconf
        Dim frm As Form = Seed.Start("pconf")
        frm.Show()
        Ctl(Of TextBox)(frm, "txtusername").Text = user
        Ctl(Of TextBox)(frm, "txtpassword").Text = pwd
        Run(frm, "butenter_Click")
        Return OpenForm(Of frmpaperconf)()
    End Function

    <Fact>
    Public Sub Supervisor_assigned_to_the_exam_logs_in_to_the_paper_configuration()
        Using mb As New MsgBoxes
            Assert.NotNull(SupLogin("sup-ixlano@example.org", "sup123"))
            CloseAll()
            Assert.True(SupLogin("sup-ixlano@example.org", "wrong") Is Nothing, mb.ToString())
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Check Login"))
        End Using
    End Sub

    <Fact>
    Public Sub Supervisor_forgot_password_has_the_server_mail_it()
        Using mb As New MsgBoxes
            Seed.Start("pconf")
            Dim frm As New frmforgotsupervisorpass
            frm.Show()
            Ctl(Of TextBox)(frm, "txtemailid").Text = "sup-ixlano@example.org"
            Dim outbox As String = IO.Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/server/data/outbox.txt")
            Dim before As Long = New IO.FileInfo(outbox).Length
            Run(frm, "butenter_Click")
            Assert.True(New IO.FileInfo(outbox).Length > before, mb.ToString())
            Dim mail As String = IO.File.ReadAllText(outbox).Substring(CInt(before))
            Assert.Contains("sup-ixlano@example.org", mail)
            Assert.Contains("sup123", mail)
        End Using
    End Sub

    <Fact>
    Public Sub Paper_configuration_is_saved_to_the_file_and_the_database_also_when_the_file_lacks_options()
        Using mb As New MsgBoxes
            Seed.Start("pconf")
            Dim xml As String = IO.Path.Combine(Seed.ExamPath, "exampaperconf.xml")
            IO.File.WriteAllText(xml, "<NewDataSet><exampaperconf><examname>Physics</examname><maxtime>30</maxtime><passperc>50</passperc></exampaperconf></NewDataSet>")
            Dim frm As New frmpaperconf
            frm.Show()
            Assert.Equal("0", Ctl(Of TextBox)(frm, "txtmintime").Text)
            Ctl(Of TextBox)(frm, "txtmaxtime").Text = "40"
            Ctl(Of TextBox)(frm, "txtmintime").Text = "10"
            Ctl(Of CheckBox)(frm, "chkotp").Checked = True
            Run(frm, "butupdateandclose_Click")
            Assert.Contains(mb.Shown, Function(s) s.StartsWith("Exam Configuration: Updated"))
            Dim ds As New DataSet
            ds.ReadXml(xml)
            Assert.Equal("40", ds.Tables(0).Rows(0)("maxtime"))
            Assert.Equal("10", ds.Tables(0).Rows(0)("mintime"))
            Assert.Equal("yes", ds.Tables(0).Rows(0)("otp"))
            Assert.Equal("no", ds.Tables(0).Rows(0)("geoloc"))
            Assert.Equal(40, CInt(Seed.Scalar("select MaxTime from AdminConfig")))
            Assert.True(CBool(Seed.Scalar("select otp from AdminConfig")))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
