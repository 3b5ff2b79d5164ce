Imports System.IO
Imports System.Text
Imports System.Media
Imports AxWMPLib
Imports System.Drawing.Graphics
Imports Syncfusion.Windows.Forms
Imports Syncfusion.PdfViewer.WinForms
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.Windows.Shared
Imports System.Net
Imports Syncfusion.Licensing

Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form

    Private Sub fetchtotnumofques()
        'this procedure will fetch list of questions with that questiontype
        Dim strop As String = "9"
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorExamOperations.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qtype=" & gstrqtype & "&as=" & gstrmode
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                strtmpquesids = strval
                If strval = "1" Then
                    'error - could not fetch 
                    strtmpquesids = ""
                    objStreamReader.Close()
                    readStream.Close()
                    objResponse.Close()
                Else
                    objStreamReader.Close()
                    readStream.Close()
                    objResponse.Close()
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Function fetch_newqidfromserver() As String
        'this procedure will fetch the new qid that the question has to be inserted with from the server
        Dim strop As String = "6"
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Dim strqid As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorExamOperations.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                strqid = strval
                objStreamReader.Close()
                readStream.Close()
                objResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return strqid
    End Function
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        'this procedure will download the image file from the server to local drive
        Dim DownloadPath As String = ""
        Dim myPath As String = ""
        Dim strdbname As String = ""
        If gstrmode = "1" Then
            strdbname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strdbname = "User" & gstradminid & "_" & gfoldername
        End If
        DownloadPath = gserverurl & "/" & strdbname & "/" & strexhibitpath
        myPath = App_path() & "\" & strexhibitpath
        If checkfor_fileexists(myPath) = True Then
            'delete the file
            procto_delete_file(myPath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(DownloadPath, myPath)
        End If
    End Sub
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        'this procedure will check if the file exists in the local folder
        Dim blnexists As Boolean
        If System.IO.File.Exists(strfname) Then
            blnexists = True
        End If
        Return blnexists
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        'this procedure will delete the file if it exists in the local folder
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = WebRequest.Create(filename)
        Dim response As HttpWebResponse = Nothing
        Dim fstream As FileStream = Nothing
        Try
            response = request.GetResponse()
            Dim sourceStream As Stream = response.GetResponseStream()
            Dim responseFromServerData(20000000) As Byte
            Dim bytesToRead As Integer
            bytesToRead = responseFromServerData.Length
            Dim intcurcnt As Integer = 0
            While bytesToRead > 0
                Dim n As Integer = sourceStream.Read(responseFromServerData, intcurcnt, bytesToRead)
                If n = 0 Then Exit While
                intcurcnt += n
                bytesToRead -= n
            End While
            fstream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fstream.Write(responseFromServerData, 0, intcurcnt)
            sourceStream.Close()
            fstream.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If fstream IsNot Nothing Then fstream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function
    Private Sub displayques_enterandeditedby()
        'the entered by and edited by would be stored as 1#2 or Admin#1 or Author#2
        Dim strdet() As String
        Dim intpos As Integer
        Dim strsplit() As String
        Dim stradmid As Integer
        Dim stradminid As Integer
        Dim strauthid As Integer
        Dim strflag As String
        'split string into 2 and extract admin and id
        If strenteredby <> "" Then
            strdet = Split(strenteredby, "#")
            If UBound(strdet) > 0 Then
                'means it is not 5
                strflag = strdet(0)
                If strflag = "Admin" Then
                    stradmid = CInt(strdet(1))
                    'display the admin name instead
                    fetch_adminnameforid(stradmid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname
                ElseIf strflag = "Author" Then
                    strauthid = CInt(strdet(1))

                    'display the author name instead
                    fetch_authnameforid(strauthid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & strauthname
                End If
            Else
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If
                lblenteredby.Text = "Entered By: " & strenteredby
            End If
        End If
        If streditedby <> "" Then
            strsplit = Split(streditedby, "#")
            If UBound(strsplit) > 0 Then
                'means it is not 5
                strflag = strsplit(0)
                If strflag = "Admin" Then
                    stradminid = CInt(strsplit(1))
                    'display the admin name instead
                    fetch_adminnameforid(stradminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lbleditedby.Text = "Last Edited By: " & stradminname
                ElseIf strflag = "Author" Then
                    strauthid = CInt(strsplit(1))

                    'display the author name instead
                    fetch_authnameforid(strauthid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " & strauthname
                End If
            Else
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " & streditedby
            End If
        End If
    End Sub
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)
        'this procedure will fetch the admin name for a corresponding admin id from the server
        'restriction - none
        Dim strop As String = "7" 'to fetch the admin name
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorCreatedb.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&adminid=" & intadminid
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                stradminname = strval
                objStreamReader.Close()
                readStream.Close()
                objResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            stradminname = "No Record Found"
        End Try
    End Sub
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        'this procedure will fetch the author name for a given authorid from server 
        'restriction - none
        Dim strop As String = "8" 'to fetch the author name
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorCreatedb.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&authorid=" & intauthid
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                strauthname = strval
                objStreamReader.Close()
                readStream.Close()
                objResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strauthname = "No Record Found"
        End Try
    End Sub
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Integer)
        'this procedure will fetch the question details for a given id from the server 
        'restriction- none
        Dim strop As String = "8" 'to fetch quesdetails(there would be multiple column values returned with a seperator)
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorExamOperations.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & shcurqid & "&as=" & gstrmode
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                strquesdet = strval
                If strval = "1" Then
                    MsgBox("QId not found", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "2" Then
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "3" Then
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "4" Then
                    objStreamReader.Close()
                    readStream.Close()
                    objResponse.Close()
                    procto_download_quesdetfile()
                Else
                    objStreamReader.Close()
                    readStream.Close()
                    objResponse.Close()
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub procto_download_quesdetfile()
        'this procedure downloads the questiondetails file which is an xml file from the server
        Dim myPath As String = ""
        Dim DownloadPath As String = ""
        Dim startpos, endpos, length, serverspace, serverslash, i, j, k As Integer
        Dim strdbname As String = ""
        If gstrmode = "1" Then
            strdbname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strdbname = "User" & gstradminid & "_" & gfoldername
        End If
        DownloadPath = gserverurl & "/" & strdbname & "/" & "Question.xml"
        myPath = App_path() & "\" & "Question.xml"
        Dim temppath As String = App_path() & "/"
        If checkfor_fileexists(myPath) = True Then
            'delete the file
            procto_delete_file(myPath)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(DownloadPath, myPath) = True Then
                'write the xml file into datatable
                procto_writexmltodatatable()
            End If
        End If
    End Sub
    Private Sub proctosend_qidfor_insert()
        Dim strop As String = "11" 'to check if tables need reordering
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorExamOperations.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                If strval = "1" Then
                    MsgBox("Could not reorder question table", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "2" Then
                    MsgBox("Could not reorder answer table", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "3" Then
                    'updated successfully
                    Exit Sub
                Else
                    objStreamReader.Close()
                    readStream.Close()
                    objResponse.Close()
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
        Dim strdifflvl As String
        Dim strques As String = ""
        Dim strexhibitpath As String = ""
        Dim strexpln As String
        Dim strbackupdifflvl As String = ""
        Dim strcat As String = ""
        Dim strsubcategory As String = ""
        strexmessage = ""
        If validatedata() = False Then
            Exit Sub
        End If
        gintqid = CInt(lblqid.Text)
        strdifflvl = fetchdifflevel()

        strbackupdifflvl = strdifflvl
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
        If txtexpln.Text = "" Then
            strexpln = "NA"
        Else
            If txtexpln.Text = "Click here to add explanation" Then
                strexpln = "NA"
            Else
                strexpln = Replace(txtexpln.Text, "'", "''")
            End If
        End If
        'replace the double quotes with # to store in db
        strexpln = replace_doublequotes(strexpln)
        strques = Replace(txtquestion.Text, "'", "''")
        'replace 2 consecutive single quotes with 3 single quotes for now grace period
        strques = replace_doublequotes(strques)

        strcat = cboCategory.Text
        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        Insert_question_detailsto_server(strques, strdifflvl, strexhibitpath, strexpln, strcat, strsubcategory)
    End Sub
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        'this procedure will insert quesdetails in server
        Dim strop As String = "14" 'to insert question
        Dim strcommand As String = ""
        Dim objUri As System.Uri
        Dim readStream As Stream = Nothing
        Dim strsubqtype As String = "NA"
        Dim strscore As String = txtScore.Text
        strexmessage = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                objUri = New System.Uri(gserverurl & "/AuthorExamOperations.php") 'hosting the '.php' file in our domain, where '.php' file is placed
                Dim objHttp As HttpWebRequest = WebRequest.Create(objUri)
                strcommand = ""
                strcommand = "&op=" & strop & "&candidateid=" & gstrcandid & "&startqid=" & gintqid & "&as=" & gstrmode & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strscore) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype & functoret_matchpairs()
                Dim arrData() As Byte = System.Text.Encoding.UTF8.GetBytes(strcommand) 'Encoding our data, GetBytes function will encode our  data in bytes and the resulting bytes array are stored in ‘arrData()’ variable
                'Specifies the HTTP data transfer method used in this request. In our case the method will be ‘POST’
                objHttp.Method = "POST"
                'Gets or sets the value of the Content-type HTTP header, In our case the ‘ContentType’ will be ‘application/x-www-form-urlencoded’
                objHttp.ContentType = "application/x-www-form-urlencoded"
                'Requesting for a stream and writing the encoded data to the HTTP request stream
                readStream = objHttp.GetRequestStream()
                readStream.Write(arrData, 0, arrData.Length)
                readStream.Close()
                'Read the response from our '.php' file
                Dim objResponse As WebResponse = objHttp.GetResponse
                readStream = objResponse.GetResponseStream()
                Dim objStreamReader As New StreamReader(readStream)
                Dim strval As String = objStreamReader.ReadToEnd()
                If strval = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "add questions")
                    Exit Sub
                ElseIf strval = "3" Then
                    'added successfully
                    proctoupload_exhibit(strexhibitpath)
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully", MsgBoxStyle.Information, "add questions")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file", MsgBoxStyle.Information, "upload image failure")
                        Exit Sub
                    End If
                ElseIf strval = "4" Then
                    'category name not found actually there is no 4 we are inserting new category happens in frminsertnewquestion - successful
                    MsgBox("Category not found", MsgBoxStyle.Information, "category not found")
                    Exit Sub
                End If
                objStreamReader.Close()
                readStream.Close()
                objResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub proctoupload_exhibit(ByVal strexhibitpath As String)
        Dim strdet() As String
        Dim stroriginal As String = ""
        Dim strmodified As String = ""
        strdet = Split(strexhibitpath, "#")
        If UBound(strdet) > 0 Then
            stroriginal = strdet(0)
            strmodified = strdet(1)
            If stroriginal <> "" And stroriginal <> "NA" Then
                upload_exhibit_toftpserver(stroriginal)
            End If
            If strmodified <> "" And strmodified <> "NA" Then
                upload_exhibit_toftpserver(strmodified)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath)
            End If
        End If
    End Sub

End Class
