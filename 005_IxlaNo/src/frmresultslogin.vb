Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text

Public Class frmresultslogin
    Dim strcandnames() As String
    Private Sub lblforgotpass_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        Dim objfrmforgotpass As New frmforgotpass
        objfrmforgotpass.ShowDialog()
    End Sub

    Private Sub frmresultslogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case (e.CloseReason)
            Case CloseReason.UserClosing
                Application.[Exit]()
        End Select
    End Sub

    ''' <summary>
    ''' Load clears the global user and email so nothing from an earlier login carries over. It then
    ''' runs the group check first, because that check also fills strcandnames, which the password
    ''' path in butenter_Click depends on later.
    ''' </summary>
    Private Sub frmresultslogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        procto_addlogo()
        lblpassword.Visible = False
        txtpassword.Visible = False
        lblforgotpass.Visible = False
        gstrsuser = ""
        gstremailid = ""
        ' There are three outcomes. If a group is linked to the exam, the user logs in with a
        ' password. If no group is linked but the default user is enabled, a fixed read-only name
        ' is used with no password. If neither holds, the enter button is disabled and a message
        ' is shown.
        If check_candidate_assignedto_groupandexam() = True Then
            lblpassword.Visible = True
            txtpassword.Visible = True
            lblforgotpass.Visible = True
            txtusername.Focus()
            Exit Sub
        Else
            If check_defaultuserenabled() = True Then
                ' butenter_Click chooses its path by txtpassword.Visible. Hiding the password box
                ' therefore sends the click down the no-password path that uses "default_user".
                txtpassword.Visible = False
                lblforgotpass.Visible = False
                lblpassword.Visible = False
                txtusername.Visible = True
                txtusername.Text = "default_user"
                txtusername.ReadOnly = True
                txtusername.BackColor = Color.FromKnownColor(KnownColor.Window)
                lblusername.Text = "UserName:"
                butenter.Enabled = True
                Exit Sub
            Else
                lblpassword.Visible = True
                txtpassword.Visible = True
                lblusername.Text = "User ID:"
                ' With enter disabled the form cannot move on. The user can only close it or use
                ' the forgot-password link.
                butenter.Enabled = False
                MsgBox("Login details not found, assign exam to group or enable default_user", vbInformation, "Default user")
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads the default-user flag from the first AdminConfig row, at column ordinal 20. With no
    ''' rows the flag stays False, so the function returns False.
    ''' </summary>
    Private Function check_defaultuserenabled() As Boolean
        Dim bln_defaultuser As Boolean
        Dim strcmdtocheckdefaultuser As New OleDbCommand("select * from AdminConfig", con)
        Dim drtocheckuser As OleDbDataReader = strcmdtocheckdefaultuser.ExecuteReader()
        Dim str_chkdefuser As Boolean

        If drtocheckuser.HasRows Then
            drtocheckuser.Read()
            str_chkdefuser = drtocheckuser(20)
        End If

        drtocheckuser.Close()
        ' The branches copy the flag unchanged into the result.
        If str_chkdefuser = True Then
            bln_defaultuser = True
        ElseIf str_chkdefuser = False Then
            bln_defaultuser = False
        End If

        Return bln_defaultuser
    End Function

    ''' <summary>
    ''' Returns True when at least one 'pg' link row exists for the configured exam. For each such
    ''' row it adds that group/section/subsection's candidate emails to strcandnames. The stored
    ''' exam name may contain "#". For example, "Maths#Paper1" gives exam "Maths" and subtest
    ''' "Paper1" and uses the subtest query. Plain "Maths" gives "mt" and filters on the exam name
    ''' alone.
    ''' </summary>
    Private Function check_candidate_assignedto_groupandexam() As Boolean
        Dim bln_candassignedtogroupandexam As Boolean
        Dim strexamname As String = ""
        Dim strgname As String
        Dim strsecname As String
        Dim strsubsecname As String
        Dim stradminexamname As String
        ' functoret_mainorsubtest reads the same AdminConfig value and applies the same "#" test,
        ' so its "st"/"mt" answer matches the split done below.
        Dim strmainorsubtest As String = functoret_mainorsubtest()
        ' Resets the list to a single empty slot. Each append fills the last slot and then grows
        ' the array, so the final element is always the unfilled placeholder.
        ReDim strcandnames(0)
        Dim strcmdtext As String = ""
        Dim strcmdexname As New OleDbCommand("select ExamName from AdminConfig", con)
        Dim drname As OleDbDataReader = strcmdexname.ExecuteReader()
        If drname.HasRows Then
            drname.Read()
            strexamname = drname(0)
        End If
        drname.Close()
        Dim strarrexname() As String = Split(strexamname, "#")

        ' UBound above 0 means there is at least one "#". Any text after a second "#" is ignored.
        If UBound(strarrexname) > 0 Then
            strexamname = strarrexname(0)
            stradminexamname = strarrexname(1)
        Else
            stradminexamname = "NA"
        End If

        If strmainorsubtest = "mt" Then
            strcmdtext = "select * from Tbl_Examgrouplink where typeid='pg' and examname=?"
        ElseIf strmainorsubtest = "st" Then
            strcmdtext = "select * from Tbl_Examgrouplink where typeid='pg' and subtestname=? and examname=?"
        End If
        ' OleDb binds "?" placeholders by position, not by name. The parameters must therefore be
        ' added in the same order as the "?" marks: subtestname first, then examname.
        Dim strcmdassignedtogroup As New OleDbCommand(strcmdtext, con)
        If strmainorsubtest = "mt" Then
            strcmdassignedtogroup.Parameters.AddWithValue("@examname", strexamname)
        ElseIf strmainorsubtest = "st" Then
            strcmdassignedtogroup.Parameters.AddWithValue("@subtestname", stradminexamname)
            strcmdassignedtogroup.Parameters.AddWithValue("@examname", strexamname)
        End If
        ' This reader stays open while fetch_canddetails_forgroup runs its own commands and
        ' readers on con for each row.
        Dim drassignedtogroup As OleDbDataReader = strcmdassignedtogroup.ExecuteReader()
        'have to get candnames from all groups assigned to exams and show their login details
        If drassignedtogroup.HasRows Then
            bln_candassignedtogroupandexam = True

            While drassignedtogroup.Read()
                strgname = drassignedtogroup("groupname")
                strsecname = drassignedtogroup("sectionname")
                strsubsecname = drassignedtogroup("subsectionname")
                fetch_canddetails_forgroup(strgname, strsecname, strsubsecname)

            End While

        Else
            bln_candassignedtogroupandexam = False
        End If
        drassignedtogroup.Close()
        Return bln_candassignedtogroupandexam
    End Function

    ''' <summary>
    ''' For one group/section/subsection, reads the 'cg' link rows and appends each candidate's
    ''' email unless it is already listed. The new value goes into the empty last slot, and then the
    ''' array grows by one. For example, ["a", empty] plus "b" becomes ["a", "b", empty].
    ''' </summary>
    Private Sub fetch_canddetails_forgroup(strgrpname As String, strsecname As String, strsubsecname As String)
        Dim strcandid As Integer = 0
        Dim strcandemailid As String = ""
        Dim strcmdgetlogindet As New OleDbCommand("select candid from Tbl_Examgrouplink where typeid='cg' and groupname=? and sectionname=? and subsectionname=?", con)
        strcmdgetlogindet.Parameters.AddWithValue("@groupname", strgrpname)
        strcmdgetlogindet.Parameters.AddWithValue("@sectionname", strsecname)
        strcmdgetlogindet.Parameters.AddWithValue("@subsectionname", strsubsecname)
        Dim drgetlogindet As OleDbDataReader = strcmdgetlogindet.ExecuteReader()

        While drgetlogindet.Read()
            strcandid = drgetlogindet(0)
            ' A candid with no Cand_Details row yields "". That value is added once, like any
            ' other email.
            strcandemailid = fetch_candemailid(strcandid)
            If check_candidate_already_exist(strcandemailid) = False Then
                strcandnames(UBound(strcandnames)) = strcandemailid
                ReDim Preserve strcandnames(UBound(strcandnames) + 1)
            End If
        End While

        drgetlogindet.Close()

    End Sub

    ''' <summary>
    ''' Scans only the filled slots, 0 to UBound-1, and skips the trailing placeholder. With just
    ''' the placeholder, UBound is 0, the loop never runs, and the result is False.
    ''' </summary>
    Private Function check_candidate_already_exist(stremailid As String) As Boolean
        Dim bln_canexists As Boolean = False
        Dim intcnt As Integer = 0

        For intcnt = 0 To UBound(strcandnames) - 1
            If stremailid = strcandnames(intcnt) Then
                bln_canexists = True
                Exit For
            End If

        Next

        Return bln_canexists

    End Function

    ''' <summary>
    ''' Returns the email of the first Cand_Details row with this candid, or "" when there is none.
    ''' </summary>
    Private Function fetch_candemailid(intcandid As Integer) As String
        Dim strcemailid As String = ""

        Dim strcmd_cdid As New OleDbCommand("select candemailid from Cand_Details where candid=" & intcandid, con)
        Dim dr_cdid As OleDbDataReader = strcmd_cdid.ExecuteReader()

        If dr_cdid.HasRows Then
            dr_cdid.Read()
            strcemailid = dr_cdid(0)
        End If
        dr_cdid.Close()

        Return strcemailid
    End Function

    ''' <summary>
    ''' Returns "st" when the stored exam name contains "#" and "mt" otherwise. An empty AdminConfig
    ''' gives an empty name with no "#", so the result is "mt".
    ''' </summary>
    Private Function functoret_mainorsubtest() As String
        Dim strexamname As String = ""
        Dim strcmdexname As New OleDbCommand("select ExamName from AdminConfig", con)
        Dim drname As OleDbDataReader = strcmdexname.ExecuteReader()
        If drname.HasRows Then
            drname.Read()
            strexamname = drname(0)
        End If
        drname.Close()
        Dim strarrexname() As String = Split(strexamname, "#")

        If UBound(strarrexname) > 0 Then
            Return "st"
        Else
            Return "mt"
        End If
    End Function

    ''' <summary>
    ''' Returns the text after the first "#" and before any second one, or the whole input when
    ''' there is no "#".
    ''' </summary>
    Private Function procto_extractexname(strtmpexname As String) As String
        Dim strarrexname() As String = Split(strtmpexname, "#")

        If UBound(strarrexname) > 0 Then
            Return strarrexname(1)
        Else
            Return strtmpexname
        End If

    End Function
    Private Sub procto_addlogo()
        ' A custom banner is stretched to fill the picture box. The default banner is shown at its
        ' natural size.
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            piclogo.Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.Normal
        End If
    End Sub

    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click

        ' The visibility of the password box, set in Load, chooses between a checked candidate
        ' login and the no-password default-user path.
        If txtpassword.Visible = True Then
            Cursor = Cursors.WaitCursor
            ' check_candidate_details sets gstremailid on success. The remote check reads
            ' gstremailid, so it must run after this check.
            If check_candidate_details() = False Then
                MsgBox("Check your login details or you have not been assigned to this exam", MsgBoxStyle.Information, "Candidate Login")
                Cursor = Cursors.Default
            Else
                If check_candidate_alreadyloggedin_othersystem() = False Then
                    Dim objfrmres As New frmcandresults
                    objfrmres.Show()
                    Me.Dispose()
                Else
                    Cursor = Cursors.Default
                    MsgBox("You have already logged in other system", MsgBoxStyle.Information, "Already logged in")
                End If

            End If
        Else
            ' The typed name becomes the user, the email and the candidate name. An empty box does
            ' nothing and the form stays open.
            If txtusername.Text <> "" Then
                gstrsuser = txtusername.Text
                gstremailid = gstrsuser
                gstrcname = txtusername.Text
                Dim objfrmres As New frmcandresults
                objfrmres.Show()
                Cursor = Cursors.Default
                Me.Dispose()
                Exit Sub
            Else
                Exit Sub
            End If
        End If


    End Sub

    ''' <summary>
    ''' Works in two stages. First it scans every Cand_Details row and matches the typed text
    ''' against the email (column 2), then the user id (column 5, with null treated as empty); the
    ''' first matching row wins. Second, it fetches that candidate's password, decodes it with
    ''' base64Decode and compares it with the typed password. The email must also be in
    ''' strcandnames. The function has no declared type, so it returns an Object holding the
    ''' Boolean.
    ''' </summary>
    Private Function check_candidate_details()
        Dim strtempemailid As String = ""

        Dim strtempuid As String = ""
        Dim strcreds As String = txtusername.Text
        Dim strlogtype As String = ""
        Dim candfound As Boolean

        Dim strcandpass As String = ""
        Dim strenttext As String = txtpassword.Text

        Dim strcmdchklog As New OleDbCommand("select * from Cand_Details", con)
        Dim dfchklog As OleDbDataReader = strcmdchklog.ExecuteReader()

        While dfchklog.Read()
            strtempemailid = dfchklog(2)
            ' Empty user ids are skipped by the guard below. A blank username therefore matches
            ' only a row whose email is also blank.
            strtempuid = IIf(IsDBNull(dfchklog(5)), "", dfchklog(5))

            If strcreds = strtempemailid Then
                strlogtype = "em"
                candfound = True
                Exit While
            ElseIf strtempuid <> "" AndAlso strcreds = strtempuid Then
                strlogtype = "uid"
                candfound = True
                Exit While
            End If

        End While


        dfchklog.Close()


        If candfound Then
            If strlogtype = "em" Then
                Dim cmdchkpass As New OleDbCommand("select candpassword from Cand_Details where candemailid=?", con)
                cmdchkpass.Parameters.AddWithValue("@candemailid", strtempemailid)
                Dim dfchkcandpass As OleDbDataReader = cmdchkpass.ExecuteReader()
                If dfchkcandpass.HasRows Then
                    dfchkcandpass.Read()
                    strcandpass = dfchkcandpass(0)
                    strcandpass = base64Decode(strcandpass)
                End If
                dfchkcandpass.Close()
            ElseIf strlogtype = "uid" Then
                ' A user-id login also reads the email, so the group check and the globals always
                ' work with the email, not the user id.
                Dim cmdchkpass As New OleDbCommand("select candpassword,candemailid from Cand_Details where user_id=?", con)
                cmdchkpass.Parameters.AddWithValue("@user_id", strtempuid)
                Dim dfchkcandpass As OleDbDataReader = cmdchkpass.ExecuteReader()
                If dfchkcandpass.HasRows Then
                    dfchkcandpass.Read()
                    strcandpass = dfchkcandpass(0)
                    strcandpass = base64Decode(strcandpass)
                    strtempemailid = dfchkcandpass(1)
                End If
                dfchkcandpass.Close()
            End If


            ' And evaluates both sides, so the group check runs even when the password differs,
            ' and both must be true. For example, a correct password whose email is missing from
            ' strcandnames still returns False.
            If strenttext = strcandpass And check_candidate_existsingroup(strtempemailid) = True Then
                candfound = True
                check_candidate_details = True
                gstrsuser = strtempemailid
                gstremailid = gstrsuser
                ' fetchcnameforuser reads gstrsuser rather than its argument, so gstrsuser must be
                ' set before this call.
                fetchcnameforuser(gstrsuser)

                Exit Function
            Else
                candfound = False
                check_candidate_details = False
                Exit Function
            End If

        Else
            check_candidate_details = False
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Sets gstrcname from column 1 of the candidate's Cand_Details row. It leaves gstrcname
    ''' unchanged when no row matches.
    ''' </summary>
    Private Sub fetchcnameforuser(ByVal uname As String)
        Dim dbcons As OleDbCommand
        Dim dbdr As OleDbDataReader

        dbcons = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        dbcons.Parameters.AddWithValue("@candemailid", gstrsuser)

        dbdr = dbcons.ExecuteReader()
        If dbdr.HasRows Then
            dbdr.Read()
            gstrcname = dbdr(1)
        End If
        dbdr.Close()
    End Sub
    ''' <summary>
    ''' Uses the same scan as check_candidate_already_exist: only slots 0 to UBound-1 are compared.
    ''' It decides whether a correctly credentialed candidate belongs to a group linked to this
    ''' exam.
    ''' </summary>
    Private Function check_candidate_existsingroup(ByVal strtmpemailid As String) As Boolean
        Dim bln_canexists As Boolean = False
        Dim strcandemail As String
        Dim intcnt As Integer = 0

        For intcnt = 0 To UBound(strcandnames) - 1
            strcandemail = strcandnames(intcnt)
            If strtmpemailid = strcandemail Then
                bln_canexists = True
                Exit For
            End If

        Next

        Return bln_canexists
    End Function

    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Posts a form-encoded request with op 19, the admin id, the student email, the host name and
    ''' the IP to desktop_login.php on gserverurl. A reply of "1" means the student is already
    ''' logged in elsewhere and returns True. A reply of "2" returns False. Any other reply, no
    ''' network or any exception leaves the result False, so the login goes ahead.
    ''' </summary>
    Private Function check_candidate_alreadyloggedin_othersystem() As Boolean
        Dim bln_already_otherloggedin As Boolean

        Dim strstudentemail As String = gstremailid

        Dim stradminid As String = functo_ret_adminid()
        Dim strhostname As String = Dns.GetHostName()
        Dim iphe As IPHostEntry = Dns.GetHostEntry(strhostname)
        ' Sends the host name as returned by the DNS lookup of the local machine's name, not the
        ' bare machine name.
        Dim strhostdtls As String = iphe.HostName
        Dim strsystemdtls As String = GetIPAddress()
        Dim strcmd As String = "19"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then

                ' Sets TLS 1.2 for the whole process, not just this request, before the request is
                ' created.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim request_deskloginstatus As HttpWebRequest
                Dim uri_desklogin As Uri
                Dim responseFromServer As Stream = Nothing
                uri_desklogin = New Uri(gserverurl & "/desktop_login.php")

                request_deskloginstatus = WebRequest.Create(uri_desklogin)
                Dim strdeskloginstatus As String = ""
                ' Each value is URL-encoded, so characters such as "@", "&" or spaces in an email
                ' or host name cannot split the form fields. The body begins with "&", which
                ' yields an empty first field ahead of op.
                strdeskloginstatus = "&op=" & strcmd & "&adminid=" & WebUtility.UrlEncode(stradminid) & "&studentemail=" & WebUtility.UrlEncode(strstudentemail) & "&host=" & WebUtility.UrlEncode(strhostdtls) & "&ip=" & WebUtility.UrlEncode(strsystemdtls)

                Dim byte_deskloginstatus() As Byte = System.Text.Encoding.UTF8.GetBytes(strdeskloginstatus)
                request_deskloginstatus.Method = "POST"
                request_deskloginstatus.ContentType = "application/x-www-form-urlencoded"

                Dim datastream As Stream = request_deskloginstatus.GetRequestStream()
                datastream.Write(byte_deskloginstatus, 0, byte_deskloginstatus.Length)
                datastream.Close()

                'Get the response
                Using response_deskloginstatus As WebResponse = request_deskloginstatus.GetResponse()
                    datastream = response_deskloginstatus.GetResponseStream()
                    Using readerdeskloginstatus As New StreamReader(datastream)
                        Dim responsedeskloginstatus As String = readerdeskloginstatus.ReadToEnd()

                        ' Only the exact strings "1" and "2" change the result. Whitespace or any
                        ' other text leaves it False.
                        If responsedeskloginstatus = "1" Then
                            bln_already_otherloggedin = True
                        ElseIf responsedeskloginstatus = "2" Then
                            bln_already_otherloggedin = False
                        End If

                        readerdeskloginstatus.Close()
                        datastream.Close()
                        response_deskloginstatus.Close()
                    End Using
                End Using
            End If
        Catch ex As Exception
        End Try
        Return bln_already_otherloggedin
    End Function

End Class
