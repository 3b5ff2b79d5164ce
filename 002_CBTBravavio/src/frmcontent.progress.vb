Imports System.IO
Imports System.Xml
Imports System.Data.OleDb
Imports System.Net
Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form

    Private Sub add_demolessons_totreeview()
        ReDim strcontarr(0)
        Dim strsubcat As String
        Dim strnotescat As String
        Dim strsub_subcat As String

        Dim level1, level2, level3 As String
        level1 = "L1" : level2 = "L2" : level3 = "L3"
        Dim dtnestedchild1, dtnestedchild2 As New DataTable
        Dim dtseccontent As New DataTable
        Dim strind As String
        Dim strind1 As String
        Dim strind2 As String
        Dim strind3 As String
        Dim intnotesind As Integer
        Dim strnotestype As String
        Dim boolbookmark, boolselected As Boolean
        Dim cmdsel As OleDbCommand
        Dim strctlnotestitle As String
        Dim romanNumeral As String
        Dim alpha_num As String
        Dim lvl1num As Integer = 1
        Dim lvl2num, lvl3num, lvl4num, lvlnum As Integer
        Dim modul_num As Integer = 1
        romanNumeral = ""
        alpha_num = ""
        cmdsel = New OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & level1 & "'", con)
        Dim da As New OleDbDataAdapter(cmdsel)
        da.Fill(dtnodedtls)
        For Each dr As DataRow In dtnodedtls.Rows
            intnotesind = 0 : modul_num = 1 : lvl3num = 1 : lvl4num = 1
            lvl2num = 65 : lvlnum = 1
            strsubcat = CStr(dr.Item("notes_catname"))
            romanNumeral = ToRoman(lvl1num)
            romanNumeral = romanNumeral & ". " & strsubcat
            strind = CStr(dr.Item("notes_ind"))
            Dim trchild As TreeNode = tvwnotes.Nodes.Add(romanNumeral)
            trchild.Tag = strsubcat
            dtnestedchild1.Rows.Clear()
            cmdsel = New OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & level2 & "' and l1id=?", con)
            cmdsel.Parameters.AddWithValue("@l1id", strind)
            da = New OleDbDataAdapter(cmdsel)
            da.Fill(dtnestedchild1)
            dtseccontent.Rows.Clear()
            cmdsel = New OleDbCommand("select * from Tbl_Notes where l1id=?", con)
            cmdsel.Parameters.AddWithValue("@l1id", strind)
            da = New OleDbDataAdapter(cmdsel)
            da.Fill(dtseccontent)
            For Each drcont As DataRow In dtseccontent.Rows
                strind1 = CStr(drcont.Item("l2id"))
                strind2 = CStr(drcont.Item("l3id"))
                strnotesvalue = CStr(drcont.Item("notes_cont"))
                strnotestype = CStr(drcont.Item("notes_type"))
                boolbookmark = CBool(drcont.Item("bookmarked"))
                boolselected = CBool(drcont.Item("viewed"))
                strctlnotestitle = CStr(drcont.Item("notes_title"))
                If strind1 = "NA" And strind2 = "NA" Then
                    romanNumeral = ToRoman(modul_num)
                    romanNumeral = romanNumeral.ToLower & ") " & strctlnotestitle
                    Dim trsubchild As TreeNode = trchild.Nodes.Add(romanNumeral)
                    trsubchild.Tag = strctlnotestitle
                    strcontarr(UBound(strcontarr)) = strsubcat & "#" & strctlnotestitle & "#" & strnotesvalue & "#" & strnotestype
                    ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                    intnotesind = intnotesind + 1
                    If boolbookmark Then
                        trsubchild.NodeFont = New System.Drawing.Font("Segoe UI", 11, System.Drawing.FontStyle.Bold)
                    End If
                    If boolselected Then
                        trsubchild.ForeColor = Color.FromArgb(85, 26, 139)
                    End If
                    modul_num = modul_num + 1
                End If
            Next
            For Each dr1 As DataRow In dtnestedchild1.Rows
                dtnestedchild2.Rows.Clear()
                intnotesind = 0 : lvl3num = 1 : lvlnum = 1
                dtseccontent.Rows.Clear()
                strsubcat = CStr(dr1.Item("notes_catname"))
                alpha_num = Convert.ToString(ChrW(lvl2num)).ToUpper
                alpha_num = alpha_num & ". " & strsubcat
                strnotescat = CStr(dr1.Item("notes_ind"))
                Dim strsubchild As TreeNode = trchild.Nodes.Add(alpha_num)
                strsubchild.Tag = strsubcat
                cmdsel = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=?", con)
                cmdsel.Parameters.AddWithValue("@l1id", strind)
                cmdsel.Parameters.AddWithValue("@l2id", strnotescat)
                da = New OleDbDataAdapter(cmdsel)
                da.Fill(dtseccontent)
                For Each drcont As DataRow In dtseccontent.Rows
                    strind1 = CStr(drcont.Item("l2id"))
                    strind2 = CStr(drcont.Item("l3id"))
                    strnotesvalue = CStr(drcont.Item("notes_cont"))
                    strnotestype = CStr(drcont.Item("notes_type"))
                    boolbookmark = CBool(drcont.Item("bookmarked"))
                    boolselected = CBool(drcont.Item("viewed"))
                    strctlnotestitle = CStr(drcont.Item("notes_title"))
                    If strind2 = "NA" Then
                        romanNumeral = ToRoman(lvl3num)
                        romanNumeral = romanNumeral.ToLower & ") " & strctlnotestitle
                        Dim strsub_subchild As TreeNode = strsubchild.Nodes.Add(romanNumeral)
                        strsub_subchild.Tag = strctlnotestitle
                        strcontarr(UBound(strcontarr)) = strsubcat & "#" & strctlnotestitle & "#" & strnotesvalue & "#" & strnotestype
                        ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                        intnotesind = intnotesind + 1
                        If boolbookmark Then
                            strsub_subchild.NodeFont = New System.Drawing.Font("Segoe UI", 11, System.Drawing.FontStyle.Bold)
                        End If
                        If boolselected Then
                            strsub_subchild.ForeColor = Color.FromArgb(85, 26, 139)
                        End If
                        lvl3num = lvl3num + 1
                    End If
                Next
                cmdsel = New OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & level3 & "' and l1id=? and l2id=?", con)
                cmdsel.Parameters.AddWithValue("@l1id", strind)
                cmdsel.Parameters.AddWithValue("@l2id", strnotescat)
                da = New OleDbDataAdapter(cmdsel)
                da.Fill(dtnestedchild2)
                For Each dr2 As DataRow In dtnestedchild2.Rows
                    intnotesind = 0 : lvl4num = 1
                    dtseccontent.Rows.Clear()
                    strsub_subcat = CStr(dr2.Item("notes_catname"))
                    strind3 = CStr(dr2.Item("notes_ind"))
                    romanNumeral = lvlnum & ". " & strsub_subcat
                    Dim strsub_subsubchild As TreeNode = strsubchild.Nodes.Add(romanNumeral)
                    strsub_subsubchild.Tag = strsub_subcat
                    cmdsel = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and l3id=?", con)
                    cmdsel.Parameters.AddWithValue("@l1id", strind)
                    cmdsel.Parameters.AddWithValue("@l2id", strnotescat)
                    cmdsel.Parameters.AddWithValue("@l3id", strind3)
                    da = New OleDbDataAdapter(cmdsel)
                    da.Fill(dtseccontent)
                    For Each drcont As DataRow In dtseccontent.Rows
                        strind1 = CStr(drcont.Item("l2id"))
                        strind2 = CStr(drcont.Item("l3id"))
                        strnotesvalue = CStr(drcont.Item("notes_cont"))
                        strnotestype = CStr(drcont.Item("notes_type"))
                        boolbookmark = CBool(drcont.Item("bookmarked"))
                        boolselected = CBool(drcont.Item("viewed"))
                        strctlnotestitle = CStr(drcont.Item("notes_title"))
                        romanNumeral = ToRoman(lvl4num)
                        romanNumeral = romanNumeral.ToLower & ") " & strctlnotestitle
                        Dim stsub_subsubchild As TreeNode = strsub_subsubchild.Nodes.Add(romanNumeral)
                        stsub_subsubchild.Tag = strctlnotestitle
                        strcontarr(UBound(strcontarr)) = strsub_subcat & "#" & strctlnotestitle & "#" & strnotesvalue & "#" & strnotestype
                        ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                        intnotesind = intnotesind + 1
                        If boolbookmark Then
                            stsub_subsubchild.NodeFont = New System.Drawing.Font("Segoe UI", 11, System.Drawing.FontStyle.Bold)
                        End If
                        If boolselected Then
                            stsub_subsubchild.ForeColor = Color.FromArgb(85, 26, 139)
                        End If
                        lvl4num = lvl4num + 1
                    Next
                    lvlnum = lvlnum + 1
                Next
                lvl2num = lvl2num + 1
            Next
            lvl1num = lvl1num + 1
        Next
    End Sub
    Private Sub tvwnotes_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwnotes.NodeMouseClick
        procto_invisctls()
        Dim strchildvalue As String = ""
        mnuviewcontent.Visible = False
        update_notesviewed(previousparentnodevalue)
        update_node_afterviewing()
        strchildnode = ""
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            previousparentnodevalue = ""
            Dim p As Point = New Point(e.X, e.Y)
            If Not e.Node.Parent Is Nothing Then
                strparentnode = CStr(e.Node.Parent.Tag)
                strparentnode = Trim(strparentnode)
                strchildnode = CStr(e.Node.Tag)
                strchildnode = Trim(strchildnode)
                mnuresetlabs.Enabled = True : mnubookmarklab.Enabled = True
                If check_labisviewed() Then
                    mnuresetlabs.Text = "Reset the notes to default values"
                    mnuresetlabs.Enabled = True
                Else
                    mnuresetlabs.Enabled = False
                    mnuresetlabs.Text = "Reset the notes to default values"
                End If
                If check_labisbookmarked() Then
                    mnubookmarklab.Text = "Clear bookmark"
                Else
                    mnubookmarklab.Text = "Bookmark notes"
                End If
                If check_contexists(strparentnode, strchildnode) Then
                    mnuviewcontent.Visible = True
                    mnuviewcontent.Text = strnotesvalue
                ElseIf strchildnode = "disablenode" Then
                    previousparentnodevalue = ""
                    mnuviewcontent.Visible = False
                    mnubookmarklab.Enabled = False
                    mnuresetlabs.Enabled = False
                Else
                    previousparentnodevalue = ""
                    mnuviewcontent.Visible = False
                End If
                popupmenu.Show(tvwnotes, p)
                tvwnotes.SelectedNode = e.Node
                tvwnotes.Select()
            ElseIf e.Node.Parent Is Nothing Then
                previousparentnodevalue = ""
                strparentnode = CStr(e.Node.Tag)
                strparentnode = Trim(strparentnode)
                If strparentnode = "disablenode" Then
                    mnuresetlabs.Enabled = False
                    mnubookmarklab.Enabled = False
                Else
                    mnuresetlabs.Text = "Reset all notes"
                    mnubookmarklab.Text = "Bookmark all notes"
                    If parentnode_checkforbookmark() Then
                        mnubookmarklab.Text = "Clear all bookmarks"
                        mnubookmarklab.Enabled = True
                    Else
                        mnubookmarklab.Text = "Bookmark all notes"
                        mnubookmarklab.Enabled = True
                    End If
                    If parentnode_checkforreset() Then
                        mnuresetlabs.Enabled = True
                    Else
                        mnuresetlabs.Enabled = False
                    End If
                    popupmenu.Show(tvwnotes, p)
                End If
            End If
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left Then
            previousparentnodevalue = ""
            If Not e.Node.Parent Is Nothing Then
                strparentnode = CStr(e.Node.Parent.Tag)
                strchildvalue = CStr(e.Node.Tag)
                strchildvalue = strchildvalue.Trim
                strchildnode = CStr(e.Node.Tag)
                strchildnode = Trim(strchildnode)
                strparentnode = strparentnode.Trim
                If strparentnode = "disablenode" Then
                    previousparentnodevalue = ""
                    Exit Sub
                End If
                If check_contexists(strparentnode, strchildvalue) Then
                    previousparentnodevalue = strparentnode & "#" & strchildvalue
                    procto_displaynotes()
                Else
                    If strchildvalue = "disablenode" Then
                        MsgBox("Not available in demo version", MsgBoxStyle.Information, "Demo version")
                        previousparentnodevalue = ""
                        Exit Sub
                    Else
                        previousparentnodevalue = ""
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub procto_savebookmarkedlabs()
        Dim strxmlfilename As String
        If Directory.Exists(App_path() & "\user_bookmark") = False Then
            Directory.CreateDirectory(App_path() & "\user_bookmark")
        End If
        cmdsel.Connection = con
        proctoadd_dataset("Tbl_Notes")
        strxmlfilename = functoret_filename("Notes")
        ds.WriteXml(App_path() & "\user_bookmark\" & strxmlfilename)
        If gstrsuser <> "default_user" Then
            procto_upload_bookmarkedlessons(strxmlfilename)
        End If
        ds.Tables.Clear()
        ds.Clear()
        proctoadd_dataset("Tbl_Notes_category")
        strxmlfilename = functoret_filename("Notes_category")
        ds.WriteXml(App_path() & "\user_bookmark\" & strxmlfilename)
        If gstrsuser <> "default_user" Then
            procto_upload_bookmarkedlessons(strxmlfilename)
        End If
        ds.Tables.Clear()
        ds.Clear()
        ds.Dispose()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub proctoadd_dataset(ByVal strtblname As String)
        cmdsel.CommandText = "select * from " & strtblname
        Dim da As New OleDbDataAdapter(cmdsel)
        Dim dtsel As New DataTable
        da.Fill(dtsel)
        dtsel.TableName = strtblname
        ds.Tables.Add(dtsel)
    End Sub
    Private Function getuniquefilenamr() As String
        Dim struniquestr As String
        struniquestr = gstremailid
        struniquestr = Replace(struniquestr, ".", "")
        struniquestr = Replace(struniquestr, "@", "")
        struniquestr = Replace(struniquestr, "-", "")
        Dim rndnum As New Random
        Return struniquestr
    End Function
    Private Function functoret_filename(ByVal strtemptext As String) As String
        Dim cmdsel As OleDbCommand
        Dim drsel As OleDbDataReader
        Dim strqus_paperlabname As String = ""
        Dim stradminid As String = ""
        cmdsel = New OleDbCommand("select ExamName from AdminConfig", con)
        drsel = cmdsel.ExecuteReader
        If drsel.HasRows Then
            drsel.Read()
            stradminid = drsel.Item(0)
        End If
        drsel.Close()
        Dim strarr() As String
        Dim strqus_paperattempt As String
        strarr = Split(stradminid, "#")
        If UBound(strarr) > 0 Then
            stradminid = strarr(0)
            strqus_paperlabname = strarr(1)
        Else
            strqus_paperlabname = "NA"
        End If
        If strqus_paperlabname = "NA" Then
            strqus_paperattempt = stradminid
        Else
            strqus_paperattempt = stradminid & "_" & strqus_paperlabname
        End If
        Dim struniquestr As String
        struniquestr = getuniquefilenamr()
        struniquestr = struniquestr & "_" & strqus_paperattempt & "_" & strtemptext
        struniquestr = struniquestr & ".xml"
        Return struniquestr
    End Function
    Private Sub procto_upload_bookmarkedlessons(ByVal strfname As String)
        Dim flength As Integer = 0
        Dim isinetavailable As Boolean = False
        Dim stradmin_id As String = ""
        Dim strftp_location As String = ""
        checkfor_ftploginfile()
        Dim strftppath As String = functoretfinalftppath()
        Dim strexistsfname As String = ""
        Dim stradminid As String = functo_ret_examname()
        Dim stradmintargetid As String = functo_ret_adminid()
        Dim strfilepath As String = App_path() & "\user_bookmark\" & strfname
        Me.Cursor = Cursors.WaitCursor
        Dim strserverfolder = "User" & stradmintargetid & "_NotesFiles"
        Dim strtargetfile As String = strfilepath
        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 _
            Or System.Net.SecurityProtocolType.Tls _
            Or System.Net.SecurityProtocolType.Tls11 _
            Or System.Net.SecurityProtocolType.Tls12
            Dim request As FtpWebRequest = CType(FtpWebRequest.Create(strftppath & "/" & strserverfolder & "/status/" & strfname), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.EnableSsl = True
            request.Method = WebRequestMethods.Ftp.UploadFile
            Dim bFile() As Byte = System.IO.File.ReadAllBytes(strtargetfile)
            Using strmfileloc As Stream = request.GetRequestStream()
                strmfileloc.Write(bFile, 0, bFile.Length)
                strmfileloc.Close()
                strmfileloc.Dispose()
            End Using
            procto_delete_filefromlocalpath(strfilepath)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Function functo_ret_examname() As String
        Dim strftppath As String = File.ReadAllText(App_path() & "\notes.enc")
        Dim strarr() As String = Split(strftppath, "_")
        Return strarr(0)
    End Function
    Private Sub procto_delete_filefromlocalpath(ByVal strfilepath As String)
        If File.Exists(strfilepath) Then
            File.Delete(strfilepath)
        End If
    End Sub
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        checkfor_fileexists = False
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function
    Private Function functo_ret_adminid() As String
        Dim cmdsel As OleDbCommand
        Dim drsel As OleDbDataReader
        Dim stradminid As String = ""
        cmdsel = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmdsel.Parameters.AddWithValue("@candemailid", gstrsuser)
        drsel = cmdsel.ExecuteReader
        If drsel.HasRows Then
            drsel.Read()
            stradminid = CStr(drsel.Item(4))
        End If
        drsel.Close()
        Return stradminid
    End Function
    Private Sub update_candidate_lessons_status()
        Dim strnotes_xmlfile As String
        Dim cmdsel As OleDbCommand
        strnotes_xmlfile = functoret_filename("Notes")
        If procto_downloadfile(strnotes_xmlfile) Then
            cmdsel = New OleDbCommand("update Tbl_Notes set viewed=no,bookmarked=no", con)
            cmdsel.ExecuteNonQuery()
            update_notestablefor_userstatus(strnotes_xmlfile)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Function procto_downloadfile(ByVal strxmlfilename As String) As Boolean
        Dim result As Boolean
        If Not System.IO.Directory.Exists(App_path() & "\user_bookmark") Then
            Directory.CreateDirectory(App_path() & "\user_bookmark")
        End If
        Dim strftppath As String = functoretfinalftppath()
        Dim stradmintargetid As String = functo_ret_adminid()
        Dim strfilepath As String = App_path() & "\user_bookmark\" & strxmlfilename
        Me.Cursor = Cursors.WaitCursor
        Dim strfoldertofetch As String = "User" & stradmintargetid & "_NotesFiles"
        Dim strurl As String = gserverurl & "/" & strfoldertofetch & "/status/" & strxmlfilename
        Dim sfname As String = App_path() & "\user_bookmark\" & strxmlfilename
        If checkfor_fileexists(sfname) Then procto_delete_filefromlocalpath(sfname)
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strurl, sfname) Then
                result = True
                Me.Cursor = Cursors.Default
            Else
                result = False
                Me.Cursor = Cursors.Default
            End If
        Else
            MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            result = False
            Me.Cursor = Cursors.Default
        End If
        Return result
    End Function
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 _
            Or System.Net.SecurityProtocolType.Tls _
            Or System.Net.SecurityProtocolType.Tls11 _
            Or System.Net.SecurityProtocolType.Tls12
        Dim request As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Using myStream As Stream = response.GetResponseStream()
            Dim incomingBytes(20000000) As Byte
            Dim readIn As Integer = incomingBytes.Length
            Dim totalBytes = 0
            Do While readIn > 0
                Dim n As Integer = myStream.Read(incomingBytes, totalBytes, readIn)
                If n = 0 Then Exit Do
                totalBytes += n
                readIn -= n
            Loop
            Using theStream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            theStream.Write(incomingBytes, 0, totalBytes)
            myStream.Close()
            theStream.Close()
            End Using
            End Using
            End Using
            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function
    Private Sub update_notestablefor_userstatus(ByVal strxmlfilename As String)
        Dim dsupdate As New DataSet
        Dim dttable As New DataTable
        If File.Exists(App_path() & "\user_bookmark\" & strxmlfilename) Then
            Dim xmlsettings As New XmlReaderSettings
            xmlsettings.DtdProcessing = DtdProcessing.Prohibit
            xmlsettings.XmlResolver = Nothing
            Using xmlrdr As XmlReader = XmlReader.Create(CStr(App_path() & "\user_bookmark\" & strxmlfilename), xmlsettings)
                dsupdate.ReadXml(xmlrdr)
            End Using
            dttable = dsupdate.Tables("Tbl_Notes")
            proctoupdate_Tblnotes(dttable)
            dttable.Rows.Clear()
        End If
    End Sub
    Private Sub proctoupdate_Tblnotes(ByVal dttable As DataTable)
        Dim intnotesind As Integer
        Dim strl1id As String = ""
        Dim boolbookmark, boolviewed, boolselected As Boolean
        For Each drchild As DataRow In dttable.Rows
            intnotesind = CInt(drchild.Item("notes_ind"))
            strl1id = Convert.ToString(drchild.Item("l1id"))
            boolbookmark = CBool(drchild.Item("bookmarked"))
            boolviewed = CBool(drchild.Item("viewed"))
            boolselected = CBool(drchild.Item("selected"))
            Dim cmdupdate = New OleDbCommand("update Tbl_Notes set bookmarked=" & boolbookmark & ",viewed = " & boolviewed & ",selected=" & boolselected & " where notes_ind=" & intnotesind & " and l1id=?", con)
            cmdupdate.Parameters.AddWithValue("@l1id", strl1id)
            cmdupdate.ExecuteNonQuery()
        Next
    End Sub
End Class
