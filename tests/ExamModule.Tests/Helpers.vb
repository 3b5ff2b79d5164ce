Imports System.IO
Imports ExamModuleandTestEngine

''' <summary>
''' For the export tests: the admin of EditorSeed's private server logged in as the program does (mode 1,
''' id, name), and exams of that admin with questions.
''' </summary>
Module ExportSeed
    Public Sub LoginAdmin()
        EditorSeed.Start()
        gserverurl = "http://127.0.0.1:" & EditorSeed.Port & "/Laasdemo"
        gstrmode = "1"
        gstrcandid = "1"
        gstremailid = "admin@test.example"
        gstradminname = Split(fetch_adminid(gstremailid), "#")(1)
    End Sub

    ''' <summary>A new exam ("Online" or "PPE") with one category and the questions given as
    ''' "text|grade|choice1|choice2" (the first choice is the correct one); the export's globals point at it. Returns its name.</summary>
    Public Function MakeExam(exam As String, type As String, ParamArray questions() As String) As String
        ' A name of its own each run, so that a server kept from an earlier run holds no questions of it.
        exam = exam & Now.ToString("HHmmssfff")
        LoginAdmin()
        Post(If(type = "PPE", "PaperExamScripts.php", "AuthorCreatedb.php"), "&op=1&candidateid=1&examname=" & exam & "&examnumber=N1&authname=Ann&as=1")
        Post("AuthorExamOperations.php", "&op=1&candidateid=1&examname=" & exam & "&category=General&categorymin=50&categorypass=20&categorymust=0&as=1")
        For Each q As String In questions
            Dim p() As String = q.Split("|"c)
            Post("AuthorExamOperations.php", "&op=5&candidateid=1&examname=" & exam & "&as=1&qtype=S&qname=" & p(0) &
                 "&difflevel=B&exhibitpath=NA&grade=" & p(1) & "&expln=NA&catid=General&subcatid=NA&ans1=" & p(2) & "&ans2=" & p(3) &
                 "&ans3=NA&ans4=NA&ans5=NA&ans6=NA&c1=1&c2=0&c3=0&c4=0&c5=0&c6=0")
        Next
        gfoldername = exam
        gstrexamnumber = "N1"
        gstrexportmode = "mt"
        gstrexamfoldername = exam & "_" & gstradminname
        Return exam
    End Function

    ''' <summary>A candidate (password "cand123") in class Class10, to which the exam is assigned.</summary>
    Public Sub AssignCandidate(exam As String, email As String)
        Post("AuthorCandOperations.php", "&op=9&candidateid=1&groupname=Class10&as=1")
        Post("AuthorCandOperations.php", "&op=1&candidateid=1&candname=Cara&candpasswd=" & base64Encode("cand123") & "&candemailid=" & email &
             "&userid=cara" & Now.ToString("HHmmssfff") & "&candprofpic=NA&class=Class10&section=NA&group=NA&as=1")
        Dim candid As String = Post("AuthorCandOperations.php", "&op=3&candidateid=1&candidatemailid=" & email & "&as=1")
        Post("AuthorCandOperations.php", "&op=2&candidateid=1&candid=" & candid & "&typeid=cg&groupname=Class10&sectionname=&subsectionname=&as=1")
        Post("AuthorCandOperations.php", "&op=14&candidateid=1&examname=" & exam & "&groupname=Class10&sectionname=&subsectionname=&subtest=&typeid=eg&as=1")
    End Sub

    Public Function AppDir() As String
        Return Path.GetDirectoryName(GetType(frmabout).Assembly.Location)
    End Function
End Module

''' <summary>Runs forms as the program does and answers their message boxes.</summary>
Module FormRunner
    ''' <summary>Runs a form's own (private) member, as its event would.</summary>
    Public Function Run(target As Object, member As String, ParamArray args() As Object) As Object
        Dim m As Reflection.MethodInfo = target.GetType().GetMethod(member, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If args.Length = 0 AndAlso m.GetParameters().Length = 2 Then args = {Nothing, EventArgs.Empty}
        Try
            Return m.Invoke(target, args)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function Ctl(Of T As Control)(frm As Form, name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) Not f.IsDisposed AndAlso f.Visible)
    End Function

    Public Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>The main server stand-in (start.sh), which the program's settings files point at.</summary>
    Public Function MainPost(script As String, body As String) As String
        Using wc As New Net.WebClient
            wc.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return wc.UploadString("http://127.0.0.1/Laasdemo/" & script, body)
        End Using
    End Function
End Module

''' <summary>Answers every message box shown while it lives (Yes, else OK, or the answer given) and keeps their texts.</summary>
Class MsgBoxes
    Implements IDisposable
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly answer As DialogResult
    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private ReadOnly saved() As String = {gserverurl, gstrserusername, gstrserpasswd, gstrcandid, gstrmode, gstradminid, gfoldername}

    Public Sub New(Optional answer As DialogResult = DialogResult.Yes)
        Me.answer = answer
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim t As String = f.Text
                Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                If fi IsNot Nothing Then t = t & ": " & CStr(fi.GetValue(f))
                Shown.Add(t)
                Dim res As DialogResult = answer
                If res = DialogResult.Yes AndAlso Not f.Controls.OfType(Of Button)().Any(Function(b) b.DialogResult = DialogResult.Yes) Then res = DialogResult.OK
                f.DialogResult = res
                f.Close()
            End If
        Next
    End Sub

    Public Overrides Function ToString() As String
        Return String.Join(" | ", Shown)
    End Function

    ''' <summary>Closes the forms and gives the program's server globals back (the editor tests' private server).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        CloseAll()
        gserverurl = saved(0) : gstrserusername = saved(1) : gstrserpasswd = saved(2)
        gstrcandid = saved(3) : gstrmode = saved(4) : gstradminid = saved(5) : gfoldername = saved(6)
    End Sub
End Class
