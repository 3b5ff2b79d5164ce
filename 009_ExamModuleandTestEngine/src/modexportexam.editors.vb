Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Xml

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("ExamModule.Tests")>

''' <summary>
''' Members of modexportexam that only the question editors and the admin forms call.
''' </summary>
Partial Module modexportexam

    ''' <summary>
    ''' The exam's folder on the server: User(account id)_(exam), with the admin's id in author mode.
    ''' </summary>
    Public Function functoret_examfolder() As String
        If gstrmode = "2" Then
            Return "User" & gstradminid & "_" & gfoldername
        End If
        Return "User" & gstrcandid & "_" & gfoldername
    End Function

    ''' <summary>
    ''' Posts a form body (starting with "&op=") to a script under gserverurl and returns the reply,
    ''' or "" when the server cannot be reached.
    ''' </summary>
    Public Function functo_posttoserver(ByVal strscript As String, ByVal strbody As String) As String
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim objrequest As HttpWebRequest = CType(WebRequest.Create(New Uri(gserverurl & "/" & strscript)), HttpWebRequest)
            Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strbody)
            objrequest.Method = "POST"
            objrequest.ContentType = "application/x-www-form-urlencoded"
            Using st As Stream = objrequest.GetRequestStream()
                st.Write(postBytes, 0, postBytes.Length)
            End Using
            Using objresponse As WebResponse = objrequest.GetResponse(), sr As New StreamReader(objresponse.GetResponseStream())
                Return sr.ReadToEnd()
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Downloads gserverurl/(strremote) into strlocal, replacing an older copy. False when it fails.
    ''' </summary>
    Public Function functo_downloadfile(ByVal strremote As String, ByVal strlocal As String) As Boolean
        Try
            If File.Exists(strlocal) Then File.Delete(strlocal)
            Using wc As New WebClient()
                wc.DownloadFile(gserverurl & "/" & strremote, strlocal)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uploads App_path\strfile by FTP into (strfolder) on the server, asking for the FTP login up
    ''' to three times on a 530 reply. Returns "" or the error text.
    ''' </summary>
    Public Function functo_uploadfile(ByVal strfile As String, ByVal strfolder As String) As String
        Dim intcnt As Integer = 0
        checkfor_ftploginfile()
        Do
            Try
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(functoretfinalftppath() & "/" & strfolder & "/" & Path.GetFileName(strfile)), FtpWebRequest)
                request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                request.EnableSsl = True
                request.Method = WebRequestMethods.Ftp.UploadFile
                Dim bfile As Byte() = File.ReadAllBytes(App_path() & "\" & strfile)
                Using strm As Stream = request.GetRequestStream()
                    strm.Write(bfile, 0, bfile.Length)
                End Using
                request.GetResponse().Close()
                Return ""
            Catch exp As WebException
                If exp.Message.Contains("(530)") And intcnt < 3 And Not gblnftplogincancel Then
                    Dim dlgpro As New frmftplogin
                    dlgpro.ShowDialog()
                    intcnt += 1
                Else
                    gblnftplogincancel = False
                    Return exp.Message
                End If
            Catch ex As Exception
                Return ex.Message
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Default scores of the three levels as "beginner#intermediate#expert", from the exam's
    ''' AdminConfig.xml (BeginScore, IntScore, ExpScore); "" when it cannot be read.
    ''' </summary>
    Public Function functoret_difflevelscore() As String
        Dim strlocal As String = App_path() & "\AdminConfig.xml"
        If Not functo_downloadfile(functoret_examfolder() & "/AdminConfig.xml", strlocal) Then Return ""
        Try
            Dim ds As New DataSet
            ds.ReadXml(strlocal)
            Dim dr As DataRow = ds.Tables(0).Rows(0)
            Return dr("BeginScore") & "#" & dr("IntScore") & "#" & dr("ExpScore")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The list a "#"-separated server reply holds ("a#b#" gives a, b); empty for "", "1" or "2".
    ''' </summary>
    Public Function functoret_splitlist(ByVal strreply As String) As List(Of String)
        Dim lst As New List(Of String)
        If strreply = "" Or strreply = "1" Or strreply = "2" Then Return lst
        For Each s As String In Split(strreply, "#")
            If s <> "" Then lst.Add(s)
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Common fields of every AuthorExamOperations request: op, candidateid, examname and as.
    ''' </summary>
    Public Function functoret_exambody(ByVal strop As String) As String
        Return "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&as=" & gstrmode
    End Function

    ''' <summary>
    ''' The ids of the questions of one type as the editors keep them: "position#qid" entries
    ''' followed by one empty slot (op 9 replies "#12#15#").
    ''' </summary>
    Public Function functoret_qidarray(ByVal strscript As String, ByVal strqtype As String) As String()
        Dim lst As List(Of String) = functoret_splitlist(functo_posttoserver(strscript, functoret_exambody("9") & "&qtype=" & strqtype))
        Dim arr(lst.Count) As String
        For i As Integer = 0 To lst.Count - 1
            arr(i) = (i + 1) & "#" & lst(i)
        Next
        arr(lst.Count) = ""
        Return arr
    End Function

    ''' <summary>
    ''' Asks the server for Question.xml of question intqid (op 8, "4" = ready), downloads it and
    ''' returns its row, or Nothing.
    ''' </summary>
    Public Function functoret_questionrow(ByVal strscript As String, ByVal intqid As Integer) As DataRow
        If functo_posttoserver(strscript, functoret_exambody("8") & "&startqid=" & intqid) <> "4" Then Return Nothing
        Dim strlocal As String = App_path() & "\Question.xml"
        If Not functo_downloadfile(functoret_examfolder() & "/Question.xml", strlocal) Then Return Nothing
        Try
            Dim ds As New DataSet
            ds.ReadXml(strlocal)
            If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return Nothing
            Return ds.Tables(0).Rows(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A column of a Question.xml row as text; "" when the column is missing.
    ''' </summary>
    Public Function functoret_field(ByVal dr As DataRow, ByVal strcol As String) As String
        If dr Is Nothing OrElse Not dr.Table.Columns.Contains(strcol) OrElse IsDBNull(dr(strcol)) Then Return ""
        Return CStr(dr(strcol))
    End Function

    ''' <summary>
    ''' Fills a level combo with the three levels and selects the stored one ("B", "I" or "E").
    ''' </summary>
    Public Sub procto_filllevel(ByVal cbo As ComboBox, ByVal strlevel As String)
        cbo.Items.Clear()
        cbo.Items.AddRange(New Object() {"Beginner", "Intermediate", "Expert"})
        Select Case Left(strlevel, 1)
            Case "I" : cbo.SelectedIndex = 1
            Case "E" : cbo.SelectedIndex = 2
            Case Else : cbo.SelectedIndex = 0
        End Select
    End Sub
    ''' <summary>
    ''' The exam's categories (op 4) and a category's subcategories (op 20).
    ''' </summary>
    Public Function functoret_categories(ByVal strscript As String) As List(Of String)
        Return functoret_splitlist(functo_posttoserver(strscript, functoret_exambody("4")))
    End Function

    Public Function functoret_subcategories(ByVal strscript As String, ByVal strcat As String) As List(Of String)
        Return functoret_splitlist(functo_posttoserver(strscript, functoret_exambody("20") & "&category=" & WebUtility.UrlEncode(strcat)))
    End Function

    ''' <summary>
    ''' The default score of level 0 (Beginner), 1 or 2 (Expert); 1 when none is configured.
    ''' </summary>
    Public Function functoret_levelscore(ByVal intlevel As Integer) As String
        Dim strscores() As String = Split(functoret_difflevelscore(), "#")
        If UBound(strscores) < 2 Or intlevel < 0 Then Return "1"
        Return strscores(intlevel)
    End Function

    ''' <summary>
    ''' Undoes the quote doubling the editors apply before sending: '' to ' and "" to ".
    ''' </summary>
    Public Function functo_unquote(ByVal strtext As String) As String
        Return Replace(Replace(strtext, "''", "'"), Chr(34) & Chr(34), Chr(34))
    End Function

    ''' <summary>
    ''' Lets the author pick a file, copies it into the application folder (replacing an older copy)
    ''' and returns its name; "" when cancelled or when an image name fails validate_imagefile.
    ''' </summary>
    Public Function functo_pickfile(ByVal strfilter As String, ByVal blnimage As Boolean) As String
        Using dlg As New OpenFileDialog
            dlg.Filter = strfilter
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Dim strname As String = Path.GetFileName(dlg.FileName)
            If blnimage AndAlso validate_imagefile(strname) = False Then
                MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name", MsgBoxStyle.Information, "image file")
                Return ""
            End If
            Dim strdest As String = Path.Combine(App_path(), strname)
            If Path.GetFullPath(dlg.FileName) <> Path.GetFullPath(strdest) Then File.Copy(dlg.FileName, strdest, True)
            Return strname
        End Using
    End Function
    ''' <summary>
    ''' Common fields of the account requests (AuthorCandOperations, AuthorOpScript, AuthorOperations).
    ''' </summary>
    Public Function functoret_candbody(ByVal strop As String) As String
        Return "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
    End Function

    ''' <summary>
    ''' The URL-encoded pairs "&amp;name=value" of a list name, value, name, value...
    ''' </summary>
    Public Function functoret_fields(ByVal ParamArray strpairs() As String) As String
        Dim strbody As String = ""
        For i As Integer = 0 To UBound(strpairs) - 1 Step 2
            strbody &= "&" & strpairs(i) & "=" & WebUtility.UrlEncode(strpairs(i + 1))
        Next
        Return strbody
    End Function

    Public Function functoret_classes() As List(Of String)
        Return functoret_splitlist(functo_posttoserver("AuthorCandOperations.php", functoret_candbody("10")))
    End Function

    Public Function functoret_sections(ByVal strclass As String) As List(Of String)
        Return functoret_splitlist(functo_posttoserver("AuthorOpScript.php", functoret_candbody("3") & functoret_fields("groupname", strclass)))
    End Function

    Public Function functoret_groups(ByVal strclass As String, ByVal strsection As String) As List(Of String)
        Return functoret_splitlist(functo_posttoserver("AuthorOpScript.php", functoret_candbody("4") & functoret_fields("groupname", strclass, "sectionname", strsection)))
    End Function

    ''' <summary>
    ''' The names of the account's exams of one type ("Online" or "PPE"): the first "*" part of
    ''' the AuthorCreatedb op 2 reply.
    ''' </summary>
    Public Function functoret_examnames(ByVal strexamtype As String) As List(Of String)
        Return functoret_splitlist(Split(functo_posttoserver("AuthorCreatedb.php", "&op=2&candidateid=" & gstrcandid & "&examtype=" & strexamtype & "&as=" & gstrmode), "*")(0))
    End Function

    ''' <summary>
    ''' Rows of an XML list the server publishes under gserverurl (e.g. User1/AuthorDetails.xml):
    ''' each row is the inner texts of one node's children.
    ''' </summary>
    Public Function functoret_xmlrows(ByVal strremote As String, ByVal strxpath As String) As List(Of String())
        Dim rows As New List(Of String())
        Dim strlocal As String = App_path() & "\" & Path.GetFileName(strremote)
        If Not functo_downloadfile(strremote, strlocal) Then Return rows
        Try
            Dim xmldoc As New XmlDocument
            xmldoc.Load(strlocal)
            For Each nd As XmlNode In xmldoc.SelectNodes(strxpath)
                Dim cells As New List(Of String)
                For Each ch As XmlNode In nd.ChildNodes
                    cells.Add(ch.InnerText)
                Next
                rows.Add(cells.ToArray())
            Next
        Catch ex As Exception
        End Try
        Return rows
    End Function

    ''' <summary>
    ''' The account's authors from AuthorDetails.xml (AuthorOperations op 2 publishes it): id, first
    ''' name, last name, e-mail, password, examiner.
    ''' </summary>
    Public Function functoret_authors() As List(Of String())
        functo_posttoserver("AuthorOperations.php", functoret_candbody("2"))
        Return functoret_xmlrows("User" & gstrcandid & "/AuthorDetails.xml", "Authors/AuthorDetails")
    End Function

    ''' <summary>
    ''' Back to the dashboard of the mode: frmaddexam for the admin, frmauthoraddeditques for an author.
    ''' </summary>
    Public Sub procto_showdashboard()
        If gstrmode = "2" Then
            Dim objauth As New frmauthoraddeditques
            objauth.Show()
        Else
            Dim objadd As New frmaddexam
            objadd.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens Modcon.con on the exam's own database (App_path\(exam)\author_db.mdb), which the
    ''' testlet, image drag-and-drop and hotspot editors keep their details in; a missing database
    ''' is made from the exam schema first, and the exam's categories are copied into it.
    ''' </summary>
    Public Sub procto_openexamdb()
        Dim strdb As String = App_path() & "\" & gfoldername & "\author_db.mdb"
        If Not File.Exists(strdb) Then JetDatabase.Create(strdb, App_path() & "\Schema\exam_author_db.sql")
        If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then con.Close()
        procto_accdatabase()
        ' The testlet editor picks its category from this database: the exam's categories on the
        ' server are added to it when missing.
        For Each strcat As String In functoret_categories("AuthorExamOperations.php")
            Dim cmd As New OleDbCommand("select count(*) from Categories where CatName=?", con)
            cmd.Parameters.AddWithValue("?", strcat)
            If CInt(cmd.ExecuteScalar()) = 0 Then
                Dim intindex As Object = New OleDbCommand("select max([Index]) from Categories", con).ExecuteScalar()
                cmd = New OleDbCommand("insert into Categories([Index],CatName) values(?,?)", con)
                cmd.Parameters.AddWithValue("?", IIf(IsDBNull(intindex), 0, intindex) + 1)
                cmd.Parameters.AddWithValue("?", strcat)
                cmd.ExecuteNonQuery()
            End If
        Next
    End Sub
End Module
