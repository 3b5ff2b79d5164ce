' Gates the user login form behind a password the caller supplies, and reports the product id and
' this machine's host name to a registration server when the user closes the window. The
' constructor stores the expected password, and the Enter button compares the typed text against
' it; on a match it opens frmuserlogin and disposes this form. Cancel and the title-bar close both
' reach FormClosing, which on a user close exits the application and then, if a network is up,
' posts the data over TLS 1.2, discarding the reply and any error.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text

Public Class frmexportpass
    Dim strtmppass As String
    Public Sub New(ByVal tmpval As String)
        InitializeComponent()
        strtmppass = tmpval
    End Sub
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        Dim strpassword As String
        strpassword = txtpassword.Text
        If strpassword = strtmppass Then
            Dim frmlo As New frmuserlogin
            frmlo.Show()
            Me.Dispose(False)
        Else
            MsgBox("Wrong password,please check your password", MsgBoxStyle.Information, "Wrong password")
        End If

    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    Private Sub frmexportpass_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The original flag is captured so the later assignment writes the same value back,
        ' leaving the close uncancelled unless an earlier handler cancelled it.
        Dim blncancel As Boolean = e.Cancel

        ' Only user-initiated closes send the report; closes for any other reason do nothing here.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Application.Exit returns to this handler, so the report below is still sent
                ' before the process ends.
                Application.Exit()
                e.Cancel = blncancel

                Try
                    ' This only checks that some network interface is up, not that the server can
                    ' be reached.
                    If NetworkInterface.GetIsNetworkAvailable() Then
                        ' This sets the protocol for every later request in the process, not just
                        ' this one.
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                        Dim objrequest As HttpWebRequest
                        Dim objstream As Stream = Nothing
                        Dim locaddress7 = New Uri("https://www.registration.example/myphp.php")
                        objrequest = DirectCast(WebRequest.Create(locaddress7), HttpWebRequest)
                        Dim strproductid As String
                        strproductid = StrPid 'Read productid here
                        Dim hname As String
                        hname = Dns.GetHostName()
                        Dim host As IPHostEntry
                        ' The name is resolved through DNS to get the host's full name, which can
                        ' carry a domain suffix that the short name lacks.
                        host = Dns.GetHostEntry(hname)
                        Dim hnamehost As String = host.HostName 'get the hostname
                        ' The body is form-encoded, e.g. productidvalue=ABC&hname=pc1.corp.local.
                        Dim postData2 As String = "productidvalue=" & strproductid & "&hname=" & hnamehost

                        ' Create a byte array of the data we want to send  
                        Dim byteData2() As Byte = UTF8Encoding.UTF8.GetBytes(postData2)
                        ' Set the content type of the data being posted to
                        objrequest.Method = "POST"
                        objrequest.ContentType = "application/x-www-form-urlencoded"
                        ' Get the request stream and write the post data to it 
                        objstream = objrequest.GetRequestStream()
                        objstream.Write(byteData2, 0, byteData2.Length)

                        ' Close the Stream object
                        objstream.Close()
                        ' Get the response
                        Dim objWebResponse2 As WebResponse = objrequest.GetResponse()
                        objstream = objWebResponse2.GetResponseStream()
                        ' Will Read the Response Stream
                        Dim objReader2 As StreamReader = New StreamReader(objstream)
                        ' The reply is read to the end but its content is never used.
                        Dim responseData2 = objReader2.ReadToEnd()
                        objReader2.Close()
                        objstream.Close()
                        objWebResponse2.Close()


                    End If
                Catch ex As Exception

                End Try
        End Select
    End Sub
End Class
