Imports System.IO
Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>
''' The program from its start, on the main server stand-in that the settings files in
''' CommonApplicationData point at: trial, login, dashboard, passwords, server and exam configuration.
''' </summary>
<Collection("ui")>
Public Class StartTests
    ''' <summary>The connection limit the program's start (StartUp.Main) sets.</summary>
    Public Sub New()
        Net.ServicePointManager.DefaultConnectionLimit = 1000
    End Sub

    Private Shared ReadOnly UserDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BravavioEnterprise", "user")

    ''' <summary>An admin of the main server (trial sign-up with this password).</summary>
    Private Function Admin(email As String) As String
        MainPost("desktop_login_standard.php", "op=4&uemail=" & email & "&pwd=adm123&fname=Ann&lname=Lee&type=demo&ptype=enterprise")
        Return email
    End Function

    Private Function Login(mode As String, email As String, pwd As String, Optional remember As Boolean = False) As frmuserlogin
        Dim frm As New frmuserlogin
        frm.Show()
        Ctl(Of ComboBox)(frm, "cbologin").Text = mode
        Run(frm, "cbologin_SelectedIndexChanged")
        Ctl(Of TextBox)(frm, "txtemailid").Text = email
        Ctl(Of TextBox)(frm, "txtpassword").Text = pwd
        Ctl(Of CheckBox)(frm, "chkrememberpassword").Checked = remember
        Run(frm, "butok_Click")
        Return frm
    End Function

    <Fact>
    Public Sub Registered_trial_user_goes_straight_to_the_login()
        Using mb As New MsgBoxes
            Directory.CreateDirectory(UserDir)
            File.WriteAllLines(Path.Combine(UserDir, "demouser.txt"), {"emailid: " & Admin("start-trial@example.org"), "uname: Ann Lee"})
            Dim frm As New frmstarttrial
            frm.Show()
            Assert.NotNull(OpenForm(Of frmuserlogin)())
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub Admin_login_opens_the_dashboard_and_a_wrong_password_does_not()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-admin@example.org")
            Login("Admin", email, "wrong1")
            Assert.Null(OpenForm(Of frmaddexam)())
            Assert.Contains(mb.Shown, Function(s) s.Contains("incorrect"))
            Login("Admin", email, "adm123")
            Assert.NotNull(OpenForm(Of frmaddexam)())
            Assert.Equal("1", gstrmode)
            Assert.NotEqual("", gstradminname)
        End Using
    End Sub

    <Fact>
    Public Sub Password_with_ampersand_plus_percent_and_equals_logs_in()
        Using mb As New MsgBoxes
            Dim email As String = "start-signs-" & Now.Ticks & "@example.org"
            MainPost("desktop_login_standard.php", "op=4&uemail=" & email & "&pwd=" & Uri.EscapeDataString("a&b+c%d=e") & "&fname=Ann&lname=Lee&type=demo&ptype=enterprise")
            Login("Admin", email, "a&b+c%d=e")
            Assert.NotNull(OpenForm(Of frmaddexam)())
        End Using
    End Sub

    <Fact>
    Public Sub Author_login_opens_the_author_screen_of_its_admin()
        Using mb As New MsgBoxes
            Dim adminemail As String = Admin("start-authadmin@example.org")
            Dim server As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/server/server.py"))
            Dim psi As New ProcessStartInfo("python3", server & " add-account start-author@example.org aut123 author " & adminemail) With {.UseShellExecute = False}
            psi.EnvironmentVariables("SUITE_SERVER_DATA") = Path.Combine(Path.GetDirectoryName(server), "data")
            Process.Start(psi).WaitForExit()
            Login("Author", "start-author@example.org", "aut123")
            Dim frm As frmauthoraddeditques = OpenForm(Of frmauthoraddeditques)()
            Assert.NotNull(frm)
            Assert.Equal("2", gstrmode)
            Assert.Equal(MainPost("AuthorCreatedb.php", "op=5&uemail=" & adminemail), gstradminid)
        End Using
    End Sub

    <Fact>
    Public Sub Remembered_password_is_filled_in_at_the_next_login()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-remember@example.org")
            Login("Admin", email, "adm123", remember:=True)
            Assert.True(File.Exists(Path.Combine(UserDir, "adminpass.enc")))
            CloseAll()
            Assert.Equal("adm123", FilledPassword(email))
        End Using
    End Sub

    <Fact>
    Public Sub Password_remembered_for_another_account_is_not_filled_in()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-remember@example.org")
            Login("Admin", email, "adm123", remember:=True)
            CloseAll()
            Dim other As String = "start-remember-other@example.org"
            MainPost("desktop_login_standard.php", "op=4&uemail=" & other & "&pwd=oth456&fname=Bo&lname=Ray&type=demo&ptype=enterprise")
            Login("Admin", other, "oth456", remember:=True)
            CloseAll()
            Assert.Equal("", FilledPassword(email))
        End Using
    End Sub

    ''' <summary>The password a new admin login form fills in for the typed email id.</summary>
    Private Function FilledPassword(ByVal email As String) As String
        Dim frm As New frmuserlogin
        frm.Show()
        Ctl(Of ComboBox)(frm, "cbologin").Text = "Admin"
        Run(frm, "cbologin_SelectedIndexChanged")
        Ctl(Of TextBox)(frm, "txtemailid").Text = email
        Run(frm, "txtpassword_GotFocus")
        Return Ctl(Of TextBox)(frm, "txtpassword").Text
    End Function

    ''' <summary>The mail the server stand-in sends goes to its outbox.</summary>
    Private Function Outbox() As String
        Dim f As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/server/data/outbox.txt"))
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    <Fact>
    Public Sub Forgotten_password_and_activation_mail_go_to_the_typed_email()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-mail-" & Now.Ticks & "@example.org")
            Dim login As New frmuserlogin
            login.Show()
            Ctl(Of TextBox)(login, "txtemailid").Text = email
            Run(login, "lblrecentactemail_LinkClicked", Nothing, Nothing)
            Assert.Contains("To: " & email & vbLf & "Subject: Activate", Outbox().Replace(vbCrLf, vbLf))
            Dim frm As New frmforgotpassword(email, "1")
            frm.Show()
            Run(frm, "butok_Click")
            Assert.Contains("To: " & email & vbLf & "Subject: Your password", Outbox().Replace(vbCrLf, vbLf))
            Assert.Contains(mb.Shown, Function(s) s.Contains("has been sent"))
        End Using
    End Sub

    <Fact>
    Public Sub Changed_admin_password_is_the_one_that_logs_in()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-change-" & Now.Ticks & "@example.org")
            Dim frm As New frmchangepassword
            frm.Show()
            gserverurl = "http://127.0.0.1/Laasdemo"
            Ctl(Of TextBox)(frm, "txtemailid").Text = email
            Ctl(Of TextBox)(frm, "txtoldpassword").Text = "adm123"
            Ctl(Of TextBox)(frm, "txtnewpassword").Text = "new4567"
            Ctl(Of TextBox)(frm, "txtconfirmpassword").Text = "new4568"
            Run(frm, "butok_Click")
            Assert.Contains(mb.Shown, Function(s) s.Contains("do not match"))
            Ctl(Of TextBox)(frm, "txtconfirmpassword").Text = "new4567"
            Run(frm, "butok_Click")
            Assert.Equal("1", MainPost("desktop_login.php", "op=2&uemail=" & email & "&pwd=new4567&as=1"))
        End Using
    End Sub

    <Fact>
    Public Sub Server_configuration_is_used_by_the_next_login()
        Dim conf As String = Path.Combine(App_programdatapath(), "config.inc")
        Dim old As Byte() = If(File.Exists(conf), File.ReadAllBytes(conf), Nothing)
        Try
            Using mb As New MsgBoxes
                Dim frm As New frmloginforserverconfig
                frm.Show()
                Ctl(Of TextBox)(frm, "txtserverurl").Text = "http://127.0.0.1:80/Laasdemo/"
                Ctl(Of TextBox)(frm, "txtusername").Text = "laasdemo"
                Ctl(Of TextBox)(frm, "txtpassword").Text = "laasdemo-ftp"
                Run(frm, "butok_Click")
                gserverurl = ""
                Dim login As New frmuserlogin
                login.Show()
                Assert.Equal("http://127.0.0.1:80/Laasdemo", gserverurl)
                Assert.Equal("laasdemo-ftp", gstrserpasswd)
            End Using
        Finally
            If old Is Nothing Then File.Delete(conf) Else File.WriteAllBytes(conf, old)
        End Try
    End Sub

    <Fact>
    Public Sub Exam_configuration_saves_its_settings_on_the_server()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-conf@example.org")
            gserverurl = "http://127.0.0.1/Laasdemo"
            gstrmode = "1"
            gstrcandid = MainPost("AuthorCreatedb.php", "op=5&uemail=" & email)
            gfoldername = "Conf" & Now.ToString("HHmmssfff")
            MainPost("AuthorCreatedb.php", "op=1&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&examnumber=1&authname=Ann")
            Dim frm As New frmexamconf
            frm.Show()
            Dim grid As DataGridView = Ctl(Of DataGridView)(frm, "dgconf")
            grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "MaxScore").Cells(1).Value = "80"
            Run(frm, "butsave_Click")
            Dim xml As New Xml.XmlDocument
            xml.LoadXml(New Net.WebClient().DownloadString(gserverurl & "/User" & gstrcandid & "_" & gfoldername & "/AdminConfig.xml"))
            Assert.Equal("80", xml.SelectSingleNode("AdminConfig/MaxScore").InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub Backup_downloads_the_accounts_data_and_restore_brings_it_back()
        Using mb As New MsgBoxes
            Dim email As String = Admin("start-backup@example.org")
            Login("Admin", email, "adm123")
            MainPost("AuthorCreatedb.php", "op=1&candidateid=" & gstrcandid & "&examname=Backed&examnumber=1&authname=Ann")
            Dim frm As frmaddexam = OpenForm(Of frmaddexam)()
            Run(frm, "butbackup_Click")
            Dim msg As String = mb.Shown.FirstOrDefault(Function(s) s.Contains("Backed up successfuly"))
            Assert.NotNull(msg)
            Dim zip As String = msg.Substring(msg.IndexOf("/")).Trim()
            Using archive = IO.Compression.ZipFile.OpenRead(zip.Replace("\", "/"))
                Assert.Contains(archive.Entries, Function(en) en.FullName.StartsWith("User" & gstrcandid & "_Backed/"))
            End Using
            ' Restore, as the dashboard's Restore runs it on the chosen zip, brings a deleted exam back.
            MainPost("AuthorCreatedb.php", "op=3&candidateid=" & gstrcandid & "&examname=Backed")
            Dim obj As New clsrestrorebackup
            Assert.Equal("", obj.proctorestore_examdata(zip.Replace("\", "/")))
            Assert.True(obj.gblnrestore)
            Assert.Contains("Backed", functoret_examlist("Online"))
            File.Delete(zip.Replace("\", "/"))
        End Using
    End Sub

    <Fact>
    Public Sub Disclaimer_and_about_open_from_the_help_menu()
        Using mb As New MsgBoxes
            Dim frm As New frmaddexam
            frm.Show()
            Dim disclaimer As New Frmflowchartanddisclaimer("d")
            disclaimer.Show()
            Assert.Equal("Disclaimer", disclaimer.Text)
            Dim about As New frmabout
            about.Show()
            Assert.Equal("Version 2.0.0.0", Ctl(Of Label)(about, "lblversion").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Closing_the_dashboard_asks_first()
        Using mb As New MsgBoxes(DialogResult.No)
            Dim frm As New frmaddexam
            frm.Show()
            frm.Close()
            Assert.False(frm.IsDisposed)
            Assert.Contains(mb.Shown, Function(s) s.Contains("Do you want to quit"))
        End Using
    End Sub
End Class
