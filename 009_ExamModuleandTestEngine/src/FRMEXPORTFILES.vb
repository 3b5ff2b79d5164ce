Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.io.file

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Text
Imports System.Net.mail
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Reflection.Assembly
Imports System.Type
Imports System.Convert
Imports System.Object
Imports System.String
Imports System.Xml
''' <summary>
''' Export dialog. It sets the shared values gfoldername, gstrexamnumber, gstrexportmode,
''' gstrsubtest and gstrexamfoldername, which the package-building calls read. It then builds the
''' package folder under App_path, zips a copy of it into the chosen folder as .auth, uploads that
''' file by FTP and removes the folder.
''' </summary>
Public Class frmexportfiles
    ''' <summary>
    ''' Second section of the exam list reply, with one entry per exam plus an empty slot at the
    ''' end.
    ''' </summary>
    Dim str_tmpfoldername() As String
    Dim strexams As String
    ''' <summary>
    ''' Exam numbers, index-aligned with cboexamname's items.
    ''' </summary>
    Dim strtmpexamnumber() As String
    Dim intprogcnt As Integer
    Dim strexamtype As String
    ''' <summary>
    ''' Set by upload_exportfileto_ftp and shown in the final message.
    ''' </summary>
    Dim struploadedpath As String = ""
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        If gblnpreview Then
            gblnpreview = False
        End If
        Me.Close()
    End Sub

    Private Sub frmexportfiles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview Then
                    gblnpreview = False
                End If
                Me.TopMost = False
        End Select
    End Sub

    Private Sub frmexportfiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpserverpath As String
        lblsubtest.Visible = False
        cbosubtest.Visible = False
        prgexport.Visible = False
        gblnexportcancel = False
        ' Setting Checked in code does not raise the Click event, so rdoonline_Click does not run
        ' here and the exam list is fetched explicitly below.
        rdoonline.Checked = True
        ' strexamtype must be set before the fetch, because it is posted as examtype.
        strexamtype = "Online"
        tmpserverpath = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & tmpserverpath
        ' gstrmode 1 and 2 use different server calls; any other value leaves the exam list empty.
        If gstrmode = "1" Then
            'To fetch examname from server and put in combobox cboexamname. 
            'Here this function is being called from candidate page.
            procto_fetch_examdetails_fromserver()
        ElseIf gstrmode = "2" Then
            'To fetch examname and put it in combobox (cboexamname) from server for author.
            'Here this function is being called from author page.
            procto_fetch_examdetails_fromserver_forauthor()

        End If
    End Sub
    Private Function procto_extract_examname(ByVal strtmpexamname As String) As String
        Dim strtmp() As String = Microsoft.VisualBasic.Split(strtmpexamname, "_")
        If UBound(strtmp) > 0 Then
            strtmpexamname = strtmp(0)
        End If
        Return strtmpexamname
    End Function
    Private Function procto_readrfrom_directory(ByVal strfilename As String) As String
        Dim strmsg As String
        Dim strreadfile As String
        strreadfile = App_path() & "\" & strfilename & "\exam.enc"
        strmsg = System.IO.File.ReadAllText(strreadfile)
        strmsg = RemoveXtraSpaces(strmsg)
        Return strmsg
    End Function
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim strdestfilepath As String
        Dim blnfound As Boolean
        blnfound = True
        strdestfilepath = destpath & "\exam.enc"
        If Not (File.Exists(strdestfilepath)) Then
            blnfound = False
        Else



        End If
        Return blnfound
    End Function
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        If validate_export_exam() = False Then
            Exit Sub
        End If
        'store the selected exam to a variable for the creation of folders and database.
        gfoldername = Me.cboexamname.Text
        Dim inttottques As Integer
        ' gfoldername must be set first, as fetch_totalques posts it as examname. A zero here also
        ' comes from no network, a failed request or a non-numeric reply, and each of these stops
        ' the export.
        inttottques = fetch_totalques()
        If inttottques = 0 Then
            MsgBox("You cannot export, Question database cannot be empty", MsgBoxStyle.Information, "Export exam-QB")
            Exit Sub
        End If
        ' strexamtype follows the radio buttons and is "Online" or "PPE"; any other value makes
        ' the button do nothing.
        If strexamtype = "Online" Then
            procto_export_onlineexam()
        ElseIf strexamtype = "PPE" Then
            If check_paperconfigfileexists() = False Then
                MsgBox("You cannot export, questions are not configured for PPE exam", MsgBoxStyle.Information, "Export exam-QB")
                Exit Sub
            Else
                procto_export_PPEexam()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the shared export values for an online exam, offers group assignment, then builds the
    ''' package.
    ''' </summary>
    Private Sub procto_export_onlineexam()
        Dim intindex As Integer
        Dim strexamsavefname As String
        Dim tmpstrtme As String
        strexamsavefname = ""
        intindex = cboexamname.SelectedIndex()
        ' hh is the 12-hour clock, so 02:05:09 and 14:05:09 both give 020509. Example: file name
        ' Unit1 at 14:05:09 gives Unit1_020509. The 25-character name cap keeps the result at 32
        ' characters or fewer.
        tmpstrtme = DateTime.Now.ToString("hhmmss")
        strexamsavefname = Me.txtfilename.Text & "_" & tmpstrtme


        ' strtmpexamnumber is parallel to cboexamname's items. An index past its end, or an empty
        ' entry, gives exam number "0".
        If (UBound(strtmpexamnumber) >= intindex) Then
            If Not strtmpexamnumber(intindex) = "" Then
                gstrexamnumber = strtmpexamnumber(intindex)
            Else
                gstrexamnumber = "0"
            End If

        Else
            gstrexamnumber = "0"
        End If

        ' cbosubtest is only shown when the server lists test modules for the exam. Choosing
        ' Default, or having no modules, exports the main exam in mode mt. Any other choice
        ' exports that module in mode st and names the folder after it.
        If cbosubtest.Visible Then
            If Not (cbosubtest.Text = "Default") Then
                gstrexportmode = "st"
                gstrsubtest = cbosubtest.Text
                gstrexamfoldername = gstrsubtest & "_" & gstradminname
            Else
                gstrexportmode = "mt"
                gstrexamfoldername = gfoldername & "_" & gstradminname
            End If
        Else
            gstrexportmode = "mt"
            gstrexamfoldername = gfoldername & "_" & gstradminname
        End If

        ' The group assignment prompt only appears when the server reports candidate details.
        ' Export then goes on at procto_exportfiles whether the user answers Yes or No, and
        ' whatever the link dialog does.
        If gstrexportmode = "mt" Then
            'Here this function is being called to to check whether cand details exist,if so the below function code is being used.
            If check_candidatedetails_exists() Then
                'Here this function is called to check whether candidate is assigned to a exam
                If check_candidate_assigned_toexam("eg") = False Then
                    If (MsgBox("Exam is not assigned to groups, do you want to assign it ?", MsgBoxStyle.YesNo, "export exam-QB") = MsgBoxResult.Yes) Then
                        Me.Cursor = Cursors.WaitCursor
                        ' Type id "eg" is used on the online path and "pg" on the PPE path, both
                        ' for the check and for frmexamgrouplink1.
                        Dim infrm As New frmexamgrouplink1("eg")
                        infrm.ShowDialog()
                        Me.Cursor = Cursors.Default

                    End If

                End If
            End If
        ElseIf gstrexportmode = "st" Then
            'To check whether candidate assigned to subtest
            If check_candidatedetails_exists() Then
                If check_candidate_assignedto_subtest("eg") = False Then
                    If (MsgBox("Exam is not assigned to groups, do you want to assign it ?", MsgBoxStyle.YesNo, "export exam-QB") = MsgBoxResult.Yes) Then
                        Me.Cursor = Cursors.WaitCursor
                        Dim infrm As New frmexamgrouplink1("eg")
                        infrm.ShowDialog()
                        Me.Cursor = Cursors.Default

                    End If


                End If
            End If

        End If

        Call procto_exportfiles(strexamsavefname)

    End Sub
    Private Sub procfor_assigning_groupto_exam()
        If check_candidatedetails_exists() Then
            ' check whether group name exixt

            If check_groupexists() Then
                ' check whether candidaets have been added
                If check_candidatedetails_added() = False Then
                    If (MsgBox("Exam is not assigned to groups, do you want to assign it ?", MsgBoxStyle.YesNo, "Export exam-QB") = MsgBoxResult.Yes) Then

                        ' check whether candidates have been assigned to groups
                        If check_candassignto_group() = False Then
                            MsgBox("Candidates are not assigned to any group ,please add it before selecting the groups", MsgBoxStyle.Information, "Export exam-QB")

                        Else
                            con.Close()


                            Dim infrm As New frmexamgrouplink1("eg")
                            infrm.ShowDialog()

                        End If
                    End If
                End If
            Else
                populate_canddetails()
            End If


        Else
            delete_canddetails()
        End If
    End Sub
    Private Sub procto_exportfiles(ByVal strfoldername As String)
        proctozipfilesandfolders(strfoldername)
    End Sub
    Private Function check_passwordexists() As Boolean
        Dim blnpassexists As Boolean
        Dim adm_pass As OleDbCommand
        Dim adm_pass_rdr As OleDbDataReader
        adm_pass = New OleDbCommand("select * from User_login", con)
        adm_pass_rdr = adm_pass.ExecuteReader
        If adm_pass_rdr.HasRows Then
            blnpassexists = True
        Else
            blnpassexists = False
        End If
        adm_pass_rdr.Close()
        Return blnpassexists

    End Function


    Private Sub delete_canddetails()
        ' Here we delete the candidates details table,
        ' Because this table contains the export candidates details
        ' which will be different for export version or other version so it can be deleted before the candidates are added during export exam

        Dim canddetails_delcmd As OleDbCommand
        canddetails_delcmd = New OleDbCommand("delete * from Cand_Details", con)
        canddetails_delcmd.ExecuteNonQuery()
        ' Here we delete the group_details table this will be different for every export.
        ' so it has to be deleted,this table is used for the functionality when the candidate is assigned to a exam
        ' or candidate is assigned to group
        canddetails_delcmd = New OleDbCommand("delete * from group_details", con)
        canddetails_delcmd.ExecuteNonQuery()
        ' here we delete the group linked to exam table,because again groups will be differnt for every export exam
        canddetails_delcmd = New OleDbCommand("delete * from Tbl_Examgrouplink ", con)
        canddetails_delcmd.ExecuteNonQuery()


    End Sub
    Private Function check_candassignto_group() As Boolean
        Dim check_completedformfun As String
        Dim retmsg As Boolean
        check_completedformfun = "2"
        Dim typeid As String
        typeid = "cg"
        retmsg = False
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""
                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&typeid=" & typeid
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)


                tmpstrresponse = rdr.ReadToEnd()

                If tmpstrresponse = "1" Then
                    retmsg = True
                    Exit Try
                ElseIf tmpstrresponse = "2" Then
                    MsgBox("Groupname added sucessfully", MsgBoxStyle.Information, "Export exam-QB")

                ElseIf tmpstrresponse = "3" Then
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "Export exam-QB")
                    Exit Try

                ElseIf tmpstrresponse = "4" Then
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "Export exam-QB")

                    Exit Try
                ElseIf tmpstrresponse = "5" Then
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "Export exam-QB")

                    Exit Try
                End If

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try

        Return retmsg

    End Function
    Private Function check_candidatedetails_exists() As Boolean
        'Here this written to check whether cand_details has data
        ' Here this written to check whether candidate details exist  and it has to be called only in author page
        ' where we import the candidate setup file(.cand) using this function we check whether we have to do candidate setup else we can export the exam
        If gstrmode = "1" Then
            ' In mode 1 the shared gstradminid is overwritten with "0" before the request, and the
            ' change stays after the call.
            gstradminid = "0"
        End If

        Dim check_completedformfun As String
        Dim retmsg As Boolean
        retmsg = False

        check_completedformfun = "6"
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""
                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)


                tmpstrresponse = rdr.ReadToEnd()


                ' Reply "2" means details exist and "1" means none. Any other reply, no network or
                ' a failed request all give False, which skips the group prompt.
                If tmpstrresponse = "1" Then
                    retmsg = False
                ElseIf tmpstrresponse = "2" Then
                    retmsg = True
                End If

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
        Return retmsg

    End Function
    ''' <summary>
    ''' Posts op 8 with the exam name from gfoldername and returns True only for the reply "1". A
    ''' failed request gives False, so the caller offers group assignment.
    ''' </summary>
    Private Function check_candidate_assigned_toexam(ByVal strtypeid As String) As Boolean
        ' Here this written to check whether cand_details has data
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim check_completedformfun As String
        Dim retmsg As Boolean
        retmsg = False
        check_completedformfun = "8"
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""

                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&examname=" & gfoldername & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"


                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)


                tmpstrresponse = rdr.ReadToEnd()

                If tmpstrresponse = "0" Then
                    retmsg = False
                ElseIf tmpstrresponse = "1" Then
                    retmsg = True
                End If

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
        Return retmsg
    End Function

    Private Function check_candidate_assignedto_subtest(ByVal strtypeid As String) As Boolean
        ' Here this function is written to check whether candidate is assigned to subtest
        ' always we check whether candidate is assigned to subtest,then we check candidate is assigned to exam for that we check whether candidate is assigned to maintest
        'Here this written to check whether cand_details has data
        Dim strsubtest As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' gstrsubtest must be set before this call, since it is posted as subtest with op 19. The
        ' result is True only for reply "1".
        strsubtest = gstrsubtest
        Dim check_completedformfun As String
        Dim retmsg As Boolean
        retmsg = False

        check_completedformfun = "19"
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""

                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&examname=" & gfoldername & "&as=" & gstrmode & "&adminid=" & gstradminid & "&subtest=" & strsubtest
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"


                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)


                tmpstrresponse = rdr.ReadToEnd()

                If tmpstrresponse = "0" Then
                    retmsg = False
                ElseIf tmpstrresponse = "1" Then
                    retmsg = True

                End If

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
        Return retmsg
    End Function
    Private Function check_candidatedetails_added() As Boolean
        Dim adm_cand As OleDbCommand
        Dim adm_cand_rdr As OleDbDataReader
        Dim blncandadded As Boolean
        adm_cand = New OleDbCommand("select * from Cand_Details", con)
        adm_cand_rdr = adm_cand.ExecuteReader
        If adm_cand_rdr.HasRows Then
            blncandadded = True
            adm_cand_rdr.Close()
        Else
            blncandadded = False
        End If
        adm_cand_rdr.Close()
        Return blncandadded
    End Function
    Private Function check_groupexists() As Boolean
        Dim msg As String
        Dim check_completedformfun As String
        Dim retmsg As Boolean
        check_completedformfun = "2"
        retmsg = False

        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""
                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)


                tmpstrresponse = rdr.ReadToEnd()
                msg = tmpstrresponse
                If tmpstrresponse = "1" Then
                    retmsg = True
                    Exit Try
                ElseIf tmpstrresponse = "2" Then
                    MsgBox("Groupname added sucessfully", MsgBoxStyle.Information, "Export exam-QB")

                ElseIf tmpstrresponse = "3" Then
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "Export exam-QB")
                    Exit Try

                ElseIf tmpstrresponse = "4" Then
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "Export exam-QB")

                    Exit Try
                ElseIf tmpstrresponse = "5" Then
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "Export exam-QB")

                    Exit Try
                End If

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
        Return retmsg

    End Function
    Private Function fetch_questions() As Integer
        Dim adm_ques As OleDbCommand
        Dim adm_ques_rdr As OleDbDataReader
        adm_ques = New OleDbCommand("select count(*) from Questions", con)
        adm_ques_rdr = adm_ques.ExecuteReader
        adm_ques_rdr.Read()
        fetch_questions = CInt(adm_ques_rdr(0))
        adm_ques_rdr.Close()

    End Function


    Private Sub proctozipfilesandfolders1(ByVal strfoldername As String)
        ' In the above procedure only use this code to zip files and folder from application path.
        Dim pathorgfolder As String
        Dim pathexfolder As String
        Dim exname As String
        ' it is important to always pass foldername as exam name
        exname = strfoldername

        pathorgfolder = ""
        pathexfolder = ""
        ' the below logic will use a folder browseer diaolog because soruce directory need to be selected.

        Dim d As New FolderBrowserDialog
        Dim foldername As String
        Dim tmpexpfold As String

        foldername = App_path()
        With d
            .SelectedPath = App_path()
            .Description = "Select the source directory"

            If .ShowDialog() = DialogResult.OK Then

                pathorgfolder = .SelectedPath
            Else
                Exit Sub


            End If

        End With
        If pathorgfolder = foldername Then
            MsgBox("select a any folder or drive to export")
            Exit Sub
        End If
        If Not (pathorgfolder = "") Then
            ' Here i write this procedure to save the directory where the folder has to be saved

            Call proctosavethefilepath(strfoldername, pathorgfolder)
        End If
        ' here we close connection
        con.Close()
        Call create_textfile()

        ' here copying is commited  formoving files to zip folder
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strfoldername, "C:\" + strfoldername, True)

        tmpexpfold = TimeOfDay.ToString("h-mm-ss")
        strfoldername = strfoldername & "_" & tmpexpfold

        My.Computer.FileSystem.RenameDirectory("C:\" + exname, strfoldername)
        Dim StartPath As String = "C:\" + strfoldername
        Dim ZipPath As String = pathorgfolder & "\" + strfoldername + ".zip"

        If System.IO.File.Exists(ZipPath) = True Then
            ' Here we check whether zip file exists, if so we delete it.Because zip file is always created new.
            System.IO.File.Delete(ZipPath)
        End If

        Dim tmpstrzipfilename As String
        tmpstrzipfilename = ZipPath
        If System.IO.Directory.Exists(StartPath) Then
            ZipFile.CreateFromDirectory(StartPath, tmpstrzipfilename)
        Else

            MsgBox("Exam folder doesn't exist", MsgBoxStyle.Information, "Export exam-QB")
            Exit Sub

        End If
        ' Here the created directory in C: has to be deleted.
        Dim dir As New DirectoryInfo("C:\" + strfoldername)
        If dir.Exists Then
            dir.Delete(True)
        End If
        ' Here we rename the zip file to auth.
        Dim oldexten As String
        Dim batchFile As String

        oldexten = tmpstrzipfilename
        batchFile = tmpstrzipfilename
        batchFile = batchFile.Replace(".zip", ".auth")

        If System.IO.File.Exists(batchFile) = True Then
            ' Here i will delete the auth file if it already exists
            System.IO.File.Delete(batchFile)

        End If
        System.IO.File.Move(oldexten, batchFile)

        Me.Close()

    End Sub
    ''' <summary>
    ''' Builds, zips and uploads an online exam package. strfoldername is the save name (file name
    ''' plus time). It names the folder under App_path, the staging copy in the temp folder, the .zip and .auth
    ''' in the chosen folder, and the uploaded file. The package contents must be complete before
    ''' ConvertDatabase, the copy and the zip run.
    ''' </summary>
    Private Sub proctozipfilesandfolders(ByVal strfoldername As String)
        ' In the above procedure only use this code to zip files and folder from application path.
        Me.Cursor = Cursors.WaitCursor
        Dim pathorgfolder As String
        Dim pathexfolder As String
        Dim exname As String
        ' it is important to always pass foldername as exam name
        exname = strfoldername
        ' Here we do the connnection close,zip the folder and check whether ftp to uploaded it will be checked
        ' the below step is done because access is being used.
        pathorgfolder = ""
        pathexfolder = ""
        ' the below logic will use a folder browseer diaolog because soruce directory need to be selected.

        Dim d As New FolderBrowserDialog
        Dim foldername As String
        Dim tmppath As String

        foldername = App_path()
        ' tmppath is the package folder under App_path that ConvertDatabase works on later.
        tmppath = App_path() & "\" & strfoldername
        With d
            .SelectedPath = App_path()
            .Description = "Select the source directory"

            ' Cancelling the folder choice stops before anything is created.
            If .ShowDialog() = DialogResult.OK Then

                pathorgfolder = .SelectedPath
            Else
                MsgBox("Operation cancelled")
                Me.Cursor = Cursors.Default
                Exit Sub


            End If

        End With
        ' Only an exact match with App_path is refused; any subfolder of it is accepted.
        If pathorgfolder = foldername Then
            MsgBox("select a any folder or drive to export", MsgBoxStyle.Information, "Export exam-QB")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Here we create the required  folder
        Call procto_createfolder_andcopyfiles(strfoldername)
        'here we fetch the csv file from server
        Call procto_sendexamdetailsto_fetchcsvfile()
        'To import data from csv file and update exams table.
        Call procto_importcsvto_mdbdatabase(strfoldername)
        ' When gintExTotQues is above gintmaxscore, the half-built folder under App_path is
        ' removed and the dialog closes. Nothing is zipped or uploaded.
        If gintExTotQues > gintmaxscore Then
            MsgBox("The score assigned to quetions is greater than max score,please check", MsgBoxStyle.Information, "Export exam-QB")
            Call procto_delete_folder(strfoldername)
            Me.Cursor = Cursors.Default
            Me.prgexport.Visible = False
            Me.Close()
            Exit Sub
        End If
        ' The package is zipped from a staging copy in the temp folder, and the zip lands in the chosen
        ' folder under the same name.
        Dim StartPath As String = IO.Path.GetTempPath() + strfoldername
        Dim ZipPath As String = pathorgfolder & "\" + strfoldername + ".zip"

        ' ZipFile.CreateFromDirectory throws IOException when the destination file already exists,
        ' so an old zip of the same name has to go first.
        If System.IO.File.Exists(ZipPath) = True Then
            ' Here we check whether zip file exists, if so we delete it.Because zip file is always created new.
            System.IO.File.Delete(ZipPath)
        End If

        Dim tmpstrzipfilename As String
        tmpstrzipfilename = ZipPath
        Dim frm As New frmexpversnum
        ' frmexpversnum is modal; its outcome is read through gblnexportcancel right after it
        ' closes.
        frm.ShowDialog()
        Me.Cursor = Cursors.WaitCursor
        ' Cancelling here removes the package folder under App_path and closes the dialog. No zip
        ' has been made yet.
        If gblnexportcancel = True Then
            MsgBox("Exporting cancelled", MsgBoxStyle.Information, "Export exam-QB")
            Me.prgexport.Visible = False
            ' here delete the folder created
            Call procto_delete_folder(strfoldername)
            Me.Cursor = Cursors.Default
            Me.Close()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Call create_textfile_forexamenc(strfoldername)
        ' An empty exportpass means no password file is written into the package.
        If Not exportpass = "" Then
            Call create_textfile_forpass(strfoldername)
        End If
        Me.Cursor = Cursors.WaitCursor
        ' here i copy the config file.
        If check_configfileexists() Then
            Call proctocopy_configfile(strfoldername)
        End If
        ' here i copy the ftp login details file
        If check_ftplogingfile_exists() Then
            Call proctocopy_ftploginfile(strfoldername)
        End If
        Me.Cursor = Cursors.WaitCursor

        ' This local con hides the shared connection of the same name for the rest of this method.
        ' procto_delete_folder, a separate method, still works on the shared one.
        Dim con As New dllConvertDB.DatabaseConverter
        ' Runs on the package folder under App_path before it is copied, so whatever
        ' ConvertDatabase leaves there is what goes into the zip.
        con.ConvertDatabase(tmppath)


        ' here copying is commited  formoving files to zip folder
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strfoldername, IO.Path.GetTempPath() + strfoldername, True)
        If System.IO.Directory.Exists(StartPath) Then
            ZipFile.CreateFromDirectory(StartPath, tmpstrzipfilename)
        Else
            MsgBox("Exam folder doesn't exist", MsgBoxStyle.Information, "Export exam-QB")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Here the created directory in C: has to be deleted.
        Dim dir As New DirectoryInfo(IO.Path.GetTempPath() + strfoldername)
        If dir.Exists Then
            dir.Delete(True)
        End If
        ' Here we rename the zip file to auth.
        Dim oldexten As String
        Dim batchFile As String

        oldexten = tmpstrzipfilename
        batchFile = tmpstrzipfilename
        ' Example: D:\Exports\Unit1_020509.zip becomes D:\Exports\Unit1_020509.auth.
        batchFile = batchFile.Replace(".zip", ".auth")

        ' File.Move on .NET Framework 4.8 has no overwrite option and throws IOException if the
        ' destination exists, hence the delete.
        If System.IO.File.Exists(batchFile) = True Then
            ' Here i will delete the auth file if it already exists
            System.IO.File.Delete(batchFile)

        End If
        System.IO.File.Move(oldexten, batchFile)
        ' The upload reads the .auth file from the chosen folder, so it must come after the rename
        ' above.
        upload_exportfileto_ftp(batchFile, strfoldername)

        If struploadedpath = "" Then
            MsgBox("Auth file is exported to selected location", MsgBoxStyle.Information, "Export exam-QB")
        Else
            MsgBox("Auth file is exported to selected location and also uploaded to following FTP path" & vbCrLf & struploadedpath & " and for your reference FTP path for auth file is copied to clipboard", MsgBoxStyle.Information, "Export exam-QB")
        End If
        '  here i write a code to delete the folder which is being done as a part of export. I need it in even if i export here. 

        Call procto_delete_folder(strfoldername)
        Me.Cursor = Cursors.Default
        Me.Close()

    End Sub
    Private Function check_configfileexists() As Boolean
        Dim strfilename As String
        Dim strreadfile As String
        strfilename = "config.inc"
        strreadfile = App_programdatapath() & "\" & strfilename
        If System.IO.File.Exists(strreadfile) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies config.inc into App_path\&lt;folder&gt;. It creates the folder if needed and
    ''' overwrites an existing copy.
    ''' </summary>
    Private Sub proctocopy_configfile(ByVal strfoldername As String)
        Dim strfilename As String
        Dim strreadfile As String
        Dim strdbpath As String
        strfilename = "config.inc"
        strreadfile = App_programdatapath() & "\" & strfilename
        strdbpath = App_path() & "\" & strfoldername
        If Not IO.Directory.Exists(strdbpath) Then
            IO.Directory.CreateDirectory(strdbpath)
        End If
        Dim fi As New IO.FileInfo(strreadfile)
        fi.CopyTo(Path.Combine(strdbpath, fi.Name), True)

    End Sub

    ''' <summary>
    ''' The shared connection is closed and set to Nothing before the recursive delete. An open
    ''' OleDb connection can keep a database file in the folder in use and make Delete throw. Any
    ''' later use of con needs a new connection object.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)

        Dim strfolderpath As String
        strfolderpath = App_path() & "\" & strfoldername
        If con IsNot Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If

        Dim dir As New DirectoryInfo(strfolderpath)

        ' A folder that is already gone is not an error.
        If dir.Exists Then
            dir.Delete(True)

        End If

    End Sub
    Private Sub create_textfile()
        Dim tmpmsg As String
        Dim strstrfread As String
        Dim strdestfile As String
        Dim strdestpath As String
        Dim strfileparts() As String
        tmpmsg = ""

        strstrfread = proctoreadfromfile()
        strdestpath = App_path() & "\" & gfoldername

        strdestfile = strdestpath & "\exam.enc"
        If System.IO.File.Exists(strdestfile) = False Then
            System.IO.File.Create(strdestfile).Dispose()
            Dim tw As New IO.StreamWriter(strdestfile, True)
            tmpmsg = gfoldername & "_v" & expversnum
            tw.WriteLine(tmpmsg)
            tw.Close()
        Else
            System.IO.File.WriteAllText(strdestfile, "")
            ' This text is added only if the file exists.
            Dim tw As New IO.StreamWriter(strdestfile, True)
            strfileparts = Microsoft.VisualBasic.Split(strstrfread, "_")
            If UBound(strfileparts) >= 2 Then
                tmpmsg = strfileparts(0) & "_" & strfileparts(1) & "_" & strfileparts(2) & "_v" & expversnum
            Else
                tmpmsg = gfoldername & "_v" & expversnum
            End If

            tw.WriteLine(tmpmsg)
            tw.Close()
        End If

    End Sub
    Private Function proctoreadfromfile() As String
        Dim strstrfread As String
        Dim strrdfrmfile As String
        Dim strreadfile As String
        strrdfrmfile = ""
        strstrfread = App_path() & "\" & gfoldername
        strreadfile = strstrfread & "\exam.enc"
        Dim file As String = Path.Combine(strstrfread, Path.GetFileName(strreadfile))

        If System.IO.File.Exists(file) Then
            strrdfrmfile = System.IO.File.ReadAllText(file)
        End If

        strrdfrmfile = Microsoft.VisualBasic.Replace(strrdfrmfile, vbCr, "")

        strrdfrmfile = strrdfrmfile.Replace(" ", "")
        strrdfrmfile = Trim_spaces(strrdfrmfile)
        Return strrdfrmfile
    End Function
    Private Function Trim_spaces(ByVal query As String) As String
        Dim tmpval As String
        If Not (query = "") Then
            Dim i As Integer
            Dim strsplit() As String
            strsplit = Microsoft.VisualBasic.Split(query, " ")
            tmpval = strsplit(0)
            For i = 1 To UBound(strsplit)
                If Not (strsplit(i) = "") Then
                    tmpval = tmpval & " " & strsplit(i)
                End If
            Next
        End If
        Return tmpval


    End Function

    Private Sub create_textfile_forpass1()
        Dim strdestfile As String
        Dim strdestpath As String
        Dim tw As IO.StreamWriter

        ' here the destination path is app path because we have to check the destiantion path exam detail table.
        strdestpath = App_path() & "\" & gfoldername
        strdestfile = strdestpath & "\exampass.enc"
        If System.IO.File.Exists(strdestfile) = False Then
            System.IO.File.Create(strdestfile).Dispose()

        Else
            System.IO.File.WriteAllText(strdestfile, "")
        End If
        tw = New IO.StreamWriter(strdestfile, True)
        tw.Close()
    End Sub

    Private Sub proctosavethefilepath(ByVal strfoldername As String, ByVal strfilepath As String)
        Dim exampath As OleDbCommand
        If con.State = ConnectionState.Closed Then
            'code for database connection
            con.Open()
        End If

        exampath = New OleDbCommand("update examinfo set examfilepath=? where examfoldername=?", con)
        exampath.Parameters.AddWithValue("@examfilepath", If(strfilepath, ""))
        exampath.Parameters.AddWithValue("@examfoldername", If(strfoldername, ""))
        exampath.ExecuteNonQuery()

        ' If the connection needs to be closed for the system to function
        If con.State = ConnectionState.Open Then
            con.Close()
        End If
    End Sub
    Private Sub populate_canddetails()

        Dim strmname As String
        Dim strmemailid As String
        Dim strmpass As String
        Dim intmcandid As Integer
        Dim intvarintrowindex As Integer
        Dim tmpconstr As String
        ' the below variable is for connection construction strint
        tmpconstr = "provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim conn2 As OleDbConnection = Nothing


        Try
            conn2 = New OleDbConnection(tmpconstr)
            conn2.Open()

        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try


        Dim resultscmd As OleDbCommand
        Dim resultsrdr As OleDbDataReader

        resultscmd = New OleDbCommand("SELECT * from Cand_Details order by candid", conn2)
        resultsrdr = resultscmd.ExecuteReader()
        intvarintrowindex = 0
        While resultsrdr.Read
            intmcandid = CInt(resultsrdr(0))
            strmname = CStr(resultsrdr(1))
            strmemailid = CStr(resultsrdr(2))
            strmpass = CStr(resultsrdr(3))
            Me.dgaddcandgroup.Rows.Add()
            Me.dgaddcandgroup.Rows(intvarintrowindex).Cells(0).Value = intvarintrowindex + 1
            Me.dgaddcandgroup.Rows(intvarintrowindex).Cells(0).Tag = intmcandid
            Me.dgaddcandgroup.Rows(intvarintrowindex).Cells(1).Value = strmname
            Me.dgaddcandgroup.Rows(intvarintrowindex).Cells(1).Tag = strmpass
            Me.dgaddcandgroup.Rows(intvarintrowindex).Cells(2).Value = strmemailid
            intvarintrowindex = intvarintrowindex + 1

        End While

        resultsrdr.Close()
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Dim resultscmd1 As OleDbCommand
        resultscmd1 = New OleDbCommand("delete * from Cand_Details", con)
        resultscmd1.ExecuteNonQuery()
        ' here we insert into the database
        Dim intcandid As Integer
        Dim strcandname As String
        Dim strcandemailid As String
        Dim strcandpass As String
        Dim intv As Integer
        For intv = 0 To dgaddcandgroup.Rows.Count - 1
            intcandid = dgaddcandgroup.Rows(intv).Cells(0).Tag
            strcandname = dgaddcandgroup.Rows(intv).Cells(1).Value
            strcandemailid = dgaddcandgroup.Rows(intv).Cells(2).Value
            strcandpass = dgaddcandgroup.Rows(intv).Cells(1).Tag
            Call insert_canddetails(intcandid, strcandname, strcandemailid, strcandpass)
        Next
    End Sub
    Private Sub insert_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String, ByVal strpass As String)
        Dim candidate_cmd As OleDbCommand
        Dim candidate_rdr As OleDbDataReader
        candidate_cmd = New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)
        candidate_rdr = candidate_cmd.ExecuteReader()
        If Not candidate_rdr.HasRows Then
            candidate_cmd = New OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword) values(" & intcandid & ",?,?,?)", con)
            candidate_cmd.Parameters.AddWithValue("@candname", If(strcandname, ""))
            candidate_cmd.Parameters.AddWithValue("@candemailid", If(stremailid, ""))
            candidate_cmd.Parameters.AddWithValue("@candpassword", If(strpass, ""))
            candidate_cmd.ExecuteNonQuery()
        End If
        candidate_rdr.Close()

    End Sub
    ''' <summary>
    ''' Posts op 5 with authid, adminid and the current exam type. The reply is kept in strexams for
    ''' procto_populate_exams_incombo.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver_forauthor()
        ' here examdetails means = exam name + number of exams attempted

        Dim check_completedformfun As String
        check_completedformfun = "5"
        ' Errors are swallowed. Parsing still runs afterwards on an empty strexams if this request
        ' failed.
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorOperations.php")


                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""
                Data = "&op=" & check_completedformfun & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype

                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)
                tmpstrresponse = rdr.ReadToEnd()
                strexams = tmpstrresponse

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

                ' Reply "1" means no exams: the combo is cleared and parsing is skipped.
                If tmpstrresponse = "1" Then

                    cboexamname.Items.Clear()
                    cboexamname.Text = ""
                    Exit Sub
                ElseIf tmpstrresponse = "2" Then

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
        End Try
        ' now the we split the content received and put in variables
        Call procto_populate_exams_incombo()


    End Sub
    ''' <summary>
    ''' Candidate-page version that posts op 2 to AuthorCreatedb.php. Here reply "1" is an email
    ''' lookup error and "2" means no exams, unlike the author version.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        ' here examdetails means = exam name + number of exams attempted
        Dim check_completedformfun As String
        check_completedformfun = "2"

        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""
                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&examtype=" & strexamtype

                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)
                tmpstrresponse = rdr.ReadToEnd()
                strexams = tmpstrresponse

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

                If tmpstrresponse = "1" Then

                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Export exam-QB")
                    Exit Sub
                ElseIf tmpstrresponse = "2" Then
                    cboexamname.Items.Clear()
                    cboexamname.Text = ""
                    Exit Sub

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
        End Try
        ' now the we split the content received and put in variables
        Call procto_populate_exams_incombo()

    End Sub
    ''' <summary>
    ''' Parses strexams, laid out as names*attempts*numbers, where each section is a '#'-separated
    ''' list ending in '#'. Example: "Maths#Physics#*3#1#*101#102#" puts Maths and Physics in
    ''' cboexamname, {3, 1, ""} in str_tmpfoldername and {101, 102, ""} in strtmpexamnumber.
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim cntr As Integer
        cntr = 0
        Dim tmpfolder() As String
        Dim tmpfoldername As String
        Dim tmpexamattempt As String
        Dim tmpexamnumber As String

        tmpfoldername = ""
        tmpexamattempt = ""
        ' Both arrays restart with one empty slot, and each stored value opens a new empty one. As
        ' a result they end one longer than the number of values.
        ReDim str_tmpfoldername(0)
        ReDim strtmpexamnumber(0)

        cboexamname.Items.Clear()


        Dim examsplitter() As String
        ' An empty strexams leaves the combo cleared and both arrays with a single empty slot.
        If Not (strexams = "") Then

            examsplitter = Microsoft.VisualBasic.Split(strexams, "*")
            If UBound(examsplitter) > 0 Then
                tmpfoldername = examsplitter(0)
                tmpexamattempt = examsplitter(1)
                tmpexamnumber = examsplitter(2)
                tmpfolder = Microsoft.VisualBasic.Split(tmpfoldername, "#")
                If UBound(tmpfolder) > 0 Then
                    ' The loop stops one short of UBound, so the text after the final '#' is
                    ' dropped. A list missing its trailing '#' loses its last item:
                    ' "Maths#Physics" adds only Maths.
                    For cntr = 0 To UBound(tmpfolder) - 1
                        cboexamname.Items.Add(tmpfolder(cntr))
                    Next
                ElseIf (UBound(tmpfolder) = 0) Then
                    cboexamname.Items.Add(tmpfolder(0))
                End If

                ' The above code is to put the values in cboexam name
                Dim tmpstr() As String
                tmpstr = Microsoft.VisualBasic.Split(tmpexamattempt, "#")
                If UBound(tmpstr) > 0 Then
                    For cntr = 0 To UBound(tmpstr) - 1
                        str_tmpfoldername(UBound(str_tmpfoldername)) = tmpstr(cntr)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    Next
                ElseIf (UBound(tmpstr) = 0) Then
                    str_tmpfoldername(UBound(str_tmpfoldername)) = tmpstr(0)
                    ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)

                End If
                Dim tmpnostr() As String
                tmpnostr = Microsoft.VisualBasic.Split(tmpexamnumber, "#")
                If UBound(tmpnostr) > 0 Then
                    For cntr = 0 To UBound(tmpnostr) - 1
                        strtmpexamnumber(UBound(strtmpexamnumber)) = tmpnostr(cntr)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    Next
                ElseIf (UBound(tmpnostr) = 0) Then
                    strtmpexamnumber(UBound(strtmpexamnumber)) = tmpnostr(0)
                    ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)

                End If


            End If
            If (cboexamname.Items.Count <> 0) Then
                ' Setting SelectedIndex in code raises SelectedIndexChanged, so the first exam's
                ' test modules are fetched right away.
                cboexamname.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts op 2 to AuthorExamPreview.php for gfoldername and returns the reply as a number. It
    ''' returns 0 with no network, on any request error, and when CInt cannot convert the reply.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim check_completedformfun As String

        check_completedformfun = "2"

        Dim totques As Integer
        totques = 0
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorExamPreview.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""

                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)
                tmpstrresponse = rdr.ReadToEnd()
                totques = CInt(tmpstrresponse)
                fetch_totalques = totques

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
        Return totques

    End Function

    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", "https://www.examhelp.example/BRAVAVIO/Help/author-export-exam.html")
    End Sub

    ''' <summary>
    ''' Both branches swallow the key, so no typed character, backspace included, reaches the text.
    ''' The name can only change by picking a listed item, and KeyDown marks Delete as handled.
    ''' </summary>
    Private Sub cboexamname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboexamname.KeyPress
        If e.KeyChar = Chr(8) Then
            e.Handled = True
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Also runs when SelectedIndex is set in code after the list is filled. An empty text skips
    ''' the lookup.
    ''' </summary>
    Private Sub cboexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboexamname.SelectedIndexChanged
        If Not (Me.cboexamname.Text = "") Then
            Call fetch_subexams(Me.cboexamname.Text)
        End If
    End Sub

    ''' <summary>
    ''' Posts op 21 for the exam, then reads test modules from SubTests.xml.
    ''' procto_download_subtests only runs if this request succeeds; otherwise cbosubtest keeps what
    ''' it showed before.
    ''' </summary>
    Private Sub fetch_subexams(ByVal strtmpexamname As String)

        Dim check_completedformfun As String

        check_completedformfun = "21"
        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HttpWReq As HttpWebRequest
                Dim Stream As Stream = Nothing
                Dim httpURL As New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim Data As String
                HttpWReq = WebRequest.Create(httpURL)
                Data = ""

                Data = "&op=" & check_completedformfun & "&candidateid=" & gstrcandid & "&examname=" & strtmpexamname & "&as=" & gstrmode
                Dim postBytes() As Byte =
                System.Text.Encoding.UTF8.GetBytes(Data)
                ' Set the Method property of the HttpWebRequest to "POST".
                HttpWReq.Method = "POST"

                ' Set content type header of the HttpWebRequest as "application/x-www-form-urlencoded".

                HttpWReq.ContentType = "application/x-www-form-urlencoded"

                Stream = HttpWReq.GetRequestStream()
                ' Write data to the request stream
                Stream.Write(postBytes, 0, postBytes.Length)
                Stream.Close()

                ' Get response 
                Dim HttpWResp As WebResponse = HttpWReq.GetResponse()

                ' Get response stream 
                Stream = HttpWResp.GetResponseStream()

                ' Read response stream
                Dim rdr As StreamReader
                Dim tmpstrresponse As String
                rdr = New StreamReader(Stream)
                tmpstrresponse = rdr.ReadToEnd()
                procto_download_subtests(strtmpexamname)

                ' Close the Response Stream.
                rdr.Close()

                ' Close the Request Stream.

                Stream.Close()

                ' Close the Response.
                HttpWResp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub procto_download_subtests(ByVal strtmpexamname As String)

        Dim strtmpdestfile As String
        Dim tmpsubtestcnt As Integer
        Dim strguserfoldername As String
        tmpsubtestcnt = 0
        strguserfoldername = ""


        Dim strserverpath As String
        Dim strsubtestarr() As String
        Dim tmpexpserverpath As String = functoretfinalftppath()
        ReDim strsubtestarr(0)

        ' Mode 1 keys the server folder by gstrcandid and mode 2 by gstradminid. Example: mode 2,
        ' admin id 7 and exam Maths give User7_Maths. Any other mode leaves strguserfoldername
        ' empty.
        If gstrmode = "1" Then
            strguserfoldername = "User" & gstrcandid & "_" & strtmpexamname
        ElseIf gstrmode = "2" Then
            strguserfoldername = "User" & gstradminid & "_" & strtmpexamname
        End If
        strserverpath = gserverurl & "/" & strguserfoldername & "/SubTests.xml"
        strtmpdestfile = App_path() & "\" & "SubTests.xml"
        Dim strsourcepath As String
        strsourcepath = App_path() & "/"


        ' The local SubTests.xml is removed before every lookup. This way a copy left from the
        ' previously selected exam is never parsed when this exam has none, and GetFile writes
        ' into a fresh file.
        If (checkfor_fileexists(strtmpdestfile) = True) Then
            procto_delete_file(strtmpdestfile)
        End If


        ' Existence is checked over FTP under functoretfinalftppath, but the file is fetched over
        ' HTTP from gserverurl. Both use the same relative path, User<id>_<exam>/SubTests.xml.
        If CheckIfFtpFileExists(tmpexpserverpath & "/" & strguserfoldername & "/SubTests.xml") = True Then


            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                If GetFile(strserverpath, strtmpdestfile) Then
                    Dim xdc As XmlDocument
                    Dim SubtestList As XmlNodeList
                    xdc = New XmlDocument
                    xdc.Load(strtmpdestfile)
                    ' SelectNodes on the document matches the root element only when it is named
                    ' SubTestList. Each child's InnerText is one test module name. Example:
                    ' <SubTestList><t>A</t><t>B</t></SubTestList> yields A and B.
                    SubtestList = xdc.SelectNodes("SubTestList")
                    For Each mainitem1 As XmlNode In SubtestList
                        tmpsubtestcnt = mainitem1.ChildNodes.Count
                        For sbcntr As Integer = 0 To tmpsubtestcnt - 1


                            strsubtestarr(UBound(strsubtestarr)) = mainitem1.ChildNodes.Item(sbcntr).InnerText
                            ' strsubtestarr always keeps one empty slot at the end, so UBound > 0
                            ' below means at least one name was read.
                            ReDim Preserve strsubtestarr(UBound(strsubtestarr) + 1)
                        Next
                    Next
                End If
            End If
            cbosubtest.Items.Clear()
            If UBound(strsubtestarr) > 0 Then
                cbosubtest.Visible = True
                lblsubtest.Visible = True
                ' Default is always the first entry. The export code treats it as the main exam
                ' rather than a test module.
                cbosubtest.Items.Add("Default")
                For tmpcnt As Integer = 0 To UBound(strsubtestarr) - 1
                    cbosubtest.Items.Add(strsubtestarr(tmpcnt))

                Next
                If cbosubtest.Items.Count > 0 Then
                    cbosubtest.SelectedIndex = 0
                End If

            Else
                cbosubtest.Items.Clear()
                cbosubtest.Visible = False
                lblsubtest.Visible = False
            End If
        Else
            ' With no SubTests.xml on the server, the test module row is hidden, and export then
            ' runs in mode mt.
            cbosubtest.Items.Clear()
            cbosubtest.Visible = False
            lblsubtest.Visible = False

        End If


    End Sub
    ''' <summary>
    ''' Sends the FTP SIZE command. Only status 550 (ActionNotTakenFileUnavailable) counts as
    ''' missing. A successful reply or any other FTP error status is treated as present.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        Dim ftpRequest As FtpWebRequest = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(Modcon.gstrserusername, Modcon.gstrserpasswd)
        ftpRequest.EnableSsl = True
        ftpRequest.Method = "SIZE"

        Try
            Dim ftpResponse As FtpWebResponse = DirectCast(ftpRequest.GetResponse(), FtpWebResponse)
        Catch ex As WebException
            Dim ftpResponse As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If ftpResponse IsNot Nothing AndAlso FtpStatusCode.ActionNotTakenFileUnavailable = ftpResponse.StatusCode Then
                Return False
            End If
        End Try

        Return True

    End Function

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) Then
            Return True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) = True Then
            'Delete the file.
            System.IO.File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Downloads filename over HTTP into newFile. It returns False on any exception, whether from
    ''' the request, the read or the file write. Otherwise it returns True, including for an empty
    ''' body.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        Dim request As HttpWebRequest = DirectCast(System.Net.HttpWebRequest.Create(filename), System.Net.HttpWebRequest)
        Dim response As System.Net.WebResponse = Nothing
        Dim fs As System.IO.FileStream = Nothing
        Try
            response = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim rStream As IO.Stream = response.GetResponseStream()

            ' New Byte(5000000) has an upper bound of 5000000, so the buffer holds 5,000,001
            ' bytes. The loop stops when the stream ends or the buffer is full, so at most that
            ' many bytes are ever written out.
            Dim buffer As Byte() = New Byte(5000000) {}
            Dim size As Integer = buffer.Length
            Dim currentDataSize As Integer = 0

            While size > 0
                Dim currentSize As Integer = rStream.Read(buffer, currentDataSize, size)
                If currentSize = 0 Then
                    Exit While
                End If

                currentDataSize += currentSize
                size -= currentSize
            End While
            ' FileMode.OpenOrCreate does not truncate. If newFile already exists and is longer
            ' than the download, its old tail stays after the new bytes. procto_download_subtests
            ' deletes the target before calling, which keeps that from happening.
            fs = New System.IO.FileStream(newFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            fs.Write(buffer, 0, currentDataSize)

            rStream.Close()
            fs.Close()
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
            If response IsNot Nothing Then response.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same rule as cboexamname: typing is blocked and only listed items can be chosen.
    ''' </summary>
    Private Sub cbosubtest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubtest.KeyPress
        If e.KeyChar = Chr(8) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rules: an exam must be selected, and the file name must be 1 to 25 characters and pass
    ''' validate_exportfname. Returns False after showing the first failing rule.
    ''' </summary>
    Private Function validate_export_exam() As Boolean
        Dim intval As Integer

        validate_export_exam = True
        intval = cboexamname.SelectedIndex
        If intval = -1 Then
            MsgBox("Please select ExaName", MsgBoxStyle.Information, "Export exam-QB")
            validate_export_exam = False
            Exit Function
        End If
        If txtfilename.Text = "" Then
            MsgBox("File name cannot be blank.", MsgBoxStyle.Information, "Export exam-QB")
            validate_export_exam = False
            Exit Function

        End If
        If Not (Len(txtfilename.Text) > 0) Then
            MsgBox("Filename cannot be blank")
            txtfilename.Focus()
            validate_export_exam = False
            Exit Function
        End If
        ' The cap counts characters before the _hhmmss suffix is added, so 25 characters become
        ' 32.
        If Len(txtfilename.Text) > 25 Then
            MsgBox("Filename length cannot be more than 25 characters", MsgBoxStyle.Information, "Export exam-QB")
            txtfilename.Focus()
            validate_export_exam = False
            Exit Function
        End If
        If Not (validate_exportfname(txtfilename.Text)) = True Then
            MsgBox("Enter valid file name, alphanumeric character,hyphen,undescore and space allowed", MsgBoxStyle.Information, "Export exam-QB")
            validate_export_exam = False
            txtfilename.Focus()
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Accepts only 0-9, A-Z, a-z, hyphen, underscore and space, checked one character at a time
    ''' from the left. Example: "Unit 1-a" passes, and "Unit.1" fails at the dot. An empty string
    ''' returns False because the loop never runs.
    ''' </summary>
    Private Function validate_exportfname(ByVal strtmpvalue As String) As Boolean
        Dim cntr As Integer
        Dim strleftvalue As String
        Dim chk As String
        Dim ascval As Integer
        Dim tmpblnflag As Boolean
        Dim validstr As Boolean
        strleftvalue = strtmpvalue
        validstr = False
        For cntr = 1 To Len(strtmpvalue)
            chk = Microsoft.VisualBasic.Left(strleftvalue, 1)
            ascval = Asc(chk)
            ' Codes 48-57 are digits, 65-90 upper case, 97-122 lower case, 45 hyphen, 95
            ' underscore and 32 space.
            If (ascval >= 48 And ascval <= 57) Or (ascval >= 65 And ascval <= 90) Or (ascval >= 97 And ascval <= 122) Or (ascval = 45) Or (ascval = 95) Or (ascval = 32) Then
                tmpblnflag = True
            Else
                tmpblnflag = False
                Exit For
            End If
            strleftvalue = Microsoft.VisualBasic.Right(strleftvalue, Len(strleftvalue) - 1)
        Next

        If tmpblnflag = True Then
            validstr = True
        End If
        Return validstr
    End Function

    Private Sub cboexamname_KeyDown(sender As Object, e As KeyEventArgs) Handles cboexamname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubtest_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubtest.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Switching the exam type reloads the exam list, because strexamtype is posted with the
    ''' request. The reload also resets cboexamname to its first item.
    ''' </summary>
    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        If rdoonline.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            strexamtype = "Online"
            If gstrmode = "1" Then
                'To fetch examname and put it in combobox ( cboexamname) from server for candidate.
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then
                'To fetch examname and put it in combobox cboexamname from server for author.
                'Here this function is being called from author page.
                procto_fetch_examdetails_fromserver_forauthor()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Same as rdoonline_Click, with type "PPE".
    ''' </summary>
    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            strexamtype = "PPE"
            If gstrmode = "1" Then
                'To fetch examname and put it in combobox ( cboexamname) from server for candidate.
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then
                'To fetch examname and put it in combobox ( cboexamname) from server for author.
                'Here this function is being called from author page.
                procto_fetch_examdetails_fromserver_forauthor()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

