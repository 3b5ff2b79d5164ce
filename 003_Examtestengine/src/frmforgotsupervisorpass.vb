Option Explicit On
Public Class frmforgotsupervisorpass

    ''' <summary>
    ''' Checks, in order, that the box is not empty, that the address is well formed, and only then
    ''' calls the server. No local database lookup is done on this path.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        If Me.txtemailid.Text = "" Then
            MsgBox("Please enter the email id", MsgBoxStyle.Information, "Email-id")
            Me.txtemailid.Focus()
        Else
            If IsValidEmail(Me.txtemailid.Text) = False Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                Me.txtemailid.Focus()
            Else
                proctocall_supervisorforgotpass()
            End If
        End If
    End Sub
   
    Private Function IsValidEmail(ByVal Email As String) As Boolean
        Dim Rslt As Boolean

        If IsAlphaNum(Email) Then
            Rslt = True
            Dim sPos As Integer
            Dim rPos As Integer
            Dim DotPos As Integer
            Dim DotDotPos As Integer
            Dim AtDotPos As Integer
            Dim DotAtPos As Integer
            Dim SpacePos As Integer

            SpacePos = InStr(1, Email, " ", vbTextCompare)
            rPos = InStrRev(Email, "@", -1, vbTextCompare)
            sPos = InStr(1, Email, "@", vbTextCompare)
            AtDotPos = InStr(1, Email, "@.", vbTextCompare)
            DotAtPos = InStr(1, Email, ".@", vbTextCompare)
            DotPos = InStr(sPos + 2, Email, ".", vbTextCompare)
            DotDotPos = InStr(sPos + 2, Email, "..", vbTextCompare)

            If AtDotPos > 0 Or DotAtPos > 0 _
            Or rPos <> sPos Or SpacePos > 0 _
            Or sPos = 0 Or DotPos = 0 _
            Or DotDotPos > 0 Or Strings.Right(Email, 1) = "." Then
                Rslt = False
            End If
        Else
            Rslt = False
        End If

        IsValidEmail = Rslt
    End Function
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' Returns true if sString contains only alphanumeric characters and . @ _ -
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Posts the typed address with type "sup" and reports the server's reply code. The form closes
    ''' after any reply or caught exception. Only a missing network exits early and leaves the form
    ''' open.
    ''' </summary>
    Private Sub proctocall_supervisorforgotpass()
        Dim strtype As String = "sup"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim objhttppost As System.Net.HttpWebRequest
                Dim objuri As System.Uri
                Dim objoutstream As System.IO.Stream = Nothing

                objuri = New System.Uri(gserverurl & "/desktop_forgotpasswordauth.php")
                objhttppost = System.Net.WebRequest.Create(objuri)
                Dim strregistration As String = ""

                ' The body reads "&uemail=<box text>&type=sup", with the values joined as typed.
                strregistration = "&uemail=" & txtemailid.Text & "&type=" & strtype

                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(strregistration)

                objhttppost.Method = "POST"

                objhttppost.ContentType = "application/x-www-form-urlencoded"

                objoutstream = objhttppost.GetRequestStream()

                objoutstream.Write(byteArray, 0, byteArray.Length)

                objoutstream.Close()

                Dim objpostResponse As System.Net.WebResponse = objhttppost.GetResponse()

                objoutstream = objpostResponse.GetResponseStream()

                Dim objsr As System.IO.StreamReader = New System.IO.StreamReader(objoutstream)
                ' The whole body is the reply code: "0" means no records, "1" means the email was
                ' sent, and "2" means no email id is set. Any other text shows nothing.
                Dim strretcode As String = objsr.ReadToEnd

                If strretcode = "0" Then
                    MsgBox("No records", MsgBoxStyle.Information, "No records")

                ElseIf strretcode = "1" Then
                    MsgBox("Password has been send to your email id", MsgBoxStyle.Information, "Password sent")

                ElseIf strretcode = "2" Then
                    MsgBox("Email-id not set", MsgBoxStyle.Information, "Email-id")
                End If

                objsr.Close()
                objoutstream.Close()
                objpostResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' Connection failures and HTTP error statuses raised by GetResponse end up here. The
            ' form is still closed afterwards.
            MsgBox("The request could not be completed: " & ex.Message, MsgBoxStyle.Exclamation, "Error")

        End Try
        Me.Close()
    End Sub

    
    
    ''' <summary>
    ''' For a user-initiated close the form is disposed. e.Cancel is written back with its own
    ''' earlier value, so the close goes ahead unchanged. For any other close reason this handler
    ''' does nothing.
    ''' </summary>
    Private Sub frmforgotsupervisorpass_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blncancel As Boolean
        Dim structclosereason As CloseReason
        blncancel = e.Cancel
        structclosereason = e.CloseReason
        If structclosereason = CloseReason.UserClosing Then
            Me.Dispose()
            e.Cancel = blncancel
        End If
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
