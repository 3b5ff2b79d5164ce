Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Net.NetworkInformation

Public Class frmforgotsupervisorpass

    ''' <summary>
    ''' Checks run in order: empty text, then IsValidEmail, then the server request. Both failed
    ''' checks leave the form open with focus on the box.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtemailid.Text = "" Then
            MsgBox("Please enter the email id", vbInformation, "Email-id")
            txtemailid.Focus()
        Else
            If IsValidEmail(txtemailid.Text) = False Then
                MsgBox("Please check the email id", vbExclamation, "Invalid Email id")
                txtemailid.Focus()
                Return
            Else
                proctocall_supervisorforgotpass()  ' subroutine that call service with email-id
            End If


        End If
    End Sub
    Private Function IsValidEmail(ByVal Email As String) As Boolean

        ' 1. is alphanum and only one "@" exists (for email id )
        If IsAlphaNum(Email) = True Then
            Dim i As Integer
            Dim l As Integer
            Dim k As Integer
            Dim m As Integer
            Dim atCount As Integer
            IsValidEmail = True
            i = InStr(1, Email, " ", CompareMethod.Text)
            atCount = InStrRev(Email, "@", -1, CompareMethod.Text)
            l = InStr(1, Email, "@", CompareMethod.Text)
            k = InStr(1, Email, "@.", CompareMethod.Text)
            m = InStr(1, Email, ".@", CompareMethod.Text)

            Dim D1 As Integer
            Dim D2 As Integer

            D1 = InStr(l + 2, Email, ".", CompareMethod.Text)
            D2 = InStr(l + 2, Email, "..", CompareMethod.Text)
            If k > 0 Or m > 0 Or atCount <> l Or i > 0 Or l = 0 Or D1 = 0 Or D2 > 0 Or Strings.Right(Email, 1) = "." Then   '@. or .@
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    ''' <summary>
    ''' The Like pattern matches when any character falls outside digits, letters, ".", "@", "_" and
    ''' "-". The result is therefore the inverse of that match. For example, "ab c" matches because
    ''' of the space and gives False. An empty string cannot match and gives True.
    ''' </summary>
    Public Function IsAlphaNum(sString As String) As Boolean
        If (sString Like "*[!0-9A-Za-z.@_-]*") = False Then
            IsAlphaNum = True
        Else
            IsAlphaNum = False
        End If
    End Function

    ''' <summary>
    ''' Posts the encoded email and the fixed type "sup" to the server script. It then maps the text
    ''' reply to a message. The form closes after both a completed request and a caught exception.
    ''' Only the no-network branch returns with the form still open.
    ''' </summary>
    Private Sub proctocall_supervisorforgotpass()
        Dim type As String = "sup"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
            ' This setting is process-wide and must be made before the request is created. The Or
            ' combines all the listed protocols.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11   'service protocol 

            Dim url As New System.Uri(gserverurl & "/desktop_forgotpasswordauth.php")
            'Create a http web request with URL.
            Dim objWebRequest As HttpWebRequest = WebRequest.Create(url)
            Dim reqstream As Stream = Nothing
            Dim myParam As String = ""

            ' UrlEncode escapes the email, so "@" is sent as "%40". The leading "&" yields an
            ' empty first pair before uemail.
            myParam = "&uemail=" & WebUtility.UrlEncode(txtemailid.Text) & "&type=" & type

            Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(myParam)

            objWebRequest.Method = "POST"
            objWebRequest.ContentType = "application/x-www-form-urlencoded"

            ' The body must be written and its stream closed before GetResponse sends the request.
            reqstream = objWebRequest.GetRequestStream()
            Try
                reqstream.Write(byteData, 0, byteData.Length)
            Finally
                reqstream.Close()
            End Try

            'Read the response.
            Using objWebResponse As WebResponse = objWebRequest.GetResponse()
            reqstream = objWebResponse.GetResponseStream()

            Dim objStreamReader As New StreamReader(reqstream)
            Dim resresult As String

            resresult = objStreamReader.ReadToEnd()

            ' The reply is compared exactly to "0", "1" or "2". Any other text, including one with
            ' a trailing newline, shows no message.
            If resresult = "0" Then
                MsgBox("No records", vbInformation, "No data")

            ElseIf resresult = "1" Then
                MsgBox("Password has been send to your email id", vbInformation, "Password sent")

            ElseIf resresult = "2" Then
                    MsgBox("Email-id not set", vbInformation, "No email-id")

            End If


            'Close used objects.
            objStreamReader.Close()
            reqstream.Close()
            objWebResponse.Close()
            End Using

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Return
            End If

        Catch ex As Exception
            ' This catches failures from the request, such as a connection failure or the
            ' WebException that GetResponse raises on an error status. Control then reaches
            ' Me.Close.
            MsgBox("Unable to send the password request: " & ex.Message, vbExclamation, "Request failed")
        End Try

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only a user-initiated close calls MyBase.Dispose. Setting e.Cancel to the value read at the
    ''' start leaves it unchanged, so the close goes ahead.
    ''' </summary>
    Private Sub frmforgotsupervisorpass_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        Select Case reason
            Case CloseReason.UserClosing
                MyBase.Dispose()
                e.Cancel = cancel
        End Select
    End Sub
End Class
