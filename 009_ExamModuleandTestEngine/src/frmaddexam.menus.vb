Imports System.Data.OleDb

Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Net.NetworkInformation
Imports System
Imports System.IO
Imports System.Data
Imports System.Math
Imports System.Xml
Imports System.Net

Imports System.Threading.Thread
Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

#Region "routines for aadding exams from network"
    Private Function check_candassignto_group() As Boolean
        Dim strfun As String
        check_candassignto_group = False
        strfun = "14"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim objHttpRequest As HttpWebRequest
                Dim webAddr As New Uri(gserverurl & "/AuthorCandOperations.php")

                objHttpRequest = WebRequest.Create(webAddr)

                Dim reader As System.IO.Stream = Nothing
                Dim myPostData As String = ""


                myPostData = "&op=" & strfun & "&candidateid=" & gstrcandid

                Dim bytes As Byte() = Encoding.UTF8.GetBytes(myPostData)
                objHttpRequest.Method = "POST"
                objHttpRequest.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = objHttpRequest.GetRequestStream()
                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()

                Dim response As WebResponse
                response = objHttpRequest.GetResponse
                newStream = response.GetResponseStream

                Dim tmpTextRead1 As New IO.StreamReader(newStream)
                Dim temp As String
                temp = tmpTextRead1.ReadToEnd

                If temp = "1" Then
                    check_candassignto_group = False

                ElseIf temp = "2" Then
                    check_candassignto_group = True

                End If
                tmpTextRead1.Close()
                newStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

