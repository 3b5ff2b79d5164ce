Option Explicit On
Public Class frmforgotpass
    Dim strid As String = ""
    ''' <summary>
    ''' Tells butenter_Click whether to close the form after a lookup. The online path clears it
    ''' when validation fails or no network is found, so the dialog stays open for another try.
    ''' </summary>
    Dim blnclose As Boolean = True
  
    ''' <summary>
    ''' InitializeComponent must run before anything touches the designer controls. The supplied
    ''' email id is only kept in strid and is not copied into txtemailid.
    ''' </summary>
    Public Sub New(ByVal stremailid As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strid = stremailid
    End Sub

    ''' <summary>
    ''' An empty box prompts the user and keeps the form open. Otherwise gblnexamonline picks the
    ''' route: online asks the server to email the password, and offline reads the password from the
    ''' local Cand_Details table and shows it in a message box.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim strpass As String = ""
        ' Reset on every click, because an earlier failed online attempt may have left it False.
        blnclose = True
        If Me.txtemailid.Text = "" Then
            MsgBox("Please enter the email id", MsgBoxStyle.Information, "Forgot Password")
            Me.txtemailid.Focus()
        Else
            If gblnexamonline = True Then
                'check email id not exist
                'not exist-msg
                'exist-fetch pass and send
                proocto_fetchpasswordfromserver()
            ElseIf gblnexamonline = False Then
                'check email id not exist
                'not exist-msg
                'exist-fetch pass and msg box
                strpass = functoretuserpass()
                ' functoretuserpass returns an empty string when no row matches. That case takes
                ' the ElseIf, and Exit Sub there skips the close so the user can correct the
                ' address.
                If Not strpass = "" Then
                    MsgBox("Your password is: " & strpass, MsgBoxStyle.Information, "Forgot Password")
                ElseIf strpass = "" Then
                    MsgBox("Please check your Email-id", MsgBoxStyle.Information, "Forgot Password")
                    Exit Sub
                End If
              End If
            ' In the online path, every server reply (0, 1, 2 or any other text) and every caught
            ' exception leaves blnclose True. So only a failed validation or a missing network
            ' keeps the form open.
            If blnclose Then Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Runs the local checks first, then looks up the admin id and posts the form. The whole
    ''' response body is read as a reply code.
    ''' </summary>
    Private Sub proocto_fetchpasswordfromserver()
        If validate_data() = False Then
            blnclose = False
            Exit Sub
        End If
        Dim stradminid As String = ""
        Dim strop As String = ""
        ' validate_data has just confirmed that a matching local row exists, so this lookup
        ' normally finds the same row.
        stradminid = functo_ret_adminid()
        strop = "21"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' ServicePointManager settings are process-wide, so this protocol choice also
                ' applies to every later request the application makes.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim objhttppost As System.Net.HttpWebRequest
                Dim objuri As System.Uri
                Dim objoutstream As System.IO.Stream = Nothing

                objuri = New System.Uri(gserverurl & "/AuthorCandOperations.php")
                objhttppost = System.Net.WebRequest.Create(objuri)
                Dim strregistration As String = ""

                ' The values are joined as typed. The body reads "&op=21&uemail=<box
                ' text>&adminid=<column 4 value>".
                strregistration = "&op=" & strop & "&uemail=" & txtemailid.Text & "&adminid=" & stradminid

                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(strregistration)

                objhttppost.Method = "POST"

                objhttppost.ContentType = "application/x-www-form-urlencoded"

                ' The body has to be written and the request stream closed before GetResponse
                ' sends the request.
                objoutstream = objhttppost.GetRequestStream()

                objoutstream.Write(byteArray, 0, byteArray.Length)

                objoutstream.Close()

                Dim objpostResponse As System.Net.WebResponse = objhttppost.GetResponse()

                objoutstream = objpostResponse.GetResponseStream()

                Dim objsr As System.IO.StreamReader = New System.IO.StreamReader(objoutstream)
                Dim strretcode As String = objsr.ReadToEnd
                objsr.Close()
                objoutstream.Close()
                objpostResponse.Close()

                ' The comparison is exact. A reply with extra characters, such as a trailing
                ' newline, matches none of the branches, so no message is shown and the form still
                ' closes.
                If strretcode = "0" Then
                    MsgBox("Error while sending,could not send", MsgBoxStyle.Information, "Error")
                    Exit Sub
                ElseIf strretcode = "1" Then
                    MsgBox("Password has been send to your email id", MsgBoxStyle.Information, "Password sent")
                    Exit Sub
                ElseIf strretcode = "2" Then
                    MsgBox("Invalid Email-id", MsgBoxStyle.Information, "Invalid email-id")
                    Exit Sub
                End If

            Else
                blnclose = False
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' Network failures and HTTP error statuses, which GetResponse raises as WebException,
            ' land here. Only the message text is shown.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Matches the trimmed box text against candemailid and returns candpassword from the first
    ''' matching row, or "" when none match. It relies on the shared con connection already being
    ''' open, since ExecuteReader needs an open connection.
    ''' </summary>
    Private Function functoretuserpass() As String
        Dim stremailid As String = ""
        Dim strpass As String = ""

        stremailid = Me.txtemailid.Text
        stremailid = Trim(stremailid)

        Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand("select * from Cand_Details " + _
                          "where candemailid=?", con)
        ' OleDb binds parameters by position to the ? placeholder, so the name given here is not
        ' used for matching.
        cmd1.Parameters.AddWithValue("@candemailid", stremailid)
        Dim dr As OleDb.OleDbDataReader = cmd1.ExecuteReader

        If dr.HasRows Then
            dr.Read()
            strpass = dr.Item("candpassword")
        End If
        dr.Close()
        Return strpass


    End Function
    ''' <summary>
    ''' Returns column index 4 of the first row whose candemailid equals the box text, or "" if none
    ''' match. Because the query uses select *, the result depends on the table's column order.
    ''' Unlike the other two lookups, the text is passed untrimmed.
    ''' </summary>
    Private Function functo_ret_adminid() As String
        Dim stradminid As String = ""
        Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand("select * from Cand_Details " + _
                           "where candemailid=?", con)
        cmd1.Parameters.AddWithValue("@candemailid", txtemailid.Text)
        Dim dr As OleDb.OleDbDataReader = cmd1.ExecuteReader

        If dr.HasRows Then
            dr.Read()
            stradminid = dr.Item(4)
        End If

        dr.Close()


        Return stradminid
    End Function
    ''' <summary>
    ''' The format check runs first, and the table lookup runs only for well-formed input. On either
    ''' failure the user gets a message and focus returns to the box.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim blnret As Boolean = True


        If IsValidEmail(Me.txtemailid.Text) = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            blnret = False
            Me.txtemailid.Focus()
            Return blnret
        Else
            '--------------------------
            'this is checking that user email id is already present or not-if not then msg of not present
            If Not check_useremailid_present() Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Email id not exist")
                blnret = False
                Me.txtemailid.Focus()
                Return blnret
            End If
        End If
        Return blnret
    End Function
    Private Function check_useremailid_present() As Boolean
        Dim struserid As String = ""
        Dim blnbool As Boolean
        struserid = Me.txtemailid.Text
        struserid = Trim(struserid)


        Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand("select * from Cand_Details " + _
                                                  "where candemailid=?", con)
        cmd1.Parameters.AddWithValue("@candemailid", struserid)
        Dim dr As OleDb.OleDbDataReader = cmd1.ExecuteReader

        If dr.HasRows Then
            blnbool = True
        Else
            blnbool = False
        End If
        dr.Close()
        Return blnbool
    End Function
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
    ''' <summary>
    ''' The Like pattern matches when any character falls outside the set; the trailing hyphen in
    ''' the brackets is literal. An empty string gives True, so IsValidEmail depends on its @ check
    ''' to reject it.
    ''' </summary>
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' Returns true if sString contains only alphanumeric characters and . @ _ -
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
