Imports System
Imports System.IO
Imports System.Net
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Compression
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.HtmlConverter
Imports Syncfusion.Windows.PdfViewer

Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form
    Private Sub butexportques_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butexportques.Click
        intauthcnt = 0
        If gstrmode = "1" Then
            If gblnpreview Then
                MsgBox("Close any other open windows before running this")
            Else
                Me.Cursor = Cursors.WaitCursor
                If check_author_exists() Then
                    Dim frmathrlist As New frmauthorlist
                    frmathrlist.ShowDialog()
                    Me.Cursor = Cursors.Default
                    If gstrauthid = "" Then
                        If MsgBox("All questions are entered by admin do you want to export ?", vbApplicationModal + vbYesNo, "export questions") = vbYes Then
                            procto_exportques_fromserverforadminonly()
                            Me.Cursor = Cursors.Default
                        Else
                            Exit Sub
                        End If
                    Else
                        procto_exportques_fromserverforadmin()
                        Me.Cursor = Cursors.Default
                    End If
                Else
                    Me.Cursor = Cursors.Default
                    If MsgBox("All questions are entered by admin do you want to export ?", vbApplicationModal + vbYesNo, "export questions") = vbYes Then
                        procto_exportques_fromserverforadminonly()
                        Me.Cursor = Cursors.Default
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Else
            procto_exportques_fromserverforauthor()
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Function check_author_exists() As Boolean
        Dim blnfound As Boolean = False
        Dim straction As String = "2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                'new
                Dim myHttpWebRequest As System.Net.HttpWebRequest
                Dim myHttpWebResponse As System.Net.HttpWebResponse
                Dim tStream As Stream = Nothing
                Dim MyUri As New Uri(gserverurl & "/AuthorOperations.php")
                myHttpWebRequest = CType(System.Net.WebRequest.Create(MyUri), System.Net.HttpWebRequest)
                Dim data As String = ""
                data = ("&op=" & straction & "&candidateid=" & gstrcandid)
                Dim byteData() As Byte = System.Text.Encoding.UTF8.GetBytes(data)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = myHttpWebRequest.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                Dim webResponse As System.Net.WebResponse = myHttpWebRequest.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim postReader As New StreamReader(postStream)
                Dim results As String = postReader.ReadToEnd()
                If results = "1" Then
                    blnfound = False
                ElseIf results = "2" Then
                    proctoread_authordetfrom_xmlfile()
                    If intauthcnt > 0 Then
                        blnfound = True
                    Else
                        blnfound = False
                    End If
                End If
                postReader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try
        Return blnfound
    End Function
    Private Sub procto_exportques_fromserverforauthor()
        Me.Cursor = Cursors.WaitCursor
        Dim strdirectoryname As String = ""
        Dim stradminid As String = ""
        Dim stradmindetails As String = ""
        stradminid = modexportexam.fetch_adminid_forauthor()
        procto_extractadmin_details(stradminid)
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                'new
                Dim myHttpWebRequest As System.Net.HttpWebRequest
                Dim myHttpWebResponse As System.Net.HttpWebResponse
                Dim tStream As Stream = Nothing
                Dim MyUri As New Uri(gserverurl & "/AuthorExportQuestions.php")
                myHttpWebRequest = CType(System.Net.WebRequest.Create(MyUri), System.Net.HttpWebRequest)
                Dim data As String = ""
                data = ("&adminid=" & Uri.EscapeDataString(gstradminid) & "&authorid=" & Uri.EscapeDataString(gstrcandid) & "&examname=" & Uri.EscapeDataString(gfoldername))
                Dim byteData() As Byte = System.Text.Encoding.UTF8.GetBytes(data)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = myHttpWebRequest.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                Dim webResponse As System.Net.WebResponse = myHttpWebRequest.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim postReader As New StreamReader(postStream)
                Dim results As String = postReader.ReadToEnd()
                If results = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author")
                    Me.Cursor = Cursors.Default
                    postReader.Close()
                    webResponse.Close()
                    Exit Sub
                ElseIf results = "0" Then
                    MsgBox("Unable to download zip file, Questions are not available.", MsgBoxStyle.Information, "export questions")
                    Me.Cursor = Cursors.Default
                    postReader.Close()
                    webResponse.Close()
                    Exit Sub
                Else
                    strdirectoryname = results
                End If
                proctodownload_userquestions(strdirectoryname)
                Me.Cursor = Cursors.Default
                postReader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message())
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub procto_exportques_fromserverforadminonly()
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                'new
                Dim strdirectoryname As String
                Dim myHttpWebRequest As System.Net.HttpWebRequest
                Dim myHttpWebResponse As System.Net.HttpWebResponse
                Dim tStream As Stream = Nothing
                Dim MyUri As New Uri(gserverurl & "/AuthorExportQuestionsAdmin.php")
                myHttpWebRequest = CType(System.Net.WebRequest.Create(MyUri), System.Net.HttpWebRequest)
                Dim data As String = ""
                data = ("&adminid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(gfoldername))
                Dim byteData() As Byte = System.Text.Encoding.UTF8.GetBytes(data)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = myHttpWebRequest.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                Dim webResponse As System.Net.WebResponse = myHttpWebRequest.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim postReader As New StreamReader(postStream)
                Dim results As String = postReader.ReadToEnd()
                If results = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.Information, "export questions")
                    Me.Cursor = Cursors.Default
                    postReader.Close()
                    webResponse.Close()
                    Exit Sub
                ElseIf results = "0" Then
                    MsgBox("Unable to download zip file, Questions are not available.", MsgBoxStyle.Information, "export questions")
                    Me.Cursor = Cursors.Default
                    postReader.Close()
                    webResponse.Close()
                    Exit Sub
                Else
                    strdirectoryname = results
                End If
                proctodownload_userquestions(strdirectoryname)
                postReader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try
    End Sub
    Private Sub procto_exportques_fromserverforadmin()
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                'new
                Dim strdirectoryname As String
                Dim myHttpWebRequest As System.Net.HttpWebRequest
                Dim myHttpWebResponse As System.Net.HttpWebResponse
                Dim tStream As Stream = Nothing
                Dim MyUri As New Uri(gserverurl & "/AuthorExportQuestions.php")
                myHttpWebRequest = CType(System.Net.WebRequest.Create(MyUri), System.Net.HttpWebRequest)
                Dim data As String = ""
                data = ("&adminid=" & gstrcandid & "&authorid=" & gstrauthid & "&examname=" & Uri.EscapeDataString(gfoldername))
                Dim byteData() As Byte = System.Text.Encoding.UTF8.GetBytes(data)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = myHttpWebRequest.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                Dim webResponse As System.Net.WebResponse = myHttpWebRequest.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim postReader As New StreamReader(postStream)
                Dim results As String = postReader.ReadToEnd()
                If results = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.Information, "export questions")
                    Me.Cursor = Cursors.Default
                    postReader.Close()
                    webResponse.Close()
                    Exit Sub
                ElseIf results = "0" Then
                    MsgBox("Unable to download zip file, Questions are not available.", MsgBoxStyle.Information, "export questions")
                    Me.Cursor = Cursors.Default
                    postReader.Close()
                    webResponse.Close()
                    Exit Sub
                Else
                    strdirectoryname = results
                End If
                proctodownload_userquestions(strdirectoryname)
                postReader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try

    End Sub
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim strdetails() As String
        strdetails = Split(stradmindetails, "#")
        If UBound(strdetails) > 0 Then
            gstradminid = strdetails(0)
            gstradminname = strdetails(1)
        End If
    End Sub

    Private Sub proctodownload_userquestions(ByVal strtmpfilename As String)
        Me.Cursor = Cursors.WaitCursor

        Dim inti As Integer = 0
        inti = InStrRev(strtmpfilename, "/")
        If inti > 0 Then
            strtmpfilename = Mid(strtmpfilename, inti + 1)
        End If
        Dim straftplocation As String = ""
        straftplocation = functoretfinalftppath()
        Dim strtmpdirname As String = ""
        If gstrmode = "1" Then
            strtmpdirname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strtmpdirname = "User" & gstradminid & "_" & gfoldername
        End If
        Dim strftpsourcefilepath As String = straftplocation & "/" & strtmpdirname & "/" & strtmpfilename
        Dim strftpdestinationfilepath As String = gserverurl & "/" & strtmpdirname & "/" & strtmpfilename
        Dim strlocaldestinationfilepath As String = ""
        If strtmpfilename <> "" Then
            strlocaldestinationfilepath = App_path() & "\" & strtmpfilename
            If checkfor_fileexists(strlocaldestinationfilepath) Then
                procto_delete_file(strlocaldestinationfilepath)
            End If
            DownloadFile(strftpsourcefilepath, strlocaldestinationfilepath)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim ByteRead As Integer = 0
        Dim Buffer(2047) As Byte
        Dim ftpStream As Stream = Nothing
        Dim localFileStream As FileStream = Nothing
        Dim response As FtpWebResponse
        Dim inti As Integer = 0
        Dim blnerror As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        checkfor_ftploginfile()
        While (True)
            If blnerror Then
                Dim frmftplogin As New frmftplogin
                frmftplogin.ShowDialog()
                blnerror = False
                inti = inti + 1
            End If
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim ftpresp As WebResponse = Nothing
            Try
                Dim ftpreq As FtpWebRequest = WebRequest.Create(New Uri(ftpSourceFilePath))
                ftpreq.Proxy = Nothing
                ftpreq.UsePassive = True
                ftpreq.UseBinary = True
                ftpreq.KeepAlive = False
                ftpreq.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                ftpreq.EnableSsl = True
                ftpreq.Method = WebRequestMethods.Ftp.DownloadFile
                ftpresp = ftpreq.GetResponse()
                ftpStream = ftpresp.GetResponseStream()
                localFileStream = New FileStream(localDestinationFilePath, System.IO.FileMode.Create)
                While True
                    ByteRead = ftpStream.Read(Buffer, 0, Buffer.Length)
                    If ByteRead = 0 Then Exit While
                    localFileStream.Write(Buffer, 0, ByteRead)
                End While
                localFileStream.Close()
                MsgBox("Questions exported successfuly and export file is stored in following path" & vbCrLf & localDestinationFilePath, MsgBoxStyle.OkOnly)
                Me.Cursor = Cursors.Default
            Catch ex As WebException

                response = ex.Response
                If response Is Nothing Then
                    MsgBox(ex.Message)
                    Exit Sub
                End If
                If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                    Exit Sub
                End If
                If FtpStatusCode.NotLoggedIn = response.StatusCode Then
                    If inti < 3 And gblnftplogincancel = False Then
                        blnerror = True
                        Me.Cursor = Cursors.Default
                        Continue While
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "export questions")
                        blnerror = False
                        gblnftplogincancel = False
                        Me.Cursor = Cursors.Default
                        Exit While
                    End If
                End If
                MsgBox(ex.Message, MsgBoxStyle.Information, "export questions")
            Finally
                If localFileStream IsNot Nothing Then localFileStream.Close()
                If ftpStream IsNot Nothing Then ftpStream.Close()
                If ftpresp IsNot Nothing Then ftpresp.Close()
            End Try
            Exit While
        End While
    End Sub
    Private Sub copyfilesfromfoldertoanotherfolder(ByVal strfilepath As String)
        Dim strquestype, strpdfques, strpdfexpl, strhtmlimgpath, strexplimgpath, strquesimgpath, strconnstring As String
        Dim strexplpath, strexhibitpath, strqusav As String
        Dim strhtmlopt1, strhtmlopt2, strhtmlopt3, strhtmlopt4, strhtmlopt5, strhtmlopt6 As String
        Dim dttmp As New DataTable
        Dim strdeploypath As String = strfilepath
        Dim inti As Integer = InStrRev(strfilepath.Replace("\", "/"), "/")
        If inti > 0 Then
            strfilepath = Mid(strfilepath, 1, inti - 1)
        End If
        Dim Filters As String() = System.IO.Directory.GetFiles(strfilepath)
        Dim dbFile As String = Path.GetFullPath(strdeploypath)
        Dim fileName As String = System.IO.Path.GetFileName(dbFile)
        Dim dirName As String = Path.GetDirectoryName(dbFile)

        strconnstring = "Provider=Microsoft.jet.OLEDB.4.0;" & _
    "Data Source=""" & dirName & "\"";" & _
    "Extended Properties=""text;HDR=YES;FMT=Delimited"""


        Dim sqlstatement As String = "SELECT * FROM [" + fileName + "]"
        Dim da As New OleDb.OleDbDataAdapter(sqlstatement, strconnstring)

        da.Fill(dttmp)
        da.Dispose()
        For Each drrow As DataRow In dttmp.Rows
            strquestype = IIf(IsDBNull(drrow("QType")), "", drrow("QType"))
            strpdfques = IIf(IsDBNull(drrow("Question")), "", drrow("Question"))
            strpdfexpl = IIf(IsDBNull(drrow("Expln")), "NA", drrow("Expln"))
            If strquestype = "PDF" Then
                If strpdfques <> "" Then
                    If functoisinsidefolder(strfilepath, strpdfques) AndAlso functoisinsidefolder(App_path() & "\import_questions", strpdfques) AndAlso System.IO.File.Exists(strfilepath & "\" & strpdfques) Then

                        System.IO.File.Copy(strfilepath & "\" & strpdfques, App_path() & "\import_questions\" & strpdfques)

                    End If
                End If
                If strpdfexpl <> "NA" Then
                    If functoisinsidefolder(strfilepath, strpdfexpl) AndAlso functoisinsidefolder(App_path() & "\import_questions", strpdfexpl) AndAlso System.IO.File.Exists(strfilepath & "\" & strpdfexpl) Then

                        System.IO.File.Copy(strfilepath & "\" & strpdfexpl, App_path() & "\import_questions\" & strpdfexpl)

                    End If
                End If
            End If

            If strquestype = "HT" Then
                copy_htmltypequesimagefrom_htmltag(strpdfques, strfilepath)
                copy_htmltypequesimagefrom_htmltag(strpdfexpl, strfilepath)
                strhtmlopt1 = IIf(IsDBNull(drrow("Option1")), "", drrow("Option1"))
                If strhtmlopt1 <> "" Then
                    copy_htmltypequesimagefrom_htmltag(strhtmlopt1, strfilepath)
                End If
                strhtmlopt2 = IIf(IsDBNull(drrow("Option2")), "", drrow("Option2"))
                If strhtmlopt2 <> "" Then
                    copy_htmltypequesimagefrom_htmltag(strhtmlopt2, strfilepath)
                End If
                strhtmlopt3 = IIf(IsDBNull(drrow("Option3")), "", drrow("Option3"))
                If strhtmlopt3 <> "" Then
                    copy_htmltypequesimagefrom_htmltag(strhtmlopt3, strfilepath)
                End If
                strhtmlopt4 = IIf(IsDBNull(drrow("Option4")), "", drrow("Option4"))
                If strhtmlopt4 <> "" Then
                    copy_htmltypequesimagefrom_htmltag(strhtmlopt4, strfilepath)
                End If
                strhtmlopt5 = IIf(IsDBNull(drrow("Option5")), "", drrow("Option5"))
                If strhtmlopt5 <> "" Then
                    copy_htmltypequesimagefrom_htmltag(strhtmlopt5, strfilepath)
                End If
                strhtmlopt6 = IIf(IsDBNull(drrow("Option6")), "", drrow("Option6"))
                If strhtmlopt6 <> "" Then
                    copy_htmltypequesimagefrom_htmltag(strhtmlopt6, strfilepath)
                End If
            End If
            strexplpath = IIf(IsDBNull(drrow("Explnavpath")), "NA", drrow("Explnavpath"))
            If strexplpath <> "NA" Then
                If functoisinsidefolder(strfilepath, strexplpath) AndAlso functoisinsidefolder(App_path() & "\import_questions", strexplpath) AndAlso System.IO.File.Exists(strfilepath & "\" & strexplpath) Then

                    System.IO.File.Copy(strfilepath & "\" & strexplpath, App_path() & "\import_questions\" & strexplpath)

                End If
            End If
            strexhibitpath = IIf(IsDBNull(drrow("ExhibitPath")), "NA", drrow("ExhibitPath"))
            If strexhibitpath <> "NA" Then
                If functoisinsidefolder(strfilepath, strexhibitpath) AndAlso functoisinsidefolder(App_path() & "\import_questions", strexhibitpath) AndAlso System.IO.File.Exists(strfilepath & "\" & strexhibitpath) Then

                    System.IO.File.Copy(strfilepath & "\" & strexhibitpath, App_path() & "\import_questions\" & strexhibitpath)

                End If
            End If
            strqusav = IIf(IsDBNull(drrow("Qusavpath")), "NA", drrow("Qusavpath"))
            If strqusav <> "NA" Then
                If functoisinsidefolder(strfilepath, strqusav) AndAlso functoisinsidefolder(App_path() & "\import_questions", strqusav) AndAlso System.IO.File.Exists(strfilepath & "\" & strqusav) Then

                    System.IO.File.Copy(strfilepath & "\" & strqusav, App_path() & "\import_questions\" & strqusav)

                End If
            End If
        Next

    End Sub
    Private Function functoisinsidefolder(ByVal strbase As String, ByVal strname As String) As Boolean
        Try
            Dim strfullbase As String = Path.GetFullPath(strbase).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(strbase & "\" & strname)
            Return strfull.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub proctoread_authordetfrom_xmlfile()

        Dim stroldfilename As String = ""
        Dim strlocalfilepath As String = ""
        Dim strsubject As String = ""
        Dim strlevel As String = ""
        Dim straid As Integer
        Dim strauthfname As String
        Dim strauthlname As String
        Dim stremail As String
        Dim intloopcnt As Integer = 0
        Dim strmsgstring As String = ""
        Dim i As Integer
        intauthcnt = 0
        Dim strauthor As String
        Dim strtmpdirname As String = "User" & gstrcandid
        stroldfilename = gserverurl & "/" & strtmpdirname & "/AuthorDetails.xml"
        strlocalfilepath = App_path() & "\AuthorDetails.xml"
        If checkfor_fileexists(strlocalfilepath) Then
            procto_delete_file(strlocalfilepath)
        End If


        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile1(stroldfilename, strlocalfilepath) = True Then
                Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
                xmlDoc.Load(strlocalfilepath)
                Dim uNodeList As Xml.XmlNodeList = xmlDoc.SelectNodes("Authors/AuthorDetails")
                For Each uNode As Xml.XmlNode In uNodeList
                    straid = uNode.ChildNodes().Item(0).InnerText
                    strauthfname = uNode.ChildNodes().Item(1).InnerText
                    strauthlname = uNode.ChildNodes().Item(2).InnerText
                    strauthor = strauthfname & " " & strauthlname
                    stremail = uNode.ChildNodes().Item(3).InnerText

                    If check_author_assigneto_exam(strauthor, straid, gfoldername) Then
                        intauthcnt = intauthcnt + 1
                    End If

                    intloopcnt = intloopcnt + 1
                Next


            End If
        End If


    End Sub
End Class
