Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Mail
Imports System.Drawing.Text
Imports System.Drawing

''' <summary>
''' Windows form that creates a candidate (mode "cr") or edits one passed in as a '#'-separated
''' record (mode "e") by posting form-encoded requests to the scripts under gserverurl and reading
''' short numeric reply codes. Loading fills the class combo; choosing a class loads the sections,
''' and choosing a section loads the group checklist. All three replies pass through the shared
''' strgrpsname buffer, so each fetch must be followed by its fill before another fetch runs. OK
''' validates the fields, may upload a profile picture over FTP, saves the record, then adds or
''' removes one group link per checklist item.
''' </summary>
Public Class frmcandidatedetails
    ''' <summary>
    ''' Email that identifies the candidate to the server. In edit mode fill_candidatedetails loads
    ''' it from the record; in create mode fetch_candidateid_fromserver copies it from the email box
    ''' before the id lookup.
    ''' </summary>
    Dim stremailid As String
    ''' <summary>
    ''' Second constructor argument. In edit mode it is the '#'-separated candidate record:
    ''' fill_candidatedetails parses it for display and functoreturn_candid reads its field 0 as the
    ''' numeric id.
    ''' </summary>
    Dim strtmptext As String
    ''' <summary>
    ''' "cr" for create or "e" for edit; the OK, load, group-link and cancel paths branch on it.
    ''' Several methods declare a local of the same name for the request op code, which hides this
    ''' field inside them.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' Shared reply buffer. The class, section and group fetches each overwrite it with the
    ''' server's '#'-separated list, and the matching fill method splits it, so a fetch and its fill
    ''' must run back to back.
    ''' </summary>
    Dim strgrpsname As String
    ''' <summary>
    ''' Error text from the last profile picture upload. Empty means no failure; both save and
    ''' update refuse to post while it holds text.
    ''' </summary>
    Dim strexmessage As String

    ''' <summary>
    ''' Candidate count read at load in create mode and raised by one on each confirmed insert.
    ''' save_candidatedetails stops adding once it reaches 3.
    ''' </summary>
    Dim intcandcnt As Integer
    ''' <summary>
    ''' Class and section names taken from fields 6 and 7 of the edited record; they are used only
    ''' to select the matching combo items.
    ''' </summary>
    Dim strclass As String
    Dim strsec As String

    ''' <summary>
    ''' Only stores the two arguments. No server call happens until Load, so the mode and record are
    ''' in place before the class, section and group combos fire their change events.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strid As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strtype = strty
        strtmptext = strid

    End Sub

    ''' <summary>
    ''' Validation gates both paths. A mode other than "cr" or "e" makes the button do nothing after
    ''' validation passes.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        If validate_useract() = False Then
            Exit Sub
        End If

        If strtype = "cr" Then
            save_candidatedetails()
        ElseIf strtype = "e" Then
            update_canddetails()
        End If

    End Sub
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, which shows a message,
    ''' focuses the field and returns False. Limits: name of 1 to 25 letters, digits or spaces;
    ''' password of 6 to 10 characters; an email that passes IsValidEmail; a user id of at most 15
    ''' letters, digits, '_' or '-'; a class and a section chosen; at least one group counted by
    ''' check_group_selected. Example: a 5-character password fails the minimum, an 11-character one
    ''' the maximum.
    ''' </summary>
    Private Function validate_useract() As Boolean
        validate_useract = True

        If txtcandname.Text = "" Then
            MsgBox("Candidate Name cannot be blank", MsgBoxStyle.Information, "add candidate")
            txtcandname.Focus()
            validate_useract = False
        Else
            If validate_candidate_name(txtcandname.Text) = False Then
                MsgBox("Enter valid candidate name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "add candidate")
                txtcandname.Focus()
                validate_useract = False

            Else
                If Len(txtcandname.Text) <= 0 Then

                    MsgBox("Candidate name cannot be blank", MsgBoxStyle.Information, "add candidate")
                    txtcandname.Focus()
                    validate_useract = False
                Else
                    If Len(txtcandname.Text) > 25 Then
                        MsgBox("Candidate name cannot be more than 25 characters", MsgBoxStyle.Information, "add candidate")
                        txtcandname.Focus()
                        validate_useract = False

                    Else
                        If txtpassword.Text = "" Then

                            MsgBox("Password cannot be blank", MsgBoxStyle.Information, "add candidate")
                            txtpassword.Focus()
                            validate_useract = False
                        Else
                            Dim intlenpswd As Integer
                            intlenpswd = Len(txtpassword.Text)
                            If intlenpswd < 6 Then
                                MsgBox("Password length should be minimum 6 characters.", MsgBoxStyle.Information, "add candidate")
                                ' Clearing the password after a length failure makes the user
                                ' retype it rather than edit the rejected value.
                                txtpassword.Text = ""
                                txtpassword.Focus()
                                validate_useract = False
                            Else
                                If intlenpswd > 10 Then
                                    MsgBox("Password length should not be more than 10 characters.", MsgBoxStyle.Information, "add candidate")
                                    txtpassword.Text = ""
                                    txtpassword.Focus()
                                    validate_useract = False

                                Else
                                    If txtemailid.Text = "" Then
                                        MsgBox("Email Id cannot be blank")
                                        txtemailid.Focus()
                                        validate_useract = False

                                    Else
                                        If IsValidEmail(txtemailid.Text) = False Then
                                            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                                            validate_useract = False
                                            txtemailid.Focus()

                                        Else
                                            If txtuserid.Text = "" Then
                                                MsgBox("User Id cannot be blank")
                                                txtuserid.Focus()
                                                validate_useract = False
                                            Else
                                                If txtuserid.Text <> "" Then

                                                    If IsAlphaNum2(txtuserid.Text) = False Then
                                                        MsgBox("Enter valid user-id ,alphanumeric characters, hyphen,underscore is allowed", MsgBoxStyle.Information, "invalid user-id")
                                                        txtuserid.Focus()
                                                        validate_useract = False
                                                        ' Returns False at once, skipping the length and
                                                        ' selection checks below.
                                                        Exit Function
                                                    End If
                                                End If
                                                If Len(txtuserid.Text) > 15 Then

                                                    MsgBox("Userid cannot be more than 15 characters", MsgBoxStyle.Information, "add candidate")
                                                    txtuserid.Focus()
                                                    validate_useract = False
                                                Else
                                                    ' SelectedIndex is -1 when nothing is chosen. The
                                                    ' combos swallow typed keys, so picking from the
                                                    ' list is the only way to get an index here.
                                                    Dim intgrpindex As Integer = cboclassname.SelectedIndex
                                                    If intgrpindex = -1 Then
                                                        MsgBox("Please select class name, if not found create a class first", MsgBoxStyle.Information, "Select Class")
                                                        validate_useract = False
                                                    Else
                                                        intgrpindex = cbosectioname.SelectedIndex
                                                        If intgrpindex = -1 Then
                                                            MsgBox("Please select section name for a class, if not found create a sections for class first", MsgBoxStyle.Information, "Select section")
                                                            validate_useract = False


                                                        Else
                                                            ' check_group_selected also counts an unchecked
                                                            ' "Default group" item, so a list holding only that
                                                            ' item passes.
                                                            If check_group_selected() = False Then
                                                                MsgBox("Please link the cadidate to atleast one group.", MsgBoxStyle.Information, "link candidate to group")
                                                                validate_useract = False

                                                            End If
                                                        End If

                                                    End If
                                                End If


                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Posts op "7" with the stored email and reads the reply. "1" yields True; "2" shows a fetch
    ''' error and yields False; any other reply, a missing network or an exception also yields
    ''' False.
    ''' </summary>
    Private Function check_candnameexists() As Boolean
        ' Whenever mode is "1" the global gstradminid is overwritten with "0". Every request in
        ' this form repeats this step, and the new value stays in the global for any other code
        ' that reads it.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        check_candnameexists = False
        Dim strtype As String
        strtype = "7"

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ' SystemDefault lets the operating system choose the TLS versions for the HTTPS
                ' request.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")

                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&candidatemailid=" & stremailid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                ' The request stream is closed before GetResponse, which completes the body and
                ' sends the request.
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd

                If strresult = "1" Then
                    check_candnameexists = True
                    Exit Function
                ElseIf strresult = "2" Then
                    MsgBox("Error in fetching email-id", MsgBoxStyle.Information, "check candidate name exists")
                    Exit Function
                End If
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Accepts an address only if every character is a letter, digit, '.', '@', '_' or '-'. It then
    ''' applies position checks found with 1-based InStr.
    ''' </summary>
    Private Function IsValidEmail(ByVal Email As String) As Boolean
        If IsAlphaNum(Email) = True Then
            IsValidEmail = True
            Dim intDot, intAt, intAtLast, intSpace, intDoubleDot, intAtPeriod, intPeriodAtPeriod As Integer
            intSpace = InStr(1, Email, " ", CompareMethod.Text)
            intAtLast = InStrRev(Email, "@", -1, CompareMethod.Text)
            intAt = InStr(1, Email, "@", CompareMethod.Text)
            intAtPeriod = InStr(1, Email, "@.", CompareMethod.Text)
            intPeriodAtPeriod = InStr(1, Email, ".@", CompareMethod.Text)
            intDot = InStr(intAt + 2, Email, ".", CompareMethod.Text)
            intDoubleDot = InStr(intAt + 2, Email, "..", CompareMethod.Text)
            ' Rejects any of these: "@." or ".@"; more than one '@' (first and last positions
            ' differ); a space; no '@'; no dot from the second character after the '@' on; ".."
            ' after the '@'; a trailing dot.
            If intAtPeriod > 0 Or intPeriodAtPeriod > 0 Or intAtLast <> intAt Or intSpace > 0 Or intAt = 0 Or intDot = 0 Or intDoubleDot > 0 Or Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    ''' <summary>
    ''' Like with "*[!set]*" is True when any character falls outside the set. The negated result
    ''' therefore means every character is inside it, so an empty string passes.
    ''' </summary>
    Private Function IsAlphaNum(ByVal sString As String) As Boolean
        If sString Like "*[!0-9A-Za-z.@_-]*" = False Then
            'also allow . and @
            IsAlphaNum = True
        Else
            IsAlphaNum = False
        End If
    End Function
    ''' <summary>
    ''' Same test narrowed to letters and digits only.
    ''' </summary>
    Private Function IsAlphaNum1(ByVal sString As String) As Boolean
        If sString Like "*[!0-9A-Za-z]*" = False Then
            IsAlphaNum1 = True
        Else
            IsAlphaNum1 = False
        End If
    End Function

    ''' <summary>
    ''' Allows letters, digits, '_' and '-', and is used for the user id. A hyphen placed last in a
    ''' Like character list is taken literally.
    ''' </summary>
    Private Function IsAlphaNum2(ByVal sString As String) As Boolean
        If sString Like "*[!0-9A-Za-z_-]*" = False Then
            IsAlphaNum2 = True
        Else
            IsAlphaNum2 = False
        End If
    End Function

    ''' <summary>
    ''' Peels one character at a time off the front of a working copy and checks its character code:
    ''' 48-57 digits, 65-90 and 97-122 letters, 32 space. A rejected character ends the loop with
    ''' the flag False. An empty name never enters the loop and returns False. Example: "Ann 2"
    ''' passes; "Ann-2" stops at '-' (code 45).
    ''' </summary>
    Private Function validate_candidate_name(ByVal strtmpvalue As String) As Boolean
        '#########This function also allows space###########
        Dim inti As Integer
        Dim strtmp As String = strtmpvalue
        Dim strchar As String
        Dim intasc As Integer
        Dim blnflag As Boolean
        For inti = 1 To Len(strtmpvalue)
            strchar = Strings.Left(strtmp, 1)
            intasc = Asc(strchar)
            If (intasc >= 48 And intasc <= 57) Or (intasc >= 65 And intasc <= 90) Or (intasc >= 97 And intasc <= 122) Or intasc = 32 Then
                blnflag = True
            Else
                blnflag = False
                Exit For
            End If
            strtmp = Strings.Right(strtmp, Len(strtmp) - 1)
        Next
        validate_candidate_name = False
        If blnflag = True Then
            validate_candidate_name = True

        Else
            validate_candidate_name = False
        End If
    End Function
    ''' <summary>
    ''' Create path: enforces the count limit, inserts the record, writes the group links, then asks
    ''' whether to add another. The cursor is reset on every exit.
    ''' </summary>
    Private Sub save_candidatedetails()
        Me.Cursor = Cursors.WaitCursor
        If intcandcnt >= 3 Then
            MsgBox("Trial version allows to add 3 candidates only", MsgBoxStyle.Information, "Add Candidate")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A failed insert (duplicate, server error, upload error or no network) stops here before
        ' any group link is written. This matters because save_Tbl_Examgrouplink looks the
        ' candidate up by email.
        If save_candidatedetailsto_server() = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        save_group_detailstoserver()
        ' Checked again because a confirmed insert raised the count. Example: starting at 2, the
        ' insert makes it 3, and the form returns without offering another add.
        If intcandcnt >= 3 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim result As MsgBoxResult = MsgBox("Candidate added.Do you want to add another candidate?", MsgBoxStyle.YesNo, "Add candidate")
        If result = vbNo Then
            Me.Cursor = Cursors.Default
            Me.Close()
        Else
            ' Yes keeps the form open with cleared fields for the next candidate; the class,
            ' section and group lists stay loaded.
            clear_canddetails()
            txtcandname.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Builds the insert request (op "1") from the form and returns True only on reply "3". An
    ''' empty user id or picture is sent as "NA", which fill_candidatedetails maps back to blank.
    ''' The group names go as one colon-joined string, and the password passes through base64Encode
    ''' and then URL encoding.
    ''' </summary>
    Private Function save_candidatedetailsto_server() As Boolean

        Dim strusedid As String
        strusedid = txtuserid.Text
        Dim strprofpic As String
        strprofpic = txtprofpic.Text
        strexmessage = ""

        If strusedid = "" Then
            strusedid = "NA"
        Else
            strusedid = txtuserid.Text
        End If
        If strprofpic = "" Then
            strprofpic = "NA"
        Else
            strprofpic = txtprofpic.Text
            ' The upload runs before the insert. On failure it sets strexmessage, which the test
            ' below uses to skip the insert.
            proctoupload_candprofpic(strprofpic)
        End If

        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strgroup As String
        strgroup = functoret_groupnames()

        Dim strclass As String
        strclass = cboclassname.Text
        Dim strsection As String
        strsection = cbosectioname.Text
        Dim strtype As String
        strtype = "1"
        Dim strpasswd As String
        strpasswd = txtpassword.Text
        strpasswd = base64Encode(strpasswd)

        If strexmessage = "" Then
            Try
                If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                    System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                    Dim wStream As Stream = Nothing
                    Dim objwExeversion_beta As Uri
                    Dim objwebreq_beta As HttpWebRequest
                    Dim objrespose_beta As WebResponse
                    Dim objReader_beta As StreamReader
                    objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")

                    objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                    Dim strPost As String = ""
                    strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&candname=" & WebUtility.UrlEncode(txtcandname.Text) & "&candemailid=" & WebUtility.UrlEncode(txtemailid.Text) & "&candpasswd=" & WebUtility.UrlEncode(strpasswd) & "&as=" & gstrmode & "&adminid=" & gstradminid & "&userid=" & WebUtility.UrlEncode(strusedid) & "&candprofpic=" & WebUtility.UrlEncode(strprofpic) & "&class=" & WebUtility.UrlEncode(strclass) & "&section=" & WebUtility.UrlEncode(strsection) & "&group=" & WebUtility.UrlEncode(strgroup)
                    Dim encoding As Encoding = encoding.UTF8
                    Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                    objwebreq_beta.Method = "POST"
                    objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                    wStream = objwebreq_beta.GetRequestStream()
                    wStream.Write(postByteArray, 0, postByteArray.Length)
                    wStream.Close()
                    objrespose_beta = objwebreq_beta.GetResponse
                    wStream = objrespose_beta.GetResponseStream()
                    objReader_beta = New StreamReader(wStream)
                    Dim strresult As String = objReader_beta.ReadToEnd
                    objReader_beta.Close()
                    wStream.Close()
                    objrespose_beta.Close()

                    ' Replies: "1" email already used, "2" insert failed, "3" inserted, "4" user
                    ' id already used. Any other reply, a missing network or an exception leaves
                    ' the function at its default False.
                    If strresult = "1" Then
                        save_candidatedetailsto_server = False
                        MsgBox("Email-id already present", MsgBoxStyle.Information, "add candidate")
                        Exit Function
                    ElseIf strresult = "2" Then
                        save_candidatedetailsto_server = False
                        MsgBox("Could not insert", MsgBoxStyle.Information, "add candidate")
                        Exit Function
                    ElseIf strresult = "3" Then
                        save_candidatedetailsto_server = True
                        ' Only a confirmed insert counts toward the limit checked in
                        ' save_candidatedetails.
                        intcandcnt = intcandcnt + 1
                        Exit Function
                    ElseIf strresult = "4" Then
                        save_candidatedetailsto_server = False
                        MsgBox("User-id already present", MsgBoxStyle.Information, "add candidate")

                        Exit Function
                    End If
                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            ' Reached when the picture upload left an error message; nothing is posted.
            MsgBox("Candidate is not added,check your ftp login credentials to upload picture", MsgBoxStyle.Information, "candidate profile picture upload")
            save_candidatedetailsto_server = False
        End If

    End Function
    ''' <summary>
    ''' Posts the typed password and email as form fields to a fixed external address. The reply is
    ''' read but not inspected: the confirmation box shows whenever the request completes without an
    ''' exception.
    ''' </summary>
    Private Sub proctosend_canddetailstoemailid()

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri("https://www.regservice.example/authorpwdrecovery.php")

                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&data=" & txtpassword.Text & "&email=" & txtemailid.Text

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd
                MsgBox("Login details has been send to the email id")
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Local-database variant of the group sync. A checked item is linked only when its name exists
    ''' in group_details, an unchecked item is unlinked, and an indeterminate item is skipped.
    ''' </summary>
    Private Sub save_group_details()
        Dim intcntr As Integer
        Dim strgrpname As String
        For intcntr = 0 To chkgrouplist.Items.Count - 1
            Dim state As CheckState = chkgrouplist.GetItemCheckState(intcntr)

            'Check all items of checked
            If state = CheckState.Checked Then
                strgrpname = chkgrouplist.Items(intcntr)
                If check_groupexists(strgrpname) = True Then
                    save_Tbl_Examgrouplink(strgrpname)
                End If
            ElseIf state = CheckState.Unchecked Then
                strgrpname = chkgrouplist.Items(intcntr)
                strgrpname = Trim(strgrpname)
                delete_Tbl_Examgrouplink(strgrpname)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Server group sync: each checked item is linked (op "2"), each unchecked one is unlinked (op
    ''' "5"), and indeterminate items are skipped. Checked names are trimmed at both ends; unchecked
    ''' names instead have runs of spaces collapsed by Trim_spaces.
    ''' </summary>
    Private Sub save_group_detailstoserver()
        Dim intcntr As Integer
        Dim strgrpname As String
        For intcntr = 0 To chkgrouplist.Items.Count - 1
            Dim state As CheckState = chkgrouplist.GetItemCheckState(intcntr)

            'Check all items of checked
            If state = CheckState.Checked Then
                strgrpname = chkgrouplist.Items(intcntr)
                strgrpname = Trim(strgrpname)
                ' Each call makes two requests, an id lookup and the link, so n checked groups
                ' cost 2n round trips.
                save_Tbl_Examgrouplink(strgrpname)
            ElseIf state = CheckState.Unchecked Then
                strgrpname = chkgrouplist.Items(intcntr)
                strgrpname = Trim_spaces(strgrpname)
                ' delete_Tbl_Examgrouplink acts only in edit mode, so during create the unchecked
                ' items send no requests.
                delete_Tbl_Examgrouplink(strgrpname)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Parameterised query on the shared OleDb connection con, which must already be open. Returns
    ''' True when at least one row matches the name.
    ''' </summary>
    Private Function check_groupexists(ByVal strgrpname As String) As Boolean
        Dim blnflag As Boolean
        Dim cmd As New OleDbCommand("select * from group_details where groupname=?", con)
        cmd.Parameters.AddWithValue("@groupname", If(strgrpname, ""))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows = True Then
            blnflag = True
        Else
            blnflag = False

        End If
        dr.Close()
        check_groupexists = blnflag
    End Function
    ''' <summary>
    ''' Counts the checked items plus an unchecked item named exactly "Default group", and returns
    ''' True when the count is above zero. An empty list returns False.
    ''' </summary>
    Private Function check_group_selected() As Boolean
        Dim intcntr As Integer
        Dim strgrpname As String
        Dim intchkcnt As Integer = 0
        For intcntr = 0 To chkgrouplist.Items.Count - 1
            Dim state As CheckState = chkgrouplist.GetItemCheckState(intcntr)

            'Check all items of checked
            If state = CheckState.Checked Then
                strgrpname = chkgrouplist.Items(intcntr)
                intchkcnt = intchkcnt + 1

            ElseIf state = CheckState.Unchecked Then
                strgrpname = chkgrouplist.Items(intcntr)
                If strgrpname = "Default group" Then
                    intchkcnt = intchkcnt + 1
                End If
            End If
        Next
        If intchkcnt > 0 Then
            check_group_selected = True
        Else
            check_group_selected = False
        End If
    End Function
    ''' <summary>
    ''' Joins the trimmed names of checked items with ':' and drops the final ':'. Example: "Math "
    ''' and "Art" checked gives "Math:Art"; nothing checked gives "".
    ''' </summary>
    Private Function functoret_groupnames() As String
        Dim intcntr As Integer
        Dim strgrpname As String
        functoret_groupnames = ""
        For intcntr = 0 To chkgrouplist.Items.Count - 1
            Dim state As CheckState = chkgrouplist.GetItemCheckState(intcntr)

            'Check all items of checked
            If state = CheckState.Checked Then
                strgrpname = chkgrouplist.Items(intcntr)
                strgrpname = Trim(strgrpname)
                functoret_groupnames = functoret_groupnames & strgrpname & ":"
            End If
        Next
        If functoret_groupnames <> "" Then
            functoret_groupnames = Strings.Left(functoret_groupnames, Len(functoret_groupnames) - 1)
        End If
    End Function
    ''' <summary>
    ''' The candidate id comes from field 0 of the record passed to the constructor, which only edit
    ''' mode supplies.
    ''' </summary>
    Private Sub delete_Tbl_Examgrouplink(ByVal strgrpname As String)
        If strtype = "e" Then
            Dim intcandid As Integer
            intcandid = functoreturn_candid()
            proctosend_groupdetailsto_deletefrom_server(strgrpname, intcandid)


        End If

    End Sub
    ''' <summary>
    ''' Unlink request op "5" with type "cg". The class travels as groupname, the section as
    ''' sectionname and the group as subsectionname, the same mapping used by the link and
    ''' membership requests. The reply is read but no code acts on it.
    ''' </summary>
    Private Sub proctosend_groupdetailsto_deletefrom_server(ByVal strgrpname As String, ByVal intcandid As Integer)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strsectionname As String
        strsectionname = cbosectioname.Text
        Dim strclassname As String
        strclassname = cboclassname.Text
        Dim strop As String
        strop = "5"
        Dim strtypeid As String = "cg"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")
                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strop & "&candidateid=" & gstrcandid & "&candid=" & intcandid & "&groupname=" & strclassname & "&typeid=" & strtypeid & "&as=" & gstrmode & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname & "&adminid=" & gstradminid

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd

                If strresult = "1" Then


                ElseIf strresult = "2" Then

                End If
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the numeric candidate id by email, then posts link request op "2". Reply "2"
    ''' reports a failed insert; other replies are silent. When the lookup fails it returns 0, and
    ''' the link request is still sent with that id.
    ''' </summary>
    Private Sub save_Tbl_Examgrouplink(ByVal strgrpname As String)
        Dim intcandid As Integer
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        intcandid = fetch_candidateid_fromserver()
        Dim strop As String
        strop = "2"
        Dim strtypeid As String = "cg"
        Dim strclass As String = cboclassname.Text
        Dim strsection As String
        strsection = cbosectioname.Text
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")
                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strop & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&candid=" & intcandid & "&groupname=" & strclass & "&as=" & gstrmode & "&adminid=" & gstradminid & "&sectionname=" & strsection & "&subsectionname=" & strgrpname

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd

                If strresult = "1" Then
                    Exit Sub
                ElseIf strresult = "2" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "add candidate")
                ElseIf strresult = "3" Then

                End If
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Op "3" lookup that maps the candidate email to a numeric id. Create mode copies the email
    ''' box into stremailid first; edit mode uses the email loaded from the record. Me.strtype is
    ''' needed because the local strtype holds the op code.
    ''' </summary>
    Private Function fetch_candidateid_fromserver() As Integer
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim intcandid As Integer
        Dim strtype As String
        strtype = "3"
        If Me.strtype = "cr" Then
            stremailid = txtemailid.Text
        ElseIf Me.strtype = "e" Then
            stremailid = stremailid
        End If

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")

                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&candidatemailid=" & stremailid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
                ' CInt runs before the "0" test, so a non-numeric reply throws and the Catch shows
                ' its message. That path and a "0" reply both return the default 0.
                intcandid = CInt(strresult)
                If strresult = "0" Then
                    MsgBox("No candidates found", MsgBoxStyle.Information, "no candidates")
                    Exit Function
                Else

                    fetch_candidateid_fromserver = intcandid
                    Exit Function
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Edit path: group links are synced first and the record update follows. On success the form
    ''' opens the edit/delete list and disposes itself; a failed update leaves the group changes
    ''' already sent.
    ''' </summary>
    Private Sub update_canddetails()
        save_group_detailstoserver()
        If update_canddetails_toserver() = False Then
            Exit Sub
        End If
        Dim fmeditcandidate As frmeditdeletecandetails = New frmeditdeletecandetails
        fmeditcandidate.Show()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Same request shape as the insert but with op "15". The wait cursor is set first and reset
    ''' once a reply arrives.
    ''' </summary>
    Private Function update_canddetails_toserver() As Boolean
        Me.Cursor = Cursors.WaitCursor
        strexmessage = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strusedid As String
        strusedid = txtuserid.Text
        Dim strprofpic As String
        strprofpic = txtprofpic.Text
        If strusedid = "" Then
            strusedid = "NA"
        Else
            strusedid = txtuserid.Text
        End If
        If strprofpic = "" Then
            strprofpic = "NA"
        Else
            strprofpic = txtprofpic.Text
            ' As in the insert, an upload failure leaves strexmessage set and the update is not
            ' posted.
            proctoupload_candprofpic(strprofpic)
        End If

        Dim strgroup As String
        strgroup = functoret_groupnames()
        Dim strclass As String
        strclass = cboclassname.Text
        Dim strsection As String
        strsection = cbosectioname.Text
        Dim strpasswd As String
        strpasswd = txtpassword.Text
        strpasswd = base64Encode(strpasswd)
        Dim strtype As String
        strtype = "15"
        If strexmessage = "" Then
            Try
                If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                    System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                    Dim wStream As Stream = Nothing
                    Dim objwExeversion_beta As Uri
                    Dim objwebreq_beta As HttpWebRequest
                    Dim objrespose_beta As WebResponse
                    Dim objReader_beta As StreamReader
                    objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")

                    objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                    Dim strPost As String = ""
                    strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&candname=" & WebUtility.UrlEncode(txtcandname.Text) & "&candemailid=" & WebUtility.UrlEncode(txtemailid.Text) & "&candpasswd=" & WebUtility.UrlEncode(strpasswd) & "&as=" & gstrmode & "&adminid=" & gstradminid & "&userid=" & WebUtility.UrlEncode(strusedid) & "&candprofpic=" & WebUtility.UrlEncode(strprofpic) & "&class=" & WebUtility.UrlEncode(strclass) & "&section=" & WebUtility.UrlEncode(strsection) & "&group=" & WebUtility.UrlEncode(strgroup)

                    Dim encoding As Encoding = encoding.UTF8
                    Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                    objwebreq_beta.Method = "POST"
                    objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                    wStream = objwebreq_beta.GetRequestStream()
                    wStream.Write(postByteArray, 0, postByteArray.Length)
                    wStream.Close()
                    objrespose_beta = objwebreq_beta.GetResponse
                    wStream = objrespose_beta.GetResponseStream()
                    objReader_beta = New StreamReader(wStream)
                    Dim strresult As String = objReader_beta.ReadToEnd

                    If strresult = "1" Then
                        update_canddetails_toserver = False
                        MsgBox("Could not update", MsgBoxStyle.Information, "update candidate")
                    ElseIf strresult = 2 Then
                        update_canddetails_toserver = True
                        MsgBox("Candidate details Updated successfully", MsgBoxStyle.Information, "update candidate")

                        Me.Cursor = Cursors.Default
                    End If
                    objReader_beta.Close()
                    wStream.Close()
                    objrespose_beta.Close()
                    Me.Cursor = Cursors.Default
                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            MsgBox("Candidate is not updated,check your ftp login credentials to upload picture")
            update_canddetails_toserver = False
        End If

    End Function
    ''' <summary>
    ''' Marks every key press as handled, so no typed character reaches the control it is attached
    ''' to.
    ''' </summary>
    Private Sub cbogroupname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub


    Private Sub frmcandidatedetails_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub


    ''' <summary>
    ''' Only a user-initiated close opens the previous screen: mode "1" opens frmaddexam and mode
    ''' "2" opens frmauthoraddeditques. Other close reasons open nothing.
    ''' </summary>
    Private Sub frmcandidatedetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim fmcandidate As frmaddexam
                    fmcandidate = New frmaddexam
                    fmcandidate.Show()
                    Me.Dispose()

                ElseIf gstrmode = "2" Then
                    Dim fmcandidate As frmauthoraddeditques
                    fmcandidate = New frmauthoraddeditques
                    fmcandidate.Show()
                    Me.Dispose()

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Order matters. In create mode the count is loaded first; then the class list, whose first
    ''' selection cascades into the section and group lists. Only after that are the edited record's
    ''' values shown and its group ticks restored.
    ''' </summary>
    Private Sub frmcandidatedetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If strtype = "cr" Then
            ' functoretcandidate_count supplies the starting value for the add limit; edit mode
            ' never reads it.
            intcandcnt = functoretcandidate_count()
        End If
        Dim strcandname As String = ""

        txtemailid.ReadOnly = False
        txtuserid.ReadOnly = False
        Dim strservername As String = functo_display_domainname()

        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strservername

        populate_classdeails()
        If strtype = "e" Then
            ' Email and user id are locked in edit mode, and the id lookup uses that email. The
            ' white back colour replaces the grey that a read-only TextBox takes by default.
            txtemailid.ReadOnly = True
            txtemailid.BackColor = Color.White
            txtuserid.ReadOnly = True
            txtuserid.BackColor = Color.White
            strcandname = strtmptext
            ' Selecting the record's class and section inside this call refires the cascade and
            ' rebuilds the group list, so the ticks are set again afterward.
            fill_candidatedetails(strcandname)

            setgroupchecked()
        End If
    End Sub
    ''' <summary>
    ''' Asks the server (op "13") once per list item whether the candidate belongs to that group,
    ''' and ticks it if so. It never unticks, relying on fill_groupdetails having just rebuilt the
    ''' list.
    ''' </summary>
    Private Sub setgroupchecked()
        Dim intcandid As Integer
        intcandid = functoreturn_candid()
        Dim intcntr As Integer
        Dim strgrpname As String
        For intcntr = 0 To chkgrouplist.Items.Count - 1
            strgrpname = chkgrouplist.Items(intcntr)
            If check_candidate_foundinagroup(intcandid, strgrpname) = True Then
                chkgrouplist.SetItemCheckState(intcntr, CheckState.Checked)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Membership query op "13". Reply "1" gives True; any other reply, a missing network or an
    ''' exception gives False.
    ''' </summary>
    Private Function check_candidate_foundinagroup(ByVal intcandid As Integer, ByVal strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim blnflag As Boolean = False
        Dim strtypeid As String = "cg"
        Dim strtype As String = "13"
        Dim strsectionname As String
        strsectionname = cbosectioname.Text
        Dim strclassname As String
        strclassname = cboclassname.Text
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")
                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&candid=" & intcandid & "&groupname=" & strclassname & "&typeid=" & strtypeid & "&as=" & gstrmode & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname & "&adminid=" & gstradminid

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd

                If strresult = "0" Then
                    blnflag = False

                ElseIf strresult = "1" Then
                    blnflag = True
                End If
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
        check_candidate_foundinagroup = blnflag
    End Function

    ''' <summary>
    ''' Reads name, email and password from columns 1 to 3 of the first Cand_Details row matching
    ''' stremailid, using the shared con connection. With no matching row the boxes are left
    ''' unchanged.
    ''' </summary>
    Private Sub fetch_canddetails()
        Dim cmd As New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmd.Parameters.AddWithValue("@candemailid", If(stremailid, ""))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            txtcandname.Text = dr.Item(1)
            txtemailid.Text = dr.Item(2)
            txtpassword.Text = dr.Item(3)
        End If
        dr.Close()

    End Sub
    ''' <summary>
    ''' Opens the Jet database file author_db.mdb in the imagefiles folder under App_path into the
    ''' shared con. A failure shows a message and leaves con unopened.
    ''' </summary>
    Private Sub procto_accdatabase1()
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles" & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<DB_PASSWORD>")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
    End Sub

    ''' <summary>
    ''' Edit mode opens the edit/delete list and disposes this form. Create mode calls Close, which
    ''' raises FormClosing, and that handler chooses the screen to open.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        If strtype = "e" Then
            Dim fmeditcandidate As frmeditdeletecandetails = New frmeditdeletecandetails
            fmeditcandidate.Show()
            Me.Dispose()


        Else
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Resets the input boxes and the picture button caption. Every group is unticked except
    ''' "Default group", whose check state is left unchanged.
    ''' </summary>
    Private Sub clear_canddetails()
        txtcandname.Text = ""
        txtemailid.Text = ""
        txtpassword.Text = ""
        txtuserid.Text = ""
        txtprofpic.Text = ""
        butbrowsepic.Text = "Add Picture"
        Dim strgrpname As String
        Dim intcntr As Integer
        For intcntr = 0 To chkgrouplist.Items.Count - 1
            strgrpname = chkgrouplist.Items(intcntr)
            If strgrpname = "Default group" Then
            Else
                chkgrouplist.SetItemCheckState(intcntr, CheckState.Unchecked)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Op "4" on the author script fetches the groups of the selected class and section. The reply
    ''' lands in strgrpsname; "1" or "2" empty it, so fill_groupdetails falls back to the default
    ''' group.
    ''' </summary>
    Private Sub fetch_groupdetails_fromserver(ByVal strsecname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpsname = ""
        Dim strtype As String = "4"
        Dim strclassname As String
        strclassname = cboclassname.Text
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorOpScript.php")
                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclassname & "&sectionname=" & strsecname & "&adminid=" & gstradminid
                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd
                ' The raw reply is kept unless it is one of the two codes, so any other text is
                ' treated as the group list.
                strgrpsname = strresult
                If strresult = "1" Then
                    strgrpsname = ""

                ElseIf strresult = "2" Then
                    strgrpsname = ""

                End If
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the checklist from strgrpsname. When there are several '#'-separated parts, every
    ''' part but the last is added, which fits a reply ending in '#': "A#B#" splits into "A", "B",
    ''' "" and adds A and B. A reply with no '#' is added whole. An empty buffer adds a ticked
    ''' "Default group". Tag ends up holding the last added name.
    ''' </summary>
    Private Sub fill_groupdetails()
        Dim intcnt As Integer = 0
        Dim strgrpnames() As String
        chkgrouplist.Items.Clear()
        If strgrpsname <> "" Then
            strgrpnames = Split(strgrpsname, "#")
            If UBound(strgrpnames) > 0 Then
                For intcnt = 0 To UBound(strgrpnames) - 1
                    chkgrouplist.Items.Add(strgrpnames(intcnt))
                    chkgrouplist.Tag = strgrpnames(intcnt)
                Next
            ElseIf UBound(strgrpnames) = 0 Then
                chkgrouplist.Items.Add(strgrpnames(0))
                chkgrouplist.Tag = strgrpnames(0)

            End If
        Else
            chkgrouplist.Items.Add("Default group")
            chkgrouplist.SetItemCheckState(0, CheckState.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Op "4" lookup of the full candidate record by stored email. Returns the raw reply, or
    ''' Nothing when the reply is "0", the network is down or an exception occurs.
    ''' </summary>
    Private Function fetch_candidatedetails_fromserver() As String

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim strtype As String
        strtype = "4"

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")

                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&candidatemailid=" & stremailid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd

                If strresult = "0" Then
                    MsgBox("No candidate found", MsgBoxStyle.Information, "no candidates")
                    Exit Function
                Else
                    fetch_candidatedetails_fromserver = strresult
                    Exit Function
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Function
    ''' <summary>
    ''' Splits the record on '#': 0 id, 1 name, 2 email, 3 encoded password, 4 user id, 5 picture, 6
    ''' class, 7 section. "NA" in field 4 or 5 means none. When there is at least one '#', all eight
    ''' fields must be present or the indexing throws.
    ''' </summary>
    Private Sub fill_candidatedetails(ByVal strcanddetails As String)
        Dim strusername() As String
        Dim strusedid As String = ""
        Dim strprofpic As String = ""
        Dim strpasswd As String = ""

        If strcanddetails <> "" Then
            strusername = Split(strcanddetails, "#")
            If UBound(strusername) > 0 Then
                txtcandname.Text = strusername(1)
                strpasswd = strusername(3)
                strpasswd = base64Decode(strpasswd)
                txtpassword.Text = strpasswd
                stremailid = strusername(2)
                txtemailid.Text = stremailid
                strusedid = strusername(4)
                strprofpic = strusername(5)
                strclass = strusername(6)
                strsec = strusername(7)
                If strusedid = "NA" Then
                    txtuserid.Text = ""
                Else
                    txtuserid.Text = strusedid
                End If
                If strprofpic = "NA" Then
                    txtprofpic.Text = ""
                    butbrowsepic.Text = "Add Picture"
                Else
                    txtprofpic.Text = strprofpic
                    ' A stored picture is downloaded to the local folder, and the button switches
                    ' to removal.
                    procto_download_profilepic(strprofpic)
                    butbrowsepic.Text = "Remove Picture"
                End If

            End If

            ' The class is selected before the section because a class change reloads the section
            ' list and selects its first entry; the section loop below then moves to the stored
            ' section. A name missing from the list leaves the current selection.
            If cboclassname.Items.Count > 0 Then
                Dim intcntr As Integer
                For intcntr = 0 To cboclassname.Items.Count - 1
                    If cboclassname.Items(intcntr).ToString = strclass Then
                        cboclassname.SelectedIndex = intcntr
                        Exit For
                    End If
                Next
            End If
            If cbosectioname.Items.Count > 0 Then
                Dim intcntr As Integer
                For intcntr = 0 To cbosectioname.Items.Count - 1
                    If cbosectioname.Items(intcntr).ToString = strsec Then
                        cbosectioname.SelectedIndex = intcntr
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses field 0 of the constructor record as the candidate id. A record with no '#' returns
    ''' 0, and a non-numeric field makes CInt throw.
    ''' </summary>
    Private Function functoreturn_candid() As Integer
        Dim strcanddetails As String
        strcanddetails = strtmptext
        Dim strusername() As String
        If strcanddetails <> "" Then
            strusername = Split(strcanddetails, "#")
            If UBound(strusername) > 0 Then
                functoreturn_candid = CInt(strusername(0))
            End If
        End If
    End Function
    ''' <summary>
    ''' Splits on single spaces and rejoins the non-empty pieces, which collapses runs of spaces.
    ''' The first piece is always kept, so a single leading space survives. Example: "Group  A "
    ''' becomes "Group A". An empty string returns Nothing.
    ''' </summary>
    Private Function Trim_spaces(ByVal query As String) As String
        If query <> "" Then
            Dim queryparameters() As String = Split(query, " ")
            Dim finalstring As String = queryparameters(0)
            Dim intcntr As Integer
            For intcntr = 1 To UBound(queryparameters)
                If queryparameters(intcntr) <> "" Then
                    finalstring = finalstring & " " & queryparameters(intcntr)
                End If

            Next
            Return finalstring


        End If
    End Function


    ''' <summary>
    ''' Passes the help page address to the xdg-open command as a separate process.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", "https://www.examhelp.example/BRAVAVIO/Help/author-add-cand.html")

    End Sub

    ''' <summary>
    ''' The button caption holds the state: "Add Picture" browses for a file, "Remove Picture" only
    ''' clears the picture box. An added file is size-checked, copied into App_path and renamed to a
    ''' name built from the email. That new name is what the box shows and what the upload reads.
    ''' </summary>
    Private Sub butbrowsepic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butbrowsepic.Click
        Dim ofd As New OpenFileDialog
        Dim strexhibitname As String = ""
        If butbrowsepic.Text = "Add Picture" Then
            ofd.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            ofd.DefaultExt = ".jpg"
            ofd.InitialDirectory = App_path()
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then


                strexhibitname = ofd.FileName
                ' A False from checkfor_filesize stops before anything is copied; the message
                ' states a 20MB limit.
                If checkfor_filesize(strexhibitname) = False Then
                    MsgBox("File size cannot be more than 20MB")
                    butbrowsepic.Text = "Add Picture"
                    Exit Sub
                End If
                txtprofpic.Text = ofd.FileName

                txtprofpic.Text = System.IO.Path.GetFileName(strexhibitname)


                Dim strfilename As String = IO.Path.GetFileName(strexhibitname)
                copy_thefiles(strexhibitname, strfilename)
                proctorenameimage(strfilename)
                butbrowsepic.Text = "Remove Picture"

            Else
                butbrowsepic.Text = "Add Picture"
            End If
        ElseIf butbrowsepic.Text = "Remove Picture" Then
            txtprofpic.Text = ""
            butbrowsepic.Text = "Add Picture"
        End If
    End Sub
    ''' <summary>
    ''' Strips '.', '@' and '-' from the input and appends Random.Next(100, 9999), which is a number
    ''' from 100 to 9998. Example: "ab.c" could become "abc4821".
    ''' </summary>
    Private Function getuniquefilenamr(ByVal s_input As String) As String
        s_input = Replace(s_input, ".", "")
        s_input = Replace(s_input, "@", "")
        s_input = Replace(s_input, "-", "")
        Dim R As New Random()
        s_input = s_input & R.Next(100, 9999)
        Return s_input
    End Function

    ''' <summary>
    ''' Renames the copied file inside App_path and keeps the original extension. RenameFile takes
    ''' only the bare new name. The name is built from the email box as it stands when the picture
    ''' is browsed.
    ''' </summary>
    Private Sub proctorenameimage(ByVal strfilename1 As String)

        Dim strnewfilename As String = getuniquefilenamr(txtemailid.Text)
        Dim strext As String = Path.GetExtension(strfilename1)
        Dim strfilepath As String = App_path() & "\" & strfilename1

        My.Computer.FileSystem.RenameFile(strfilepath, strnewfilename + strext)
        txtprofpic.Text = strnewfilename & strext
    End Sub
    ''' <summary>
    ''' Copies only when App_path holds no file of that name. Otherwise the existing file stays and
    ''' is the one renamed next.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdestfilepath As String = App_path() & "\" & strfilename1

        If System.IO.File.Exists(App_path() & "\" & strfilename1) = False Then
            System.IO.File.Copy(strfilename, strdestfilepath)
        End If
    End Sub

    Private Sub proctoupload_candprofpic(ByVal strprofpic As String)
        Dim strftpbasepath As String = functoretfinalftppath()
        Dim strmode As String = ""
        Dim strloadfilename As String
        Dim intftplogincnt As Integer = 0
        Dim blnretry As Boolean = False
        strexmessage = ""
        checkfor_ftploginfile()

        Do

            ' A retry shows the login form modally before the next attempt and counts it. Repeated
            ' 530 replies: attempts fail with the count at 0, 1 and 2, each opening the form; the
            ' fourth failure sees 3 and gives up. That is at most three login prompts and four
            ' uploads.
            If blnretry = True Then

                Dim frm As frmftplogin
                frm = New frmftplogin
                frm.ShowDialog()
                blnretry = False
                intftplogincnt = intftplogincnt + 1
            End If
            Me.Cursor = Cursors.WaitCursor

            If gstrmode = "1" Then
                strmode = "User" & gstrcandid
            ElseIf gstrmode = "2" Then
                strmode = "User" & gstradminid
            End If
            strloadfilename = App_path() & "\" & strprofpic


            Try
                ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim ftp As FtpWebRequest
                ftp = DirectCast(FtpWebRequest.Create(strftpbasepath & "/" & strmode + "/" + strprofpic), FtpWebRequest)
                ftp.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                ' EnableSsl makes the FTP session switch to TLS before the credentials are sent.
                ftp.EnableSsl = True
                ftp.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                ' The whole file is read into memory and written in one call. The credentials come
                ' from the global server username and password, which are read again on every
                ' attempt, so a retry uses whatever values are current then.
                Dim fileContents As Byte() = IO.File.ReadAllBytes(strloadfilename)
                Dim requestStream As System.IO.Stream = ftp.GetRequestStream
                requestStream.Write(fileContents, 0, fileContents.Length)
                requestStream.Close()
                requestStream.Dispose()
                ' Cleared on success so that an error from an earlier failed attempt does not
                ' block the save.
                strexmessage = ""
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                strexmessage = ex.Message

                If strexmessage.Contains("(530)") Then
                    ' gblnftplogincancel ends the retries early. It is reset here so the next
                    ' upload starts fresh.
                    If intftplogincnt < 3 And gblnftplogincancel = False Then

                        blnretry = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "upload candidate profile picture")
                        gblnftplogincancel = False
                        blnretry = False
                        Me.Cursor = Cursors.Default
                        Exit Do
                    End If
                End If

            End Try
            ' Reached after a success or a non-530 error; only Continue Do keeps the loop going.
            Exit Do
        Loop
    End Sub
    Private Sub procto_download_profilepic(ByVal strexhibitpath As String)

        Dim strImageURL As String = ""
        Dim destfilePath As String = ""

        Dim strmode As String = ""

        If gstrmode = "1" Then
            strmode = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strmode = "User" & gstradminid
        End If
        strImageURL = gserverurl & "/" + strmode & "/" + strexhibitpath
        destfilePath = App_path() & "\" & strexhibitpath

        If checkfor_fileexists(destfilePath) = True Then
            ' Deleting first matters because GetFile opens the file with FileMode.OpenOrCreate,
            ' which writes over an existing file without shortening it.
            procto_delete_file(destfilePath)

        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
            GetFile(strImageURL, destfilePath)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only if the file exists; otherwise the function keeps its default False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) = True Then
            checkfor_fileexists = True
        End If

    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) = True Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Reads the response into a fixed buffer, then writes the bytes read to newFile. Returns True
    ''' on success; any exception is shown and returns False, and Finally closes the file and the
    ''' response.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

        ' Initialize the WebRequest.
        Dim myRequest As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Dim myResponse As HttpWebResponse = Nothing
        Dim myFileStream As FileStream = Nothing
        ' Return the response.
        Try
            myResponse = DirectCast(myRequest.GetResponse(), HttpWebResponse)


            ' Initialize the Stream object.
            Dim streamResponse = myResponse.GetResponseStream()

            ' New Byte(20000000) has an upper bound of 20,000,000, so the buffer holds 20,000,001
            ' bytes, and reading stops once it is full.
            Dim buf As Byte() = New Byte(20000000) {}
            Dim byteArrayLength As Integer = buf.Length

            Dim totalbytesread As Integer = 0, bytesread As Integer

            ' Read may return fewer bytes than asked for. The loop therefore advances the offset
            ' and shrinks the remaining space until the stream ends (Read returns 0) or the buffer
            ' is full.
            While byteArrayLength > 0
                bytesread = streamResponse.Read(buf, totalbytesread, byteArrayLength)
                If bytesread = 0 Then
                    Exit While
                End If
                totalbytesread += bytesread
                byteArrayLength -= bytesread
            End While
            ' Initialize the FileStream object.
            myFileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' Writing bytes read from buffer using write method.
            myFileStream.Write(buf, 0, totalbytesread)
            ' Close the response Stream objects.
            streamResponse.Close()
            ' Close the FileStream object.
            myFileStream.Close()
            GetFile = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "download candidate profile picture")
            GetFile = False
            Exit Function
        Finally
            If myFileStream IsNot Nothing Then myFileStream.Close()
            If myResponse IsNot Nothing Then myResponse.Close()
        End Try

    End Function


    ''' <summary>
    ''' Clears the shared buffer, fetches the class list into it, and fills the class combo from it.
    ''' </summary>
    Private Sub populate_classdeails()
        strgrpsname = ""
        fetch_classdetails_fromserver()
        fill_classdetails()

    End Sub

    ''' <summary>
    ''' Op "10" fetches the account's classes into strgrpsname. Reply "2" shows a message and
    ''' empties the buffer, so no class is listed.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strtype As String = "10"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorCandOperations.php")
                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd
                strgrpsname = strresult
                If strresult = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                ElseIf strresult = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                End If
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same split rule as the group list: with several parts, the part after the final '#'
    ''' is dropped. Selecting index 0 fires cboclassname_SelectedIndexChanged, which loads the
    ''' sections.
    ''' </summary>
    Private Sub fill_classdetails()
        Dim intcntr As Integer = 0
        Dim strnames() As String
        cboclassname.Items.Clear()
        If strgrpsname <> "" Then
            strnames = Split(strgrpsname, "#")
            If UBound(strnames) > 0 Then
                For intcntr = 0 To UBound(strnames) - 1
                    cboclassname.Items.Add(strnames(intcntr))
                Next
            ElseIf UBound(strnames) = 0 Then
                cboclassname.Items.Add(strnames(0))
            End If
        End If

        If cboclassname.Items.Count > 0 Then
            cboclassname.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Both branches mark the key as handled, so no character can be typed and the class must come
    ''' from the list.
    ''' </summary>
    Private Sub cboclassname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboclassname.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete is swallowed too, so the shown text can't be erased.
    ''' </summary>
    Private Sub cboclassname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboclassname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbosectioname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosectioname.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cbosectioname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosectioname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each class change reloads the section list. That list selects its first section, which in
    ''' turn reloads the groups.
    ''' </summary>
    Private Sub cboclassname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim strclassname As String = cboclassname.Text
        fetch_sectiondetails_fromserver(strclassname)
        fill_section()

    End Sub

    ''' <summary>
    ''' Does the same work as the class change handler but clears the section combo first.
    ''' </summary>
    Private Sub populate_sectiondetails()
        cbosectioname.Items.Clear()
        Dim strclassname As String = cboclassname.Text
        fetch_sectiondetails_fromserver(strclassname)
        fill_section()

    End Sub

    ''' <summary>
    ''' Splits strgrpsname the same way as fill_classdetails. Selecting the first section fires
    ''' cbosectioname_SelectedIndexChanged, which loads the groups. An empty reply leaves the combo
    ''' empty and unselected, which validation then rejects.
    ''' </summary>
    Private Sub fill_section()
        Dim intcntr As Integer = 0
        Dim strnames() As String
        cbosectioname.Items.Clear()
        If strgrpsname <> "" Then
            strnames = Split(strgrpsname, "#")
            If UBound(strnames) > 0 Then
                For intcntr = 0 To UBound(strnames) - 1
                    cbosectioname.Items.Add(strnames(intcntr))
                Next
            ElseIf UBound(strnames) = 0 Then
                cbosectioname.Items.Add(strnames(0))
            End If
        End If

        If cbosectioname.Items.Count > 0 Then
            cbosectioname.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Op "3" on the author script fetches the sections of one class. Reply "1" or "2" leaves
    ''' strgrpsname empty.
    ''' </summary>
    Private Sub fetch_sectiondetails_fromserver(ByVal strclassname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpsname = ""
        Dim strtype As String = "3"

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim wStream As Stream = Nothing
                Dim objwExeversion_beta As Uri
                Dim objwebreq_beta As HttpWebRequest
                Dim objrespose_beta As WebResponse
                Dim objReader_beta As StreamReader
                objwExeversion_beta = New Uri(gserverurl & "/AuthorOpScript.php")

                objwebreq_beta = DirectCast(WebRequest.Create(objwExeversion_beta), HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & strtype & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclassname & "&adminid=" & gstradminid
                Dim encoding As Encoding = encoding.UTF8
                Dim postByteArray() As Byte = encoding.GetBytes(strPost)

                objwebreq_beta.Method = "POST"
                objwebreq_beta.ContentType = "application/x-www-form-urlencoded"
                wStream = objwebreq_beta.GetRequestStream()
                wStream.Write(postByteArray, 0, postByteArray.Length)
                wStream.Close()
                objrespose_beta = objwebreq_beta.GetResponse
                wStream = objrespose_beta.GetResponseStream()
                objReader_beta = New StreamReader(wStream)
                Dim strresult As String = objReader_beta.ReadToEnd
                objReader_beta.Close()
                wStream.Close()
                objrespose_beta.Close()
                ' Any reply other than the two codes is kept as the '#'-separated section list.
                strgrpsname = strresult
                If strresult = "1" Then
                    strgrpsname = ""
                    Exit Sub
                ElseIf strresult = "2" Then
                    strgrpsname = ""
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' In edit mode the newly built group list is re-ticked from the server for this candidate.
    ''' </summary>
    Private Sub cbosectioname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbosectioname.SelectedIndexChanged
        Dim strsecname As String = cbosectioname.Text
        fetch_groupdetails_fromserver(strsecname)
        fill_groupdetails()
        If strtype = "e" Then
            setgroupchecked()
        End If
    End Sub


End Class
