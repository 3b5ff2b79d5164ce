Imports System.IO
Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>
''' Export of an exam package: the steps frmexportfiles runs, in its order, on an exam the
''' server stand-in holds; and the rules the package rests on.
''' </summary>
<Collection("ui")>
Public Class ExportTests

    ''' <summary>The package database, opened through the program's own (Jet stand-in) OleDb classes.</summary>
    Private Function Db(pkg As String) As Object
        Dim t As Type = GetType(frmabout).Assembly.GetType("System.Data.OleDb.OleDbConnection")
        Dim con As Object = Activator.CreateInstance(t, "provider=microsoft.jet.oledb.4.0;Data Source=" & AppDir() & "\" & pkg & "\author_db.mdb")
        con.Open()
        Return con
    End Function

    Private Function Scalar(con As Object, sql As String) As Object
        Dim cmd As Object = con.CreateCommand()
        cmd.CommandText = sql
        Return cmd.ExecuteScalar()
    End Function

    <Fact>
    Public Sub Online_package_holds_the_exams_questions_markers_and_password()
        Dim exam As String = MakeExam("ExpOnline", "Online", "Two plus two|2|4|5", "Capital of France|3|Paris|Rome")
        AssignCandidate(exam, "cara-" & exam & "@example.org")
        Dim pkg As String = "ExpOnline_pkg"
        procto_createfolder_andcopyfiles(pkg)
        procto_sendexamdetailsto_fetchcsvfile()
        procto_importcsvto_mdbdatabase(pkg)
        expversnum = "1.2"
        exportpass = "secret1"
        create_textfile_forexamenc(pkg)
        create_textfile_forpass(pkg)
        Using con As IDisposable = Db(pkg)
            Assert.Equal(2, CInt(Scalar(CObj(con), "SELECT count(*) FROM Questions")))
            Assert.Equal(4, CInt(Scalar(CObj(con), "SELECT count(*) FROM Answers")))
            Assert.Equal("Paris", Scalar(CObj(con), "SELECT a.Answer FROM Answers a, Questions q WHERE a.QId=q.QId AND q.QName='Capital of France' AND a.CorrectAns=True"))
            Assert.Equal(exam, Scalar(CObj(con), "SELECT examname FROM examinfo"))
            Assert.Equal(1, CInt(Scalar(CObj(con), "SELECT count(*) FROM Cand_Details WHERE candemailid='cara-" & exam & "@example.org'")))
            Assert.Equal(1, CInt(Scalar(CObj(con), "SELECT count(*) FROM Tbl_Examgrouplink WHERE typeid='eg' AND groupname='Class10' AND examname='" & exam & "'")))
            Assert.True(CInt(Scalar(CObj(con), "SELECT count(*) FROM Tbl_Examgrouplink WHERE typeid='cg' AND groupname='Class10'")) >= 1)
            Assert.Equal(CInt(gstrcandid), CInt(Scalar(CObj(con), "SELECT User_id FROM Singuser_login"))) ' the paper engine's admin id
        End Using
        Assert.Equal(5, gintExTotQues)
        Assert.Equal(100, gintmaxscore)
        ' The converter the export runs next reads the package database as the engines will.
        Assert.True(New dllConvertDB.DatabaseConverter().ConvertDatabase(AppDir() & "\" & pkg))
        Assert.True(File.Exists(AppDir() & "/" & pkg & "/author_db.sqlite"))
        Assert.Matches("^" & exam & "_" & gstradminname & "_\d\d-\d\d-\d\d_v1\.2$", File.ReadAllText(AppDir() & "\" & pkg & "\exam.enc"))
        Assert.Equal("secret1", base64Decode(File.ReadAllText(AppDir() & "\" & pkg & "\exampass.enc")))
    End Sub

    <Fact>
    Public Sub Test_module_package_names_its_module_in_AdminConfig()
        Dim exam As String = MakeExam("ExpModule", "Online", "Two plus two|2|4|5")
        Dim pkg As String = "ExpModule_pkg"
        gstrexportmode = "st" : gstrsubtest = "Part1"
        Try
            procto_createfolder_andcopyfiles(pkg)
            procto_sendexamdetailsto_fetchcsvfile()
            procto_importcsvto_mdbdatabase(pkg)
        Finally
            gstrexportmode = "mt" : gstrsubtest = ""
        End Try
        Using con As IDisposable = Db(pkg)
            Assert.Equal(exam & "#Part1", Scalar(CObj(con), "SELECT ExamName FROM AdminConfig"))
        End Using
    End Sub

    <Fact>
    Public Sub Paper_package_has_its_marker_and_a_paper_configuration_the_paper_engine_reads()
        Dim exam As String = MakeExam("ExpPaper", "PPE", "Boiling point of water|1|100|50")
        Dim pkg As String = "ExpPaper_pkg"
        Assert.True(check_paperconfigfileexists())
        procto_createfolder_andcopyfiles(pkg)
        procto_sendexamdetailsto_fetchcsvfile_forPPE()
        procto_importcsvto_mdbdatabase_forPPE(pkg)
        add_PPEconfto_file(pkg)
        create_textfile_forPPEexamenc(pkg)
        Dim ds As New DataSet
        ds.ReadXml(AppDir() & "\" & pkg & "\exampaperconf.xml")
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Assert.Equal(exam, row("examname"))
        Assert.True(IsNumeric(row("maxtime")) AndAlso IsNumeric(row("passperc")))
        Assert.Equal("no", row("otp"))
        Assert.True(File.Exists(AppDir() & "\" & pkg & "\ppe.enc"))
    End Sub

    ''' <summary>CSV columns are matched to the table's by name: extra ones are left out, missing ones stay NULL, empty texts stay empty.</summary>
    <Fact>
    Public Sub Csv_rows_go_into_the_columns_of_the_same_name()
        LoginAdmin()
        Dim pkg As String = "Csv_pkg"
        procto_createfolder_andcopyfiles(pkg)
        Dim csv As String = AppDir() & "\rows.csv"
        File.WriteAllText(csv, "QId,QName,Unknown,Grade,Expln" & vbLf & "1,""Say """"hi"""", twice"",x,2," & vbLf)
        Using con As IDisposable = Db(pkg)
            procto_inserttable(CObj(con), "Questions", functoret_csvtable(csv))
            Assert.Equal("Say ""hi"", twice", Scalar(CObj(con), "SELECT QName FROM Questions WHERE QId=1"))
            Assert.Equal(2.0, CDbl(Scalar(CObj(con), "SELECT Grade FROM Questions WHERE QId=1")))
            Assert.Equal("", Scalar(CObj(con), "SELECT Expln FROM Questions WHERE QId=1"))
            Assert.True(IsDBNull(Scalar(CObj(con), "SELECT DiffLevel FROM Questions WHERE QId=1")))
            File.WriteAllText(csv, "Index,Answer,CorrectAns,QId" & vbLf & "1,Paris,True,1" & vbLf & "2,Rome,0,1" & vbLf)
            procto_inserttable(CObj(con), "Answers", functoret_csvtable(csv))
            Assert.Equal(1, CInt(Scalar(CObj(con), "SELECT count(*) FROM Answers WHERE CorrectAns=True AND QId=1")))
        End Using
    End Sub

    <Fact>
    Public Sub Export_to_pdf_writes_one_entry_per_question()
        Dim exam As String = MakeExam("ExpPdf", "Online", "First question|1|Yes|No", "Second question|1|Up|Down", "Third question|1|In|Out")
        Dim pdf As String = AppDir() & "\ExpPdf.pdf"
        Using frm As New frmselecttopic
            Assert.Equal(3, frm.procto_exportexamtopdf(exam, "Online", pdf, True))
        End Using
        Dim reader As New iTextSharp.text.pdf.PdfReader(pdf)
        Assert.True(reader.NumberOfPages >= 1)
        reader.Close()
    End Sub
End Class
