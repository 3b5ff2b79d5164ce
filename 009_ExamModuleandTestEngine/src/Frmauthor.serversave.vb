' Sends exam authoring data to a server and then uploads the files each question refers to.
' Categories, subcategories and questions go to AuthorExamOperations.php as form POSTs, each
' marked by an op code and carrying the current candidate, exam folder and mode. Duplicate checks
' are done locally against in-memory arrays before any call. When a question save gets the reply
' "3", helpers split "#"-joined file references and pass each name to one FTP uploader. The
' uploader reports failure through the shared strexmessage field, which the question savers clear
' before uploading and read afterwards.
Imports System.Management
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Drawing.Printing
Imports System.Xml.XPath
Imports Syncfusion.Windows.Forms


Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when strcategory matches an entry of strcatarr ignoring case, and the default
    ''' False otherwise. The loop runs from index 0 to one below UBound, so the element at the upper
    ''' bound is never compared. With UBound 0 nothing is compared and the result is False.
    ''' </summary>
    Private Function check_category_alreadyexists(ByVal strcategory As String) As Boolean
        Dim intcatcnt As Integer
        For intcatcnt = 0 To UBound(strcatarr) - 1
            If UCase(strcategory) = UCase(strcatarr(intcatcnt)) Then
                check_category_alreadyexists = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Posts op 1 with the category and its three scores. Replies "1" or "3" give True and "2"
    ''' gives False. Any other reply, no network, or an exception (shown in a message box) leaves
    ''' the default False.
    ''' </summary>
    Private Function procto_add_category(strcategory As String, intmaxscore As Integer, intpassscore As Integer, intmustpass As Integer) As Boolean
        Dim strmode As String = "1", strpostdata As String, returnstring As String, streamwriter As StreamWriter
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim responseStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim logdata As String = ""
                ' Only the category is URL-encoded. The ids, exam name and mode are sent as they
                ' are, so an & or = in them would split or merge form fields.
                logdata = "&op=" & strmode & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & WebUtility.UrlEncode(strcategory) & "&as=" & gstrmode & "&categorymin=" & intmaxscore & "&categorypass=" & intpassscore & "&categorymust=" & intmustpass
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(logdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' The body is written and the request stream closed before GetResponse, which
                ' sends the request and waits for the server's reply.
                responseStream = request.GetRequestStream()
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()
                Dim response As WebResponse = request.GetResponse()

                responseStream = response.GetResponseStream()
                Dim reader As New StreamReader(responseStream)

                Dim result As String
                result = reader.ReadToEnd()
                reader.Close()
                responseStream.Close()
                response.Close()
                strcategory = result
                If result = "1" Then
                    procto_add_category = True
                    Exit Function
                ElseIf result = "2" Then
                    procto_add_category = False
                    Exit Function
                ElseIf result = "3" Then
                    procto_add_category = True
                    Exit Function
                End If
            Else
                procto_add_category = False
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Subcategories are kept in strsubcatarr as "category#subcategory" keys, so a match needs both
    ''' names to agree. For example, "Math" and "Algebra" compare as "MATH#ALGEBRA". As in the
    ''' category check, the last index is not compared.
    ''' </summary>
    Private Function check_subcategory_alreadyexists(ByVal strsubcategory As String, strcategory As String) As Boolean
        Dim intsubcatcnt As Integer, strcamposiz As String
        strcamposiz = strcategory & "#" & strsubcategory
        For intsubcatcnt = 0 To UBound(strsubcatarr) - 1
            If UCase(strcamposiz) = UCase(strsubcatarr(intsubcatcnt)) Then
                check_subcategory_alreadyexists = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Posts op 17 with the subcategory and its scores. Every server reply ends the method the same
    ''' way, so the answer is not passed back. Only a missing network or an exception reaches the
    ''' user, as a message box.
    ''' </summary>
    Private Sub procto_save_subcategorydetailsto_server(strcategory As String, strsubcategory As String, intmaxscore As Integer, intpassscore As Integer, intmustpass As Integer)
        Dim logdata As String
        Dim streamwriter As StreamWriter
        Dim strmode As String = "17"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)

                ' Unlike the category call, the category and subcategory are sent without URL
                ' encoding.
                logdata = "&op=" & strmode & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcategory & "&as=" & gstrmode & "&subcategory=" & strsubcategory &
                    "&subcategorymin=" & intmaxscore & "&subcategorypass=" & intpassscore & "&subcategorymust=" & intmustpass
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(logdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                responseStream = request.GetRequestStream()
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()
                Dim response As WebResponse = request.GetResponse()
                responseStream = response.GetResponseStream()
                Dim reader As New StreamReader(responseStream)
                Dim strresult As String = reader.ReadToEnd()
                reader.Close()
                responseStream.Close()
                response.Close()
                strcategory = strresult
                If strresult = "1" Then
                    Exit Sub
                ElseIf strresult = "2" Then
                    Exit Sub
                ElseIf strresult = "3" Then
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
    ''' <summary>
    ''' Posts op 5 with a question, its six answers, the correct flags and file references, then
    ''' uploads the related files only when the server replies "3". Replies "1" and "2" report which
    ''' insert failed, and any other reply ends without a message.
    ''' </summary>
    Private Sub save_question_detailsto_server(strques As String, strdifflvl As String, strexhibitpath As String, strgrade As String,
        strexpln As String, strcat As String, strans1 As String, strans2 As String, strans3 As String, strans4 As String,
        strans5 As String, strans6 As String, strcor1 As String, strcor2 As String, strcor3 As String, strcor4 As String,
        strcor5 As String, strcor6 As String, strsubcategory As String)
        Dim logdata As String, strsubqt As String = strsubqtype
        Dim streamwriter As StreamWriter
        Dim strmode As String = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                ' The question text, explanation and answers are URL-encoded; the difficulty,
                ' exhibit path and correct flags are sent raw. The question type comes from
                ' strquesttype and the subtype from strsubqtype, both form-level state that must
                ' be set before this call.
                logdata = "&op=" & strmode & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & strquesttype & "&exhibit=" & strexhibitpath & "&grade=" & strgrade &
                    "&catid=" & strcat & "&expln=" & WebUtility.UrlEncode(strexpln) & "&ans1=" & WebUtility.UrlEncode(strans1) & "&ans2=" & WebUtility.UrlEncode(strans2) & "&ans3=" & WebUtility.UrlEncode(strans3) & "&ans4=" & WebUtility.UrlEncode(strans4) & "&ans5=" & WebUtility.UrlEncode(strans5) & "&ans6=" & WebUtility.UrlEncode(strans6) & "&c1=" & strcor1 & "&c2=" & strcor2 &
                    "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&as=" & gstrmode & "&subcatid=" & strsubcategory & "&subqtype=" & strsubqt
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(logdata)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                responseStream = request.GetRequestStream()
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()
                Dim response As WebResponse = request.GetResponse()
                responseStream = response.GetResponseStream()
                Dim reader As New StreamReader(responseStream)
                Dim strresult As String = reader.ReadToEnd()
                reader.Close()
                responseStream.Close()
                response.Close()
                If strresult = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "insert questions")
                    Exit Sub
                ElseIf strresult = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "insert questions")
                    Exit Sub
                ElseIf strresult = "3" Then
                    ' Cleared here so that the check below sees only errors from this question's
                    ' uploads.
                    strexmessage = ""
                    ' The exhibit path may join an exhibit and an audio file as "exhibit#audio".
                    ' The difficulty string is split the same way to find an explanation audio
                    ' file.
                    proctoupload_qusaudandexhibit(strexhibitpath)
                    proctoupload_explnaudiofille(strdifflvl)
                    ' For PDF questions the question and explanation fields hold file names, which
                    ' are uploaded as files. HT questions upload the exhibit path as one name, the
                    ' explanation audio and every pending image file.
                    If strquesttype = "PDF" Then
                        proctoupload_qus_explnpdffile(strques, strexpln)
                    ElseIf strquesttype = "HT" Then
                        If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                            upload_exhibit_toftpserver(strexhibitpath)
                        End If
                        proctoupload_explnaudiofille(strdifflvl)
                        procto_upload_imagefiles()
                    End If
                    ' A failed upload stays in strexmessage, so this check sees a failure of any
                    ' file uploaded.
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check", MsgBoxStyle.Information, "insert questions")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sends the same op 5 call for HTML questions, but the grade is fixed at "1", the type comes
    ''' from gstrqtype and no field is URL-encoded. Server replies and upload errors are not shown
    ''' here; upload failures are left in strexmessage.
    ''' </summary>
    Private Sub save_htmlquestion_detailsto_server(strques As String, strdifflvl As String, strexhibitpath As String,
            strexpln As String, strcat As String, strans1 As String, strans2 As String, strans3 As String, strans4 As String,
            strans5 As String, strans6 As String, strcor1 As String, strcor2 As String, strcor3 As String, strcor4 As String,
            strcor5 As String, strcor6 As String, strsubcategory As String)
        Dim intgrade As Integer, strsubqt As String = strsubqtype,
            logdata As String, result As String, strmode As String = "5"
        Dim streamwriter As StreamWriter
        Dim strgrade As String = "1"
        ' The subtype is trimmed before sending, and strexmessage is cleared before the request so
        ' it holds only errors from this save.
        strsubqt = Trim(strsubqt)
        strexmessage = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                logdata = "&op=" & strmode & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & strques & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & strexhibitpath & "&grade=" & strgrade &
                    "&catid=" & strcat & "&expln=" & strexpln & "&ans1=" & strans1 & "&ans2=" & strans2 & "&ans3=" & strans3 & "&ans4=" & strans4 & "&ans5=" & strans5 & "&ans6=" & strans6 & "&c1=" & strcor1 & "&c2=" & strcor2 &
                    "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&as=" & gstrmode & "&subcatid=" & strsubcategory & "&subqtype=" & strsubqt

                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(logdata)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                responseStream = request.GetRequestStream()
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()
                Dim response As WebResponse = request.GetResponse()
                responseStream = response.GetResponseStream()
                Dim reader As New StreamReader(responseStream)
                Dim strresult As String = reader.ReadToEnd()
                reader.Close()
                responseStream.Close()
                response.Close()
                If strresult = "1" Then
                    Exit Sub
                ElseIf strresult = "2" Then
                    Exit Sub
                ElseIf strresult = "3" Then
                    ' An exhibit of "" or "NA" means none; otherwise the whole path is uploaded as
                    ' one file name.
                    If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    proctoupload_explnaudiofille(strdifflvl)
                    procto_upload_imagefiles()
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Uploads each non-empty name in strtmpimgfiles from index 0 to one below UBound. Nothing is
    ''' uploaded when UBound is 0; with UBound 3, indices 0, 1 and 2 are uploaded.
    ''' </summary>
    Private Sub procto_upload_imagefiles()

        Dim intimgcnt As Integer, strimgfilename As String = ""

        If UBound(strtmpimgfiles) > 0 Then
            For intimgcnt = 0 To UBound(strtmpimgfiles) - 1
                strimgfilename = strtmpimgfiles(intimgcnt)
                If strimgfilename <> "" Then
                    upload_exhibit_toftpserver(strimgfilename)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Splits the exhibit path on "#". With two or more parts, the first is the exhibit and the
    ''' second an audio file, and each is uploaded unless it is "" or "NA"; for example,
    ''' "pic.png#NA" uploads only pic.png. A path with no "#" is uploaded whole under the same rule.
    ''' </summary>
    Private Sub proctoupload_qusaudandexhibit(strexhibitpath As String)
        Dim strarr As String(), strexfile As String = "", straudfile As String = ""
        strarr = Split(strexhibitpath, "#")
        If UBound(strarr) > 0 Then
            strexfile = strarr(0)
            straudfile = strarr(1)
            If strexfile <> "" And strexfile <> "NA" Then
                upload_exhibit_toftpserver(strexfile)
            End If
            If straudfile <> "" And straudfile <> "NA" Then
                upload_exhibit_toftpserver(straudfile)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uploads the part after the first "#", so "x#clip.mp3" uploads clip.mp3; with no "#" nothing
    ''' is uploaded. The second part is passed on without a check for "" or "NA".
    ''' </summary>
    Private Sub proctoupload_explnaudiofille(straudvid As String)
        Dim strarr As String(), straudfile As String = ""
        strarr = Split(straudvid, "#")
        If UBound(strarr) > 0 Then
            straudfile = strarr(1)
            upload_exhibit_toftpserver(straudfile)
        Else
        End If
    End Sub
    ''' <summary>
    ''' Uploads the question file when it is named, and the explanation file unless it is "" or
    ''' "NA".
    ''' </summary>
    Private Sub proctoupload_qus_explnpdffile(strques As String, strexpln As String)
        If strques <> "" Then
            upload_exhibit_toftpserver(strques)
        End If
        If strexpln <> "" And strexpln <> "NA" Then
            upload_exhibit_toftpserver(strexpln)
        End If
    End Sub
    ''' <summary>
    ''' Uploads one file from the import_questions folder under the application path to the FTP
    ''' server over SSL. When the server answers 530 it retries after a login dialog. WebException
    ''' messages go to strexmessage. Other exceptions, such as a missing local file, are not caught
    ''' here and reach the caller's handler.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(strexhibitpath As String)
        Dim cnt As Integer = 0, trytoftplogin As Boolean = False
        ' This is cleared at the start of every upload; a successful upload restores any earlier
        ' error, so after several uploads a failure of any of them is kept.
        Dim strprevmessage As String = strexmessage
        strexmessage = ""
        modexportexam.checkfor_ftploginfile()
        While (True)
            ' Set only after a 530 reply. The dialog is modal, and cnt counts how many times it
            ' has been shown.
            If trytoftplogin Then
                Dim frmlogin As New frmftplogin
                frmlogin.ShowDialog()


                trytoftplogin = False
                cnt += 1
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim strfinalftppath As String, stremailpath As String, frequest As System.Net.FtpWebRequest, BinaryReader As Byte(),
                    str1path As String, strserversidefilename As String
            strfinalftppath = functoretfinalftppath() 'ftp server path
            stremailpath = ""
            ' The remote folder is "User" plus the candidate id in mode 1 or the admin id in mode
            ' 2, then "_" and the exam folder. For example, mode 1 with candidate 42 and folder
            ' Exam1 gives User42_Exam1. Any other mode leaves the folder empty, so the path
            ' contains "//".
            If gstrmode = "1" Then
                stremailpath = "User" & gstrcandid & "_" & gfoldername
            ElseIf gstrmode = "2" Then
                stremailpath = "User" & gstradminid & "_" & gfoldername
            End If
            str1path = App_path() & "\import_questions\" & strexhibitpath
            strserversidefilename = strexhibitpath
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                ' The remote file keeps the same name as the local file.
                frequest = FtpWebRequest.Create(strfinalftppath & "/" & stremailpath & "/" & strserversidefilename)
                frequest.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
                ' EnableSsl requests an encrypted FTP session, so the server must support TLS for
                ' the upload to connect.
                frequest.EnableSsl = True
                frequest.Method = WebRequestMethods.Ftp.UploadFile
                'open file to upload
                BinaryReader = System.IO.File.ReadAllBytes(str1path)
                Using sremailstream As Stream = frequest.GetRequestStream()
                    sremailstream.Write(BinaryReader, 0, BinaryReader.Length)
                    sremailstream.Close()
                End Using
                strexmessage = strprevmessage
                Me.Cursor = Cursors.Default
            Catch se As WebException
                strexmessage = se.Message
                ' The match is on the 530 status code of the FTP reply, whatever the wording of
                ' the message.
                If TypeOf se.Response Is FtpWebResponse AndAlso DirectCast(se.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    ' cnt starts at 0 and rises once per dialog, so at most three login dialogs
                    ' are shown. The fourth 530 reply, or gblnftplogincancel being True, ends with
                    ' the failure message.
                    If cnt < 3 And modexportexam.gblnftplogincancel = False Then
                        trytoftplogin = True
                        Continue While
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "login failed")
                        trytoftplogin = False
                        ' The cancel flag is reset so that the next upload may prompt for a login
                        ' again.
                        modexportexam.gblnftplogincancel = False
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End Try
            ' Reached after a success or after a WebException other than 530, whose message stays
            ' in strexmessage. Only the 530 path loops back.
            Exit While
        End While
    End Sub
End Class
