Imports System.IO
Imports System.IO.Compression
Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>Rules the correction, restore and duplicate check rest on.</summary>
Public Class RuleTests

    <Theory>
    <InlineData(12, 20, 12, "Pass", "60")>
    <InlineData(11.9, 20, 12, "Fail", "60")>
    <InlineData(0, 0, 0, "Pass", "0")>
    Public Sub Correction_passes_from_the_pass_score_and_rounds_the_percentage(score As Double, max As Double, pass As Double, result As String, perc As String)
        Assert.Equal({result, perc}, frmppecorrection.functoret_result(score, max, pass))
    End Sub

    Private Function Table(header As String, ParamArray rows As String()()) As DataTable
        Dim dt As New DataTable
        For Each c As String In header.Split(","c)
            dt.Columns.Add(c)
        Next
        For Each r As String() In rows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    <Fact>
    Public Sub Duplicates_need_the_same_type_text_and_answers_and_html_is_compared_as_text()
        Dim ques As DataTable = Table("QId,QType,QName", {"1", "S", "Sky colour"}, {"2", "S", "sky colour "}, {"3", "S", "Sky colour"},
                                      {"4", "HT", "<b>Sky</b> colour"}, {"5", "HT", "<i>Sky</i> colour"}, {"6", "M", "Sky colour"})
        Dim ans As DataTable = Table("QId,Answer,CorrectAns", {"1", "Blue", "1"}, {"2", "Blue", "1"}, {"3", "Blue", "0"},
                                     {"4", "Blue", "1"}, {"5", "Blue", "1"}, {"6", "Blue", "1"})
        Assert.Equal({"2", "5"}, clsrestrorebackup.functoret_duplicateqids(ques, ans))
    End Sub

    <Fact>
    Public Sub Restore_refuses_a_file_that_is_not_a_zip_and_restores_nothing_from_an_empty_backup()
        Dim notzip As String = Path.Combine(Path.GetTempPath(), "notabackup.zip")
        File.WriteAllText(notzip, "plain text")
        Dim obj As New clsrestrorebackup
        Assert.StartsWith("Invalid backup file", obj.proctorestore_examdata(notzip))
        Dim empty As String = Path.Combine(Path.GetTempPath(), "emptybackup.zip")
        If File.Exists(empty) Then File.Delete(empty)
        ZipFile.Open(empty, ZipArchiveMode.Create).Dispose()
        Assert.Equal("", obj.proctorestore_examdata(empty))
        Assert.False(obj.gblnrestore)
    End Sub

    <Fact>
    Public Sub Download_larger_than_a_megabyte_is_written_whole()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim url As String = "http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & "/"
        free.Stop()
        Dim body(2500000) As Byte
        Call New Random(1).NextBytes(body)
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(url)
        listener.Start()
        listener.BeginGetContext(Sub(ar)
                                     Dim ctx As Net.HttpListenerContext = listener.EndGetContext(ar)
                                     ctx.Response.OutputStream.Write(body, 0, body.Length)
                                     ctx.Response.Close()
                                 End Sub, Nothing)
        Dim target As String = Path.Combine(Path.GetTempPath(), "getfile" & Now.Ticks & ".bin")
        Dim getfile As Reflection.MethodInfo = GetType(frmabout).Assembly.GetType("ExamModuleandTestEngine.Modcon").GetMethod("GetFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Assert.True(CBool(getfile.Invoke(Nothing, {url & "big", target})))
        listener.Stop()
        Assert.Equal(body, File.ReadAllBytes(target))
        File.Delete(target)
    End Sub
End Class
