Imports System.ComponentModel
Imports System.Text
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Xml
Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form

    Private Sub displayques_enterandeditedby()
        Dim arrq(), arrq1() As String
        Dim straid, i As Integer
        Dim strtmp As String
        If strenteredby <> "" Then
            arrq = Split(strenteredby, "#")
            If UBound(arrq) > 0 Then
                strtmp = arrq(0)
                If strtmp = "Admin" Then
                    straid = arrq(1)
                    fetch_adminnameforid(straid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " + stradminname
                ElseIf strtmp = "Author" Then
                    i = arrq(1)
                    fetch_authnameforid(i)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " + strauthname
                End If
            Else
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If
                lblenteredby.Text = "Entered By: " + strenteredby
            End If
        End If
        If streditedby <> "" Then
            arrq1 = Split(streditedby, "#")
            If UBound(arrq1) > 0 Then
                strtmp = arrq1(0)
                If strtmp = "Admin" Then
                    straid = arrq1(1)
                    fetch_adminnameforid(straid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lbleditedby.Text = "Last Edited By: " + stradminname
                ElseIf strtmp = "Author" Then
                    i = arrq1(1)
                    fetch_authnameforid(i)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " + strauthname
                End If
            Else
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " + streditedby

            End If
        End If
    End Sub
    Private Sub fetch_adminnameforid(ByVal intadminid As Int32)
        Dim strop As String
        strop = "7"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or _
                   System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls Or _
                   System.Net.SecurityProtocolType.Ssl3
                Dim request As System.Net.HttpWebRequest
                Dim uribase As System.Uri
                Dim classStream As System.IO.Stream = Nothing
                uribase = New Uri(gserverurl + "/AuthorCreatedb.php")
                request = System.Net.WebRequest.Create(uribase)
                Dim strrq As String = ""
                strrq = "&op=" & strop & "&adminid=" & intadminid
                Dim str() As Byte = System.Text.Encoding.UTF8.GetBytes(strrq)

                ' Set the ContentType and Method properties.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                classStream = request.GetRequestStream()
                ' Write the data to the request stream.
                classStream.Write(str, 0, str.Length)
                classStream.Close()
                ' Get the response.
                Dim getResponse As WebResponse
                getResponse = request.GetResponse()
                classStream = getResponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(classStream)

                Dim strstream As String = sr.ReadToEnd()
                stradminname = strstream
                ' Close  the Stream object.
                sr.Close()
                classStream.Close()
                getResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            stradminname = "No Record Found"

        End Try

    End Sub
    Private Sub fetch_authnameforid(ByVal intauthid As Int32)
        Dim strop As String
        strop = "8"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or _
                   System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls Or _
                   System.Net.SecurityProtocolType.Ssl3
                Dim request As System.Net.HttpWebRequest
                Dim uribase As System.Uri
                Dim classStream As System.IO.Stream = Nothing
                uribase = New Uri(gserverurl + "/AuthorCreatedb.php")
                request = System.Net.WebRequest.Create(uribase)
                Dim strrq As String = ""
                strrq = "&op=" & strop & "&authorid=" & intauthid
                Dim str() As Byte = System.Text.Encoding.UTF8.GetBytes(strrq)

                ' Set the ContentType and Method properties.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                classStream = request.GetRequestStream()
                ' Write the data to the request stream.
                classStream.Write(str, 0, str.Length)
                classStream.Close()
                ' Get the response.
                Dim getResponse As WebResponse
                getResponse = request.GetResponse()
                classStream = getResponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(classStream)

                Dim strstream As String = sr.ReadToEnd()
                strauthname = strstream
                ' Close  the Stream object.
                sr.Close()
                classStream.Close()
                getResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strauthname = "No Record Found"

        End Try

    End Sub
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim srvimagesource, dstimagequestpath As String
        Dim strpath As String = ""
        srvimagesource = ""
        dstimagequestpath = ""
        If gstrmode = "1" Then
            strpath = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strpath = "User" + gstradminid + "_" + gfoldername
        End If
        srvimagesource = gserverurl + "/" + strpath + "/" + strexhibitpath
        dstimagequestpath = App_path() & "\" & strexhibitpath
        If Not is_within_folder(App_path(), dstimagequestpath) Then
            Exit Sub
        End If
        If checkfor_fileexists(dstimagequestpath) Then
            procto_delete_file(dstimagequestpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(srvimagesource, dstimagequestpath)
        End If
    End Sub
    Private Function is_within_folder(ByVal strbase As String, ByVal strfname As String) As Boolean
        Try
            Dim strroot As String = Path.GetFullPath(strbase & "\")
            Dim strfull As String = Path.GetFullPath(strfname)
            Return strfull.StartsWith(strroot, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function checkfor_fileexists(strfname As String) As Boolean
        If File.Exists(strfname) Then
            Return True
        End If
    End Function
    Private Sub procto_delete_file(strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    'get file from web
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or _
           System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls Or _
           System.Net.SecurityProtocolType.Ssl3
        'create the request object based on the file name
        Dim req As HttpWebRequest = _
                   CType(WebRequest.Create(filename), HttpWebRequest)
        Dim resp As HttpWebResponse = Nothing
        Dim respstream As Stream = Nothing
        Dim writestream As FileStream = Nothing
        Try
            'retreive the response object (using the request object)
            resp = CType(req.GetResponse(), HttpWebResponse)
            'create a read stream object to read the file
            respstream = resp.GetResponseStream()
            'prepare to read the file into a byte array
            Dim b(20000000) As Byte
            Dim totalLenght As Int32 = b.Length
            Dim pos As Int32 = 0
            Dim bytesRead As Int32

            'read the file using the passed in read stream object
            While totalLenght > 0
                bytesRead = respstream.Read(b, pos, totalLenght)
                If bytesRead = 0 Then Exit While
                pos += bytesRead
                totalLenght -= bytesRead
            End While

            'open a write stream and write the byte array to the new file
            writestream = New FileStream(newFile, _
               FileMode.OpenOrCreate, FileAccess.Write)
            writestream.Write(b, 0, pos)

            'close the streams
            respstream.Close()
            writestream.Close()
            'return true to indicate success
            Return True
        Catch ex As Exception
            Return False
        Finally
            If writestream IsNot Nothing Then writestream.Close()
            If respstream IsNot Nothing Then respstream.Close()
            If resp IsNot Nothing Then resp.Close()
        End Try
    End Function
    Private Sub procto_download_quesdetfile()

        Dim srvquesfile, dstxmlfilepath As String
        Dim fromUri, tmpstr As String
        dstxmlfilepath = ""
        srvquesfile = ""
        fromUri = ""
        tmpstr = ""
        Dim inti, intj As Integer
        inti = 0
        intj = 0
        Dim strpath As String = ""
        srvquesfile = ""
        If gstrmode = "1" Then
            strpath = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strpath = "User" + gstradminid + "_" + gfoldername
        End If
        srvquesfile = gserverurl + "/" + strpath + "/Question.xml"
        dstxmlfilepath = App_path() & "\Question.xml"
        fromUri = App_path() & "/"
        If checkfor_fileexists(dstxmlfilepath) Then
            procto_delete_file(dstxmlfilepath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            If (GetFile(srvquesfile, dstxmlfilepath) = True) Then
                Dim xmldoc = New XmlDocument()
                xmldoc.Load(dstxmlfilepath)
                Dim xmlnodes As XmlNodeList = xmldoc.SelectNodes("Question")
                For Each node As XmlNode In xmlnodes

                    inti = node.ChildNodes.Count
                    For intj = 0 To 8
                        strtmpques(UBound(strtmpques)) = node.ChildNodes.Item(intj).InnerText
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)
                    Next
                    If inti = 19 Then 'four option question
                        intansopt = 4
                        For intj = 9 To 16
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(17).InnerText
                        streditedby = node.ChildNodes.Item(18).InnerText
                    ElseIf inti = 21 Then 'five option question
                        intansopt = 5
                        For intj = 9 To 18
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next

                        strenteredby = node.ChildNodes.Item(19).InnerText
                        streditedby = node.ChildNodes.Item(20).InnerText
                    ElseIf inti = 23 Then 'six option question
                        intansopt = 6
                        For intj = 9 To 20
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(21).InnerText
                        streditedby = node.ChildNodes.Item(22).InnerText
                    ElseIf inti = 25 Then 'seven option question
                        intansopt = 7
                        For intj = 9 To 22
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(23).InnerText
                        streditedby = node.ChildNodes.Item(24).InnerText
                    ElseIf inti = 27 Then 'eight option question
                        intansopt = 8
                        For intj = 9 To 24
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(25).InnerText
                        streditedby = node.ChildNodes.Item(26).InnerText
                    ElseIf inti = 29 Then 'nine option question
                        intansopt = 9
                        For intj = 9 To 26
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(27).InnerText
                        streditedby = node.ChildNodes.Item(28).InnerText
                    ElseIf inti = 31 Then 'ten option question
                        intansopt = 10
                        For intj = 9 To 28
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(29).InnerText
                        streditedby = node.ChildNodes.Item(30).InnerText
                    ElseIf inti = 33 Then 'eleven option question
                        intansopt = 11
                        For intj = 9 To 30
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(31).InnerText
                        streditedby = node.ChildNodes.Item(32).InnerText
                    ElseIf inti = 35 Then 'twelve option question
                        intansopt = 12
                        For intj = 9 To 32
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(33).InnerText
                        streditedby = node.ChildNodes.Item(34).InnerText

                    ElseIf inti = 15 Then 'Two answer options for true or false questions
                        intansopt = 2
                        For intj = 9 To 12
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(13).InnerText
                        streditedby = node.ChildNodes.Item(14).InnerText

                    ElseIf inti = 17 Then 'Three answer options for multiple choice questions
                        intansopt = 3
                        For intj = 9 To 14
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(15).InnerText
                        streditedby = node.ChildNodes.Item(16).InnerText
                    ElseIf inti = 13 Then 'One answer option cos blank question
                        intansopt = 1
                        For intj = 9 To 10
                            strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intj).InnerText
                            ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                        Next
                        strenteredby = node.ChildNodes.Item(11).InnerText
                        streditedby = node.ChildNodes.Item(12).InnerText
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub proctosend_qidfor_insert()
        Dim strop As String
        strop = "11"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or _
                   System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls Or _
                   System.Net.SecurityProtocolType.Ssl3
                Dim request As System.Net.HttpWebRequest
                Dim uribase As System.Uri
                Dim classStream As System.IO.Stream = Nothing
                uribase = New Uri(gserverurl + "/AuthorExamOperations.php")
                request = WebRequest.Create(uribase)
                Dim strrq As String = ""
                strrq = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim str() As Byte = System.Text.Encoding.UTF8.GetBytes(strrq)

                ' Set the ContentType and Method properties.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                classStream = request.GetRequestStream()
                ' Write the data to the request stream.
                classStream.Write(str, 0, str.Length)
                classStream.Close()
                ' Get the response.
                Dim getResponse As WebResponse
                getResponse = request.GetResponse()
                classStream = getResponse.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(classStream)

                Dim strstream As String = sr.ReadToEnd()
                ' Close  the Stream object.
                sr.Close()
                classStream.Close()
                getResponse.Close()
                If strstream = "1" Then
                    MsgBox("Could not reorder question table", MsgBoxStyle.Information, "Question")
                    Exit Sub
                ElseIf strstream = "2" Then
                    MsgBox("Could not reorder answer table", MsgBoxStyle.Information, "question")
                    Exit Sub
                ElseIf strstream = "3" Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub
    Private Sub procto_insert_question()
        Dim strexpln, strquest, strdiff, strexhibitpath, strrightans, strcatg As String
        strquest = ""
        strexpln = ""
        strdiff = ""
        strexhibitpath = ""
        strrightans = ""
        strcatg = ""
        strexmessage = ""
        If validatedata() = False Then 'to validate all the field before insert
            Exit Sub
        End If
        gintqid = lblqid.Text
        strdiff = fetchdifflevel() 'fetch difficulty level
        strrightans = strdiff
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text) 'fetch image path
        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''") 'place double apostrophy
        End If
        strexpln = replace_doublequotes(strexpln)
        strquest = Replace(rtxtquest.Text, "'", "''") 'place double apostrophy
        strquest = replace_doublequotes(strquest)
        strquest = Replace(strquest, "**", " ********")
        strcatg = cboCategory.Text 'category
        Dim strsubcat, stransopt1, stransopt2, stransopt3, stransopt4, stransopt5, stransopt6 As String
        strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        stransopt1 = IIf(Trim(txtansopt(0).Text) = "", "NA", txtansopt(0).Text)
        stransopt1 = Replace(stransopt1, "'", "''")
        stransopt2 = IIf(Trim(txtansopt(1).Text) = "", "NA", txtansopt(1).Text)
        stransopt2 = Replace(stransopt2, "'", "''")
        stransopt3 = IIf(Trim(txtansopt(2).Text) = "", "NA", txtansopt(2).Text)
        stransopt3 = Replace(stransopt3, "'", "''")
        stransopt4 = IIf(Trim(txtansopt(3).Text) = "", "NA", txtansopt(3).Text)
        stransopt4 = Replace(stransopt4, "'", "''")
        stransopt5 = IIf(Trim(txtansopt(4).Text) = "", "NA", txtansopt(4).Text)
        stransopt5 = Replace(stransopt5, "'", "''")
        stransopt6 = IIf(Trim(txtansopt(5).Text) = "", "NA", txtansopt(5).Text)
        stransopt6 = Replace(stransopt6, "'", "''")
        stransopt1 = replace_doublequotes(stransopt1)
        stransopt2 = replace_doublequotes(stransopt2)
        stransopt3 = replace_doublequotes(stransopt3)
        stransopt4 = replace_doublequotes(stransopt4)
        stransopt5 = replace_doublequotes(stransopt5)
        stransopt6 = replace_doublequotes(stransopt6)
        Insert_question_detailsto_server(strquest, strdiff, strexhibitpath, strexpln, strcatg, stransopt1, stransopt2, stransopt3, stransopt4, stransopt5, stransopt6, strsubcat)
    End Sub
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim oldVal As String = """" ' Text to replace.
        Dim newVal As String = """""" ' New text.
        ' use replace function
        strtmpstring = Replace(strtmpstring, oldVal, newVal)
        Return strtmpstring
    End Function
End Class
