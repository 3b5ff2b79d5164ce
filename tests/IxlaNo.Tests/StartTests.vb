Imports IxlaNo
Imports Xunit

<Collection("ui")>
Public Class StartTests
    <Fact>
    Public Sub Launcher_routes_each_keyword_and_opens_the_exam_database()
        Dim frm As Form = Seed.Start("pprop")
        Assert.IsType(Of frmexampaperprop)(frm)
        Assert.Equal(Seed.ExamFolder, modcon.gstrexampath)
        Assert.Equal("http://127.0.0.1/Laasdemo", modcon.gserverurl)
        Assert.True(IO.File.Exists(IO.Path.Combine(Seed.ExamPath, "user_dbcnt.enc")))
        Assert.IsType(Of frmresultslogin)(modstart.functo_startform("""" & Seed.ExamFolder & " presults"""))
        Assert.IsType(Of frmsupervisorpassword)(modstart.functo_startform(Seed.ExamFolder & " pconf"))
        Assert.IsType(Of frmcandlogin)(modstart.functo_startform(Seed.ExamFolder))
        Assert.Equal(Seed.ExamFolder, modcon.gstrexampath)
        Assert.Equal(1, CInt(Seed.Scalar("select count(*) from AdminConfig")))
    End Sub
End Class
