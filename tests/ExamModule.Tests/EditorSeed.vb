Imports System.IO
Imports ExamModuleandTestEngine

''' <summary>
''' For the editor and admin tests: a private copy of the server stand-in (its own data folder and
''' port, no FTP), an admin account with one exam and one category, the globals a login leaves
''' set, and a clicker that answers the message boxes the forms show.
''' </summary>
Public Module EditorSeed
    Public Port As Integer
    Public Const Exam As String = "Maths"
    Private server As Process
    Public ReadOnly Messages As New List(Of String)

    Private Function Python(ByVal args As String, ByVal data As String, ByVal wait As Boolean) As Process
        Dim root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
        Dim psi As New ProcessStartInfo("/usr/bin/python3", Path.Combine(root, "stubs", "server", "server.py") & " " & args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("SUITE_SERVER_DATA") = data
        Dim p As Process = Process.Start(psi)
        If wait Then p.WaitForExit()
        Return p
    End Function

    ''' <summary>Starts the server once per test run and logs in as its admin (account id 1).</summary>
    Public Sub Start()
        If server Is Nothing Then
            Dim data As String = Path.Combine(Path.GetTempPath(), "exammodule-tests-" & Guid.NewGuid().ToString("N"))
            Python("add-account admin@test.example secret1 admin", data, True)
            Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            free.Start()
            Port = CType(free.LocalEndpoint, Net.IPEndPoint).Port
            free.Stop()
            server = Python("serve --http " & Port & " --https 0 --ftp 0", data, False)
            Dim stopserver As EventHandler = Sub()
                                                 If server.HasExited Then Exit Sub
                                                 server.Kill()
                                                 server.WaitForExit(2000)
                                                 Directory.Delete(data, True)
                                             End Sub
            AddHandler AppDomain.CurrentDomain.ProcessExit, stopserver
            AddHandler AppDomain.CurrentDomain.DomainUnload, stopserver
            Threading.Thread.Sleep(1500)
            gserverurl = "http://127.0.0.1:" & Port & "/Laasdemo"
            gstrcandid = "1" : gstrmode = "1" : gstradminid = "0"
            Net.ServicePointManager.DefaultConnectionLimit = 9999
            gfoldername = Exam
            Post("AuthorCreatedb.php", "&op=1&candidateid=1&examname=" & Exam & "&examnumber=1&authname=Ann")
            Post("AuthorExamOperations.php", "&op=1&candidateid=1&as=1&examname=" & Exam & "&category=Algebra&categorymin=50&categorypass=20&categorymust=0")
        End If
        gfoldername = Exam
        Messages.Clear()
    End Sub

    Public Function Post(ByVal script As String, ByVal body As String) As String
        Return functo_posttoserver(script, body)
    End Function

    ''' <summary>Shows the form, runs act on it with message boxes answered "answer", and closes it.</summary>
    Public Sub Use(Of T As Form)(ByVal frm As T, ByVal act As Action(Of T), Optional ByVal answer As DialogResult = DialogResult.Yes)
        Dim clicker As New Timer With {.Interval = 150}
        AddHandler clicker.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         If f.GetType().Name.Contains("MessageBox") Then
                                             Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                             Messages.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                                             f.DialogResult = answer
                                         End If
                                     Next
                                 End Sub
        clicker.Start()
        Try
            frm.Show()
            Application.DoEvents()
            act(frm)
        Finally
            clicker.Stop()
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                f.Dispose()
            Next
            If Not frm.IsDisposed Then frm.Dispose()
        End Try
    End Sub
End Module
