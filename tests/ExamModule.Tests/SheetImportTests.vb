Imports System.IO
Imports System.IO.Compression
Imports ExamModuleandTestEngine
Imports Xunit

''' <summary>
''' On the main server stand-in: the sample sheets the links put on the desktop
''' import back once a row is filled in; candidates import into an account that has none, with their
''' passwords stored as the candidate form stores them.
''' </summary>
<Collection("ui")>
Public Class SheetImportTests
    Implements IDisposable
    Private ReadOnly stamp As String = Now.ToString("HHmmssfff")
    Private WithEvents errorlog As New Timer With {.Interval = 200, .Enabled = True}

    ''' <summary>The connection limit the program's start (StartUp.Main) sets.</summary>
    Public Sub New()
        Net.ServicePointManager.DefaultConnectionLimit = 1000
    End Sub

    ''' <summary>A sheet the import refuses shows its error log as a dialog: closed, so that the test fails rather than waits.</summary>
    Private Sub errorlog_Tick(sender As Object, e As EventArgs) Handles errorlog.Tick
        For Each f As frmexcelfileerrorlog In Application.OpenForms.OfType(Of frmexcelfileerrorlog)().ToList()
            f.Dispose()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        errorlog.Dispose()
    End Sub

    ''' <summary>A new admin of the main server, logged in as the program leaves it (mode 1, its id).</summary>
    Private Sub NewAdmin()
        Dim email As String = "i19b-" & stamp & "@example.org"
        MainPost("desktop_login_standard.php", "op=4&uemail=" & email & "&pwd=adm123&fname=Ann&lname=Lee&type=demo&ptype=enterprise")
        gserverurl = "http://127.0.0.1/Laasdemo"
        gstrmode = "1" : gstradminid = "0"
        gstrcandid = MainPost("AuthorCreatedb.php", "op=5&uemail=" & email)
    End Sub

    ''' <summary>As a user does: takes the sheet the link put on the desktop, fills in one row under its
    ''' header and saves it (.xlsx) into the folder the import reads. Returns the file's name.</summary>
    Private Shared Function FillIn(sample As String, folder As String, row As Dictionary(Of String, String)) As String
        Dim desk As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), sample)
        Dim header As New List(Of String)
        Using r = ExcelDataReader.ExcelReaderFactory.CreateReader(File.OpenRead(desk))
            r.Read()
            For i As Integer = 0 To r.FieldCount - 1
                header.Add(CStr(r.GetValue(i)))
            Next
        End Using
        File.Delete(desk)
        Dim name As String = Path.GetFileNameWithoutExtension(sample) & ".xlsx"
        Directory.CreateDirectory(Path.Combine(AppDir(), folder))
        WriteSheet(Path.Combine(AppDir(), folder, name), header, row)
        Return name
    End Function

    ''' <summary>Saves a one-sheet .xlsx: the header and one row under it (columns the row has no value for left empty).</summary>
    Private Shared Sub WriteSheet(xlsx As String, header As IEnumerable(Of String), row As Dictionary(Of String, String))
        Dim cells = Function(n As Integer, vals As IEnumerable(Of String)) "<row r=""" & n & """>" & String.Concat(vals.Select(Function(v, i) If(v = "", "",
            "<c r=""" & Chr(65 + i) & n & """ t=""inlineStr""><is><t>" & Security.SecurityElement.Escape(v) & "</t></is></c>"))) & "</row>"
        File.Delete(xlsx)
        Using zip As ZipArchive = ZipFile.Open(xlsx, ZipArchiveMode.Create)
            For Each part As String() In {
                New String() {"xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Sheet1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
                New String() {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
                New String() {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" &
                    cells(1, header) & cells(2, header.Select(Function(h) If(row.ContainsKey(h), row(h), ""))) & "</sheetData></worksheet>"}}
                Using w As New StreamWriter(zip.CreateEntry(part(0)).Open())
                    w.Write(part(1))
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Picks the file in the next open-file dialog the program shows, as a user types its name and presses Open.</summary>
    Private Shared Sub Pick(file As String)
        Dim picker As New Timer With {.Interval = 200}
        Dim field = Function(dlg As Object, n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg)
        AddHandler picker.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                        Dim dlg As Object = f.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)
                                        picker.Stop()
                                        CType(field(dlg, "fileNameComboBox"), ComboBox).Text = file
                                        CType(field(dlg, "openSaveButton"), Button).PerformClick()
                                    Next
                                End Sub
        picker.Start()
    End Sub

    <Fact>
    Public Sub Sample_question_sheet_downloads_and_imports_back()
        Using mb As New MsgBoxes
            NewAdmin()
            gfoldername = "Sample" & stamp
            MainPost("AuthorCreatedb.php", "op=1&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&examnumber=1&authname=Ann")
            Dim frm As New Frmauthor
            frm.Show()
            Run(frm, "lbldownloadexcelfile_LinkClicked", Nothing, New LinkLabelLinkClickedEventArgs(Nothing))
            Dim name As String = FillIn("SampleQus_Excelfile.xls", "import_questions", New Dictionary(Of String, String) From {
                {"Slno", "1"}, {"Question", "Two plus two?"}, {"Option1", "4"}, {"Option2", "5"}, {"correctanswer", "O1"}, {"DifficultyLevel", "B"},
                {"QType", "S"}, {"Grade", "1"}, {"Category", "General"}, {"CatMinScore", "50"}, {"CatPassScore", "20"}, {"CatMustPass", "0"}})
            Assert.True(CBool(Run(frm, "importqus_database_xls", name)), mb.ToString())
            Assert.Equal("1", MainPost("AuthorExamPreview.php", "op=2&candidateid=" & gstrcandid & "&examname=" & gfoldername))
        End Using
    End Sub

    ''' <summary>A new exam of NewAdmin on the main server, its question sheet filled in with one row, imported; returns the
    ''' first question as the server stores it (op 8 writes it to Question.xml).</summary>
    Private Function ImportOne(row As Dictionary(Of String, String), mb As MsgBoxes) As DataRow
        NewAdmin()
        gfoldername = "Signs" & stamp
        MainPost("AuthorCreatedb.php", "op=1&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&examnumber=1&authname=Ann")
        Dim frm As New Frmauthor
        frm.Show()
        Run(frm, "lbldownloadexcelfile_LinkClicked", Nothing, New LinkLabelLinkClickedEventArgs(Nothing))
        For Each kv In New Dictionary(Of String, String) From {{"Slno", "1"}, {"Option1", "Yes"}, {"Option2", "No"}, {"correctanswer", "O1"},
                {"DifficultyLevel", "B"}, {"QType", "S"}, {"Grade", "1"}, {"Category", "General"}, {"CatMinScore", "50"}, {"CatPassScore", "20"}, {"CatMustPass", "0"}}
            If Not row.ContainsKey(kv.Key) Then row(kv.Key) = kv.Value
        Next
        Run(frm, "importqus_database_xls", FillIn("SampleQus_Excelfile.xls", "import_questions", row))
        Assert.True("4" = MainPost("AuthorExamOperations.php", "op=8&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=1"), mb.ToString())
        Dim ds As New DataSet
        ds.ReadXml(gserverurl & "/User" & gstrcandid & "_" & gfoldername & "/Question.xml")
        Return ds.Tables(0).Rows(0)
    End Function

    <Fact>
    Public Sub Question_and_answer_with_plus_and_ampersand_import_as_written()
        Using mb As New MsgBoxes
            Dim q As DataRow = ImportOne(New Dictionary(Of String, String) From {{"Question", "Is 1+1 = 2 & 2+2 = 4?"}, {"Option1", "Yes & yes"}}, mb)
            Assert.Equal("Is 1+1 = 2 & 2+2 = 4?", q("QName"))
            Assert.Equal("Yes & yes", q("Answer1"))
        End Using
    End Sub

    <Fact>
    Public Sub Pdf_question_whose_extension_is_upper_case_imports()
        Using mb As New MsgBoxes
            Dim pdf As String = Path.Combine(Path.GetTempPath(), "i19b-" & stamp, "Q1.PDF")
            Directory.CreateDirectory(Path.GetDirectoryName(pdf))
            File.WriteAllText(pdf, "%PDF-1.4" & vbLf & "%%EOF" & vbLf)
            Dim q As DataRow = ImportOne(New Dictionary(Of String, String) From {{"Question", pdf}, {"QType", "PDF"}}, mb)
            Assert.Equal("Q1.PDF", q("QName"))
        End Using
    End Sub

    ''' <summary>The import's duplicate check reads the exam's Questions.csv and Answers.csv; rows without a QId are passed over.</summary>
    <Fact>
    Public Sub Duplicate_check_passes_over_rows_without_a_question_id()
        File.WriteAllText(Path.Combine(AppDir(), "Questions.csv"), "QId,QType,QName" & vbLf & ",S,Left blank" & vbLf & "7,S,Two plus two?" & vbLf)
        File.WriteAllText(Path.Combine(AppDir(), "Answers.csv"), "Index,Answer,CorrectAns,QId" & vbLf & "1,x,0," & vbLf & "2,4,1,7" & vbLf & "3,5,0,7" & vbLf & "4,6,0,7" & vbLf & "5,7,0,7" & vbLf)
        Using frm As New Frmauthor
            frm.GetType().GetField("strquesttype", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, "S")
            Assert.Equal(7, CInt(Run(frm, "check_question_alreadyexists", "Two plus two?", "4", "5", "6", "7", "NA", "NA", "1", "0", "0", "0", "NA", "NA")))
        End Using
    End Sub

    <Fact>
    Public Sub Pdf_question_sheet_saves_each_row_with_its_files()
        Using mb As New MsgBoxes
            NewAdmin()
            gfoldername = "Pdfs" & stamp
            MainPost("AuthorCreatedb.php", "op=1&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&examnumber=1&authname=Ann")
            MainPost("AuthorExamOperations.php", "op=1&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=General&categorymin=50&categorypass=20&categorymust=0&as=1")
            Dim dir As String = Path.Combine(Path.GetTempPath(), "pdfs-" & stamp)
            Directory.CreateDirectory(dir)
            For Each pdf As String In {"q1.pdf", "why1.pdf"}
                File.WriteAllText(Path.Combine(dir, pdf), "%PDF-1.4" & vbLf & "%%EOF" & vbLf)
            Next
            WriteSheet(Path.Combine(dir, "pdfs.xlsx"), {"Question", "Option1", "Option2", "Option3", "Option4", "Option5", "Option6", "correctanswer", "Difficulty Level",
                "Category", "Sub Category", "Qusavpath", "Expln", "Explnavpath", "Image Path"}, New Dictionary(Of String, String) From {
                {"Question", Path.Combine(dir, "q1.pdf")}, {"Option1", "x"}, {"Option2", "y"}, {"correctanswer", "o2"}, {"Difficulty Level", "B"},
                {"Category", "General"}, {"Expln", Path.Combine(dir, "why1.pdf")}})
            Dim frm As New Frmauthor
            frm.Show()
            frm.rdopdftype.Checked = True
            Pick(Path.Combine(dir, "pdfs.xlsx"))
            Assert.True(CBool(Run(frm, "importqus_database_pdf")), mb.ToString())
            Assert.Equal("PDF", MainPost("AuthorExamOperations.php", "op=15&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=1"))
            Assert.Equal(File.ReadAllBytes(Path.Combine(dir, "q1.pdf")), New Net.WebClient().DownloadData(gserverurl & "/User" & gstrcandid & "_" & gfoldername & "/q1.pdf"))
        End Using
    End Sub

    ''' <summary>An account that holds a candidate, on a server whose list of candidates can't be downloaded: the import
    ''' stops rather than post the sheet's candidate as a new one.</summary>
    <Fact>
    Public Sub Candidate_import_stops_when_the_list_of_candidates_cannot_be_read()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim url As String = "http://127.0.0.1:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & "/"
        free.Stop()
        Dim posts As New Concurrent.ConcurrentQueue(Of String)
        Using http As New Net.HttpListener, mb As New MsgBoxes
            http.Prefixes.Add(url)
            http.Start()
            Dim serve As New Threading.Thread(Sub()
                                                  Do
                                                      Dim c As Net.HttpListenerContext = http.GetContext()
                                                      Dim body As String = New StreamReader(c.Request.InputStream).ReadToEnd()
                                                      posts.Enqueue(body)
                                                      ' op 6 says the account has candidates; the download of their list fails.
                                                      c.Response.StatusCode = If(c.Request.HttpMethod = "GET", 404, 200)
                                                      Dim reply() As Byte = Text.Encoding.UTF8.GetBytes(If(body.Contains("op=6&"), "2", "1"))
                                                      c.Response.OutputStream.Write(reply, 0, reply.Length)
                                                      c.Response.Close()
                                                  Loop
                                              End Sub) With {.IsBackground = True}
            serve.Start()
            gserverurl = url & "Laasdemo" : gstrmode = "1" : gstrcandid = "1"
            Directory.CreateDirectory(Path.Combine(AppDir(), "import_candidates"))
            File.WriteAllText(Path.Combine(AppDir(), "import_candidates", "known.csv"), "Slno,Name,UserId,EmailId,Password,ProfilePic,ClassName,SectionName,GroupName" & vbCrLf &
                              "1,Kim Known,kimk,kim@example.org,secret1,,ClassK,SecK,GrpK" & vbCrLf)
            Run(New frmaddexam, "procto_import_candidatedetails_fromcsv", "known.csv")
            Assert.DoesNotContain(posts, Function(p) p.Contains("candemailid=kim@example.org"))
        End Using
    End Sub

    <Fact>
    Public Sub Sample_candidate_sheet_imports_into_an_account_without_candidates_and_the_password_is_stored_encoded()
        Using mb As New MsgBoxes
            NewAdmin()
            Dim frm As New frmaddexam
            frm.Show()
            Run(frm, "lblcandexcelfile_LinkClicked", Nothing, New LinkLabelLinkClickedEventArgs(Nothing))
            Dim email As String = "ivy" & stamp & "@example.org"
            Dim name As String = FillIn("SampleCand_Excelfile.xls", "import_candidates", New Dictionary(Of String, String) From {
                {"Slno", "1"}, {"Name", "Ivy Reed"}, {"EmailId", email}, {"Password", "secret9"}, {"ClassName", "ClassI"}, {"SectionName", "SecI"}, {"GroupName", "GrpI"}})
            Run(frm, "procto_import_candidatedetails_fromexcel", name)
            Dim cand() As String = Split(MainPost("AuthorCandOperations.php", "op=4&candidateid=" & gstrcandid & "&candidatemailid=" & email), "#")
            Assert.True(cand.Length > 3, mb.ToString())
            Assert.Equal(base64Encode("secret9"), cand(3))
        End Using
    End Sub

    ''' <summary>A candidate whose picture could not be uploaded, then one without a picture: the second is still added.</summary>
    <Fact>
    Public Sub Candidate_without_a_picture_is_added_after_another_candidates_picture_failed()
        Using mb As New MsgBoxes
            NewAdmin()
            Dim frm As New frmaddexam
            Run(frm, "save_candidatedetailsto_server", "Pia Pic", "pia" & stamp & "@example.org", "secret1", "pia" & stamp, "nosuch" & stamp & ".jpg")
            Dim email As String = "noa" & stamp & "@example.org"
            Run(frm, "save_candidatedetailsto_server", "Noa Plain", email, "secret2", "noa" & stamp, "NA")
            Assert.True(Split(MainPost("AuthorCandOperations.php", "op=4&candidateid=" & gstrcandid & "&candidatemailid=" & email), "#").Length > 3, mb.ToString())
        End Using
    End Sub
End Class
