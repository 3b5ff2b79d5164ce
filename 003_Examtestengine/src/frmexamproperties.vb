' Shows the exam's settings and its question and category counts in labels when the form loads,
' and closes the form when OK is clicked. Loading runs three queries in turn over the shared
' connection con, and each reader is closed before the next command runs. When the user closes the
' form, the handler asks the application to exit. If a network is available, it then posts the
' product id and the machine's host name to a web endpoint, and it ignores both the reply and any
' error.
Imports System.Net
Imports System.Text
Imports System.IO
Public Class frmexamproperties


    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Me.Close()
    End Sub

    Private Sub frmexamproperties_FormClosing(sender As System.Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = e.Cancel
        Select Case e.CloseReason
            ' Only a close with reason UserClosing triggers the exit and the post; any other close
            ' reason does nothing here.
            Case CloseReason.UserClosing
                Application.Exit()
                e.Cancel = cancel
                Try
                    If NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                        ' TLS 1.2 is set for the whole process before the request is created.
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                        Dim request As HttpWebRequest
                        Dim uri As Uri
                        Dim responseStream As Stream = Nothing
                        uri = New Uri("https://www.registration.example/myphp.php")
                        request = WebRequest.Create(uri)
                        Dim productidvalue As String = StrPid
                        Dim hname As String = Dns.GetHostName()
                        Dim host As IPHostEntry = Dns.GetHostEntry(hname)
                        Dim value2 As String = host.HostName
                        ' The values are joined without encoding, so a StrPid of "A1" and a host
                        ' of "pc1" give "productidvalue=A1&hname=pc1".
                        Dim postData As String = "productidvalue=" & productidvalue & "&hname=" & value2
                        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                        request.Method = "POST"
                        request.ContentType = "application/x-www-form-urlencoded"
                        Dim strm As Stream = request.GetRequestStream()
                        strm.Write(byteArray, 0, byteArray.Length)
                        strm.Close()
                        Dim response As WebResponse = request.GetResponse()
                        strm = response.GetResponseStream()
                        Dim reader As StreamReader = New StreamReader(strm)
                        ' The reply is read to the end but not used.
                        Dim results As String = reader.ReadToEnd()
                        reader.Close()
                        strm.Close()
                        response.Close()
                    End If
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub frmexamproperties_Load(sender As System.Object, e As EventArgs) Handles MyBase.Load
        fetch_exam_details()
    End Sub
    Private Sub fetch_exam_details()
        Dim q As String
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        Dim cno As Integer = 0
        Dim sno As Integer = 0
        lblfilename.SelectionStart = 0
        lblfilename.Text = App_path()
        q = "select * from AdminConfig"
        cmd = New OleDb.OleDbCommand(q, con)
        dbr = cmd.ExecuteReader
        Try
        ' Only the first AdminConfig row is read, and an empty table leaves the labels unchanged.
        If dbr.HasRows Then
            dbr.Read()
            lblexamname.Text = dbr.Item("ExamName")
            lblexamnumber.Text = dbr.Item("ExamNum")
            lbltimelimit.Text = dbr.Item("MaxTime")
            lblpassscore.Text = dbr.Item("PassPercentage")
            lblexams.Text = dbr.Item("Exams")
        End If
        Finally
        dbr.Close()
        End Try
        q = "select count(*) from questions"
        cmd = New OleDb.OleDbCommand(q, con)
        dbr = cmd.ExecuteReader
        If dbr.HasRows Then
            dbr.Read()
            ' count(*) returns a single row, so a table of 40 questions sets cno to 40 and the
            ' label shows "40".
            cno = dbr.Item(0)
        End If
        dbr.Close()
        lblquestions.Text = cno
        q = "select count(*) from Categories"
        cmd = New OleDb.OleDbCommand(q, con)
        dbr = cmd.ExecuteReader
        If dbr.HasRows Then
            dbr.Read()
            sno = dbr.Item(0)
        End If
        dbr.Close()
        lblsections.Text = sno
    End Sub
End Class