#Region "Export PPE exam"
    ''' <summary>
    ''' PPE counterpart of procto_export_onlineexam. The steps are the same, except that type id
    ''' "pg" is sent and proctozipPPEfilesandfolders builds the package.
    ''' </summary>
    Private Sub procto_export_PPEexam()
        Dim intindex As Integer
        Dim strexamsavefname As String
        Dim tmpstrtme As String
        strexamsavefname = ""
        intindex = cboexamname.SelectedIndex()
        tmpstrtme = DateTime.Now.ToString("hhmmss")
        strexamsavefname = Me.txtfilename.Text & "_" & tmpstrtme


        If (UBound(strtmpexamnumber) >= intindex) Then
            If Not strtmpexamnumber(intindex) = "" Then
                gstrexamnumber = strtmpexamnumber(intindex)
            Else
                gstrexamnumber = "0"
            End If

        Else
            gstrexamnumber = "0"
        End If

        If cbosubtest.Visible Then
            If Not (cbosubtest.Text = "Default") Then
                gstrexportmode = "st"
                gstrsubtest = cbosubtest.Text
                gstrexamfoldername = gstrsubtest & "_" & gstradminname
            Else
                gstrexportmode = "mt"
                gstrexamfoldername = gfoldername & "_" & gstradminname
            End If
        Else
            gstrexportmode = "mt"
            gstrexamfoldername = gfoldername & "_" & gstradminname
        End If

        If gstrexportmode = "mt" Then
            'Here this function is being called to to check whether cand details exist,if so the below function code is being used.
            If check_candidatedetails_exists() Then
                'Here this function is called to check whether candidate is assigned to a exam
                If check_candidate_assigned_toexam("pg") = False Then
                    If (MsgBox("Exam is not assigned to groups, do you want to assign it ?", MsgBoxStyle.YesNo, "Export exam-QB") = MsgBoxResult.Yes) Then
                        Me.Cursor = Cursors.WaitCursor
                        Dim infrm As New frmexamgrouplink1("pg")
                        infrm.ShowDialog()
                        Me.Cursor = Cursors.Default

                    End If

                End If
            End If
        ElseIf gstrexportmode = "st" Then
            'To check whether candidate assigned to subtest
            If check_candidatedetails_exists() Then
                If check_candidate_assignedto_subtest("pg") = False Then
                    If (MsgBox("Exam is not assigned to groups, do you want to assign it ?", MsgBoxStyle.YesNo, "Export exam-QB") = MsgBoxResult.Yes) Then
                        Me.Cursor = Cursors.WaitCursor
                        Dim infrm As New frmexamgrouplink1("pg")
                        infrm.ShowDialog()
                        Me.Cursor = Cursors.Default

                    End If


                End If
            End If

        End If

        Call proctozipPPEfilesandfolders(strexamsavefname)

    End Sub
    ''' <summary>
    ''' Like proctozipfilesandfolders, but uses the PPE fetch and import, adds the PPE configuration
    ''' with add_PPEconfto_file, and has no score check.
    ''' </summary>
    Private Sub proctozipPPEfilesandfolders(ByVal strfoldername As String)
        ' In the above procedure only use this code to zip files and folder from application path.
        Me.Cursor = Cursors.WaitCursor
        Dim pathorgfolder As String
        Dim pathexfolder As String
        Dim exname As String
        ' it is important to always pass foldername as exam name
        exname = strfoldername
        ' Here we do the connnection close,zip the folder and check whether ftp to uploaded it will be checked
        ' the below step is done because access is being used.
        pathorgfolder = ""
        pathexfolder = ""
        ' the below logic will use a folder browseer diaolog because soruce directory need to be selected.

        Dim d As New FolderBrowserDialog
        Dim foldername As String
        Dim tmppath As String

        foldername = App_path()
        tmppath = App_path() & "\" & strfoldername
        With d
            .SelectedPath = App_path()
            .Description = "Select the source directory"

            If .ShowDialog() = DialogResult.OK Then

                pathorgfolder = .SelectedPath
            Else
                MsgBox("Operation cancelled", MsgBoxStyle.Information, "Export exam-QB")
                Me.Cursor = Cursors.Default
                Exit Sub


            End If

        End With
        If pathorgfolder = foldername Then
            MsgBox("select a any folder or drive to export", MsgBoxStyle.Information, "Export exam-QB")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Here we create the required  folder
        Call procto_createfolder_andcopyfiles(strfoldername)
        'here we fetch the csv file from server
        Call procto_sendexamdetailsto_fetchcsvfile_forPPE()
        'To import data from csv file and update exams table.
        Call procto_importcsvto_mdbdatabase_forPPE(strfoldername)
        add_PPEconfto_file(strfoldername)

        Dim StartPath As String = IO.Path.GetTempPath() + strfoldername
        Dim ZipPath As String = pathorgfolder & "\" + strfoldername + ".zip"

        If System.IO.File.Exists(ZipPath) = True Then
            ' Here we check whether zip file exists, if so we delete it.Because zip file is always created new.
            System.IO.File.Delete(ZipPath)
        End If

        Dim tmpstrzipfilename As String
        tmpstrzipfilename = ZipPath
        Dim frm As New frmexpversnum
        frm.ShowDialog()
        Me.Cursor = Cursors.WaitCursor
        If gblnexportcancel = True Then
            MsgBox("Exporting cancelled", MsgBoxStyle.Information, "Export exam-QB")
            Me.prgexport.Visible = False
            Call procto_delete_folder(strfoldername)
            Me.Cursor = Cursors.Default
            Me.Close()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Call create_textfile_forPPEexamenc(strfoldername)
        If Not exportpass = "" Then
            Call create_textfile_PPE_exportpass(strfoldername)
        End If
        Me.Cursor = Cursors.WaitCursor
        ' here i copy the config file.
        If check_configfileexists() Then
            Call proctocopy_configfile(strfoldername)
        End If
        ' here i copy the ftp login details file
        If check_ftplogingfile_exists() Then
            Call proctocopy_ftploginfile(strfoldername)
        End If
        ' here i convert the DB using the dllConvertDB library
        Me.Cursor = Cursors.WaitCursor
        ' This local con hides the shared connection for the rest of the method, as in
        ' proctozipfilesandfolders.
        Dim con As New dllConvertDB.DatabaseConverter
        con.ConvertDatabase(tmppath)


        ' here copying is commited  formoving files to zip folder
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strfoldername, IO.Path.GetTempPath() + strfoldername, True)
        If System.IO.Directory.Exists(StartPath) Then
            ZipFile.CreateFromDirectory(StartPath, tmpstrzipfilename)
        Else
            MsgBox("Exam folder doesn't exist", MsgBoxStyle.Information, "Export exam-QB")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Here the created directory in C: has to be deleted.
        Dim dir As New DirectoryInfo(IO.Path.GetTempPath() + strfoldername)
        If dir.Exists Then
            dir.Delete(True)
        End If
        ' Here we rename the zip file to auth.
        Dim oldexten As String
        Dim batchFile As String

        oldexten = tmpstrzipfilename
        batchFile = tmpstrzipfilename
        batchFile = batchFile.Replace(".zip", ".auth")

        If System.IO.File.Exists(batchFile) = True Then
            ' Here i will delete the auth file if it already exists
            System.IO.File.Delete(batchFile)

        End If
        System.IO.File.Move(oldexten, batchFile)
        upload_exportfileto_ftp(batchFile, strfoldername)
        If struploadedpath = "" Then
            MsgBox("Auth file is exported to selected location", MsgBoxStyle.Information, "Export exam-QB")
        Else
            MsgBox("Auth file is exported to selected location and also uploaded to following FTP path" & vbCrLf & struploadedpath & " and for your reference FTP path for auth file is copied to clipboard", MsgBoxStyle.Information, "Export exam-QB")
        End If
        '  here i write a code to delete the folder which is being done as a part of export. I need it in even if i export here. 

        Call procto_delete_folder(strfoldername)
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub
#End Region
    ''' <summary>
    ''' Uploads the .auth file over FTP to User&lt;id&gt;_&lt;gfoldername&gt;/&lt;name&gt;.auth
    ''' under functoretfinalftppath; struploadedpath holds the same relative path under gserverurl.
    ''' Example: mode 2, admin id 7, exam Maths and name Unit1_020509 give
    ''' gserverurl/User7_Maths/Unit1_020509.auth.
    ''' </summary>
    Private Sub upload_exportfileto_ftp(ByVal strsrcfname As String, ByVal strfoldename As String)
        Dim strsrcpass As String
        Dim strdestname As String
        Dim strsourcefile As String
        Dim timestring As String
        Dim tmpexpserverpath As String = functoretfinalftppath()


        strsrcpass = ""
        strdestname = strfoldename & ".auth"
        timestring = ""
        strsourcefile = strsrcfname

        If gstrmode = "1" Then
            timestring = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            timestring = "User" & gstradminid & "_" & gfoldername
        End If



        struploadedpath = gserverurl & "/" & timestring & "/" & strdestname

        Try

            If (NetworkInterface.GetIsNetworkAvailable() = True) Then
                ' Here i am enabling that support for tls1.2
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim Requestx As FtpWebRequest = DirectCast(FtpWebRequest.Create(tmpexpserverpath & "/" & timestring & "/" & strdestname), FtpWebRequest)
                Requestx.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                Requestx.EnableSsl = True

                Requestx.Method = "STOR"
                ' The whole file is read into memory and written in one call.
                Dim fileToUpload As Byte() = File.ReadAllBytes(strsourcefile)
                Dim reqStreamx As Stream = Requestx.GetRequestStream()
                reqStreamx.Write(fileToUpload, 0, fileToUpload.Length)
                reqStreamx.Close()
                reqStreamx.Dispose()
                ' The link is copied only after the data has been written without an exception.
                copy_toclipboard(struploadedpath)

            Else
                MsgBox("You need internet connection to upload user image", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As WebException
            ' Nothing was uploaded: the callers then report the local export only.
            struploadedpath = ""
            If True Then
                Dim ftp As FtpWebResponse = CType(ex.Response, FtpWebResponse)
                ' Status 530 (NotLoggedIn) means the stored FTP user name or password was refused.
                If ftp IsNot Nothing AndAlso FtpStatusCode.NotLoggedIn = ftp.StatusCode Then
                    MessageBox.Show("FTP login failed,please enter FTP login details", "login failure")
                Else
                    MsgBox("Unable upload user export file,please check your internet connection", MsgBoxStyle.Information, "No internet connection")
                    Exit Sub
                End If

            End If
        End Try

    End Sub


    ''' <summary>
    ''' SetDataObject with copy True keeps the text on the clipboard after the application exits. It
    ''' retries up to 10 times, 100 ms apart, while another program holds the clipboard. A final
    ''' failure is ignored.
    ''' </summary>
    Private Sub copy_toclipboard(ByVal struploadedpath As String)

        Try
            Clipboard.SetDataObject(struploadedpath, True, 10, 100)
        Catch ex As Exception

        End Try
    End Sub


End Class
