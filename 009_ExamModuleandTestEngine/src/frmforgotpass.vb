Imports System.Text

Public Class frmforgotpass

    ''' <summary>
    ''' Mode string passed to the constructor. The values "imp", "exp" and "exp1" choose where
    ''' validate_data gets the expected email and whether update_userlogin writes to User_login. Any
    ''' other value leaves the expected email empty.
    ''' </summary>
    Private tval As String
    Public Sub New(ByVal tmpval As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tval = tmpval
    End Sub

    ''' <summary>
    ''' Validates the input, stores the new password locally, then posts it with the email to the
    ''' recovery page. The form closes afterwards unless validation fails or no network is
    ''' available.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        If validate_data() = False Then
            Exit Sub
        End If
        Dim userpass As String
        userpass = txtnewpassword.Text
        ' The local update runs before the network check, so the password is stored even if there
        ' is no connection or the POST later fails.
        update_userlogin()
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' This setting applies to every later web request in the process, not only this
                ' one.
                System.Net.ServicePointManager.SecurityProtocol = ( _
               System.Net.SecurityProtocolType.Ssl3 _
               Or System.Net.SecurityProtocolType.Tls _
               Or System.Net.SecurityProtocolType.Tls11 _
               Or System.Net.SecurityProtocolType.Tls12)
                Dim req As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim response As System.Net.WebResponse = Nothing
                Dim stream As System.IO.Stream = Nothing
                Dim reader As System.IO.StreamReader = Nothing
                uri = New System.Uri("https://www.recovery.example/authorpwdrecovery.php")
                req = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim data As String = ""

                ' Both values are percent-escaped so that characters like & or = in the password
                ' cannot split the form fields; for example "a&b" becomes "a%26b".
                data = "&data=" + System.Uri.EscapeDataString(userpass) + "&email=" + System.Uri.EscapeDataString(txtemailid.Text)

                Dim bytes As Byte() = Encoding.UTF8.GetBytes(data)

                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                Try
                    stream = req.GetRequestStream()
                    stream.Write(bytes, 0, bytes.Length)
                    stream.Close()

                    ' The response body is read but never inspected. An HTTP error status surfaces
                    ' as an exception, which the outer Catch reports.
                    response = req.GetResponse()
                    stream = response.GetResponseStream()
                    reader = New System.IO.StreamReader(stream)

                    Dim website_html As String = reader.ReadToEnd()

                    MsgBox("Password has been send to your email id", MsgBoxStyle.Information, "Password sent")
                Finally
                    ' Each of these may still be Nothing if an earlier step threw, hence the
                    ' checks before closing.
                    If reader IsNot Nothing Then reader.Close()
                    If stream IsNot Nothing Then stream.Close()
                    If response IsNot Nothing Then response.Close()
                End Try
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Return skips Me.Close, so the form stays open and the user can retry once
                ' connected.
                Return
            End If
        Catch ex As Exception
            MsgBox("Password could not be sent to your email id: " & ex.Message, MsgBoxStyle.Exclamation, "Password not sent")
        End Try
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only the "exp" and "exp1" modes write to the database, while exportpass is set in every
    ''' mode.
    ''' </summary>
    Private Sub update_userlogin()
        If tval = "exp" Or tval = "exp1" Then
            Dim qry As OleDb.OleDbCommand
            ' OleDb binds ? placeholders by position, so the password parameter must be added
            ' before the email parameter.
            qry = New OleDb.OleDbCommand("update User_login set user_pass=? where user_emailid=?", con)
            qry.Parameters.AddWithValue("?", txtnewpassword.Text)
            qry.Parameters.AddWithValue("?", txtemailid.Text)
            qry.ExecuteNonQuery()
        End If
        exportpass = txtnewpassword.Text
    End Sub
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, focusing the box at fault.
    ''' It returns True only if every check passes.
    ''' </summary>
    Private Function validate_data() As Boolean
        validate_data = True

        Dim expval As String
        Dim strqry As String

        expval = ""
        If tval = "imp" Then
            expval = gstremailid
        ElseIf tval = "exp" Or tval = "exp1" Then
            ' Takes the first column of the first row read. If the table has no rows, expval stays
            ' "", and because an empty email is rejected first, no entry can match.
            strqry = "select * from User_login"
            Dim cmdcate As OleDb.OleDbCommand = New OleDb.OleDbCommand(strqry, con)
            Dim reader As OleDb.OleDbDataReader = cmdcate.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                expval = reader.Item(0)
            End If
            reader.Close()
        End If
        If txtemailid.Text = "" Then
            MsgBox("Please enter the email id", MsgBoxStyle.Information, "Email-id")
            validate_data = False
            txtemailid.Focus()
            Exit Function
        End If
        If txtemailid.Text <> expval Then
            MsgBox("Please enter the correct email id", MsgBoxStyle.Information, "Email-id")
            validate_data = False
            txtemailid.Focus()
            Exit Function
        End If
        If txtnewpassword.Text = "" Then
            MsgBox("Please enter the new password", MsgBoxStyle.Information, "Password")
            validate_data = False
            txtnewpassword.Focus()
            Exit Function
        End If
        If txtconfirmpassword.Text = "" Then
            MsgBox("Please enter confirm password", MsgBoxStyle.Information, "Password")
            validate_data = False
            txtconfirmpassword.Focus()
            Exit Function
        End If
        If txtconfirmpassword.Text <> txtnewpassword.Text Then
            MsgBox("Confirm password should be same as newpassword", MsgBoxStyle.Information, "Confirm Password")
            ' Only the confirmation box is cleared; the new password text is kept.
            txtconfirmpassword.Text = ""
            txtconfirmpassword.Focus()
            validate_data = False
        Else
        End If
        Exit Function
    End Function
End Class
