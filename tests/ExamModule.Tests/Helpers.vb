Imports System.IO
Imports ExamModuleandTestEngine

''' <summary>
''' For the export tests: the admin of EditorSeed's private server logged in as the program does (mode 1,
''' id, name), and exams of that admin with questions.
''' </summary>
Module ExportSeed
    Public Sub LoginAdmin()
        EditorSeed.Start()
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
            Post("AuthorExamOperations.php", "&op=5&candidateid=1&examname=" & exam & "&as=1&qtype=S&ques=" & p(0) &
                 "&difflevel=B&exhibitpath=NA&grade=" & p(1) & "&expln=NA&catid=General&subcatid=NA&ans1=" & p(2) & "&ans2=" & p(3) &
                 "&ans3=NA&ans4=NA&ans5=NA&ans6=NA&c1=1&c2=0&c3=0&c4=0&c5=0&c6=0")
        Next
        gfoldername = exam
        gstrexamnumber = "N1"
        gstrexportmode = "mt"
        gstrexamfoldername = exam & "_" & gstradminname
        Return exam
    End Function

    Public Function AppDir() As String
        Return Path.GetDirectoryName(GetType(frmabout).Assembly.Location)
    End Function
End Module
