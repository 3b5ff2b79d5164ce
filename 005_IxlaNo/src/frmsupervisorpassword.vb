' Supervisor sign-in form for an exam. On load it asks the server (op 13) about the current
' admin's supervisors and, on reply "2", downloads that admin's SupDetails.xml and fills two
' parallel arrays of supervisor ids and emails. On Enter, the email and password go to
' desktop_login.php (op 4). A reply of "1" is accepted only if the typed email is found in those
' arrays and the server (op 12) confirms that supervisor for the current exam, after which
' frmpaperconf opens. The arrays must be filled by Load before any login check can succeed.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Xml
Public Class frmsupervisorpassword
    ''' <summary>
    ''' Parallel to strsupemailidarr: index k holds the id of the supervisor whose email is at index
    ''' k. The last slot is always an unfilled spare.
    ''' </summary>
    Dim intsupidarr() As Integer
    Dim strsupemailidarr() As String
    ''' <summary>
    ''' Opens the recovery dialog modally, so this form waits until it is closed.
    ''' </summary>
    Private Sub lblforgotpass_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        Dim email As String = ""
        email = txtusername.Text
        Dim frm As New frmforgotsupervisorpass()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' A user-initiated close ends the whole application. e.Cancel is set back to its own value, so
    ''' the close is never vetoed. Other close reasons are left alone.
    ''' </summary>
    Private Sub frmsupervisorpassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Application.Exit()
                e.Cancel = cancel
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Each array starts with one empty slot, which the XML reader fills and then grows. With no
    ''' supervisors loaded, UBound stays 0 and no login can pass the exam check.
    ''' </summary>
    Private Sub frmsupervisorpassword_Load(sender As Object, e As EventArgs) Handles Me.Load
        ReDim intsupidarr(0)
        ReDim strsupemailidarr(0)
        populate_supervisor()

    End Sub

    ''' <summary>
    ''' Looks up the trimmed email among the loaded entries, and the first match alone decides the
    ''' result. No match gives False.
    ''' </summary>
    Private Function check_supervisor_assignedtoexam() As Boolean
        Dim flag As Boolean
        Dim strsupemail As String
        strsupemail = txtusername.Text
        strsupemail = Trim(strsupemail)
        flag = False
        Dim k As Integer
        Dim intsupid As Integer
        ' UBound - 1 skips the trailing spare slot. With two supervisors loaded, UBound is 2 and k
        ' runs 0 to 1.
        For k = 0 To UBound(strsupemailidarr) - 1
            If strsupemailidarr(k) = strsupemail Then
                intsupid = intsupidarr(k)
                If check_supervisor_assigneto_exam(intsupid) = True Then
                    flag = True
                    Exit For
                Else
                    flag = False
                    Exit For
                End If

            End If
        Next
        Return flag
    End Function
    ''' <summary>
    ''' Returns True only when the server answers exactly "1". Any other reply, no network (after a
    ''' message) or any exception leaves check at its default False.
    ''' </summary>
    Private Function check_supervisor_assigneto_exam(ByVal intsupid As Integer) As Boolean
        Dim check As Boolean
        Dim op As String = "12"
        Dim intcandid As String = modcon.functo_ret_adminid()
        Dim strexamname As String = modcon.functo_ret_examname()
        Dim strexamname1 As String = ""
        Dim strexamname2 As String
        Dim varArr() As String
        ' Only the part before "#" is sent. For example, "Maths#Set A" splits into "Maths" and
        ' "Set A", and a name without "#" is used whole with "NA" as the second part.
        varArr = Split(strexamname, "#")
        If UBound(varArr) > 0 Then
            strexamname1 = varArr(0)
            strexamname2 = varArr(1)
        Else
            strexamname1 = strexamname
            strexamname2 = "NA"
        End If
        Try


            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim ns As Stream = Nothing
                Dim uri As New System.Uri(gserverurl & "/AuthorOperations.php")
                Dim req As Net.HttpWebRequest = Net.WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" & op & "&candidateid=" & intcandid & "&supid=" & intsupid & "&examname=" & WebUtility.UrlEncode(strexamname1)
                Dim byteVersion() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = req.GetRequestStream()
                newStream.Write(byteVersion, 0, byteVersion.Length)
                newStream.Close()
                Dim resp As Net.WebResponse = req.GetResponse()
                newStream = resp.GetResponseStream()
                Dim sr As New StreamReader(newStream)
                Dim result As String = sr.ReadToEnd()
                If result = "1" Then
                    check = True
                ElseIf result = "2" Then

                ElseIf result = "3" Then

                End If
                sr.Close()
                newStream.Close()
                resp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If


        Catch es As Exception

        End Try
        Return check
    End Function
    ''' <summary>
    ''' Runs once from Load. The XML download happens only when the server replies "2", and a reply
    ''' of "1" leaves the arrays empty. Exceptions, including those raised while parsing the XML,
    ''' are shown as a message box.
    ''' </summary>
    Private Sub populate_supervisor()
        Dim op As String = "13"
        Dim intuserid As String = modcon.functo_ret_adminid()
        Dim strxmlfname As String
        Try


            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim ns As Stream = Nothing
                Dim uri As New System.Uri(gserverurl & "/AuthorOperations.php")
                Dim req As Net.HttpWebRequest = Net.WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" & op & "&candidateid=" & intuserid
                Dim byteVersion() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = req.GetRequestStream()
                newStream.Write(byteVersion, 0, byteVersion.Length)
                newStream.Close()
                Dim resp As Net.WebResponse = req.GetResponse()
                newStream = resp.GetResponseStream()
                Dim sr As New StreamReader(newStream)
                Dim result As String = sr.ReadToEnd()
                If result = "1" Then

                ElseIf result = "2" Then
                    Call proctoread_supdetfrom_xmlfile()

                End If
                sr.Close()
                newStream.Close()
                resp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ec As Exception
            MsgBox(ec.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The file URL is built from the admin id, so id 7 gives gserverurl/User7/SupDetails.xml. The
    ''' file is saved next to the executable.
    ''' </summary>
    Private Sub proctoread_supdetfrom_xmlfile()
        Dim urlfile, strfilepath As String
        Dim pathString As String
        Dim tnumber As String = 0
        Dim n As Integer = 0
        Dim intsupid As Integer
        Dim strsupname, strfname, strlname, strmname, strmcqint As String
        Dim strprof, strage, strcontact, strremuname, stremail, strsex As String
        Dim strqualification As String
        Dim strverifykey, strstatus, strconfirmkey As String
        Dim key As String = ""
        Dim intuserid As String = ""
        intuserid = modcon.functo_ret_adminid
        key = "User" & intuserid
        urlfile = gserverurl & "/" & key & "/SupDetails.xml"
        strfilepath = My.Application.Info.DirectoryPath & "\SupDetails.xml"
        ' GetFile opens with OpenOrCreate, which does not truncate. Deleting first keeps a longer
        ' old file from leaving stale bytes after the new content.
        If checkfor_fileexists(strfilepath) = True Then
            procto_delete_file(strfilepath)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(urlfile, strfilepath) Then

            Else
                Exit Sub
            End If
            Dim XmlNL As XmlNodeList
            Dim XmlN As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(strfilepath)
            XmlNL = xmlDoc.SelectNodes("Authors/SupDetails")
            ' Fields are read by position: child 0 is the id and child 3 is the email. A
            ' non-numeric id throws on the Integer conversion.
            For Each XmlN In XmlNL
                intsupid = XmlN.ChildNodes.Item(0).InnerText
                ' Writes into the current spare last slot, then grows the array by one so a new
                ' spare exists. The arrays therefore always hold one more slot than the number of
                ' entries.
                intsupidarr(UBound(intsupidarr)) = intsupid
                ReDim Preserve intsupidarr(UBound(intsupidarr) + 1)

                stremail = XmlN.ChildNodes.Item(3).InnerText
                strsupemailidarr(UBound(strsupemailidarr)) = stremail
                ReDim Preserve strsupemailidarr(UBound(strsupemailidarr) + 1)
                n = n + 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Downloads the URL's body into memory and then writes it to newFile. Returns False on any
    ''' exception, including HTTP error statuses raised by GetResponse.
    ''' </summary>
    Private Function GetFile(filename As String, newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim req As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Dim resp As Net.HttpWebResponse = Nothing
        Dim fs As System.IO.FileStream = Nothing

        Try
            resp = DirectCast(req.GetResponse, HttpWebResponse)
            Dim ss As System.IO.Stream = resp.GetResponseStream
            ' New Byte(1000000) holds 1,000,001 bytes; it is doubled below whenever it fills.
            Dim bytes As Byte() = New Byte(1000000) {}
            Dim noBytes As Integer = bytes.Length
            Dim bytesShort As Integer = 0
            ' When the buffer fills exactly, it doubles. A first fill of 1,000,001 bytes grows it
            ' to 2,000,002 bytes with 1,000,001 bytes free. The loop ends when Read returns 0.
            While noBytes > 0
                Dim morebytes As Integer = ss.Read(bytes, bytesShort, noBytes)
                If morebytes = 0 Then
                    Exit While
                End If
                bytesShort += morebytes
                noBytes -= morebytes
                If noBytes = 0 Then
                    ReDim Preserve bytes(bytes.Length * 2 - 1)
                    noBytes = bytes.Length - bytesShort
                End If
            End While
            fs = New System.IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            ' Only the bytesShort bytes actually received are written, not the unused tail of the
            ' buffer.
            fs.Write(bytes, 0, bytesShort)
            ss.Close()
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
            If resp IsNot Nothing Then resp.Close()
        End Try
    End Function
    ''' <summary>
    ''' A missing file reaches the end of the function and returns the default False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) Then

            Return True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)

        If File.Exists(strfname) Then

            File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Both fields must be non-empty before the server is contacted. On success the next form is
    ''' shown before this one is disposed.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtusername.Text = "" Then
            MsgBox("Please enter Email-id", MsgBoxStyle.Information, "Email-id")
            Exit Sub
        End If
        If txtpassword.Text = "" Then
            MsgBox("Please enter password", MsgBoxStyle.Information, "Password")
            Exit Sub
        End If
        If check_supervisorlogin() = True Then
            Dim frm As New frmpaperconf
            frm.Show()
            Call Dispose()
        Else
        End If
    End Sub
    ''' <summary>
    ''' Returns True only for reply "1" with a passing exam check. Replies "0" and "2" show their
    ''' own messages. Any other reply, no network (silently) or an exception (shown) returns the
    ''' default False.
    ''' </summary>
    Private Function check_supervisorlogin() As Boolean
        Dim check As Boolean
        Dim op As String = "4"
        Dim type As String = "sup"
        Dim username As String = txtusername.Text
        Dim pwd As String = txtpassword.Text
        Dim result As String = ""
        Dim key As String = ""
        Dim fname As String = ""
        Dim mcqfilename As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' These ServicePointManager settings are process-wide and also affect the later
                ' requests made by this form.
                ServicePointManager.Expect100Continue = True
                ServicePointManager.DefaultConnectionLimit = 9999
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim ns As Stream = Nothing
                Dim uri As New System.Uri(gserverurl & "/desktop_login.php")
                Dim req As Net.HttpWebRequest = Net.WebRequest.Create(uri)

                Dim postData As String = ""
                postData = "&op=" & op & "&uemail=" & WebUtility.UrlEncode(username) & "&pwd=" & WebUtility.UrlEncode(pwd) & "&type=" & type
                Dim byteVersion() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = req.GetRequestStream()
                newStream.Write(byteVersion, 0, byteVersion.Length)
                newStream.Close()
                Dim resp As Net.WebResponse = req.GetResponse()
                newStream = resp.GetResponseStream()
                Dim sr As New StreamReader(newStream)
                result = sr.ReadToEnd()
                resp.Close() 'the replies below return before the closing lines
                ' The three codes map to a wrong login, valid credentials, and an account that is
                ' not yet activated.
                If result = "0" Then
                    MsgBox("Please check your login details", MsgBoxStyle.Information, "Check Login")
                    Return False
                ElseIf result = "1" Then
                    ' The exam check makes a second request, and it relies on the arrays that
                    ' populate_supervisor filled during Load.
                    If check_supervisor_assignedtoexam() = True Then
                        check = True
                    Else
                        MsgBox("Check your login details,supervisor may not be assigned to this exam", MsgBoxStyle.Information, "Check Login")
                        check = False
                    End If
                    Return check
                ElseIf result = "2" Then
                    MsgBox("Your account is not activated.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "Activate account")
                    Return False

                End If
                sr.Close()
                newStream.Close()
                resp.Close()

            Else
                Exit Try
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Close passes through the FormClosing handler above.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
