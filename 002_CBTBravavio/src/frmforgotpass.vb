Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports SYSTEM.Data

Public Class frmforgotpass
    ''' <summary>
    ''' Set back to True on each click. The validation and no-network paths in
    ''' proocto_fetchpasswordfromserver clear it so the form stays open for another try. Any other
    ''' outcome, including a server reply or a caught exception, lets the click handler close the
    ''' form.
    ''' </summary>
    Dim blnclose As Boolean = True


    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click

        Dim strtmppass As String = ""
        blnclose = True

        ' Only a completely empty box is stopped here. Text with surrounding spaces goes on, and
        ' functoretuserpass and check_useremailid_present trim it before querying.
        If txtemailid.Text = "" Then
            MsgBox("Please enter the email id")
            txtemailid.Focus()
            Exit Sub
        End If

        ' A non-empty result means the trimmed email matched a Cand_Details row with a non-empty
        ' candpassword value. The value serves only as that test and is not passed on from this
        ' method.
        strtmppass = functoretuserpass()

        If strtmppass <> "" Then
            ' The request is sent only after a matching row is found. An unmatched email leaves
            ' through Exit Sub below, before the close check, so the form stays open.
            proocto_fetchpasswordfromserver()
        ElseIf strtmppass = "" Then
            MsgBox("Please check your Email-id")
            Exit Sub
        End If

        If blnclose Then Me.Close()

    End Sub

    Private Sub proocto_fetchpasswordfromserver()

        Dim strop As String = ""
        Dim stradminid As String = ""
        ' validate_data shows its own message and focuses the box on failure, so this path only
        ' needs to keep the form open.
        If validate_data() = False Then
            blnclose = False
            Exit Sub
        End If

        ' Read before the request so the admin id from the local database goes into the post body.
        ' It is an empty string when no row matches the box text as typed.
        stradminid = functo_ret_adminid()

        strop = "21" '21 is for send the password to email

        Try
            ' This only checks that some network interface is up. It does not prove the server is
            ' reachable, so a failed request still lands in the Catch below.
            If (NetworkInterface.GetIsNetworkAvailable()) Then


                ' Create the web request  
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                ' The base url comes from Modcon.gserverurl, which frmmain fills at start-up from
                ' config.inc or the default server.
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(New Uri(Modcon.gserverurl & "/AuthorCandOperations.php")), HttpWebRequest)

                Dim reader As StreamReader
                Dim encoding As New System.Text.UTF8Encoding
                Dim postData As String
                Dim byteArray As Byte()

                Dim dataStream As Stream = Nothing

                strop = "&op=" & strop & "&uemail=" & txtemailid.Text & "&adminid=" & stradminid
                postData = strop
                ' The byte count of the UTF-8 encoding, not the string length, is what gets
                ' written, so non-ASCII characters are sent whole.
                byteArray = encoding.GetBytes(postData)
                ' Set the method and the content type of the data being posted
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ' Write the data to the request stream

                dataStream = request.GetRequestStream()

                ' The request stream has to be closed before GetResponse so the body is complete
                ' when the reply is awaited.
                dataStream.Write(byteArray, 0, byteArray.Length)

                dataStream.Close() ' Close the Stream object.


                ' Get the response.

                Dim response As WebResponse = request.GetResponse()

                ' Get the stream containing content returned by the server.
                dataStream = response.GetResponseStream()

                ' Open the stream using a StreamReader for easy access.
                reader = New StreamReader(dataStream)
                ' Read the content.
                Dim responseFromServer As String = reader.ReadToEnd()
                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
                ' Show the result.
                If responseFromServer = "0" Then

                    ' The reply is compared as a whole string. Any reply other than exactly 0, 1
                    ' or 2 shows no message, and the form still closes because blnclose stays
                    ' True.
                    MsgBox("Error while sending,could not send")
                    Exit Sub
                ElseIf responseFromServer = "1" Then

                    MsgBox("Password has been send to your email id")
                    Exit Sub
                ElseIf responseFromServer = "2" Then

                    MsgBox("Invalid Email-id")
                    Exit Sub
                End If

            Else
                ' Cleared before the message so the click handler leaves the form open for a retry
                ' once connected.
                blnclose = False
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure while sending or reading is only reported. blnclose is still True here,
            ' so the form closes afterwards.
            MsgBox(ex.Message)

        End Try


    End Sub
    ''' <summary>
    ''' Returns the fifth column (index 4) of the first Cand_Details row whose candemailid equals
    ''' the box text as typed, or an empty string when no row matches. The shared Modcon.con must
    ''' already be open.
    ''' </summary>
    Private Function functo_ret_adminid() As String
        functo_ret_adminid = ""
        Dim candoleCmd As OleDb.OleDbCommand
        Dim candoleReader As OleDb.OleDbDataReader

        candoleCmd = New OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", Modcon.con)
        candoleCmd.Parameters.AddWithValue("?", txtemailid.Text)

        candoleReader = candoleCmd.ExecuteReader()

        If candoleReader.HasRows Then

            candoleReader.Read()
            functo_ret_adminid = candoleReader.Item(4)

        End If
        candoleReader.Close()
    End Function

    ''' <summary>
    ''' Looks up the trimmed email and returns its candpassword value, or an empty string when no
    ''' row matches.
    ''' </summary>
    Private Function functoretuserpass() As String
        Dim struserid As String = ""
        functoretuserpass = ""

        struserid = txtemailid.Text

        struserid = Trim(struserid)

        Dim candcmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", Modcon.con)
        candcmd.Parameters.AddWithValue("?", struserid)
        Dim candoleReader As OleDb.OleDbDataReader

        candoleReader = candcmd.ExecuteReader()

        If candoleReader.HasRows Then

            candoleReader.Read()

            functoretuserpass = candoleReader.Item("candpassword")

        End If

        candoleReader.Close()

    End Function

    ''' <summary>
    ''' Returns False at the first failing check, after showing its message. The format check runs
    ''' before the query, so a malformed address never reaches the database.
    ''' </summary>
    Private Function validate_data() As Boolean
        validate_data = True
        '  	1.	Check for if the data is valid
        '   	2.	Check whether same email id exists in the candidate table or not
        ' If the email id is invalid then messagebox will be shown and function will be exited


        If IsValidEmail(txtemailid.Text) = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            validate_data = False
            txtemailid.Focus()
            Exit Function
        End If

        If check_useremailid_present() = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Email id not exist")
            validate_data = False
            txtemailid.Focus()
            Exit Function
        Else
            'there is no error to show
        End If

    End Function
    ''' <summary>
    ''' True when at least one Cand_Details row has the trimmed email. The reader is closed before
    ''' returning, since every lookup in this form runs on the shared connection.
    ''' </summary>
    Private Function check_useremailid_present() As Boolean
        Dim strtempuid As String = ""
        strtempuid = txtemailid.Text


        strtempuid = Trim(strtempuid)

        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", Modcon.con)
        cmd.Parameters.AddWithValue("?", strtempuid)
        Dim oleReader As OleDb.OleDbDataReader

        oleReader = cmd.ExecuteReader()
        If oleReader.HasRows Then
            check_useremailid_present = True
        Else

            check_useremailid_present = False
        End If
        oleReader.Close()

    End Function
    Private Function IsValidEmail(ByVal Email As String) As Boolean ' Email validation

        If IsAlphaNum(Email) = True Then

            IsValidEmail = True

            Dim AtPos As Integer, StopPos As Integer, SpacePos As Integer, LastAtPos As Integer
            Dim LastDotPos As Integer, DoubleDotPos As Integer, DotAtPos As Integer

            SpacePos = InStr(1, Email, " ", CompareMethod.Text) ' Check for any Blank spaces.
            LastAtPos = InStrRev(Email, "@", -1, CompareMethod.Text)
            AtPos = InStr(1, Email, "@", CompareMethod.Text) ' Check for '@'.
            ' DoubleDotPos holds the first single '.' and LastDotPos the first '..', both searched
            ' from AtPos + 2. When that start is past the end, InStr returns 0 and the address
            ' fails.
            DoubleDotPos = InStr(AtPos + 2, Email, ".", CompareMethod.Text) ' Check for '.'.
            LastDotPos = InStr(AtPos + 2, Email, "..", CompareMethod.Text) ' Check for '..'.
            StopPos = InStr(1, Email, "@.", CompareMethod.Text)
            DotAtPos = InStr(1, Email, ".@", CompareMethod.Text)
            If (StopPos > 0) Or (DotAtPos > 0) Or (LastAtPos <> AtPos) Or SpacePos > 0 Or _
            AtPos = 0 Or DoubleDotPos = 0 Or LastDotPos > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function
    Function IsAlphaNum(ByVal sString As String) As Boolean

        '   Function 'IsAlphaNum' purpose :
        '   Accepts only : 'a' to 'z', 'A' to 'Z', '0' to '9', '.', '@', '_' and '-'
        IsAlphaNum = True
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        End If

    End Function
End Class
