Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports System.Net
Imports System.Net.NetworkInformation

Partial Public Class frmaddexam
    Inherits Form

    Private Function check_noofexams() As Boolean
        Dim ret As Boolean = False
        Dim count As Integer = 0
        Dim values() As String
        Dim strexampath As String
        Dim temppath() As String
        Dim i As Integer = 0
        Dim opvalue As String = "2"
        Dim result As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or _
                                                                   Net.SecurityProtocolType.Tls11 Or _
                                                                    Net.SecurityProtocolType.Tls12 Or _
                                                                    Net.SecurityProtocolType.Tls
                Dim request As HttpWebRequest
                Dim requesturi As Uri
                Dim strmResponse As Stream = Nothing
                requesturi = New Uri(gserverurl + "/AuthorCreatedb.php")
                request = CType(HttpWebRequest.Create(requesturi), HttpWebRequest)
                Dim arg As String = ""
                arg = "&op=" + opvalue + "&candidateid=" + gstrcandid
                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(arg)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim datastream As Stream = request.GetRequestStream()
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()
                Dim myResponse As WebResponse = request.GetResponse()
                datastream = myResponse.GetResponseStream()
                Dim sr As New StreamReader(datastream)
                Dim responsestr As String = sr.ReadToEnd()
                result = responsestr
                If responsestr = "1" Then
                    result = ""
                ElseIf responsestr = "2" Then
                    result = ""
                End If
                sr.Close()
                datastream.Close()
                myResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If result <> "" Then
            If result <> "" Then
                temppath = Split(result, "*")
                strexampath = temppath(0)
                values = Split(strexampath, "#")

                If UBound(values) > 0 Then
                    For i = 0 To UBound(values) - 1
                        count += 1
                    Next
                Else
                    If UBound(values) = 0 Then
                        count = 1
                    End If
                End If
            End If
        Else
            count = 0
        End If
        If count > 1 Then
            ret = False
        Else
            ret = True
        End If

        Return ret
    End Function
    Private Sub buteditexam_Click(sender As System.Object, e As System.EventArgs) Handles buteditexam.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        If checkfor_exams() = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
            Exit Sub
        End If
        procto_CheckQuestionsTable()
        Dim edit As New frmeditexam
        edit.Show()
        Me.Dispose()
    End Sub

    Private Function checkfor_exams() As Boolean
        Dim result As Boolean = True
        Dim Onlinexist As Boolean = checkfor_onlineexam()
        Dim PPeexist As Boolean = checkfor_PPEexam()
        If Onlinexist = False And PPeexist = False Then
            result = False
        ElseIf Onlinexist = True And PPeexist = False Then
            result = True
        ElseIf Onlinexist = False And PPeexist = True Then
            result = True
        ElseIf Onlinexist = True And PPeexist = True Then
            result = True
        End If
        Return result
    End Function
    Private Function checkfor_onlineexam() As Boolean
        Dim result As Boolean = True
        Dim examtype As String = "Online"
        Dim opvalue As String = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or _
                                                                 Net.SecurityProtocolType.Tls11 Or _
                                                                  Net.SecurityProtocolType.Tls12 Or _
                                                                  Net.SecurityProtocolType.Tls
                Dim request As HttpWebRequest
                Dim requesturi As Uri
                Dim strmResponse As Stream = Nothing
                requesturi = New Uri(gserverurl + "/AuthorCreatedb.php")
                request = CType(HttpWebRequest.Create(requesturi), HttpWebRequest)
                Dim arg As String = ""
                arg = "&op=" + opvalue + "&candidateid=" + gstrcandid + "&examtype=" + examtype
                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(arg)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim datastream As Stream = request.GetRequestStream()
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()
                Dim myResponse As WebResponse = request.GetResponse()
                datastream = myResponse.GetResponseStream()
                Dim sr As New StreamReader(datastream)
                Dim responsestr As String = sr.ReadToEnd()
                sr.Close()
                datastream.Close()
                myResponse.Close()
                If responsestr = "1" Then
                    result = False
                    Exit Try
                ElseIf responsestr = "2" Then
                    result = False
                    Exit Try
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return False
            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message)
        End Try
        Return result
    End Function
    Private Function checkfor_PPEexam() As Boolean
        Dim result As Boolean = True
        Dim examtype As String = "PPE"
        Dim opvalue As String = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or _
                                                                 Net.SecurityProtocolType.Tls11 Or _
                                                                  Net.SecurityProtocolType.Tls12 Or _
                                                                  Net.SecurityProtocolType.Tls
                Dim request As HttpWebRequest
                Dim requesturi As Uri
                Dim strmResponse As Stream = Nothing
                requesturi = New Uri(gserverurl + "/AuthorCreatedb.php")
                request = CType(HttpWebRequest.Create(requesturi), HttpWebRequest)
                Dim arg As String = ""
                arg = "&op=" + opvalue + "&candidateid=" + gstrcandid + "&examtype=" + examtype
                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(arg)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim datastream As Stream = request.GetRequestStream()
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()
                Dim myResponse As WebResponse = request.GetResponse()
                datastream = myResponse.GetResponseStream()
                Dim sr As New StreamReader(datastream)
                Dim responsestr As String = sr.ReadToEnd()
                sr.Close()
                datastream.Close()
                myResponse.Close()
                If responsestr = "1" Then
                    result = False
                    Exit Try
                ElseIf responsestr = "2" Then
                    result = False
                    Exit Try
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return False
            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message)
        End Try
        Return result
    End Function
    Private Function check_exams_exists() As Integer
        Dim count As Integer = 0
        Dim dirinfo As New DirectoryInfo(My.Application.Info.DirectoryPath)
        Dim dirs As DirectoryInfo() = dirinfo.GetDirectories("*.*")
        Dim strexam As String
        Dim strfoldername As String
        For Each item As DirectoryInfo In dirs
            Dim subdirinfo As New DirectoryInfo(item.Name)
            strexam = item.Name
            strfoldername = item.FullName
            If strexam <> "imagefiles" Then
                If check_file_exists(strfoldername) = True Then
                    count += 1
                End If

            End If
        Next
        Return count
    End Function
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim result As Boolean = True
        Dim Dest_path As String
        Dest_path = destpath + "\exam.enc"
        If Not File.Exists(Dest_path) Then
            result = False
        Else

        End If
        Return result
    End Function
    Private Sub butexport_Click(sender As Object, e As System.EventArgs) Handles butexport.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        If checkfor_exams() = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        gblnpreview = True
        Dim frmexportfile As New frmexportfiles
        frmexportfile.Show()
        Me.Cursor = Cursors.Default
    End Sub


    Private Function fetch_questions() As Integer
        Dim ques As Integer
        Dim com As New OleDbCommand("select count(*) from Questions", con)
        Dim reader As OleDbDataReader = com.ExecuteReader()
        reader.Read()
        ques = CInt(reader.Item(0))
        reader.Close()
        Return ques
    End Function

    Private Sub proctozipfilesandfolders(strfoldername As String)
        Dim strsourcefilepath As String = ""
        Dim fbd As New FolderBrowserDialog
        Dim strapppath As String = App_path()
        With fbd
            .SelectedPath = App_path()
            .Description = "Select the source directory"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                strsourcefilepath = .SelectedPath
            Else
                Exit Sub
            End If
        End With
        If strsourcefilepath = strapppath Then
            Exit Sub
        End If
        Dim destfile As String = strsourcefilepath + "\" + strfoldername + ".zip"
        If File.Exists(destfile) Then
            File.Delete(destfile)
        End If
        If strsourcefilepath <> "" Then
            proctosavethefilepath(strfoldername, strsourcefilepath)
        End If
        create_textfile()
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strfoldername, "C:\" & strfoldername, True)
        Dim strPath As String = "C:\" & strfoldername
        Dim strZipPath As String = destfile
        If IO.Directory.Exists(strPath) Then
            System.IO.Compression.ZipFile.CreateFromDirectory(strPath, strZipPath)
        Else
            MsgBox("Exam folder doesn't exist")
            Exit Sub
        End If
        Dim dirpath As DirectoryInfo = New DirectoryInfo("C:\" & strfoldername)
        If dirpath.Exists Then
            dirpath.Delete(True)
        End If
        Dim strNewFilePath As String = destfile
        Dim strNewFilePath1 As String = destfile
        strNewFilePath = strNewFilePath1.Replace(".zip", ".auth")
        If File.Exists(strNewFilePath) Then
            File.Delete(strNewFilePath)
        End If
        File.Move(strNewFilePath1, strNewFilePath)


    End Sub
    Private Sub create_textfile()
        Dim srt_time As String = ""
        srt_time = TimeOfDay.ToString("h:mm:ss tt")
        Dim strsourcefilepath As String
        strsourcefilepath = Modcon.App_path() + "\" + gfoldername
        Dim txtdest As String = strsourcefilepath + "\exam.enc"
        If Not File.Exists(txtdest) Then
            File.Create(txtdest).Dispose()
        Else
            File.WriteAllText(txtdest, "")
        End If
        Dim writingstream As New StreamWriter(txtdest, True)
        writingstream.WriteLine(gfoldername)
        writingstream.WriteLine(srt_time)
        writingstream.Close()
    End Sub
    Private Sub proctosavethefilepath(ByVal strfoldername As String, ByVal strfilepath As String)
        Dim com As New OleDbCommand("update examinfo set examfilepath=? where examfoldername=?", con)
        com.Parameters.AddWithValue("@examfilepath", If(strfilepath, ""))
        com.Parameters.AddWithValue("@examfoldername", If(strfoldername, ""))
        com.ExecuteNonQuery()
        con.Close()
        con = Nothing
    End Sub
    Private Sub tempcode()
        'use to zip the datafile only

        Dim sourcedatafiledest As String = Modcon.App_path() + "\imagefiles.zip"
        If File.Exists(sourcedatafiledest) Then
            File.Delete(sourcedatafiledest)
        End If

        My.Computer.FileSystem.CopyDirectory(Modcon.App_path() + "\imagefiles", "C:\imagefiles", True)
        Dim strPath As String = "C:\imagefiles"
        Dim strZipPath As Object = Modcon.App_path() + "\imagefiles.zip"
        System.IO.Compression.ZipFile.CreateFromDirectory(strPath, strZipPath)

        Dim dirpath As DirectoryInfo = New DirectoryInfo("C:\imagefiles")
        If dirpath.Exists Then
            dirpath.Delete(True)
        End If

        'This code is used for to zip the folder in default path
        Dim startPath As String = "c:\example\start"
        Dim zipPath As String = "c:\example\result.zip"
        Dim extractPath As String = "c:\example\extract"
        ' c:\example is a fixed sample folder: most machines lack it, and an archive left by an earlier run stops a new one.
        If Directory.Exists(startPath) And Not File.Exists(zipPath) Then
            System.IO.Compression.ZipFile.CreateFromDirectory(startPath, zipPath)
            System.IO.Compression.ZipFile.ExtractToDirectory(zipPath, extractPath)
        End If
    End Sub

    Private Sub lblhelp_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim helpFileName As String = My.Application.Info.DirectoryPath & "\author.chm"
        Help.ShowHelp(Me.ParentForm, helpFileName, HelpNavigator.TableOfContents)
    End Sub


    Private Sub buteditdeleteexam_Click(sender As System.Object, e As System.EventArgs) Handles buteditdeleteexam.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        If checkfor_exams() = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
            Exit Sub
        End If
        Dim editdelstuddet As New frmeditdeleteexamdet
        editdelstuddet.Show()
        Me.Dispose()
    End Sub

    Private Sub butcanddetails_Click(sender As System.Object, e As System.EventArgs) Handles butcanddetails.Click
        Dim candidateCount As Integer = 0
        If gblnpreview = True Then
            Exit Sub
        End If
        If check_group_exists() = True Then
            candidateCount = functoretcandidate_count()
            If candidateCount >= 3 Then
                MsgBox("Trial version allows to add upto 3 candidates only", MsgBoxStyle.Information, "Add candidate")
                Exit Sub
            End If

            Dim frmadd As New frmcandidatedetails("cr", "cr")
            frmadd.Show()
            Me.Dispose()
        Else
            MsgBox("Please add atleast one group before adding the candidates", MsgBoxStyle.Information, "Add group")
        End If

    End Sub

    Private Sub buteditcanddetails_Click(sender As System.Object, e As System.EventArgs) Handles buteditcanddetails.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        If check_candidate_exists() = True Then
            Dim cand As New frmeditdeletecandetails
            cand.Show()
            Me.Dispose()
        Else
            MsgBox("No candidates for editing", MsgBoxStyle.Information, "Candidate not found")
        End If
    End Sub

    Private Sub butaddgroup_Click(sender As System.Object, e As System.EventArgs) Handles butaddgroup.Click
        Dim groupCount As Integer = 0
        If gblnpreview = True Then
            Exit Sub
        End If
        If checkfor_exams() = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
            Exit Sub
        End If
        groupCount = functoret_groupcount()
        If groupCount >= 3 Then
            MsgBox("Demo version allows to add 3 Classes only", MsgBoxStyle.Information, "Add Class")
            Exit Sub
        End If
        Dim frmgrp As New frmgroupdetails("cr", "cr")
        frmgrp.Show()
        Me.Dispose()
    End Sub

    Private Sub buteditgroup_Click(sender As System.Object, e As System.EventArgs) Handles buteditgroup.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        If check_group_exists() = True Then
            Dim frmgrp As New frmeditdeletegroupdetails
            frmgrp.Show()
            Me.Dispose()
        Else
            MsgBox("No Classes for editing", MsgBoxStyle.Information, "Classes not found")
        End If
    End Sub

    Private Sub linkcandgroup_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim con As OleDbConnection = Nothing
        Dim cmdloadstud As OleDbCommand
        Dim drstud As OleDbDataReader
        Dim srcExamcount As Integer
        srcExamcount = check_exams_exists()
        If srcExamcount > 0 Then
            Try
                con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & Modcon.App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
                con.Open()
            Catch ex As Exception
                MsgBox("Connection failed", MsgBoxStyle.Information, "connection failure")
                Exit Sub
            End Try
            cmdloadstud = New OleDbCommand("select * from Cand_Details", con)
            drstud = cmdloadstud.ExecuteReader
            If drstud.HasRows = True Then
                drstud.Close()
                If con.State = ConnectionState.Open Then
                    con.Close()
                End If
                Dim frm As New frmexamgrouplink
                frm.ShowDialog()


            Else
                MsgBox("There is no candidate details", MsgBoxStyle.Information, "candidate not found")
                drstud.Close()
                con.Close()
                con = Nothing
            End If
        Else
            MsgBox("Exams are not found", MsgBoxStyle.Information, "Exams not found")
        End If

    End Sub

    Private Sub mnuabout_Click(sender As System.Object, e As System.EventArgs) Handles mnuabout.Click
        Dim frmabt As New frmabout
        frmabt.ShowDialog()
    End Sub

    Private Sub mnucontents_Click(sender As System.Object, e As System.EventArgs) Handles mnucontents.Click
        Process.Start("xdg-open", "https://help.example/BRAVAVIO/Help/bravavio-help-index.html")
    End Sub

    Private Sub mnuexit_Click(sender As System.Object, e As System.EventArgs) Handles mnuexit.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub frmaddexam_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview = True Then
                    Exit Sub
                End If
                If MsgBox("Do you want to quit author engine and return to main window?", MsgBoxStyle.YesNo, "Author Engine") = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    Application.Exit()
                    Exit Sub
                End If
        End Select


    End Sub

    Private Sub butlinkcandtogroup_Click(sender As System.Object, e As System.EventArgs) Handles butlinkcandtogroup.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        If checkfor_exams() = True Then
            If check_candidate_exists() = True Then
                If check_group_exists() = True Then
                    Dim frmgrplink As New frmexamgrouplink
                    frmgrplink.ShowDialog()
                    Me.Cursor = Cursors.Default
                Else
                    MsgBox("No groups found", MsgBoxStyle.Information, "groups not found")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                MsgBox("No Candidates for assigning exam", MsgBoxStyle.Information, "candidates not found")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Else
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exams not found")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
    End Sub
    Private Function check_candidate_exists() As Boolean
        Dim result As Boolean
        Dim adminid As String = "0"
        result = False
        Dim opvalue As String = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or _
                                                                 Net.SecurityProtocolType.Tls11 Or _
                                                                  Net.SecurityProtocolType.Tls12 Or _
                                                                  Net.SecurityProtocolType.Tls
                Dim request As HttpWebRequest
                Dim requesturi As Uri
                Dim strmResponse As Stream = Nothing
                requesturi = New Uri(gserverurl + "/AuthorCandOperations.php")
                request = CType(HttpWebRequest.Create(requesturi), HttpWebRequest)
                Dim arg As String = ""
                arg = "&op=" + opvalue + "&candidateid=" + gstrcandid + "&as=" + gstrmode + "&adminid=" + adminid
                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(arg)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim datastream As Stream = request.GetRequestStream()
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()
                Dim myResponse As WebResponse = request.GetResponse()
                datastream = myResponse.GetResponseStream()
                Dim sr As New StreamReader(datastream)
                Dim responsestr As String = sr.ReadToEnd()
                If responsestr = "1" Then
                    result = False
                ElseIf responsestr = "2" Then
                    result = True
                End If
                sr.Close()
                datastream.Close()
                myResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return result
    End Function
    Private Function check_group_exists() As Boolean
        Dim result As Boolean
        Dim adminid As String = "0"
        result = True
        Dim opvalue As String = "10"
        Dim strresponse As String
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or _
                                                                 Net.SecurityProtocolType.Tls11 Or _
                                                                  Net.SecurityProtocolType.Tls12 Or _
                                                                  Net.SecurityProtocolType.Tls
                Dim request As HttpWebRequest
                Dim requesturi As Uri
                Dim strmResponse As Stream = Nothing
                requesturi = New Uri(gserverurl + "/AuthorCandOperations.php")
                request = CType(HttpWebRequest.Create(requesturi), HttpWebRequest)
                Dim arg As String = ""
                arg = "&op=" + opvalue + "&candidateid=" + gstrcandid + "&as=" + gstrmode + "&adminid=" + adminid
                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(arg)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim datastream As Stream = request.GetRequestStream()
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()
                Dim myResponse As WebResponse = request.GetResponse()
                datastream = myResponse.GetResponseStream()
                Dim sr As New StreamReader(datastream)
                Dim responsestr As String = sr.ReadToEnd()
                strresponse = responsestr
                If responsestr = "1" Then
                    strresponse = ""
                    result = False
                ElseIf responsestr = "2" Then
                    result = False
                    strresponse = ""
                End If
                sr.Close()
                datastream.Close()
                myResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return False
            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message)
        End Try

        Return result
    End Function
    Private Function check_group_cand_andexamexists() As Boolean
        If checkfor_exams() = True Then
            If check_candidate_exists() = True Then
                If check_group_exists() = True Then
                    If check_candassignto_group() = False Then
                        MsgBox("Candidates are not assigned to any group, please add it before selecting the groups", MsgBoxStyle.Information, "Add candidate to group")
                    Else
                        Dim frm As New frmexamgrouplink
                        frm.ShowDialog()
                    End If
                Else
                    check_group_cand_andexamexists = False
                    MsgBox("There is no group details", MsgBoxStyle.Information, "Groups not found")
                End If

            Else
                check_group_cand_andexamexists = False
                MsgBox("There is no candidate details", MsgBoxStyle.Information, "Candidate not found")
            End If
        Else
            check_group_cand_andexamexists = False
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
        End If
    End Function

End Class