#End Region
    Private Sub frmaddexam_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim strservername As String
        prgbackup.Visible = False
        procto_addlogo()

        procto_display_decription()
        checkfor_netdesandguifileexists()

        txtdescription.SelectionStart = 0


        Timer1.Enabled = True
        Timer1.Interval = 1000

        strservername = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strservername
        If gstrmode = "2" Then
            butaddauthor.Enabled = False
            butassignexamtoauthor.Enabled = False
        Else
        End If
    End Sub

    Private Sub procto_display_decription()

        Dim strdata As String
        Dim strfindstring As String
        Dim strreplacestring As String
        Dim strfilename As String

        strdata = ""

        strfindstring = "<html>" & vbCrLf & "<body>" & " <expln></expln> " & "</body>" & vbCrLf & "</html>"

        strreplacestring = txtdescription.Text
        strdata = strfindstring.Replace("<expln></expln>", strreplacestring)

        strfilename = My.Application.Info.DirectoryPath & "\testexpln.html"
        If System.IO.File.Exists(strfilename) = True Then
            Dim sw As IO.StreamWriter = New IO.StreamWriter(strfilename)
            sw.Write(strdata)
            sw.Close()
        End If
        webdescription.Refresh()
        webdescription.Navigate(My.Application.Info.DirectoryPath & "\testexpln.html")

    End Sub
    Private Sub checkfor_netdesandguifileexists()
        Dim filename As String
        filename = App_path() & "\exampreview.txt"
        If System.IO.File.Exists(filename) = True Then
            System.IO.File.Delete(filename)
        End If
    End Sub
    Private Function CheckExamEngineUpdates() As Boolean
        Dim filename As String
        filename = App_path() & "\Author.xml"

        If System.IO.File.Exists(filename) = True Then
            System.IO.File.Delete(filename)
        End If

        Dim updates_location As String = "https://updates.example/BravavioUpdates/Author.xml" 'MUST BE SERVER PATH TO FILE
        Dim latest As String = ""
        Dim strdetails As String = ""
        Dim cur As String
        cur = My.Application.Info.Version.ToString

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                If GetFile(updates_location, filename) Then
                    Dim doc As New XmlDocument
                    doc.Load(filename)
                    Dim ndList As XmlNodeList = doc.SelectNodes("Author")
                    Dim nd As XmlNode


                    For Each nd In ndList
                        latest = nd.ChildNodes.Item(0).InnerText
                        strdetails = nd.ChildNodes.Item(1).InnerText
                        DwLink = nd.ChildNodes.Item(2).InnerText

                    Next
                    If System.IO.File.Exists(filename) = True Then
                        System.IO.File.Delete(filename)
                    End If
                Else
                    Return False
                End If

                ' Versions are compared part by part as numbers (1.10 is newer than 1.9).
                If New Version(Trim(latest)) > New Version(Trim(cur)) Then
                    CheckExamEngineUpdates = True
                Else
                    CheckExamEngineUpdates = False
                End If
            Else
                Return False 'No connection
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try


    End Function
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim loc As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(filename), System.Net.HttpWebRequest)
        Dim rsp As System.Net.HttpWebResponse = Nothing
        Dim fstr As System.IO.FileStream = Nothing
        Try
            rsp = CType(loc.GetResponse, System.Net.HttpWebResponse)
            Dim IOStr As System.IO.Stream = rsp.GetResponseStream()
            Dim bArray(20000000) As Byte ' 20 megs max
            Dim size As Integer = bArray.Length
            Dim pos As Integer = 0
            Do While size > 0
                Dim n As Integer = IOStr.Read(bArray, pos, size)
                If n = 0 Then Exit Do
                pos += n
                size -= n
            Loop
            fstr = New System.IO.FileStream(newFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            fstr.Write(bArray, 0, pos)
            IOStr.Close()
            fstr.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If fstr IsNot Nothing Then fstr.Close()
            If rsp IsNot Nothing Then rsp.Close()
        End Try

    End Function
    Private Sub ShellandWait(ByVal ProcessPath As String)

        Try
            Dim newprocess As New Process
            newprocess.StartInfo.FileName = ProcessPath

            newprocess.Start()
            newprocess.WaitForExit()
            newprocess.Close()

        Catch
            MessageBox.Show("Could not start process ", "Error")
        End Try
    End Sub

    Private Sub mnucheckforupdate_Click(sender As System.Object, e As System.EventArgs) Handles mnucheckforupdate.Click
        Dim ret As Boolean = False
        Dim res As MsgBoxResult
        ret = CheckExamEngineUpdates()

        If ret = True Then
            res = MsgBox("New version of BRAVAVIO Author Engine is available.Do you want to update now?", MsgBoxStyle.YesNo, "Updates Available")
            If res = MsgBoxResult.Yes Then
                frmDownload.url = Trim(DwLink)
                frmDownload.ShowDialog()
                DownloadedFileLink = frmDownload.DownloadedFileLink
                Me.Hide()

                If frmDownload.DwCancel = True Then
                    MsgBox("Download cancelled by user", MsgBoxStyle.Information, "Download Updates Cancelled")
                    Me.Show()

                Else
                    MsgBox("Closing the BRAVAVIO Author Engine for updation " & DownloadedFileLink, MsgBoxStyle.Information, "Closing Application")

                    ShellandWait(Trim(DownloadedFileLink))
                    End
                End If

            End If
        Else
            MsgBox("You have latest version of BRAVAVIO Author Engine", MsgBoxStyle.Information, "Check For Updates")
        End If
    End Sub

    Private Sub mnudisclaimer_Click(sender As System.Object, e As System.EventArgs) Handles mnudisclaimer.Click
        Dim frm As Frmflowchartanddisclaimer = New Frmflowchartanddisclaimer("d")
        frm.ShowDialog()
    End Sub

    Private Sub mnuflowchart_Click(sender As System.Object, e As System.EventArgs) Handles mnuflowchart.Click
        System.Diagnostics.Process.Start("xdg-open", "https://www.vendor.example/BRAVAVIO/bravavio-flowchart.html")

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)


        System.Diagnostics.Process.Start("xdg-open", "http://www.examsite.example")
    End Sub

    Private Sub mnuaddnewexam_Click(sender As System.Object, e As System.EventArgs) Handles mnuaddnewexam.Click
        If gblnpreview = False Then
            If check_noofexams() = True Then
                check_addnotestableexists()
                Dim frm As frmexaminfo = New frmexaminfo("a")
                frm.Show()
                Me.Dispose()
            Else
                MsgBox("Standard edition allows to add upto 3 exams only", MsgBoxStyle.Information, "standard edition")
            End If

        Else

        End If

    End Sub

    Private Sub mnuaddcandidate_Click(sender As Object, e As EventArgs) Handles mnuaddcandidate.Click
        Dim noofrecs As Integer
        noofrecs = 0

        If gblnpreview = False Then
            If check_group_exists() = True Then
                noofrecs = functoretcandidate_count()
                If noofrecs >= 3 Then
                    MsgBox("Demo version allows to add 3 candidates only", MsgBoxStyle.Information, "Add candidate")
                    Exit Sub
                End If

                Dim frm As frmcandidatedetails = New frmcandidatedetails("cr", "cr")
                frm.Show()
                Me.Dispose()
            Else
                MsgBox("Please add atleast one group before adding the candidates", MsgBoxStyle.Information, "add group")

            End If
        Else

        End If
    End Sub

    Private Sub mnuaddgroup_Click(sender As Object, e As EventArgs) Handles mnuaddgroup.Click
        Dim noofrecs As Integer
        noofrecs = 0

        If gblnpreview = False Then
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If
            noofrecs = functoret_groupcount()
            If noofrecs >= 3 Then
                MsgBox("Demo version allows to add 3 groups only", MsgBoxStyle.Information, "standard edition")
                Exit Sub
            End If

            Dim frm As frmgroupdetails = New frmgroupdetails("cr", "cr")
            frm.Show()

            Me.Dispose()
        End If
    End Sub

    Private Sub mnueditdeleteexam_Click(sender As Object, e As EventArgs) Handles mnueditdeleteexam.Click
        If gblnpreview = False Then
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If

            Dim frm As frmeditdeleteexamdet = New frmeditdeleteexamdet
            frm.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub mnueditdeletecandidate_Click(sender As Object, e As EventArgs) Handles mnueditdeletecandidate.Click
        If gblnpreview = False Then
            If check_candidate_exists() = True Then


                Dim frm As frmeditdeletecandetails = New frmeditdeletecandetails()
                frm.Show()

                Me.Dispose()
            Else
                MsgBox("No candidates for editing", MsgBoxStyle.Information, "Candidate not found")
            End If
        Else


        End If
    End Sub

    Private Sub mnueditdelgroup_Click(sender As Object, e As EventArgs) Handles mnueditdelgroup.Click

        If gblnpreview = False Then
            If check_group_exists() = True Then


                Dim frm As frmeditdeletegroupdetails = New frmeditdeletegroupdetails()
                frm.Show()

                Me.Dispose()
            Else
                MsgBox("No groups for editing", MsgBoxStyle.Information, "groups not found")
            End If
        Else

        End If

    End Sub

    Private Sub mnuexamtogroup_Click(sender As Object, e As EventArgs) Handles mnuexamtogroup.Click
        If gblnpreview = False Then
            If checkfor_exams() = True Then
                If check_candidate_exists() = True Then
                    If check_group_exists() = True Then
                        Dim frm As frmexamgrouplink = New frmexamgrouplink()
                        frm.ShowDialog()

                    Else
                        MsgBox("No groups found", MsgBoxStyle.Information, "groups not found")
                    End If
                Else
                    MsgBox("No Candidates for assigning exam", MsgBoxStyle.Information, "Candidates not found")
                End If
            Else
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exams not found")
            End If
        Else

        End If
    End Sub

    Private Sub mnuaddeditques_Click(sender As Object, e As EventArgs) Handles mnuaddeditques.Click
        If gblnpreview = False Then
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exams not found")
                Exit Sub
            End If
            Dim frm As frmeditexam = New frmeditexam
            frm.Show()

            Me.Dispose()
        End If
    End Sub

    Private Sub mnucheckhistory_Click(sender As Object, e As EventArgs) Handles mnucheckhistory.Click
        System.Diagnostics.Process.Start("xdg-open", "https://www.vendor.example/BRAVAVIO/bravavio-version-updates.html")
    End Sub

