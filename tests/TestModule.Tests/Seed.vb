Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports TestModule

''' <summary>
''' Packages (.auth zips) made the way the author module ships them, the launcher opened past its
''' start, and watchers for what a job opens: message boxes, the file dialog, other forms, and the
''' programs the launcher starts.
''' </summary>
Public Module Seed

    Public ReadOnly PD As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BravavioEnterprise")
    Public ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "testmodule-tests")

    ''' <summary>A package of the kind the marker names (exam.enc, ppe.enc, notes.enc); returns its path.</summary>
    Public Function Package(ByVal strmarker As String, ByVal strfolder As String, ByVal strversion As String) As String
        Dim strsrc As String = Path.Combine(Work, strfolder & "_" & strversion)
        If Directory.Exists(strsrc) Then Directory.Delete(strsrc, True)
        Directory.CreateDirectory(strsrc)
        File.WriteAllText(Path.Combine(strsrc, strmarker), strfolder & "_v" & strversion)
        File.WriteAllText(Path.Combine(strsrc, "readme.txt"), strversion)
        Dim strauth As String = Path.Combine(Work, strfolder.Split("_"c)(0) & ".auth")
        File.Delete(strauth)
        ZipFile.CreateFromDirectory(strsrc, strauth)
        If Directory.Exists(Path.Combine(PD, strfolder)) Then Directory.Delete(Path.Combine(PD, strfolder), True)
        Return strauth
    End Function

    ''' <summary>
    ''' The programs the launcher starts, next to it: here a small program that only waits, under
    ''' each name the launcher uses (the real ones are in the suite's bin/).
    ''' </summary>
    Public Sub Engines()
        Dim strdir As String = Path.GetDirectoryName(GetType(frmTestModule).Assembly.Location)
        For Each strname In {"ExamSimulator-Demo.exe", "IxlaNo-Demo.exe", "ExamModuleDemo.exe", "CBTBravavio.exe"}
            If File.Exists(Path.Combine(strdir, strname)) Then Continue For
            Dim opts As New CodeDom.Compiler.CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(strdir, strname)}
            Dim res = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(opts, "class P { static void Main() { System.Threading.Thread.Sleep(60000); } }")
            If res.Errors.HasErrors Then Throw New InvalidOperationException(res.Errors(0).ToString())
        Next
    End Sub

    Public Function Launcher() As frmTestModule
        Engines()
        frmStartup.CreateDataFolder()
        Dim f As New frmTestModule
        f.Show()
        Return f
    End Function

    Public Function Invoke(ByVal obj As Object, ByVal strname As String, ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strname, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Function

    Public Function Field(ByVal obj As Object, ByVal strname As String) As Object
        Return obj.GetType().GetField(strname, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(obj)
    End Function

    ''' <summary>The button of list row N in the given list table ("In.N" or "Del.N").</summary>
    Public Function RowButton(ByVal table As TableLayoutPanel, ByVal strname As String) As Button
        Return table.Controls.OfType(Of Button)().First(Function(b) b.Name = strname)
    End Function

    Public Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs a job that starts another program of the suite and waits for it: the program is seen
    ''' among this process's children, its command line kept, and it is ended by its id.
    ''' </summary>
    Public Function Started(ByVal strexe As String, ByVal job As Action) As String
        Dim strcmd As String = Nothing
        Dim intme As Integer = Process.GetCurrentProcess().Id
        Dim w As Task = Task.Run(Sub()
                                     Dim dtend As Date = Date.Now.AddSeconds(60)
                                     Do While strcmd Is Nothing AndAlso Date.Now < dtend
                                         For Each d As String In Directory.GetDirectories("/proc")
                                             Dim intpid As Integer
                                             If Not Integer.TryParse(Path.GetFileName(d), intpid) Then Continue For
                                             Try
                                                 Dim strstat As String = File.ReadAllText(Path.Combine(d, "stat"))
                                                 Dim intppid As Integer = CInt(strstat.Substring(strstat.LastIndexOf(")"c) + 2).Split(" "c)(1))
                                                 Dim strline As String = File.ReadAllText(Path.Combine(d, "cmdline")).Replace(ChrW(0), " ").Trim()
                                                 If intppid = intme AndAlso strline.Contains(strexe) Then
                                                     strcmd = strline
                                                     Process.GetProcessById(intpid).Kill()
                                                 End If
                                             Catch ex As Exception
                                             End Try
                                         Next
                                         Threading.Thread.Sleep(100)
                                     Loop
                                 End Sub)
        job()
        w.Wait()
        Return strcmd
    End Function
End Module

''' <summary>
''' Answers what a job opens modally: message boxes (their texts kept), the file dialog (given
''' FileName), and the forms named in CloseForms (their names kept).
''' </summary>
Public Class Dialogs
    Public Shared ReadOnly Texts As New List(Of String)
    Public Shared Answer As DialogResult = DialogResult.OK
    Public Shared FileName As String = ""
    Public Shared CloseForms As String() = {"About", "EULA"}
    Private Shared WithEvents Tmr As Timer

    Public Shared Sub Watch(Optional ByVal answ As DialogResult = DialogResult.OK, Optional ByVal strfile As String = "")
        Texts.Clear()
        Answer = answ
        FileName = strfile
        ' A new timer each time: it ticks in the message loop of the thread that made it.
        If Tmr IsNot Nothing Then Tmr.Dispose()
        Tmr = New Timer With {.Interval = 100}
        Tmr.Start()
    End Sub

    Public Shared Function All() As String
        Return String.Join("|", Texts)
    End Function

    Private Shared Iterator Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        For Each ch As Control In c.Controls
            Yield ch
            For Each d In Descendants(ch)
                Yield d
            Next
        Next
    End Function

    Private Shared Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            Select Case f.GetType().Name
                Case "MessageBoxForm"
                    Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                    f.DialogResult = Answer
                Case "DialogForm"
                    Descendants(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                    Descendants(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                Case Else
                    If CloseForms.Contains(f.GetType().Name) Then
                        Texts.Add(f.GetType().Name)
                        f.Close()
                    End If
            End Select
        Next
    End Sub
End Class
