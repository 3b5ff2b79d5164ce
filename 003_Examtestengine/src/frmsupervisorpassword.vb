Imports System.IO
Imports System.Net
Imports System.Xml

''' <summary>
''' Supervisor login for the exam configuration ("e", keyword examconf) and the upload of all saved
''' results ("u", keyword sync). Written after 005's form of the same name: the login is checked by
''' desktop_login.php op 4 (type sup), the supervisors of the admin come from op 13 and SupDetails.xml,
''' and op 12 tells whether the supervisor is assigned to this exam.
''' </summary>
Public Class frmsupervisorpassword
    Inherits Form

    Private strmode As String
    Private txtusername As New TextBox With {.Width = 240}
    Private txtpassword As New TextBox With {.Width = 240, .UseSystemPasswordChar = True}
    Private WithEvents lblforgotpass As New LinkLabel With {.Text = "Forgot password", .AutoSize = True}
    Private WithEvents butenter As New Button With {.Text = "&Enter", .AutoSize = True}
    Private WithEvents butcancel As New Button With {.Text = "&Cancel", .AutoSize = True}
    Private lstsupid As New List(Of Integer)
    Private lstsupemail As New List(Of String)
    Private blnmovingon As Boolean

    Public Sub New(ByVal strtype As String)
        strmode = strtype
        Me.Text = "Supervisor login"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(440, 200)
        Me.MaximizeBox = False
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(12)}
        tbl.Controls.Add(New Label With {.Text = "Supervisor e-mail:", .AutoSize = True}, 0, 0)
        tbl.Controls.Add(txtusername, 1, 0)
        tbl.Controls.Add(New Label With {.Text = "Password:", .AutoSize = True}, 0, 1)
        tbl.Controls.Add(txtpassword, 1, 1)
        tbl.Controls.Add(lblforgotpass, 1, 2)
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butcancel)
        panbuttons.Controls.Add(butenter)
        Controls.Add(tbl)
        Controls.Add(panbuttons)
        Me.AcceptButton = butenter
    End Sub

    Private Function functo_adminid() As String
        Dim cmd As New OleDb.OleDbCommand("select adminid from Cand_Details", con)
        Return cmd.ExecuteScalar() & ""
    End Function

    Private Function functo_post(ByVal strscript As String, ByVal strdata As String) As String
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim req As HttpWebRequest = WebRequest.Create(New Uri(gserverurl & "/" & strscript))
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
        req.Method = "POST"
        req.ContentType = "application/x-www-form-urlencoded"
        Using st As Stream = req.GetRequestStream()
            st.Write(bytes, 0, bytes.Length)
        End Using
        Using resp As WebResponse = req.GetResponse(), sr As New StreamReader(resp.GetResponseStream())
            Return sr.ReadToEnd()
        End Using
    End Function

    Private Sub frmsupervisorpassword_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If functo_post("AuthorOperations.php", "&op=13&candidateid=" & functo_adminid()) = "2" Then
                Dim xmldoc As New XmlDocument
                Using wc As New WebClient
                    xmldoc.LoadXml(wc.DownloadString(gserverurl & "/User" & functo_adminid() & "/SupDetails.xml"))
                End Using
                For Each xmln As XmlNode In xmldoc.SelectNodes("Authors/SupDetails")
                    lstsupid.Add(CInt(xmln.ChildNodes.Item(0).InnerText))
                    lstsupemail.Add(xmln.ChildNodes.Item(3).InnerText)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function check_supervisorlogin() As Boolean
        Dim strresult As String = functo_post("desktop_login.php", "&op=4&uemail=" & WebUtility.UrlEncode(txtusername.Text) & "&pwd=" & WebUtility.UrlEncode(txtpassword.Text) & "&type=sup")
        If strresult = "0" Then
            MsgBox("Please check your login details", MsgBoxStyle.Information, "Check Login")
        ElseIf strresult = "2" Then
            MsgBox("Your account is not activated.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "Activate account")
        ElseIf strresult = "1" Then
            Dim k As Integer = lstsupemail.IndexOf(Trim(txtusername.Text))
            Dim cmd As New OleDb.OleDbCommand("select ExamName from AdminConfig", con)
            Dim strexamname As String = Split(cmd.ExecuteScalar() & "", "#")(0)
            If k >= 0 AndAlso functo_post("AuthorOperations.php", "&op=12&candidateid=" & functo_adminid() & "&supid=" & lstsupid(k) & "&examname=" & strexamname) = "1" Then
                Return True
            End If
            MsgBox("Check your login details,supervisor may not be assigned to this exam", MsgBoxStyle.Information, "Check Login")
        End If
        Return False
    End Function

    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtusername.Text = "" Or txtpassword.Text = "" Then
            MsgBox("Please enter Email-id and password", MsgBoxStyle.Information, "Supervisor login")
            Exit Sub
        End If
        Try
            If check_supervisorlogin() = False Then Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        blnmovingon = True
        If strmode = "e" Then
            Dim frm As New frmexamconf("")
            frm.Show()
            Me.Dispose(False)
        Else
            Me.Cursor = Cursors.WaitCursor
            procto_upload_results()
            Me.Cursor = Cursors.Default
            MsgBox("The results are uploaded", MsgBoxStyle.Information, "Sync results")
            Application.Exit()
        End If
    End Sub

    Private Sub lblforgotpass_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        Dim frm As New frmforgotsupervisorpass()
        frm.ShowDialog()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmsupervisorpassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing And Not blnmovingon Then Application.Exit()
    End Sub

End Class