#Region "Importing exam"



    Private Sub mnuimportexam_Click(sender As Object, e As EventArgs)
        procto_importexam()
    End Sub
    Private Sub procto_importexam()
        Dim strfilename As String

        Dim strfullpath As String
        Dim strpassstatus As String
        Dim strfoldername As String
        Dim newfilepath As String
        Dim fileopn As New OpenFileDialog()



        strpassstatus = ""
        strfoldername = ""
        exportpass = ""
        gstremailid = ""
        fileopn.Title = "Load Author Files"
        fileopn.Filter = "Auth files (*.auth)|*.auth"
        fileopn.DefaultExt = ".auth"
        fileopn.InitialDirectory = App_path()
        If fileopn.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strfilename = fileopn.FileName
            newfilepath = strfilename
            Dim strnewfullfilepath As String
            Dim strorfullfilepath As String
            strorfullfilepath = strfilename
            If check_passfileexists(strfilename) = False Then

                strnewfullfilepath = strorfullfilepath.Replace(".auth", ".zip")
                File.Move(strorfullfilepath, strnewfullfilepath)
                strfullpath = strorfullfilepath

                Dim offset1 As Integer = InStrRev(strfullpath, "\")

                Dim filename As String = Mid(strfullpath, offset1 + 1)
                Dim zipPath As String = strnewfullfilepath
                Dim extractPath As String = functo_retfoldername(filename)
                strfoldername = extractPath
                extractPath = App_path() & "\" & extractPath
                If check_folderexists(extractPath) = False Then
                    'extract the database

                    ZipFile.ExtractToDirectory(zipPath, extractPath)


                    check_table_exists_indatabse(strfoldername)

                    rename_zippedfile(zipPath)
                    MsgBox("Imported successfully")

                Else
                    If MsgBox("Exam is already exist , Do you want to replace? ", MsgBoxStyle.YesNo, "Exam exist") = MsgBoxResult.Yes Then

                        procto_delete_folder(extractPath)
                        ZipFile.ExtractToDirectory(zipPath, extractPath)

                        check_table_exists_indatabse(strfoldername)

                        rename_zippedfile(zipPath)
                        MsgBox("Imported successfully")
                    Else
                        rename_zippedfile(zipPath)

                    End If
                End If
            Else
            End If

        End If


    End Sub
    Private Function check_passfileexists(ByVal strfilename As String) As Boolean

        Dim strnewfullfilepath As String
        Dim strorfullfilepath As String
        strorfullfilepath = strfilename
        strnewfullfilepath = strorfullfilepath.Replace(".auth", ".zip")
        File.Move(strorfullfilepath, strnewfullfilepath)
        Dim strfullpath As String
        strfullpath = strorfullfilepath
        Dim offset1 As Integer = InStrRev(strfullpath, "\")

        Dim filename As String = Mid(strfullpath, offset1 + 1)
        Dim zipPath As String = strnewfullfilepath
        Dim extractPath As String = functo_retfoldername(filename)
        extractPath = "c:\imagefiles\results\" & extractPath
        If check_folderexists(extractPath) = False Then
            'extract the database

            ZipFile.ExtractToDirectory(zipPath, extractPath)
        Else
            procto_delete_folder(extractPath)
            ZipFile.ExtractToDirectory(zipPath, extractPath)
        End If
        procto_fetch_emailid(extractPath)
        If gstremailid <> "" And exportpass <> "" Then
            check_passfileexists = True

            procto_delete_folder("c:\imagefiles")
        Else
            check_passfileexists = False

            procto_delete_folder("c:\imagefiles")
        End If
        rename_zippedfile(strnewfullfilepath)

    End Function
    Private Sub procto_fetch_emailid(ByVal strfldname As String)


        Dim restrict(3) As String
        Dim dr As OleDbDataReader
        Dim Str_tbl_name As String = "User_login"
        Dim Cmd_datachk As OleDbCommand
        Dim con As OleDbConnection = Nothing
        Dim nor As DataTable

        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & strfldname & "\author_db.mdb" & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()

        restrict(2) = "User_login"
        nor = con.GetSchema("Tables", restrict)
        If Not nor.Rows.Count = 0 Then
            'reading  from db
            Cmd_datachk = New OleDbCommand("select * from User_login", con)
            dr = Cmd_datachk.ExecuteReader
            If dr.HasRows Then

                dr.Read()
                gstremailid = dr.Item(0)
                exportpass = dr.Item(1)
            End If
            dr.Close()
        End If

        nor.Dispose()
        con.Close()
        con.Dispose()

        con.Close()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try

    End Sub

    Private Function Trim_spaces(ByVal query As String) As String
        Dim str() As String
        Dim i As Integer
        Dim strresults As String
        If query <> "" Then
            str = Split(query, " ")
            strresults = str(0)
            For i = 1 To UBound(str)
                If str(i) <> "" Then

                    strresults = strresults & " " & str(i)
                End If

            Next i
            Trim_spaces = strresults

        End If

    End Function
    Private Sub procto_delete_folder(ByVal strfoldername As String)


        If Not con Is Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If


        Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strfoldername)
        If dirInfo.Exists() Then

            dirInfo.Delete(True)
        End If


    End Sub
    Private Sub rename_zippedfile(ByVal newfilepath As String)
        Dim strzippedfilename As String

        strzippedfilename = newfilepath
        newfilepath = strzippedfilename.Replace(".zip", ".auth")

        If System.IO.File.Exists(newfilepath) = True Then
            System.IO.File.Delete(newfilepath)
        End If

        File.Move(strzippedfilename, newfilepath)
    End Sub
#End Region
    Private Function check_folderexists(ByVal strpath As String) As Boolean
        Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strpath)
        If dirInfo.Exists() Then
            check_folderexists = True
        Else
            check_folderexists = False
        End If
    End Function

    Private Function functo_retfoldername(ByVal extractPath As String) As String
        Dim str() As String
        str = Split(extractPath, ".")
        If UBound(str) > 0 Then
            extractPath = str(0)
        End If
        Return extractPath
    End Function

    Private Sub check_table_exists_indatabase1(ByVal strfldname As String)
        Dim restrict(3) As String
        Dim Str_tbl_name As String = "FillNBlankType1"
        Dim Str_tbl_name2 As String = "User_login"
        Dim Cmd_datachk As OleDbCommand
        Dim con As OleDbConnection = Nothing
        Dim nor As DataTable
        Dim nor2 As DataTable
        Dim strconnstring As String
        strconnstring = "provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & strfldname & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

        Try
            con = New OleDbConnection(strconnstring)
            con.Open()

        ''''''''''''''''''''checking table whether it exists or not
        restrict(2) = "FillNBlankType1"
        nor = con.GetSchema("Tables", restrict)
        If nor.Rows.Count = 0 Then
            Cmd_datachk = New OleDbCommand("CREATE TABLE " & Str_tbl_name & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", con)
            Cmd_datachk.ExecuteNonQuery()
        Else

        End If

        restrict(2) = "User_login"
        nor2 = con.GetSchema("Tables", restrict)
        If nor2.Rows.Count = 0 Then
            Cmd_datachk = New OleDbCommand("CREATE TABLE " & Str_tbl_name2 & "(user_emailid Text , User_pass Text)", con)
            Cmd_datachk.ExecuteNonQuery()
        Else

        End If

        nor.Dispose()
        nor2.Dispose()
        con.Close()
        con.Dispose()

        con.Close()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        ''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub

    Private Sub butimportexam_Click(sender As Object, e As EventArgs)
        procto_importexam()
    End Sub
    Private Sub procto_exportexam()
        Dim strfun As String

        strfun = "1"

        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim objHttpRequest As HttpWebRequest
                Dim webAddr As New Uri(gserverurl + "/AuthorImportExport.php")

                objHttpRequest = WebRequest.Create(webAddr)

                Dim reader As System.IO.Stream = Nothing
                Dim myPostData As String = ""

                myPostData = "&op=" & strfun & "&candidateid=" & gstrcandid & "&examname=" & gfoldername

                Dim bytes As Byte() = Encoding.UTF8.GetBytes(myPostData)
                objHttpRequest.Method = "POST"
                objHttpRequest.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = objHttpRequest.GetRequestStream()
                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()

                Dim response As WebResponse
                response = objHttpRequest.GetResponse
                newStream = response.GetResponseStream

                Dim tmpTextRead1 As New IO.StreamReader(newStream)
                Dim temp As String
                temp = tmpTextRead1.ReadToEnd

                tmpTextRead1.Close()
                newStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub butaddauthor_Click(sender As Object, e As EventArgs) Handles butaddauthor.Click
        If gblnpreview = False Then
            If checkfor_noofauthors() = True Then
                Dim frm As frmaddauthor = New frmaddauthor("cr", "cr")
                frm.Show()
                Me.Dispose()

            Else
                MsgBox("Demo version allows to add 1 author only", MsgBoxStyle.Information, "Add author")
            End If
        Else

        End If
    End Sub


    Private Sub buteditauthor_Click(sender As Object, e As EventArgs)


        If check_author_exists() = True Then

            Dim frm As frmeditdeleteauthor = New frmeditdeleteauthor()
            frm.Show()

            Me.Dispose()
        Else
            MsgBox("No author exists for editing", MsgBoxStyle.Information, "No author")
        End If

    End Sub
    Private Sub butassignexamtoauthor_Click(sender As Object, e As EventArgs) Handles butassignexamtoauthor.Click
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If checkfor_exams() = True Then
                If check_author_exists() = True Then

                    Dim frm As frmassignexamtoauthor = New frmassignexamtoauthor()
                    frm.ShowDialog()
                    Me.Cursor = Cursors.Default

                Else
                    MsgBox("No Author associated with this exam", MsgBoxStyle.Information, "author not found")
                    Me.Cursor = Cursors.Default

                End If
            Else
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Me.Cursor = Cursors.Default

            End If
        Else

        End If
    End Sub

End Class
