Imports System.Net
Imports System.IO
Public Class frmstarttrial
    ''' <summary>
    ''' Email id shared by the whole form: `proctoreadfrom_file` fills it from the saved user file,
    ''' `procto_insert_record` overwrites it with the typed address, and both server requests and
    ''' `procto_createtextfile` send or save it.
    ''' </summary>
    Dim strtxtemailid As String
    Dim strtxtpasswd As String
    ''' <summary>
    ''' Name read from the "uname" line of the saved file; it is only sent in the op "1" check and
    ''' stays Nothing when the file has no such line.
    ''' </summary>
    Dim strtxtuname As String
    ''' <summary>
    ''' Set to True only by `procto_createtextfile`, so it is True only after the server answered
    ''' P1, P3 or D4 and the local file was written.
    ''' </summary>
    Dim blnregistered As Boolean


    ''' <summary>
    ''' Runs validation, then registration, and moves to the login form only when both succeed; the
    ''' form disposes itself once the login form is shown.
    ''' </summary>
    Private Sub butok_Click(sender As System.Object, e As System.EventArgs) Handles butok.Click
        If (validate_data() = False) Then Exit Sub

        procto_insert_record()
        ' The login opens only once the registration has been recorded.
        If blnregistered = False Then Exit Sub

        Dim objfrmuserlogin As New frmuserlogin
        objfrmuserlogin.Show()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure, focusing the bad field. A
    ''' last name without a first name is refused, but both names may be blank; only the email is
    ''' required.
    ''' </summary>
    Private Function validate_data() As Boolean
        validate_data = True
        ' The last name alone is not enough; a first name must accompany it.
        If (txtfirstname.Text = "" And txtlastname.Text <> "") Then
            MsgBox("Please enter the first name", MsgBoxStyle.Information, "First Name")
            txtfirstname.Focus()
            validate_data = False
            Exit Function
        End If
        If (txtfirstname.Text <> "") Then
            If (validate_name(txtfirstname.Text) = False) Then
                MsgBox("Enter valid First name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "Invalid first name")
                txtfirstname.Focus()
                validate_data = False
                Exit Function
            End If
            If (Len(txtfirstname.Text) <= 0) Then
                MsgBox("First name cannot be blank", MsgBoxStyle.Information, "First name")
                txtfirstname.Focus()
                validate_data = False
                Exit Function
            End If
            If (Len(txtfirstname.Text) > 25) Then
                MsgBox("First name cannot be more than 25 characters", MsgBoxStyle.Information, "First name")
                txtfirstname.Focus()
                validate_data = False
                Exit Function
            End If
        End If

        If (txtlastname.Text <> "") Then
            If (validate_name(txtlastname.Text) = False) Then
                MsgBox("Enter valid Last name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "Last name")
                txtlastname.Focus()
                validate_data = False
                Exit Function
            End If
            If (Len(txtlastname.Text) > 25) Then
                MsgBox("Last name cannot be more than 25 characters", MsgBoxStyle.Information, "Last name")
                txtlastname.Focus()
                validate_data = False
                Exit Function
            End If
        End If

        ' email is not blank, valid
        If txtemailid.Text = "" Then
            MsgBox("Please enter the Email-id", vbInformation + vbOKOnly, "Email-id blank")
            txtemailid.Focus()
            Return False
        Else
            ' An invalid address sets the result to False but does not exit, so the function still
            ' ends with False.
            If IsValidEmail(txtemailid.Text) = False Then
                MsgBox("Please check the email id", vbExclamation + vbOKOnly, "Invalid Email id")
                validate_data = False
                txtemailid.Focus()
            Else
            End If
        End If
    End Function

    Private Sub butcancel_Click(sender As System.Object, e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing by the user (the Cancel button or the window's close box) ends the whole
    ''' application; other close reasons, such as an application-wide exit, fall through with no
    ''' action.
    ''' </summary>
    Private Sub frmstarttrial_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Application.Exit()
        End Select
    End Sub


    ''' <summary>
    ''' Walks the string one character at a time by taking its first character and cutting it off.
    ''' It stops at the first character outside digits, A–Z, a–z and space, so "Ann 2" gives True
    ''' and "O'Neil" gives False at the apostrophe. An empty string gives False because the flag
    ''' starts False and the loop never runs.
    ''' </summary>
    Private Function validate_name(ByVal strtmpvalue As String) As Boolean
        Dim i As Integer
        Dim strvalue As String
        Dim tmp_asc As Integer
        Dim chkvalue As Boolean
        Dim strname As String
        strname = strtmpvalue
        For i = 1 To Len(strtmpvalue)
            strvalue = Microsoft.VisualBasic.Left(strname, 1)
            tmp_asc = Asc(strvalue)
            Select Case tmp_asc
                Case 48 To 57, 65 To 90, 97 To 122, 32
                    chkvalue = True
                Case Else
                    chkvalue = False
                    Exit For
            End Select
            strname = Microsoft.VisualBasic.Right(strname, Len(strname) - 1)
        Next
        validate_name = False
        If chkvalue = True Then
            validate_name = True
        End If
    End Function
    Private Function IsValidEmail(ByVal Email As String) As Boolean
        Dim PosOfLastAt As Integer, PosOfAt As Integer, PosOfDot As Integer, PosOfSpace As Integer
        Dim PosOfAtDot As Integer, PosOfDotAt As Integer, DoubleDot As Integer

        ' contains illegal characters
        If IsAlphaNum(Email) Then
            IsValidEmail = True

            ' no spaces in the name
            PosOfSpace = InStr(1, Email, " ", CompareMethod.Text)
            ' contains exactly one @
            PosOfLastAt = InStrRev(Email, "@", -1, CompareMethod.Text)
            ' Comparing the first and last @ positions catches more than one @, since they differ
            ' only when at least two exist.
            PosOfAt = InStr(1, Email, "@", CompareMethod.Text)
            PosOfAtDot = InStr(1, Email, "@.", CompareMethod.Text)
            PosOfDotAt = InStr(1, Email, ".@", CompareMethod.Text)
            ' contains atleast one dot
            PosOfDot = InStr(PosOfAt + 2, Email, ".", CompareMethod.Text)
            ' see that there are no two dots together
            DoubleDot = InStr(PosOfAt + 2, Email, "..", CompareMethod.Text)

            If PosOfAtDot > 0 Or PosOfDotAt > 0 Or PosOfLastAt <> PosOfAt Or PosOfSpace > 0 Or PosOfAt = 0 Or PosOfDot = 0 _
                Or DoubleDot > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function


    ''' <summary>
    ''' The `Like` pattern matches when any character lies outside digits, letters, ".", "@", "_"
    ''' and "-", and in that case the function returns False. An empty string has no such character
    ''' and returns True.
    ''' </summary>
    Private Function IsAlphaNum(ByVal sString As String) As Boolean
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The order matters: the shared setup runs first, then the server URL is cleared and set
    ''' again, and only then does the saved-email check contact the server.
    ''' </summary>
    Private Sub frmstarttrial_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call Modcon.main()
        gserverurl = ""
        gblnftplogincancel = False
        Modcon.procto_setdefaultserver()
        proctocheck_emailid_present()
    End Sub

    ''' <summary>
    ''' Registers a trial user with the server using op "4". It sends the typed email, a generated
    ''' six-character password, fixed product values, today's short date, and names with "NA" for
    ''' blanks. It then acts on the server's reply code.
    ''' </summary>
    Private Sub procto_insert_record()
        Dim strop As String
        Dim strtfname As String
        Dim strtlname As String
        Dim strtxtproductname As String
        Dim strtxtproducttype As String
        Dim strdate As String
        strop = "4"
        strtfname = txtfirstname.Text
        strtlname = txtlastname.Text

        If strtfname <> "" Then
            ' Names are trimmed, and an empty one is sent as "NA", so the server never receives an
            ' empty name field.
            strtfname = Trim(strtfname)
        Else
            strtfname = "NA"
        End If

        If strtlname = "" Then
            strtlname = "NA"
        Else
            strtlname = Trim(strtlname)
        End If

        strtxtemailid = txtemailid.Text

        strtxtpasswd = RandomPassword(6)
        strtxtproductname = "demo"
        strtxtproducttype = "enterprise"

        strdate = Date.Now.ToShortDateString()

        Try
            Dim hwrequest As HttpWebRequest
            Dim hwresponse As WebResponse
            Dim hsstream As Stream = Nothing
            Dim hsreader As StreamReader
            Dim hpurl As Uri

            ' Without a network interface the request is not attempted at all; blnregistered stays
            ' False, so `butok_Click` does not open the login form.
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                ServicePointManager.SecurityProtocol = _
                    SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or _
                    SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3
            Else
                MsgBox("You need internet connection to use this feature", vbOKOnly + vbInformation, "No internet connection")
                Exit Sub
            End If

            Dim strpostdata As String
            Dim byteArray As Byte()

            hpurl = New Uri(gserverurl & "/desktop_login_standard.php")
            hwrequest = HttpWebRequest.Create(hpurl)


            strpostdata = ""
            ' The body is built by plain concatenation and begins with "&", so any field value is
            ' sent exactly as typed.
            strpostdata = "&op=" & strop & "&uemail=" & strtxtemailid & "&pwd=" & strtxtpasswd & "&dlink=" & gserverurl & "&type=" & strtxtproductname & "&ptype=" & strtxtproducttype & "&regdate=" & strdate & "&fname=" & strtfname & "&lname=" & strtlname
            byteArray = System.Text.Encoding.UTF8.GetBytes(strpostdata)

            hwrequest.Method = "POST"
            hwrequest.ContentType = "application/x-www-form-urlencoded"
            hsstream = hwrequest.GetRequestStream()
            hsstream.Write(byteArray, 0, byteArray.Length)
            hsstream.Close()

            hwresponse = hwrequest.GetResponse()
            hsstream = hwresponse.GetResponseStream()
            hsreader = New StreamReader(hsstream)

            Dim result As String

            result = hsreader.ReadToEnd

            ' P1, P3 and D4 all save the local user file, which sets blnregistered and lets the
            ' login form open. D1, D2 and D3 return without saving. Any other reply falls through
            ' to the stream cleanup.
            If result = "P1" Then
                MsgBox("Email-id is already registered you can diirectly login.", MsgBoxStyle.Information, "Already registered")
                procto_createtextfile()
                Exit Sub
            ElseIf result = "P3" Then
                MsgBox("Your Trial Version Registration is successful,please check your mail for Login details", MsgBoxStyle.Information, "Registration successful")
                procto_createtextfile()
                Exit Sub
            ElseIf result = "D1" Then
                Exit Sub
            ElseIf result = "D2" Then
                Exit Sub
            ElseIf result = "D3" Then
                Exit Sub
            ElseIf result = "D4" Then
                MsgBox("Your Trial Version Registration is successful,please check your mail for Login details", MsgBoxStyle.Information, "Check mail")
                procto_createtextfile()
                Exit Sub
            End If

            hsreader.Close()
            hsstream.Close()
            hwresponse.Close()

        Catch ex As Exception
            ' Any network or server exception is only shown to the user; blnregistered stays
            ' False, so the form remains open.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs at load. It reads any saved email and name, asks the server with op "1" whether that
    ''' email exists, and jumps straight to the login form when the reply is "1".
    ''' </summary>
    Private Sub proctocheck_emailid_present()

        proctoreadfrom_file()

        Dim strproductname As String
        strproductname = "demo"

        ' With no saved file or email line, "NA" is sent as the email, so the server is still
        ' asked.
        If (strtxtemailid = "") Then
            strtxtemailid = "NA"
        End If

        Dim strop As String
        strop = "1"
        Try
            Dim hwrequest As HttpWebRequest
            Dim hwresponse As WebResponse
            Dim hsstream As Stream = Nothing
            Dim hsreader As StreamReader
            Dim hpurl As Uri

            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                ServicePointManager.SecurityProtocol = _
                    SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or _
                    SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3
            Else
                MsgBox("You need internet connection to use this feature", vbOKOnly + vbInformation, "No internet connection")
                Exit Sub
            End If

            Dim strpostdata As String
            Dim byteArray As Byte()

            hpurl = New Uri(gserverurl & "/desktop_login_standard.php")
            hwrequest = HttpWebRequest.Create(hpurl)


            strpostdata = ""
            strpostdata = "&op=" & strop & "&uemail=" & strtxtemailid & "&name=" & strtxtuname & "&type=" & strproductname
            byteArray = System.Text.Encoding.UTF8.GetBytes(strpostdata)

            hwrequest.Method = "POST"
            hwrequest.ContentType = "application/x-www-form-urlencoded"
            hsstream = hwrequest.GetRequestStream()
            hsstream.Write(byteArray, 0, byteArray.Length)
            hsstream.Close()

            hwresponse = hwrequest.GetResponse()
            hsstream = hwresponse.GetResponseStream()
            hsreader = New StreamReader(hsstream)

            Dim result As String

            result = hsreader.ReadToEnd

            ' see  the result
            If result = "0" Then
                'emailid does not exist, do nothing
                Exit Sub
            ElseIf result = "1" Then
                ' A reply of "1" means the email is already known, so login opens and this form is
                ' disposed before it is ever used.
                Dim objfrmuserlogin As New frmuserlogin
                objfrmuserlogin.Show()
                Me.Dispose()
            End If
            hsreader.Close()
            hsstream.Close()
            hwresponse.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub proctoreadfrom_file()

        Dim s As String
        Dim rs() As String
        Dim stfilename As String
        Dim oread As System.IO.StreamReader


        ' This path must match the one used by `procto_createtextfile`, which writes the file this
        ' method reads.
        stfilename = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise\user\demouser.txt"


        If System.IO.File.Exists(stfilename) = True Then

            oread = New IO.StreamReader(stfilename)
            While oread.Peek <> -1
                s = oread.ReadLine()
                s = Trim(s)
                If InStr(s, "emailid") = 1 Then
                    rs = Split(s, ":")
                    rs(1) = Trim(rs(1))
                    strtxtemailid = rs(1)
                ElseIf InStr(s, "uname") = 1 Then
                    rs = Split(s, ":")
                    rs(1) = Trim(rs(1))
                    strtxtuname = rs(1)
                End If

            End While
            oread.Close()
        End If
    End Sub

    ''' <summary>
    ''' Removes every space character, for example "a b c" becomes "abc".
    ''' </summary>
    Private Function RemoveAllSpaces(ByVal InputString As String) As String
        Dim NewString As String
        NewString = Replace(InputString, " ", vbNullString, 1)
        Return NewString
    End Function

    ''' <summary>
    ''' Collapses runs of spaces between words into one, for example "a   b" splits into "a", "",
    ''' "", "b" and becomes "a b". A single leading space survives, because the first, empty piece
    ''' is kept and the next word is joined after a space. For empty input nothing is assigned, so
    ''' it returns Nothing.
    ''' </summary>
    Private Function Trim_spaces(ByVal query As String) As String

        If query <> "" Then
            Dim chararry() As String
            Dim i As Integer
            Dim new_name As String
            chararry = Split(query)
            new_name = chararry(0)
            For i = 1 To UBound(chararry)
                If (chararry(i) <> "") Then
                    new_name = new_name & " " & chararry(i)
                End If
            Next
            Trim_spaces = new_name
        End If
    End Function
    ''' <summary>
    ''' Rewrites the saved user file from scratch: it creates the folder, empties or creates the
    ''' file, and then appends the lines. The "emailid" line is always written. The "uname" line is
    ''' written only when a first name was entered, joined to the last name by a space when there is
    ''' one.
    ''' </summary>
    Private Sub procto_createtextfile()
        Dim strfilename As String
        Dim oread As System.IO.StreamWriter

        strfilename = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise\user\demouser.txt"
        ' Creating the folder first is needed because neither `File.Create` nor `StreamWriter`
        ' creates missing folders.
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strfilename))

        If System.IO.File.Exists(strfilename) = False Then
            System.IO.File.Create(strfilename).Dispose()
        Else
            System.IO.File.WriteAllText(strfilename, "")
        End If

        oread = New IO.StreamWriter(strfilename, True)
        oread.WriteLine("emailid: " & strtxtemailid)
        If (txtfirstname.Text <> "") Then
            If (txtlastname.Text <> "") Then
                oread.WriteLine("uname: " & txtfirstname.Text & " " & txtlastname.Text)
            Else
                oread.WriteLine("uname: " & txtfirstname.Text)
            End If
        End If

        oread.Close()
        ' Setting this flag here is what allows `butok_Click` to continue to the login form after
        ' the call returns.
        blnregistered = True
    End Sub
End Class
