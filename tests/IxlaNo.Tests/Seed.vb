Imports System.IO
Imports System.Reflection
Imports IxlaNo

''' <summary>The smallest paper-exam folder (seed/) in CommonApplicationData\BravavioEnterprise, opened by the launcher.</summary>
Module Seed
    Public Const ExamFolder As String = "IxlaNoSeed"

    Public ReadOnly Property ExamPath As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BravavioEnterprise", ExamFolder)
        End Get
    End Property

    ''' <summary>Makes the folder anew (extra SQL after seed.sql; exampaperconf.xml with the values given) and returns the
    ''' form the launcher opens for the keyword. The seed's candidate starts logged out on the server.</summary>
    Public Function Start(Optional keyword As String = "", Optional extrasql As String = "", Optional conf As String = "") As Form
        Dim here As String = Path.Combine(AppContext.BaseDirectory, "seed")
        Post("desktop_login.php", "op=20&adminid=" & AdminId & "&studentemail=asha@example.org")
        If modcon.con IsNot Nothing Then modcon.con.Close()
        If Directory.Exists(ExamPath) Then Directory.Delete(ExamPath, True)
        Directory.CreateDirectory(ExamPath)
        Directory.CreateDirectory(Path.Combine(AppContext.BaseDirectory, "imagefiles"))
        System.Data.OleDb.JetDatabase.Create(Path.Combine(ExamPath, "author_db.mdb"), Path.Combine(here, "exam_author_db.sql"))
        Dim xml As String = File.ReadAllText(Path.Combine(here, "exampaperconf.xml"))
        For Each pair As String In conf.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim kv() As String = pair.Split("="c)
            xml = Text.RegularExpressions.Regex.Replace(xml, "<" & kv(0) & ">[^<]*</" & kv(0) & ">", "<" & kv(0) & ">" & kv(1) & "</" & kv(0) & ">")
        Next
        File.WriteAllText(Path.Combine(ExamPath, "exampaperconf.xml"), xml)
        modcon.gstrexampath = ExamFolder
        modcon.procto_accdatabase()
        Dim sql As String = String.Join(vbLf, File.ReadAllLines(Path.Combine(here, "seed.sql")).Where(Function(l) Not l.StartsWith("--"))) & extrasql
        For Each statement As String In sql.Split({";" & vbLf, ";"}, StringSplitOptions.RemoveEmptyEntries)
            If statement.Trim() <> "" Then Exec(statement)
        Next
        Exec("UPDATE Singuser_login SET User_id=" & AdminId)
        modcon.con.Close()
        Return modstart.functo_startform(ExamFolder & If(keyword = "", "", " " & keyword))
    End Function

    Private _adminid As String
    ''' <summary>The exam's admin on the server stand-in (made once), with supervisor sup-ixlano@example.org assigned to Physics.</summary>
    Public ReadOnly Property AdminId As String
        Get
            If _adminid Is Nothing Then
                Post("desktop_login_standard.php", "op=4&uemail=ixlano-admin@example.org&pwd=adm123&fname=Ada&lname=Admin")
                _adminid = Post("AuthorCreatedb.php", "op=5&uemail=ixlano-admin@example.org")
                Post("AuthorOperations.php", "op=14&candidateid=" & _adminid & "&supemailid=sup-ixlano@example.org&suppasswd=sup123&supfirstname=Sam&suplastname=Super")
                Dim sups As New Xml.XmlDocument
                sups.LoadXml(New Net.WebClient().DownloadString("http://127.0.0.1/Laasdemo/User" & _adminid & "/SupDetails.xml"))
                For Each n As Xml.XmlNode In sups.SelectNodes("Authors/SupDetails")
                    If n.ChildNodes(3).InnerText = "sup-ixlano@example.org" Then Post("AuthorOperations.php", "op=10&candidateid=" & _adminid & "&supid=" & n.ChildNodes(0).InnerText & "&examname=Physics")
                Next
            End If
            Return _adminid
        End Get
    End Property

    Public Function Post(script As String, body As String) As String
        Using wc As New Net.WebClient
            wc.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return wc.UploadString("http://127.0.0.1/Laasdemo/" & script, body)
        End Using
    End Function

    ''' <summary>A schedule of the server stand-in (as 009 sets it) for the seed's group.</summary>
    Public Sub AddSchedule(exam As String, start As Date, finish As Date)
        Dim server As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/server/server.py"))
        Dim args As String = String.Join(" ", {server, "add-schedule", AdminId, exam, "Class10", "SecA", "Sub1", "PPE",
            """" & start.ToString("yyyy-MM-dd HH:mm") & """", """" & finish.ToString("yyyy-MM-dd HH:mm") & """"})
        Process.Start(New ProcessStartInfo("python3", args) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>SQL that renames the seed's exam, so that schedules and results of one test leave the others alone.</summary>
    Public Function RenameExam(name As String) As String
        Return ";UPDATE AdminConfig SET ExamName='" & name & "';UPDATE Tbl_Examgrouplink SET examname='" & name & "' WHERE typeid='pg'"
    End Function

    Public Sub Exec(sql As String)
        Dim cmd As Object = modcon.con.CreateCommand()
        cmd.CommandText = sql
        cmd.ExecuteNonQuery()
    End Sub

    Public Function Scalar(sql As String) As Object
        Dim cmd As Object = modcon.con.CreateCommand()
        cmd.CommandText = sql
        Return cmd.ExecuteScalar()
    End Function

    ''' <summary>Runs a form's own (private) member, as its event would.</summary>
    Public Function Run(target As Object, member As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(member, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If args.Length = 0 AndAlso m.GetParameters().Length = 2 Then args = {Nothing, EventArgs.Empty}
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    Public Function Ctl(Of T As Control)(frm As Form, name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) Not f.IsDisposed)
    End Function

    Public Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Application.DoEvents() 'takes up the quit message of an Application.Exit
    End Sub
End Module

''' <summary>Answers every message box shown while it lives (Yes, or the answer given) and keeps their captions and texts.</summary>
Class MsgBoxes
    Implements IDisposable
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>A file name typed into a "Save As" file dialog, which is then saved.</summary>
    Public SaveAs As String
    Private ReadOnly answer As DialogResult
    Private WithEvents tmr As New Timer With {.Interval = 50}

    Public Sub New(Optional answer As DialogResult = DialogResult.Yes)
        Me.answer = answer
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If SaveAs IsNot Nothing AndAlso f.Text = "Save As" AndAlso f.Visible Then
                Shown.Add("Save As")
                Dim all As New List(Of Control)
                Dim walk As Action(Of Control) = Sub(c)
                                                     all.Add(c)
                                                     For Each ch As Control In c.Controls : walk(ch) : Next
                                                 End Sub
                walk(f)
                all.OfType(Of ComboBox)().First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = SaveAs
                all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                SaveAs = Nothing
            End If
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim t As String = f.Text
                Dim fi = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                If fi IsNot Nothing Then t = t & ": " & CStr(fi.GetValue(f))
                Shown.Add(t)
                f.DialogResult = answer
                f.Close()
            End If
        Next
    End Sub

    Public Overrides Function ToString() As String
        Return String.Join(" | ", Shown)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
    End Sub
End Class
