' Collects an exam's name, number, company, author and type (online or paper), checks them, and
' registers the new exam with the remote server through form-encoded POST requests before opening
' the matching question-authoring form. The mode string given to the constructor decides what OK
' does: "a" validates and registers, "e" only opens the authoring form, and Load fills the fields
' from the local examinfo table in edit mode. Validation refreshes the author's exam list from the
' server into strexams, parses it into strtmpexamname and rejects a case-insensitive duplicate.
' After a successful registration the shared globals gfoldername, gstrexamfoldername and
' gstrexamnumber are set before the next form is shown and this one is disposed. A user close
' returns to frmaddexam, and several helpers write to a local Access database through either the
' shared con or a connection of their own.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Net.NetworkInformation

Public Class frmexaminfo

    ''' <summary>
    ''' Mode code stored by the constructor: "a" registers a new exam, "e" edits one. With any other
    ''' value OK does nothing and Load skips the database read.
    ''' </summary>
    Private strstat As String
    ''' <summary>
    ''' Raw reply from the exam-list request. It is set to "" when the server answers "2", and it
    ''' keeps its previous value when that request fails or there is no network.
    ''' </summary>
    Private strexams As String
    ''' <summary>
    ''' Existing exam names, rebuilt by procto_fill_examdetails. Each name is stored before the
    ''' array grows by one, so the last slot is always an empty spare, and readers stop at UBound -
    ''' 1.
    ''' </summary>
    Private strtmpexamname() As String
    Public Sub New(ByVal strst As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        strstat = strst
    End Sub

    ''' <summary>
    ''' Dispatches on the mode fixed at construction. Validation and the server call happen only on
    ''' the add path.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        If strstat = "a" Then
            procto_addexamdetails()
        ElseIf strstat = "e" Then
            procto_editexamdetails()
        End If
    End Sub

    ''' <summary>
    ''' Opens the authoring form straight away. The edited fields are neither validated nor saved
    ''' here, so the form relies on globals that are already set.
    ''' </summary>
    Private Sub procto_editexamdetails()
        Dim frmaddquest As New Frmauthor
        frmaddquest.Show()
        Me.Dispose()
    End Sub

    Private Sub procto_addexamdetails()
        procto_send_examdetailsto_server()
    End Sub
    ''' <summary>
    ''' Posts op 5 with the global email to AuthorCreatedb.php and returns the server's raw reply.
    ''' With no network, or after an exception (its message is shown), the function returns Nothing.
    ''' </summary>
    Private Function fetch_candidateid_from_server() As String
        Dim strop As String = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ' Lets the operating system pick the TLS version. The setting is process-wide, so
                ' it affects every later request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim res As WebResponse
                Dim reader As StreamReader
                Dim request As HttpWebRequest
                Dim dataStream As Stream = Nothing
                Dim uri As Uri = Nothing
                uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = WebRequest.Create(uri)
                Dim strsendata As String = ""
                strsendata = "&op=" & strop & "&uemail=" & gstremailid
                ' Convert the POST data to a byte array.
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(strsendata)

                ' Set the Method property of the request to POST.
                request.Method = "POST"
                ' Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                dataStream = request.GetRequestStream()
                ' Write the data to the request stream.
                dataStream.Write(byteArray, 0, byteArray.Length)
                ' Close the Stream object.
                dataStream.Close()
                ' Get the response.
                res = request.GetResponse()
                ' Get the stream containing content returned by the server.
                dataStream = res.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' Assigning to the function name sets the return value, and the streams below are
                ' still closed afterward.
                fetch_candidateid_from_server = responseFromServer
                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                res.Close()
            Else
                ' Leaves with the default return value Nothing and shows no message.
                Exit Function  'error in sending details to server
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub procto_send_examdetailsto_server()
        Dim strop As String = "1" '' checks the existence of exam name in addnewexam table
        Dim candid As String = ""
        Dim strexamname As String = txtexamname.Text

        strexamname = Trim(strexamname)
        ' validatedata shows its own message and focuses the bad field, so leaving quietly here is
        ' enough.
        If validatedata() = False Then
            Exit Sub
        End If
        ' validatedata has already ensured that one of the two buttons is checked, so one branch
        ' always runs.
        If rdoonline.Checked = True Then
            procto_create_onlineexam()
        ElseIf rdooffline.Checked = True Then
            procto_create_paperpenexam()
        End If

    End Sub
    ''' <summary>
    ''' Registers an online exam through op 1 on AuthorCreatedb.php. The company name is not sent.
    ''' On reply "2" the globals are set and the online authoring form replaces this one; on every
    ''' other outcome this form stays open.
    ''' </summary>
    Private Sub procto_create_onlineexam()
        Dim strop As String = "1" '' checks the existence of exam name in addnewexam table
        Dim candid As String = ""
        Dim strexamname As String = txtexamname.Text

        strexamname = Trim(strexamname)

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim res As WebResponse
                Dim reader As StreamReader
                Dim request As HttpWebRequest
                Dim dataStream As Stream = Nothing
                Dim uri As Uri = Nothing
                uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = WebRequest.Create(uri)
                Dim strsendata As String = ""
                ' The body is built by concatenation, with the typed values form-encoded. The names
                ' are limited to letters, digits, hyphen and space by validatedata.
                strsendata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(strexamname) & "&examnumber=" & WebUtility.UrlEncode(txtexamnumber.Text) & "&authname=" & WebUtility.UrlEncode(txtauthorname.Text)
                ' Convert the POST data to a byte array.
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(strsendata)

                ' Set the Method property of the request to POST.
                request.Method = "POST"
                ' Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                dataStream = request.GetRequestStream()
                ' Write the data to the request stream.
                dataStream.Write(byteArray, 0, byteArray.Length)
                ' Close the Stream object.
                dataStream.Close()
                ' Get the response.
                res = request.GetResponse()
                ' Get the stream containing content returned by the server.
                dataStream = res.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                res.Close()
                ' The reply is a single code: 1 name taken, 2 created, 3 email lookup failed, 4
                ' table creation failed, 5 weblink insert failed. Any other reply shows nothing.
                If responseFromServer = "1" Then ''exam already exists
                    MsgBox("Exam with this name already exists,give different name")
                    Exit Sub
                ElseIf responseFromServer = "2" Then  ' exam added to server
                    MsgBox("Exam added sucessfully, you can start entering the questions")
                    ' These globals take the same trimmed name that the server got.
                    gfoldername = strexamname
                    ' For example, exam "Maths Test" with admin "admin1" gives the folder name
                    ' "Maths Test_admin1".
                    gstrexamfoldername = strexamname & "_" & gstradminname
                    ' An empty number is stored as "0". Only a truly empty box counts, because the
                    ' text is not trimmed first.
                    If txtexamnumber.Text = "" Then
                        gstrexamnumber = "0"
                    Else
                        gstrexamnumber = txtexamnumber.Text
                    End If
                    Dim frmaddquest As New Frmauthor
                    frmaddquest.Show()
                    ' This form is disposed after the next form is shown, so it cannot be returned
                    ' to.
                    Me.Dispose()
                ElseIf responseFromServer = "3" Then  'error in fetching email id
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "add new exam")
                    Exit Sub
                ElseIf responseFromServer = "4" Then  'error in creating tables
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "add new exam")
                    Exit Sub
                ElseIf responseFromServer = "5" Then  'error in inserting weblink
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "add new exam")
                    Exit Sub
                End If

            Else
                ' Without a network the request is never built and no global changes.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return
            End If

        Catch ex As Exception
            ' Any failure while building the request or reading the reply ends up here. The
            ' message is shown and this form stays open for another try.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as the online path, but posts to PaperExamScripts.php and opens the
    ''' paper-and-pen authoring form on success. The reply codes are read the same way.
    ''' </summary>
    Private Sub procto_create_paperpenexam()
        Dim strop As String = "1" '' checks the existence of exam name in addnewexam table
        Dim strexamname As String = txtexamname.Text

        strexamname = Trim(strexamname)

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim res As WebResponse
                Dim reader As StreamReader
                Dim request As HttpWebRequest
                Dim dataStream As Stream = Nothing
                Dim uri As Uri = Nothing
                uri = New Uri(gserverurl & "/PaperExamScripts.php")
                request = WebRequest.Create(uri)
                Dim strsendata As String = ""
                strsendata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(strexamname) & "&examnumber=" & WebUtility.UrlEncode(txtexamnumber.Text) & "&authname=" & WebUtility.UrlEncode(txtauthorname.Text)
                ' Convert the POST data to a byte array.
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(strsendata)

                ' Set the Method property of the request to POST.
                request.Method = "POST"
                ' Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                dataStream = request.GetRequestStream()
                ' Write the data to the request stream.
                dataStream.Write(byteArray, 0, byteArray.Length)
                ' Close the Stream object.
                dataStream.Close()
                ' Get the response.
                res = request.GetResponse()
                ' Get the stream containing content returned by the server.
                dataStream = res.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                res.Close()
                If responseFromServer = "1" Then ''exam already exists
                    MsgBox("Exam with this name already exists,give different name", MsgBoxStyle.Information, "exam name exist")
                    Exit Sub
                ElseIf responseFromServer = "2" Then  ' exam added to server
                    MsgBox("Exam added sucessfully, you can start entering the questions", MsgBoxStyle.Information, "add new exam")
                    ' Sets the same globals as the online path so that the paper authoring form
                    ' finds the new exam.
                    gfoldername = strexamname
                    gstrexamfoldername = strexamname & "_" & gstradminname
                    If txtexamnumber.Text = "" Then
                        gstrexamnumber = "0"
                    Else
                        gstrexamnumber = txtexamnumber.Text
                    End If
                    Dim frmpenpaper As New frmauthorpenpaper
                    frmpenpaper.Show()
                    Me.Dispose()
                ElseIf responseFromServer = "3" Then  'error in fetching email id
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "add new exam")
                    Exit Sub
                ElseIf responseFromServer = "4" Then  'error in creating tables
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "add new exam")
                    Exit Sub
                ElseIf responseFromServer = "5" Then  'error in inserting weblink
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "add new exam")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Uses the shared connection con, which must already be open. It removes every row of
    ''' Cand_Details, because there is no WHERE clause.
    ''' </summary>
    Private Sub delete_canddetails()
        Dim delcand As New OleDbCommand("delete * from Cand_Details", con)
        delcand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Opens its own connection to imagefiles\author_db.mdb under the application path, and this
    ''' local con hides the shared one. It then inserts one examinfo row built from the form's
    ''' fields.
    ''' </summary>
    Private Sub update_examdetailsto_imagefilesfolder()
        Dim con As OleDbConnection = Nothing
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        Dim examnumber As String = ""
        Dim companyname As String = ""
        Dim insertrec As OleDbCommand
        ' The blank check trims the text, but a non-blank value is stored as typed. A blank number
        ' or company becomes the placeholder "NA", which fetch_examdetails later turns back into
        ' an empty box.
        examnumber = IIf(Trim(txtexamnumber.Text) = "", "NA", txtexamnumber.Text)
        companyname = IIf(Trim(txtcompanyname.Text) = "", "NA", txtcompanyname.Text)

        ' OleDb binds ? markers by position, so the AddWithValue calls must stay in column order.
        ' The parameter names are ignored.
        insertrec = New OleDbCommand("insert into examinfo(examname,examnumber,companyname,authorname,examfoldername) values(?,?,?,?,?)", con)
        insertrec.Parameters.AddWithValue("@examname", txtexamname.Text)
        insertrec.Parameters.AddWithValue("@examnumber", examnumber)
        insertrec.Parameters.AddWithValue("@companyname", companyname)
        insertrec.Parameters.AddWithValue("@authorname", txtauthorname.Text)
        ' Concatenating with "" turns a Nothing folder name into an empty string before it is
        ' bound.
        insertrec.Parameters.AddWithValue("@examfoldername", gfoldername & "")
        insertrec.ExecuteNonQuery()
        con.Close()
        con = Nothing
    End Sub
    ''' <summary>
    ''' Uses the shared con to rename the folder of every examinfo row whose examname equals the box
    ''' text exactly, untrimmed.
    ''' </summary>
    Private Sub update_examinfotable1(ByVal strexamfoldername As String)
        Dim updrec As New OleDbCommand("update examinfo set examfoldername=? where examname=?", con)
        updrec.Parameters.AddWithValue("@examfoldername", strexamfoldername & "")
        updrec.Parameters.AddWithValue("@examname", txtexamname.Text)
        updrec.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Mirrors sourcePath into destPath recursively. An existing destination first loses the files
    ''' at its own level, but not its subfolders, and then receives each source file. Each
    ''' subdirectory is handled the same way by a recursive call with the matching destination path.
    ''' </summary>
    Private Shared Sub CopyDirectory(ByVal sourcePath As String, ByVal destPath As String)
        If Not Directory.Exists(destPath) Then
            'Folder path not exist, create all directories
            Directory.CreateDirectory(destPath)
        Else
            'before copying the files, delete all existing files in destination path
            Dim dstFiles As String() = Directory.GetFiles(destPath)
            For Each dstFileName As String In dstFiles
                Dim fileName As String = dstFileName
                ' This rebuilds the same full path as dstFileName, since the file comes from
                ' destPath itself.
                Dim destFile As String = Path.Combine(destPath, Path.GetFileName(fileName))
                If File.Exists(destFile) Then
                    File.Delete(destFile)
                End If
            Next
        End If


        ' Now copy all of the files
        Dim files As String() = Directory.GetFiles(sourcePath)
        For Each fileName As String In files
            Dim destFile As String = Path.Combine(destPath, Path.GetFileName(fileName))
            ' After the clearing above, a file is skipped only if it reappears between the two
            ' loops.
            If Not File.Exists(destFile) Then
                File.Copy(fileName, destFile)
            End If
        Next
        For Each dirs As String In Directory.GetDirectories(sourcePath)
            Dim dirsPath As String = dirs
            Dim destFile As String = Path.Combine(destPath, Path.GetFileName(dirsPath))
            'Call method recursively
            CopyDirectory(dirsPath, destFile)
        Next

    End Sub
    ''' <summary>
    ''' Uses the shared con to insert the examinfo row. It then sets the exam name in every AdminDef
    ''' and AdminConfig row, since neither update has a WHERE clause, and finally writes exam.enc.
    ''' </summary>
    Private Sub insertupdatetable()
        Dim insertrec As OleDbCommand
        Dim examnumber As String = ""
        Dim companyname As String = ""
        examnumber = IIf(Trim(txtexamnumber.Text) = "", "NA", txtexamnumber.Text)
        companyname = IIf(Trim(txtcompanyname.Text) = "", "NA", txtcompanyname.Text)

        insertrec = New OleDbCommand("insert into examinfo(examname,examnumber,companyname,authorname,examfoldername) values(?,?,?,?,?)", con)
        insertrec.Parameters.AddWithValue("@examname", txtexamname.Text)
        insertrec.Parameters.AddWithValue("@examnumber", examnumber)
        insertrec.Parameters.AddWithValue("@companyname", companyname)
        insertrec.Parameters.AddWithValue("@authorname", txtauthorname.Text)
        insertrec.Parameters.AddWithValue("@examfoldername", gfoldername & "")
        insertrec.ExecuteNonQuery()
        insertrec = New OleDbCommand("update AdminDef set ExamNameDef=?", con)
        insertrec.Parameters.AddWithValue("@examname", txtexamname.Text)
        insertrec.ExecuteNonQuery()
        insertrec = New OleDbCommand("update AdminConfig set ExamName=?", con)
        insertrec.Parameters.AddWithValue("@examname", txtexamname.Text)
        insertrec.ExecuteNonQuery()
        create_examencfile()
    End Sub
    ''' <summary>
    ''' Writes exam.enc inside App_path()\gfoldername so that it holds just the folder name and a
    ''' newline. That folder must already exist, or File.Create throws.
    ''' </summary>
    Private Sub create_examencfile()
        Dim str As String = ""
        Dim strfoldername As String = ""
        Dim strfinalfile As String = ""

        strfoldername = App_path() & "\" & gfoldername
        strfinalfile = strfoldername & "\exam.enc"
        If Not File.Exists(strfinalfile) Then
            ' Dispose releases the handle that File.Create returns, so the StreamWriter below can
            ' open the same file.
            File.Create(strfinalfile).Dispose()
        Else
            File.WriteAllText(strfinalfile, "")
        End If
        ' Append mode on a file that was just emptied or created leaves a single line.
        Dim flwrite As New StreamWriter(strfinalfile, True)
        flwrite.WriteLine(gfoldername) ' write the examfoldername to this file
        flwrite.Close()
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows a message, focuses its control and
    ''' leaves. Exit Function returns the function's own default value False, not intsts. The empty
    ''' check reads the raw text, while the later checks use the trimmed copies.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim intsts As Boolean
        intsts = True
        Dim examname, authorname As String
        examname = txtexamname.Text
        authorname = txtauthorname.Text
        examname = Trim(examname)
        authorname = Trim(authorname)
        If rdoonline.Checked = False And rdooffline.Checked = False Then
            MsgBox("Please select Exam type", MsgBoxStyle.Information, "ExamInfo")
            intsts = False
            rdoonline.Focus()
            Exit Function
        End If
        If txtexamname.Text = "" Then
            MsgBox("Please Enter the exam name", MsgBoxStyle.Information, "ExamInfo")
            intsts = False
            txtexamname.Focus()
            Exit Function
        End If
        ' An all-space name trims to "" and validate_examname returns False for an empty string,
        ' so such a name is stopped here with the invalid-name message.
        If validate_examname(examname) = False Then
            MsgBox("Enter valid exam name, alphanumeric character,hyphen and space is allowed", MsgBoxStyle.Information, "invaid exam name")
            intsts = False
            txtexamname.Focus()
            Exit Function
        End If
        ' Makes a network round trip on every OK press, so the duplicate check always uses a fresh
        ' list, or the last one if that request fails.
        If check_examname_exists(examname) = True Then
            MsgBox("Exam with this name already exists,give different name", MsgBoxStyle.Information, "exam name exist")
            intsts = False
            txtexamname.Focus()
            Exit Function
        End If
        If Len(examname) <= 0 Then
            MsgBox("Exam Name should not be blank", MsgBoxStyle.Information, "add new exam")
            intsts = False
            txtexamname.Focus()
            Exit Function
        End If
        ' The 20-character limit is measured after trimming, so "  Maths  " counts as 5.
        If Len(examname) > 20 Then
            MsgBox("Exam Name should not be more than 20 characters", MsgBoxStyle.Information, "add new exam")
            intsts = False
            txtexamname.Focus()
            Exit Function
        End If
        If txtauthorname.Text = "" Then
            MsgBox("Please Enter the author name", MsgBoxStyle.Information, "ExamInfo")
            intsts = False
            txtauthorname.Focus()
            Exit Function
        End If
        If Len(authorname) > 20 Then
            MsgBox("Author Name should not be more than 20 characters", MsgBoxStyle.Information, "add new exam")
            intsts = False
            txtauthorname.Focus()
            Exit Function
        End If
        If validate_examname(authorname) = False Then
            MsgBox("Enter valid author name, alphanumeric characters,space and hyphen allowed", MsgBoxStyle.Information, "add new exam")
            intsts = False
            txtauthorname.Focus()
            Exit Function
        End If

        Return intsts
    End Function

    ''' <summary>
    ''' Refreshes the server list, then compares trimmed names without regard to case: "maths "
    ''' matches "MATHS". The loop stops before the spare empty slot at the end of strtmpexamname.
    ''' </summary>
    Private Function check_examname_exists(ByVal strexname As String) As Boolean
        Dim intcnt As Integer
        Dim strexistingexam As String = ""
        check_examname_exists = False
        procto_fetch_examdetails_fromserver()
        procto_fill_examdetails()

        For intcnt = 0 To UBound(strtmpexamname) - 1
            strexistingexam = strtmpexamname(intcnt)
            strexistingexam = Trim(strexistingexam)
            strexname = Trim(strexname)
            If UCase(strexistingexam) = UCase(strexname) Then
                check_examname_exists = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Close raises FormClosing, which returns the user to frmaddexam.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a user close, including the Close call from Cancel, opens frmaddexam. Other reasons,
    ''' such as application exit, close the form without opening another.
    ''' </summary>
    Private Sub frmexaminfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frmdef As New frmaddexam
                frmdef.Show()
                Me.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' In edit mode procto_accdatabase runs before fetch_examdetails, which reads through the
    ''' shared con. The online type is then checked by default in every mode.
    ''' </summary>
    Private Sub frmexaminfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If strstat = "e" Then
            procto_accdatabase()
            fetch_examdetails()
        End If
        rdoonline.Checked = True
        Dim strtmp As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strtmp
    End Sub

    ''' <summary>
    ''' Reads the first examinfo row for the current folder. Columns 0 to 3 are taken by position as
    ''' name, number, company and author, which matches the insert order used in this form. The
    ''' placeholder "NA" leaves its box unchanged.
    ''' </summary>
    Private Sub fetch_examdetails()
        Dim str As String
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("Select * from examinfo where examfoldername=?", con)
        cmd.Parameters.AddWithValue("@examfoldername", gfoldername & "")
        Dim result As OleDbDataReader
        result = cmd.ExecuteReader
        If result.HasRows Then
            result.Read()
            txtexamname.Text = result.Item(0)
            str = CStr(result.Item(1))
            If str <> "NA" Then
                txtexamnumber.Text = str
            End If
            str = CStr(result.Item(2))
            If str <> "NA" Then
                txtcompanyname.Text = str
            End If
            txtauthorname.Text = result.Item(3)
        End If
        result.Close()
    End Sub

    ''' <summary>
    ''' Opens a separate connection and shows the group-link dialog modally only if Cand_Details has
    ''' at least one row. The reader and connection stay open until that dialog closes.
    ''' </summary>
    Private Sub butselcandforexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butselcandforexam.Click
        Dim con As OleDbConnection = Nothing
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try
        Dim cmd As OleDbCommand = New OleDbCommand("select * from Cand_Details", con)
        Dim res As OleDbDataReader
        res = cmd.ExecuteReader
        If res.HasRows = True Then
            Dim frmgrouplink As New frmexamgrouplink
            frmgrouplink.ShowDialog()
            res.Close()
            con.Close()
            con = Nothing
        Else
            MsgBox("There is no candidate details")
            res.Close()
            con.Close()
            con = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Walks the string from the left, cutting off one character per pass, and accepts only the
    ''' codes for 0-9 (48-57), A-Z (65-90), a-z (97-122), hyphen (45) and space (32). "Unit-1 A"
    ''' passes, while "Unit_1" stops at "_" (95). An empty string runs no pass and returns False.
    ''' </summary>
    Private Function validate_examname(ByVal strtmpvalue As String) As Boolean
        validate_examname = False
        Dim intcnt As Integer
        Dim strtmp As String = strtmpvalue
        Dim strone As String
        Dim intascvar As Integer
        Dim errf As Boolean
        For intcnt = 1 To Len(strtmpvalue)

            strone = Strings.Left(strtmp, 1)
            intascvar = Asc(strone)
            If (intascvar >= 48 And intascvar <= 57) Or (intascvar >= 65 And intascvar <= 90) Or _
            (intascvar >= 97 And intascvar <= 122) Or intascvar = 45 Or intascvar = 32 Then
                errf = True
            Else
                errf = False
                Exit For
            End If
            strtmp = Strings.Right(strtmp, Len(strtmp) - 1)
        Next
        validate_examname = False
        If errf = True Then
            validate_examname = True
        End If
    End Function

    ''' <summary>
    ''' Hands a fixed help page address to xdg-open without checking whether that process started.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", "https://www.helpdesk.example/BRAVAVIO/Help/author-new-exam.html")
    End Sub
    ''' <summary>
    ''' Posts op 2 with the candidate id to AuthorCreatedb.php and keeps the raw reply in strexams
    ''' for procto_fill_examdetails. Exceptions are swallowed silently, and with no network only a
    ''' message is shown, so in both cases strexams keeps its earlier value.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strop As String = "2" '' Fetches the list of exams for the email id
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim res As WebResponse
                Dim reader As StreamReader
                Dim request As HttpWebRequest
                Dim dataStream As Stream = Nothing
                Dim uri As Uri = Nothing
                uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = WebRequest.Create(uri)

                Dim strcommand As String = ""
                strcommand = "&op=" & strop & "&candidateid=" & gstrcandid

                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(strcommand)

                request.Method = "POST"
                ' Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded"
                ' Get the request stream.
                dataStream = request.GetRequestStream()
                ' Write the data to the request stream.
                dataStream.Write(byteArray, 0, byteArray.Length)
                ' Close the Stream object.
                dataStream.Close()
                ' Get the response.
                res = request.GetResponse()
                ' Get the stream containing content returned by the server.
                dataStream = res.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                res.Close()
                strexams = responseFromServer
                ' A reply of "1" stays in strexams, so the parser below turns it into a single
                ' list entry "1".
                If responseFromServer = "1" Then
                    Exit Sub
                ElseIf responseFromServer = "2" Then
                    strexams = ""
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds strtmpexamname from strexams, starting from one empty slot. For example,
    ''' "Math#Physics#" splits into "Math", "Physics" and "", and the loop stores only the first
    ''' two, giving "Math", "Physics" and a spare empty slot.
    ''' </summary>
    Private Sub procto_fill_examdetails()
        Dim strexamlist() As String
        Dim intloopcnt As Integer
        Dim strdetails As String
        Dim strtmpdata() As String


        ReDim strtmpexamname(0)
        If strexams = "" Then
            Exit Sub
        End If
        ' Only the part before the first "*" is read, and any later sections are ignored.
        strexamlist = Split(strexams, "*")
        strdetails = strexamlist(0)
        strtmpdata = Split(strdetails, "#")
        If UBound(strtmpdata) > 0 Then
            For intloopcnt = 0 To UBound(strtmpdata) - 1
                strtmpexamname(UBound(strtmpexamname)) = strtmpdata(intloopcnt)
                ReDim Preserve strtmpexamname(UBound(strtmpexamname) + 1)
            Next
        ElseIf UBound(strtmpdata) = 0 Then
            strtmpexamname(UBound(strtmpexamname)) = strtmpdata(0)
            ReDim Preserve strtmpexamname(UBound(strtmpexamname) + 1)
        End If
    End Sub
End Class
