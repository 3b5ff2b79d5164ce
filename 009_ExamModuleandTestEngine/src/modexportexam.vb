Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Data.OleDb

''' <summary>
''' Shared values and helpers of the author program, and the builder of an export package: the
''' folder App_path\(package) that holds author_db.mdb filled from the server's data, the media
''' files, exam.enc / ppe.enc, exampass.enc, config.inc and the FTP login file.
''' </summary>
Partial Module modexportexam
    ''' <summary>Set True by frmftplogin when the FTP login is cancelled.</summary>
    Public gblnftplogincancel As Boolean
    ''' <summary>True while the program works against the default (demo/standard) server.</summary>
    Public gblndefserv As Boolean
    ''' <summary>Set by frmexpversnum: True when the export was cancelled.</summary>
    Public gblnexportcancel As Boolean
    ''' <summary>Set by frmdialog: "overwrite", "skip", "overwriteall" or "skipall".</summary>
    Public gstrdialogtext As String = ""
    ''' <summary>"mt" exports the main exam, "st" a test module (sub-test) of it.</summary>
    Public gstrexportmode As String = "mt"

    Private Const strftploginfname As String = "ftplogindemo.enc"

    Public Function base64Encode(ByVal sData As String) As String
        Try
            Dim encData_byte As Byte() = System.Text.Encoding.UTF8.GetBytes(sData)
            Return Convert.ToBase64String(encData_byte)
        Catch ex As Exception
            Throw New Exception("Error is base64Encode" & ex.Message)
        End Try
    End Function

    Public Function base64Decode(ByVal sData As String) As String
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        Return System.Text.Encoding.UTF8.GetString(todecode_byte)
    End Function

    ''' <summary>
    ''' Reads the FTP user and password (one base64 line each) from App_path\ftplogindemo.enc into
    ''' gstrserusername/gstrserpasswd. Without the file the values read from deflogindemo.inc stay.
    ''' </summary>
    Public Sub checkfor_ftploginfile()
        Dim strftploginfilepath As String = App_path() & "\" & strftploginfname
        If Not File.Exists(strftploginfilepath) Then Exit Sub
        Dim arrloginfo As New List(Of String)
        For Each strline As String In File.ReadAllLines(strftploginfilepath)
            If Trim(strline) <> "" Then arrloginfo.Add(base64Decode(Trim(strline)))
        Next
        If arrloginfo.Count > 1 Then
            gstrserusername = arrloginfo(0)
            gstrserpasswd = arrloginfo(1)
        End If
    End Sub

    Public Function check_ftplogingfile_exists() As Boolean
        Return File.Exists(App_path() & "\" & strftploginfname)
    End Function

    ''' <summary>Copies the FTP login file into the package, where the engines read it.</summary>
    Public Sub proctocopy_ftploginfile(ByVal strfoldername As String)
        File.Copy(App_path() & "\" & strftploginfname, App_path() & "\" & strfoldername & "\" & strftploginfname, True)
    End Sub

    ''' <summary>
    ''' The FTP root: the web server's host and path with the ftp scheme, e.g.
    ''' http://host:8080/Laasdemo gives ftp://host/Laasdemo (the FTP side serves the same folders).
    ''' </summary>
    Public Function functoretfinalftppath() As String
        If gserverurl Is Nothing OrElse gserverurl = "" Then Return ""
        Dim objuri As New Uri(gserverurl)
        Return "ftp://" & objuri.Host & objuri.AbsolutePath.TrimEnd("/"c)
    End Function

    ''' <summary>The server shown as "Currently using: ...": the host of gserverurl.</summary>
    Public Function functo_display_domainname() As String
        If gserverurl Is Nothing OrElse gserverurl = "" Then Return ""
        Try
            Return New Uri(gserverurl).Host
        Catch ex As UriFormatException
            Return gserverurl
        End Try
    End Function

    ''' <summary>"adminid#adminname" of the account that owns the given e-mail (AuthorOperations op 8).</summary>
    Public Function fetch_adminid(ByVal stremail As String) As String
        Return functo_posttoserver("AuthorOperations.php", "&op=8&authemailid=" & stremail)
    End Function

    ''' <summary>"adminid#adminname" of the admin the logged-in author works for.</summary>
    Public Function fetch_adminid_forauthor() As String
        Return fetch_adminid(gstremailid)
    End Function

    ''' <summary>Downloads strurl into strlocal; False when it fails.</summary>
    Public Function GetFile1(ByVal strurl As String, ByVal strlocal As String) As Boolean
        Try
            If File.Exists(strlocal) Then File.Delete(strlocal)
            Using wc As New WebClient()
                wc.DownloadFile(strurl, strlocal)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the exam is assigned to the author: AuthorOperations op 16 answers "1".
    ''' </summary>
    Public Function check_author_assigneto_exam(ByVal strauthor As String, ByVal intauthid As Integer, ByVal strexam As String) As Boolean
        Return functo_posttoserver("AuthorOperations.php", "&op=16&adminid=" & gstrcandid & "&authorid=" & intauthid & "&examname=" & strexam) = "1"
    End Function

    ''' <summary>
    ''' Copies every file an &lt;IMG SRC="..."&gt; of the HTML names, from strsourcefolder into
    ''' App_path\import_questions, where the import uploads the question media from.
    ''' </summary>
    Public Sub copy_htmltypequesimagefrom_htmltag(ByVal strhtml As String, ByVal strsourcefolder As String)
        If strhtml Is Nothing Then Exit Sub
        Dim strdest As String = App_path() & "\import_questions"
        If Not Directory.Exists(strdest) Then Directory.CreateDirectory(strdest)
        For Each m As Match In Regex.Matches(strhtml, "<img[^>]*\ssrc\s*=\s*[""']?([^""'\s>]+)", RegexOptions.IgnoreCase)
            Dim strfname As String = Path.GetFileName(m.Groups(1).Value)
            Dim strsrc As String = strsourcefolder & "\" & strfname
            If File.Exists(strsrc) Then File.Copy(strsrc, strdest & "\" & strfname, True)
        Next
    End Sub

    Public Function HTMLToText(ByVal HTMLCode As String) As String
        HTMLCode = HTMLCode.Replace("""", "")
        HTMLCode = Regex.Replace(HTMLCode, "<head.*?</head>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        HTMLCode = Regex.Replace(HTMLCode, "<script.*?</script>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        ' The tags go first, then the entities are decoded, so two texts that differ only in their
        ' markup read the same.
        HTMLCode = Regex.Replace(HTMLCode, "<[^>]*>", " ")
        Dim sBuilder As New System.Text.StringBuilder(HTMLCode)
        Dim pairs = New String() {"&nbsp;", " ", "&quot;", """", "&lt;", "<", "&gt;", ">", "&amp;", "&"}
        Dim i As Integer = 0
        While i < pairs.Length
            sBuilder.Replace(pairs(i), pairs(i + 1))
            i += 2
        End While
        Return Regex.Replace(sBuilder.ToString, "\s+", " ").Trim()
    End Function


    ''' <summary>
    ''' The names of the account's exams of one type ("Online" or "PPE"): AuthorCreatedb op 2 for an
    ''' admin, AuthorOperations op 5 for an author. The reply is "names#..#*attempts#..#*numbers#..#".
    ''' </summary>
    Public Function functoret_examlist(ByVal strexamtype As String) As List(Of String)
        Dim strreply As String
        If gstrmode = "2" Then
            strreply = functo_posttoserver("AuthorOperations.php", "&op=5&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype)
        Else
            strreply = functo_posttoserver("AuthorCreatedb.php", "&op=2&candidateid=" & gstrcandid & "&examtype=" & strexamtype & "&as=" & gstrmode)
        End If
        Return functoret_splitlist(Split(strreply, "*")(0))
    End Function

    ''' <summary>Creates a folder on the FTP server; an existing folder is no error.</summary>
    Public Sub procto_createftpfolder(ByVal strfolder As String)
        Try
            checkfor_ftploginfile()
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(functoretfinalftppath() & "/" & strfolder), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.EnableSsl = True
            request.Method = WebRequestMethods.Ftp.MakeDirectory
            request.GetResponse().Close()
        Catch ex As WebException
        End Try
    End Sub

#Region "Export package"
    ''' <summary>The exam's server folder relative to gserverurl (User(id)_(exam)).</summary>
    Private Function functoret_serverexamfolder() As String
        Return functoret_examfolder()
    End Function

    ''' <summary>
    ''' Creates App_path\(folder) afresh with an empty author_db.mdb made from the exam schema
    ''' (Schema\exam_author_db.sql beside the program).
    ''' </summary>
    Public Sub procto_createfolder_andcopyfiles(ByVal strfoldername As String)
        Dim strpath As String = App_path() & "\" & strfoldername
        If Directory.Exists(strpath) Then Directory.Delete(strpath, True)
        Directory.CreateDirectory(strpath)
        procto_createdatabase(strpath & "\author_db.mdb")
    End Sub

    ''' <summary>A new, empty exam database made from the exam schema.</summary>
    Public Sub procto_createdatabase(ByVal strdbfile As String)
        JetDatabase.Create(strdbfile, App_path() & "\Schema\exam_author_db.sql")
    End Sub

    Private Function functoret_dbconstring(ByVal strdbfile As String) As String
        Return "provider=microsoft.jet.oledb.4.0;Data Source=" & strdbfile & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Function

    ''' <summary>
    ''' Asks the server to write the exam's data as CSV files (AuthorImportExport op 1) and
    ''' downloads them, with AdminConfig.xml, into App_path\export_csv.
    ''' </summary>
    Public Sub procto_sendexamdetailsto_fetchcsvfile()
        procto_fetchcsvfiles("Online")
    End Sub

    Public Sub procto_sendexamdetailsto_fetchcsvfile_forPPE()
        procto_fetchcsvfiles("PPE")
    End Sub

    Private Function functoret_csvfolder() As String
        Return App_path() & "\export_csv"
    End Function

    Private Sub procto_fetchcsvfiles(ByVal strexamtype As String)
        Dim strid As String = If(gstrmode = "2", gstradminid, gstrcandid)
        Dim strdir As String = functoret_csvfolder()
        If Directory.Exists(strdir) Then Directory.Delete(strdir, True)
        Directory.CreateDirectory(strdir)
        functo_posttoserver("AuthorImportExport.php", "&op=1&candidateid=" & strid & "&examname=" & gfoldername & "&examtype=" & strexamtype & "&as=" & gstrmode)
        For Each strtable As String In functoret_schematables()
            functo_downloadfile(functoret_serverexamfolder() & "/" & strtable & ".csv", strdir & "\" & strtable & ".csv")
        Next
        functo_downloadfile(functoret_serverexamfolder() & "/AdminConfig.xml", strdir & "\AdminConfig.xml")
    End Sub

    ''' <summary>The table names the exam schema creates.</summary>
    Private Function functoret_schematables() As List(Of String)
        Dim lst As New List(Of String)
        Dim strschema As String = File.ReadAllText(App_path() & "\Schema\exam_author_db.sql")
        For Each m As Match In Regex.Matches(strschema, "CREATE\s+TABLE\s+\[?(\w+)\]?", RegexOptions.IgnoreCase)
            lst.Add(m.Groups(1).Value)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Fills the package's author_db.mdb from the downloaded CSV files (columns matched by name),
    ''' AdminConfig from AdminConfig.xml and examinfo from the exam chosen; downloads the media files
    ''' the questions name; sets gintExTotQues (the sum of the question scores) and gintmaxscore.
    ''' </summary>
    Public Sub procto_importcsvto_mdbdatabase(ByVal strfoldername As String)
        procto_importexamdata(strfoldername)
    End Sub

    Public Sub procto_importcsvto_mdbdatabase_forPPE(ByVal strfoldername As String)
        procto_importexamdata(strfoldername)
    End Sub

    Private Sub procto_importexamdata(ByVal strfoldername As String)
        Dim strpath As String = App_path() & "\" & strfoldername
        Dim strdir As String = functoret_csvfolder()
        gintExTotQues = 0
        gintmaxscore = 0
        Using condb As New OleDbConnection(functoret_dbconstring(strpath & "\author_db.mdb"))
            condb.Open()
            For Each strtable As String In functoret_schematables()
                If File.Exists(strdir & "\" & strtable & ".csv") Then
                    procto_inserttable(condb, strtable, functoret_csvtable(strdir & "\" & strtable & ".csv"))
                End If
            Next
            If File.Exists(strdir & "\AdminConfig.xml") Then
                Dim ds As New DataSet
                ds.ReadXml(strdir & "\AdminConfig.xml")
                If ds.Tables.Count > 0 AndAlso Not ds.Tables(0).Columns.Contains("Index") Then
                    ds.Tables(0).Columns.Add("Index").DefaultValue = 1
                    For Each dr As DataRow In ds.Tables(0).Rows
                        dr("Index") = 1
                    Next
                End If
                If ds.Tables.Count > 0 Then procto_inserttable(condb, "AdminConfig", ds.Tables(0))
            End If
            If gstrexportmode = "st" Then ' a test module's package: the engines read "exam#module" from AdminConfig
                Using cmd As New OleDbCommand("UPDATE AdminConfig SET ExamName = ?", condb)
                    cmd.Parameters.AddWithValue("@examname", gfoldername & "#" & gstrsubtest)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            Using cmd As New OleDbCommand("INSERT INTO examinfo (examname, examnumber, authorname, examfoldername) VALUES (?, ?, ?, ?)", condb)
                cmd.Parameters.AddWithValue("@examname", If(gstrexportmode = "st", gfoldername & "#" & gstrsubtest, gfoldername))
                cmd.Parameters.AddWithValue("@examnumber", gstrexamnumber & "")
                cmd.Parameters.AddWithValue("@authorname", gstradminname & "")
                cmd.Parameters.AddWithValue("@examfoldername", gstrexamfoldername & "")
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New OleDbCommand("SELECT Grade, ExhibitPath, QType, QName, Expln FROM Questions", condb)
                Using rdr As OleDbDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        gintExTotQues += CShort(Val(rdr(0) & ""))
                        Dim strfiles As String = rdr(1) & ""
                        If rdr(2) & "" = "PDF" Then strfiles &= "#" & rdr(3) & "#" & rdr(4) ' the question and explanation PDFs
                        For Each strfile As String In Split(strfiles, "#")
                            If strfile <> "" And strfile <> "NA" Then
                                functo_downloadfile(functoret_serverexamfolder() & "/" & strfile, strpath & "\" & Path.GetFileName(strfile))
                            End If
                        Next
                    End While
                End Using
            End Using
            Using cmd As New OleDbCommand("SELECT MaxScore FROM AdminConfig", condb)
                gintmaxscore = CShort(Val(cmd.ExecuteScalar() & ""))
            End Using
        End Using
    End Sub

    ''' <summary>Reads a CSV file with a header row into a DataTable of strings.</summary>
    Public Function functoret_csvtable(ByVal strfile As String) As DataTable
        Dim dt As New DataTable
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(strfile, Encoding.UTF8)
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            If parser.EndOfData Then Return dt
            For Each strcol As String In parser.ReadFields()
                dt.Columns.Add(strcol.Trim())
            Next
            While Not parser.EndOfData
                Dim arrfields As String() = parser.ReadFields()
                Dim dr As DataRow = dt.NewRow()
                For i As Integer = 0 To Math.Min(arrfields.Length, dt.Columns.Count) - 1
                    dr(i) = arrfields(i)
                Next
                dt.Rows.Add(dr)
            End While
        End Using
        Return dt
    End Function

    ''' <summary>Inserts the rows of dtsource into strtable, for the columns both have (a missing column stays NULL).</summary>
    Public Sub procto_inserttable(ByVal condb As OleDbConnection, ByVal strtable As String, ByVal dtsource As DataTable)
        Dim dtdest As New DataTable
        Using da As New OleDbDataAdapter("SELECT * FROM [" & strtable & "] WHERE 1=0", condb)
            da.Fill(dtdest)
        End Using
        Dim lstcols As New List(Of String)
        For Each col As DataColumn In dtdest.Columns
            If dtsource.Columns.Contains(col.ColumnName) Then lstcols.Add(col.ColumnName)
        Next
        If lstcols.Count = 0 Then Exit Sub
        Dim strsql As String = "INSERT INTO [" & strtable & "] ([" & String.Join("], [", lstcols) & "]) VALUES (" & String.Join(", ", lstcols.Select(Function(c) "?")) & ")"
        For Each dr As DataRow In dtsource.Rows
            Using cmd As New OleDbCommand(strsql, condb)
                For Each strcol As String In lstcols
                    Dim objval As Object = dr(strcol)
                    ' An empty field stays an empty text in a text column (the engines read those as
                    ' strings) and is NULL in any other.
                    If IsDBNull(objval) OrElse (objval.ToString() = "" AndAlso dtdest.Columns(strcol).DataType IsNot GetType(String)) Then
                        objval = DBNull.Value
                    Else
                        objval = functoret_typedvalue(objval.ToString(), dtdest.Columns(strcol).DataType)
                    End If
                    cmd.Parameters.AddWithValue("@" & strcol, objval)
                Next
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>A text of a CSV or XML file as a value of the column's type (yes/no: True, 1, -1, yes).</summary>
    Public Function functoret_typedvalue(ByVal strval As String, ByVal coltype As Type) As Object
        If coltype Is GetType(Boolean) Then
            Select Case LCase(Trim(strval))
                Case "true", "1", "-1", "yes"
                    Return True
                Case Else
                    Return False
            End Select
        End If
        If coltype Is GetType(String) OrElse coltype Is GetType(Object) Then Return strval
        Try
            Return Convert.ChangeType(strval, coltype, Globalization.CultureInfo.InvariantCulture)
        Catch ex As FormatException
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' True when the paper exam's configuration (its AdminConfig.xml on the server) exists.
    ''' </summary>
    Public Function check_paperconfigfileexists() As Boolean
        Return functo_downloadfile(functoret_serverexamfolder() & "/AdminConfig.xml", App_path() & "\AdminConfig.xml")
    End Function

    ''' <summary>
    ''' Writes exampaperconf.xml into the paper package: one row for the exam with its time and
    ''' pass mark from the exam configuration, and the supervision options off.
    ''' </summary>
    Public Sub add_PPEconfto_file(ByVal strfoldername As String)
        Dim strmaxtime As String = "60"
        Dim strpassperc As String = "50"
        Dim strconf As String = functoret_csvfolder() & "\AdminConfig.xml"
        If File.Exists(strconf) Then
            Dim ds As New DataSet
            ds.ReadXml(strconf)
            If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                Dim drconf As DataRow = ds.Tables(0).Rows(0)
                If ds.Tables(0).Columns.Contains("MaxTime") Then strmaxtime = drconf("MaxTime") & ""
                If ds.Tables(0).Columns.Contains("PassPercentage") Then strpassperc = drconf("PassPercentage") & ""
            End If
        End If
        Dim dt As New DataTable("paperconf")
        For Each strcol As String In {"examname", "maxtime", "passperc", "geoloc", "otp", "imagecasting", "screenrec", "mintime"}
            dt.Columns.Add(strcol)
        Next
        dt.Rows.Add(gfoldername, strmaxtime, strpassperc, "no", "no", "no", "no", "0")
        Dim dsout As New DataSet("exampaperconf")
        dsout.Tables.Add(dt)
        dsout.WriteXml(App_path() & "\" & strfoldername & "\exampaperconf.xml")
    End Sub

    ''' <summary>
    ''' exam.enc, read by the launcher: "(exam)_(author)_(date)_v(version)"; the part before the last
    ''' "_" names the folder the exam is installed in.
    ''' </summary>
    Public Sub create_textfile_forexamenc(ByVal strfoldername As String)
        File.WriteAllText(App_path() & "\" & strfoldername & "\exam.enc", functoret_packagename())
    End Sub

    Public Sub create_textfile_forPPEexamenc(ByVal strfoldername As String)
        File.WriteAllText(App_path() & "\" & strfoldername & "\ppe.enc", functoret_packagename())
    End Sub

    Private Function functoret_packagename() As String
        Dim strversion As String = If(expversnum Is Nothing OrElse expversnum = "", "1.0", expversnum)
        ' gstrexamfoldername is already "(exam or test module)_(admin name)".
        Return gstrexamfoldername & "_" & Format(Now, "dd-MM-yy") & "_v" & strversion
    End Function

    ''' <summary>exampass.enc: the export password, base64, which the engine asks for first.</summary>
    Public Sub create_textfile_forpass(ByVal strfoldername As String)
        File.WriteAllText(App_path() & "\" & strfoldername & "\exampass.enc", base64Encode(exportpass))
    End Sub

    Public Sub create_textfile_PPE_exportpass(ByVal strfoldername As String)
        create_textfile_forpass(strfoldername)
    End Sub
#End Region
End Module
