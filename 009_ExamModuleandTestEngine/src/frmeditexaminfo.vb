' Lets a user change the name, number and author of an existing exam and sends the change to a web
' server. The constructor stores the current values, Load copies them into the text boxes and
' shows the server in use, and OK runs validatedata before choosing one of two POST routines by
' exam type. The two routines differ only in target script and operation code, and both turn the
' server's one-digit reply into a message. A close by the user opens frmeditdeleteexamdet. Further
' helpers rewrite a marker file, clear candidate tables and replace an exam row in a local Access
' database.
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.Net
Imports System.Convert

Public Class frmeditexaminfo
    ''' <summary>
    ''' The four fields hold the exam's values as passed to the constructor. strexname keeps the old
    ''' name, so the server can find the exam even after txtexamname has been edited.
    ''' </summary>
    Dim strexname As String
    Dim strauthname As String
    Dim strexamnum As String
    Dim strexamtype As String

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Callers must pass the exam type as "Online" or "PPE". Any other value leaves the type label
    ''' unset, and OK then does nothing after validation. An exam number of "0" stands for no
    ''' number.
    ''' </summary>
    Public Sub New(ByVal strename As String, ByVal straname As String, ByVal strenum As String, ByVal strextyp As String)

        InitializeComponent()

        ' Add any initialization after the InitializeComponent call.
        Me.strexname = strename
        Me.strauthname = straname
        Me.strexamnum = strenum
        Me.strexamtype = strextyp

    End Sub
    ''' <summary>
    ''' Only a close with reason UserClosing opens frmeditdeleteexamdet and disposes this form.
    ''' Other close reasons leave the list form unopened.
    ''' </summary>
    Private Sub frmeditexaminfo_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case Windows.Forms.CloseReason.UserClosing
                Dim frmshow As New frmeditdeleteexamdet
                frmshow.Show()
                Me.Dispose()

        End Select

    End Sub
    ''' <summary>
    ''' fetch_examdetails runs first, so the boxes hold the passed values before the user sees the
    ''' form.
    ''' </summary>
    Private Sub frmeditexaminfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fetch_examdetails()
        Dim strname As String = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strname


    End Sub
    Private Sub fetch_examdetails()


        Me.txtauthorname.Text = Me.strauthname
        Me.txtexamname.Text = Me.strexname

        ' "0" leaves txtexamnumber with its designer text, so an exam without a number shows none.
        If Me.strexamnum <> "0" Then

            Me.txtexamnumber.Text = Me.strexamnum

        End If

        ' "PPE" is shown as a longer label. The field keeps the short code, which butok_Click
        ' compares against.
        If Me.strexamtype = "Online" Then

            Me.lblexamtype.Text = "Online"

        ElseIf Me.strexamtype = "PPE" Then

            Me.lblexamtype.Text = "Paper Pen Exam"

        End If




    End Sub
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click

        ' validatedata shows its own message and sets focus, so returning here is enough.
        If validatedata() = False Then
            Exit Sub
        End If

        ' The exam type decides which server script receives the update.
        If Me.strexamtype = "Online" Then

            procto_send_onlineexamdetails_forupdating()

            Exit Sub



        ElseIf Me.strexamtype = "PPE" Then

            procto_send_PPEexamdetails_forupdating()

        End If

    End Sub
    ''' <summary>
    ''' Builds the path App_path\gfoldername\exam.enc. The file is created or emptied first and then
    ''' opened for append. Afterwards it holds exactly one line, the folder name, whatever it held
    ''' before.
    ''' </summary>
    Private Sub create_examencfile()

        Dim strfolderpath As String

        Dim stringWriter As StreamWriter


        strfolderpath = ""

        strfolderpath = Modcon.App_path() & "\" & Modcon.gfoldername

        Dim strfilepath As String = strfolderpath & "\" & "exam.enc"

        If (Not System.IO.File.Exists(strfilepath)) Then

            File.Create(strfilepath).Dispose()

        Else

            System.IO.File.WriteAllText(strfilepath, "")

        End If

        stringWriter = New StreamWriter(strfilepath, True)

        stringWriter.WriteLine(Modcon.gfoldername)

        stringWriter.Close()

    End Sub
    ''' <summary>
    ''' Empties three tables through the shared Modcon.con connection, which must already be open
    ''' because ExecuteNonQuery needs an open connection. If one statement throws, the tables after
    ''' it are left untouched.
    ''' </summary>
    Private Sub delete_canddetails()

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from Cand_Details", Modcon.con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from group_details", Modcon.con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from Tbl_Examgrouplink ", Modcon.con)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Replaces the examinfo row in the image files database. The row keyed by examfoldername1 is
    ''' deleted, then a row is inserted with examfoldername, so passing an old and a new folder name
    ''' renames the entry. Exam and author names come from the text boxes.
    ''' </summary>
    Private Sub update_imagefilefolder(ByVal examfoldername1 As String, ByVal strexanum As String, ByVal strcompanyname As String, ByVal examfoldername As String)


        Dim cn As OleDbConnection = Nothing

        Try

            ' The Access database sits in the imagefiles folder under App_path and is opened
            ' through the Jet 4.0 provider.
            cn = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & Modcon.App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

            cn.Open()

        Catch ex As Exception
            MsgBox("Connection failed")
        End Try

        Dim cmd As OleDbCommand
        ' OleDb binds ? placeholders by position, not by the names given to AddWithValue, so the
        ' parameter order must match the column list.
        cmd = New OleDbCommand("delete * from examinfo where examfoldername=?", cn)
        cmd.Parameters.AddWithValue("@examfoldername", examfoldername1)
        cmd.ExecuteNonQuery()


        cmd = New OleDbCommand("insert into examinfo(examname,examnumber,companyname,authorname,examfoldername) values(?,?,?,?,?)", cn)
        cmd.Parameters.AddWithValue("@examname", Me.txtexamname.Text)
        cmd.Parameters.AddWithValue("@examnumber", strexanum)
        cmd.Parameters.AddWithValue("@companyname", strcompanyname)
        cmd.Parameters.AddWithValue("@authorname", Me.txtauthorname.Text)
        cmd.Parameters.AddWithValue("@examfoldername", examfoldername)
        cmd.ExecuteNonQuery()



        cn.Close()

        cn = Nothing


    End Sub
    ''' <summary>
    ''' Sends operation "4" to AuthorCreatedb.php with the old name, new name, number, author and
    ''' gstrcandid. The reply is read whole and compared with "1" through "5". Any other reply, an
    ''' empty one included, ends the routine with no message. Errors from the request land in the
    ''' Catch and are shown with their text.
    ''' </summary>
    Private Sub procto_send_onlineexamdetails_forupdating()

        Dim webReqq As System.Net.HttpWebRequest

        Dim streamm As Stream = Nothing

        Dim objuri As System.Uri

        ' The old name is trimmed so stray spaces from the caller do not stop the server from
        ' matching it.
        Me.strexname = Trim(Me.strexname)

        Dim stroperation As String
        stroperation = "4"

        Try

            ' first check for internet connection
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ' Set before the request is created, so an HTTPS connection negotiates TLS 1.2.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                objuri = New Uri(Modcon.gserverurl & "/AuthorCreatedb.php")

                webReqq = System.Net.WebRequest.Create(objuri)

                Dim datastringnewquestion As String = ""

                ' Form values are URL encoded before they are joined. Exam and author names have
                ' passed validate_examname, so they hold only letters, digits, hyphen and space.
                ' The exam number is not checked.
                datastringnewquestion = "&op=" & stroperation & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Uri.EscapeDataString(Me.strexname) & "&examnamenew=" & Uri.EscapeDataString(Me.txtexamname.Text) & "&examnumber=" & Uri.EscapeDataString(Me.txtexamnumber.Text) & "&authname=" & Uri.EscapeDataString(Me.txtauthorname.Text)

                Dim bytedataNewQuestion As Byte() = System.Text.Encoding.UTF8.GetBytes(datastringnewquestion)

                webReqq.Method = "POST"

                webReqq.ContentType = "application/x-www-form-urlencoded"

                ' The request stream must be written and closed before GetResponse, which sends
                ' the body and waits for the reply.
                Dim postStreamm As System.IO.Stream = webReqq.GetRequestStream()

                postStreamm.Write(bytedataNewQuestion, 0, bytedataNewQuestion.Length)

                postStreamm.Close()

                Dim responsee As System.Net.WebResponse = webReqq.GetResponse()

                postStreamm = responsee.GetResponseStream()

                Dim readStreamm As New System.IO.StreamReader(postStreamm)

                Dim serverResponsee As String

                serverResponsee = readStreamm.ReadToEnd()

                readStreamm.Close()

                postStreamm.Close()

                responsee.Close()

                ' Only "4" means success. The other codes report a failure and leave the form open
                ' for another try.
                If serverResponsee = "1" Then

                    MsgBox("Exam with new name already present", MsgBoxStyle.Information, "Edit exam")

                    Exit Sub

                ElseIf serverResponsee = "2" Then

                    MsgBox("Could not rename one of the tables", MsgBoxStyle.Information, "Edit exam")

                    Exit Sub

                ElseIf serverResponsee = "3" Then

                    MsgBox("Weblink was not updated", MsgBoxStyle.Information, "Edit exam")

                    Exit Sub

                ElseIf serverResponsee = "4" Then

                    MsgBox("Exam name updated successfully", MsgBoxStyle.Information, "Edit exam")
                    Exit Sub

                ElseIf serverResponsee = "5" Then

                    MsgBox("Email not found", MsgBoxStyle.Information, "Edit exam")
                    Exit Sub


                End If

            Else

                ' GetIsNetworkAvailable only reports that some network interface is up, not that
                ' the server is reachable. An unreachable server still ends in the Catch below.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub


            End If

        Catch ex As Exception

            MsgBox("Could not update the exam: " & ex.Message, MsgBoxStyle.Information, "Edit exam")

        End Try

    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows a message and focuses
    ''' the offending box. Empty text is caught by the first two tests, then bad characters, then
    ''' length. For example, a 21-character name made only of letters passes the character test and
    ''' fails on the 20-character limit.
    ''' </summary>
    Private Function validatedata() As Boolean

        validatedata = True


        'validate the exam name entered

        If Me.txtexamname.Text = "" Then

            MsgBox("Please Enter the exam name", MsgBoxStyle.Information, "ExamInfo")

            validatedata = False

            Me.txtexamname.Focus()

            Exit Function

        ElseIf Me.txtauthorname.Text = "" Then

            MsgBox("Please Enter the author name", MsgBoxStyle.Information, "ExamInfo")


            validatedata = False

            Me.txtauthorname.Focus()

            Exit Function

        ElseIf validate_examname(Me.txtexamname.Text) = False Then

            MsgBox("Enter valid exam name, alphanumeric character,hyphen and space allowed", MsgBoxStyle.Information, "invalid exam name")

            validatedata = False

            Me.txtexamname.Focus()

            Exit Function

        ElseIf Len(Me.txtexamname.Text) <= 0 Then

            MsgBox("Exam Name should not be blank", MsgBoxStyle.Information, "Edit exam")

            validatedata = False

            Me.txtexamname.Focus()

            Exit Function

        ElseIf Len(Me.txtexamname.Text) > 20 Then

            MsgBox("Exam Name should not be more than 20 characters", MsgBoxStyle.Information, "Edit exam")

            validatedata = False

            Me.txtexamname.Focus()


            Exit Function

        ElseIf validate_examname(Me.txtauthorname.Text) = False Then

            MsgBox("Enter valid author name, alphanumeric character,hyphen and space allowed", MsgBoxStyle.Information, "Edit exam")

            validatedata = False

            Me.txtauthorname.Focus()

            Exit Function

        ElseIf Len(Me.txtauthorname.Text) <= 0 Then

            MsgBox("Author Name should not be blank", MsgBoxStyle.Information, "Edit exam")

            validatedata = False

            Me.txtauthorname.Focus()

            Exit Function

        ElseIf Len(Me.txtauthorname.Text) > 20 Then

            MsgBox("Author Name should not be more than 20 characters", MsgBoxStyle.Information, "Edit exam")

            validatedata = False

            Me.txtauthorname.Focus()

            Exit Function

        Else

        End If

    End Function
    ''' <summary>
    ''' Returns True when a folder under the application directory has a name whose part before the
    ''' first underscore equals strexname. A folder "Maths_B" yields "Maths", and a folder with no
    ''' underscore is compared whole. The imagefiles folder is skipped.
    ''' </summary>
    Private Function check_examname_exists(ByVal strexname As String) As Boolean

        Dim separators As String()

        Dim strString As String
        Dim arrWords As String()
        Dim filename As String

        Dim di As New DirectoryInfo(My.Application.Info.DirectoryPath)

        Dim dia As DirectoryInfo() = di.GetDirectories("*.*")
        Dim dra As DirectoryInfo

        Dim newPathRoot As String
        Dim strFileName As String

        check_examname_exists = False

        For Each dra In dia

            Dim di2 As New DirectoryInfo(dra.Name)
            strFileName = dra.Name


            If strFileName <> "imagefiles" Then

                separators = Split(strFileName, "_", , CompareMethod.Binary)
                filename = separators(0)


                If strexname = filename Then
                    check_examname_exists = True
                    Exit For
                End If
            End If
        Next dra

    End Function
    ''' <summary>
    ''' Walks the string one character at a time, reading the leftmost character and then dropping
    ''' it. The first character outside digits, letters, hyphen and space ends the loop with False.
    ''' "Exam-1 A" returns True, while "Exam_1" returns False at the underscore, code 95. An empty
    ''' string returns False because the loop never runs and boolval starts False.
    ''' </summary>
    Private Function validate_examname(ByVal strtmpvalue As String) As Boolean

        validate_examname = False

        Dim intcounter As Integer

        Dim strtmpexamname As String
        Dim strtmpvar1 As String
        Dim intvar As Integer
        Dim boolval As Boolean

        strtmpexamname = strtmpvalue

        For intcounter = 1 To Len(strtmpvalue)

            strtmpvar1 = Microsoft.VisualBasic.Left(strtmpexamname, 1)
            intvar = Asc(strtmpvar1)
            'A-Z 65-90 a-z 97-122 numbers 48-57 Hyphen(-) 45 space 32
            If intvar >= 48 And intvar <= 57 Or intvar >= 65 And intvar <= 90 Or intvar >= 97 And intvar <= 122 Or intvar = 45 Or intvar = 32 Then
                boolval = True
            Else
                boolval = False
                Exit For
            End If

            strtmpexamname = Microsoft.VisualBasic.Right(strtmpexamname, Microsoft.VisualBasic.Len(strtmpexamname) - 1)
        Next

        ' The result depends only on boolval from the last character checked.
        validate_examname = False

        If boolval = True Then
            validate_examname = True
        End If

    End Function
    ''' <summary>
    ''' Handles requests and replies the same way as the online routine, but sends operation "3" to
    ''' PaperExamScripts.php, so paper exam edits reach a different server script.
    ''' </summary>
    Private Sub procto_send_PPEexamdetails_forupdating()

        Dim webReqq As System.Net.HttpWebRequest

        Dim streamm As Stream = Nothing

        Dim objuri As System.Uri

        Me.strexname = Trim(Me.strexname)

        Dim stroperation As String
        stroperation = "3"


        Try

            ' first check for internet connection
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then


                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                objuri = New Uri(Modcon.gserverurl & "/PaperExamScripts.php")

                webReqq = System.Net.WebRequest.Create(objuri)

                Dim datastringnewquestion As String = ""

                ' The fields and their encoding match the online request; only the op value and
                ' the target script differ.
                datastringnewquestion = "&op=" & stroperation & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Uri.EscapeDataString(Me.strexname) & "&examnamenew=" & Uri.EscapeDataString(Me.txtexamname.Text) & "&examnumber=" & Uri.EscapeDataString(Me.txtexamnumber.Text) & "&authname=" & Uri.EscapeDataString(Me.txtauthorname.Text)


                Dim bytedataNewQuestion As Byte() = System.Text.Encoding.UTF8.GetBytes(datastringnewquestion)

                webReqq.Method = "POST"

                webReqq.ContentType = "application/x-www-form-urlencoded"

                Dim postStreamm As System.IO.Stream = webReqq.GetRequestStream()

                postStreamm.Write(bytedataNewQuestion, 0, bytedataNewQuestion.Length)

                postStreamm.Close()

                Dim responsee As System.Net.WebResponse = webReqq.GetResponse()

                postStreamm = responsee.GetResponseStream()

                Dim readStreamm As New System.IO.StreamReader(postStreamm)

                Dim serverResponsee As String

                serverResponsee = readStreamm.ReadToEnd()

                readStreamm.Close()

                postStreamm.Close()

                responsee.Close()

                ' The reply codes and messages are the same as for online exams, and any other
                ' reply shows nothing.
                If serverResponsee = "1" Then

                    MsgBox("Exam with new name already present", MsgBoxStyle.Information, "Edit exam")

                    Exit Sub

                ElseIf serverResponsee = "2" Then

                    MsgBox("Could not rename one of the tables", MsgBoxStyle.Information, "Edit exam")

                    Exit Sub

                ElseIf serverResponsee = "3" Then

                    MsgBox("Weblink was not updated", MsgBoxStyle.Information, "Edit exam")

                    Exit Sub

                ElseIf serverResponsee = "4" Then

                    MsgBox("Exam name updated successfully", MsgBoxStyle.Information, "Edit exam")
                    Exit Sub

                ElseIf serverResponsee = "5" Then

                    MsgBox("Email not found", MsgBoxStyle.Information, "Edit exam")
                    Exit Sub


                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub


            End If

        Catch ex As Exception

            MsgBox("Could not update the exam: " & ex.Message, MsgBoxStyle.Information, "Edit exam")

        End Try

    End Sub
End Class
