Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation

Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form

    Private Sub saveresto_resbrieftable()
        Dim shtmaxindex As Short
        Dim objcmd As OleDb.OleDbCommand
        Dim objdr As OleDb.OleDbDataReader
        Dim strtdate, strttime As String
        If gblnmuser = True Then
            objcmd = New OleDb.OleDbCommand("select max([Index]) FROM Muser_ResultsBrief ", con)
        Else
            objcmd = New OleDb.OleDbCommand("select max([Index]) FROM ResultsBrief ", con)
        End If
        objdr = objcmd.ExecuteReader
        objdr.Read()
        If objdr.HasRows = True Then
            shtmaxindex = IIf(IsDBNull(objdr.Item(0)), 0, objdr.Item(0))
        End If
        shtmaxindex = shtmaxindex + 1
        objdr.Close()
        strtdate = gstrExamDate
        strttime = gstrExamTime
        objcmd = New OleDb.OleDbCommand("INSERT INTO " & IIf(gblnmuser, "Muser_ResultsBrief", "ResultsBrief") & " ([Index],CandidateName,UserName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName,ExamNum,Exammode) VALUES (" & shtmaxindex & ",?,?,?,?,?," & mintScoreObt & ", " & mintPassScore & "," & mintMaxScore & "," & mintPerObt & ",?,?,?,? )", con)
        objcmd.Parameters.AddWithValue("?", If(gstrcname, ""))
        objcmd.Parameters.AddWithValue("?", If(gstrsuser, ""))
        objcmd.Parameters.AddWithValue("?", If(gstrExamName, ""))
        objcmd.Parameters.AddWithValue("?", If(strtdate, ""))
        objcmd.Parameters.AddWithValue("?", " " & strttime)
        objcmd.Parameters.AddWithValue("?", If(mstres, ""))
        objcmd.Parameters.AddWithValue("?", If(strfilename, ""))
        objcmd.Parameters.AddWithValue("?", If(gstrexamcode, ""))
        objcmd.Parameters.AddWithValue("?", strexammode)
        objcmd.ExecuteNonQuery()
        If gstrsuser <> "default_user" Then
            If gblnexamonline Then
                procto_upload_filetoserver(strfilename)
                save_resto_server(shtmaxindex, strtdate, strttime)
                save_user_examstatustoserver()
                close_video()
            End If
        End If
    End Sub
    Private Sub procto_delete_directory()
        Try
            Dim strviddir As String = App_path() & "\user_video"
            If IO.Directory.Exists(strviddir) = True Then
                IO.Directory.Delete(strviddir, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub fetchansfordragtype1ques(ByVal shqid As Short)
        Dim objcmd As New OleDb.OleDbCommand("select AnsSrNo,AnsSel,AnsRnd from DragDropType1 where QID=" & shqid & " and AnsCtlVisible=Yes order by AnsSrNo", con)
        Dim objdr As OleDb.OleDbDataReader = objcmd.ExecuteReader
        Dim shtansno, shtanssel, shtansrnd As Integer
        Do While objdr.Read = True
            shtansno = objdr(0)
            shtanssel = objdr(1)
            shtansrnd = objdr(2)
            objwriter.WriteLine("dt1ansSno : " & shtansno & "#" & "dt1anssel : " & shtanssel & "#" & "dt1ansrand : " & shtansrnd)
            objwriter2.WriteLine("dt1ansSno : " & shtansno & "#" & "dt1anssel : " & shtanssel & "#" & "dt1ansrand : " & shtansrnd)
        Loop
        objdr.Close()
    End Sub
    Private Sub fetchansfordragtype2ques(ByVal shqid As Short)
        Dim objcmd As New OleDb.OleDbCommand("select AnsSrno,AnsSel,AnsRand from DragNDrop where Qid=" & shqid & " and AnsCtlvisible=yes order by AnsSrno", con)
        Dim objdr As OleDb.OleDbDataReader = objcmd.ExecuteReader
        Dim shtansno, shtanssel, shtansrnd As Integer
        Do While objdr.Read = True
            shtansno = objdr(0)
            shtanssel = objdr(1)
            shtansrnd = objdr(2)
            objwriter.WriteLine("dtanssno : " & shtansno & "#" & "dtanssel : " & shtanssel & "#" & "dtansrand : " & shtansrnd)
            objwriter2.WriteLine("dtanssno : " & shtansno & "#" & "dtanssel : " & shtanssel & "#" & "dtansrand : " & shtansrnd)
        Loop
        objdr.Close()
    End Sub
    Private Sub fetchansfordragtype3ques(ByVal shqid As Short)
        Dim objcmd As OleDb.OleDbCommand
        Dim objdr As OleDb.OleDbDataReader
        Dim shtind As Integer
        Dim strsel As String
        Dim straction As String = ""
        objcmd = New OleDb.OleDbCommand("select AnsInd,Answer,AnsSel from DragNDrop1 where Qid=" & shqid & " and Answer<>'NA' order by AnsInd", con)
        objdr = objcmd.ExecuteReader
        Do While objdr.Read = True
            shtind = objdr(0)
            strsel = IIf(IsDBNull(objdr(2)), "", objdr(2))

            objwriter.WriteLine("dt3ansind : " & shtind & "#" & "dt3anssel : " & strsel)
            objwriter2.WriteLine("dt3ansind : " & shtind & "#" & "dt3anssel : " & strsel)
        Loop
        objdr.Close()
    End Sub
    Private Sub fetch_usernotes(ByVal shqid As Short)
        Dim objcmd As OleDb.OleDbCommand
        Dim objdr As OleDb.OleDbDataReader
        Dim struserapplicablecontent As String = ""

        objcmd = New OleDb.OleDbCommand("select notesfor_ques from User_Notes where Qid=" & shqid, con)
        objdr = objcmd.ExecuteReader
        If objdr.HasRows = True Then
            objdr.Read()
            struserapplicablecontent = IIf(IsDBNull(objdr(0)), "", objdr(0))
        End If
        objdr.Close()
        If struserapplicablecontent = "" Then
            objwriter.WriteLine("unotes : " & "NA")
        Else
            objwriter.WriteLine("unotes : " & struserapplicablecontent)
        End If
    End Sub
    Private Sub fetchansidanssel(ByVal shqid As Short)
        Dim objcmd As New OleDb.OleDbCommand("SELECT AnsId FROM AnsIds where QId = " & shqid & " ORDER BY Index ", con)
        Dim objdr As OleDb.OleDbDataReader = objcmd.ExecuteReader
        Dim shtansid As Short
        Do While objdr.Read = True
            shtansid = objdr(0)
            objwriter.WriteLine("ansid : " & shtansid)
            objwriter2.WriteLine("ansid : " & shtansid)
        Loop
        objdr.Close()
        objcmd = New OleDb.OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        objdr = objcmd.ExecuteReader
        Dim shtansweranswered As Short
        Do While objdr.Read
            shtansweranswered = objdr(0)
            objwriter.WriteLine("selansid : " & objdr(0))
            objwriter2.WriteLine("selansid : " & objdr(0))
        Loop
        objdr.Close()
    End Sub
    Private Sub fetchansfortestlet_typeques(ByVal shqid As Short)
        Dim objcmd As New OleDb.OleDbCommand("select AnsId,SubQid,AnsSel from Testlet_ScAns where Qid=" & shqid, con)
        Dim objdr As OleDb.OleDbDataReader = objcmd.ExecuteReader
        Dim shtansid, shtsubqid, shtanssel As Integer
        Do While objdr.Read = True
            shtansid = objdr(0)
            shtsubqid = objdr(1)
            shtanssel = objdr(2)
            objwriter.WriteLine("testansid : " & shtansid & "#" & "testsubqid : " & shtsubqid & "#" & "testanssel : " & shtanssel)
            objwriter2.WriteLine("testansid : " & shtansid & "#" & "testsubqid : " & shtsubqid & "#" & "testanssel : " & shtanssel)
        Loop
        objdr.Close()
    End Sub
    Private Sub fetchansforhstypeques(ByVal shqid As Short)
        Dim objcmd As OleDb.OleDbCommand
        Dim objdr As OleDb.OleDbDataReader
        objcmd = New OleDb.OleDbCommand("select * from HsIconCoord where qid=" & shqid, con)
        objdr = objcmd.ExecuteReader
        If objdr.HasRows = True Then
            objdr.Read()
            objwriter.WriteLine("hsques : " & objdr(0) & "#" & objdr(1) & "#" & objdr(2) & "#" & objdr(3) & "#" & objdr(4) & "#" & objdr(5) & "#" & objdr(6) & "#" & objdr(7) & "#" & objdr(8))
            objwriter2.WriteLine("hsques : " & objdr(0) & "#" & objdr(1) & "#" & objdr(2) & "#" & objdr(3) & "#" & objdr(4) & "#" & objdr(5) & "#" & objdr(6) & "#" & objdr(7) & "#" & objdr(8))
        End If
        objdr.Close()
    End Sub
    Private Sub butrevincorques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butrevincorques.Click
        If gblnprint = False Then
            If butrevincorques.Text = "Review Incorrect questions" Then
                Dim shtcount As Integer = 0
                Dim objcmd As OleDb.OleDbCommand
                Dim objdr As OleDb.OleDbDataReader
                objcmd = New OleDb.OleDbCommand("select count(*) from QuestIds where Incorrect=Yes", con)
                objdr = objcmd.ExecuteReader
                If objdr.HasRows = True Then
                    objdr.Read()
                    shtcount = objdr(0)
                    objdr.Close()
                End If
                If shtcount = 0 Then
                    gblnrevbutclk = False
                    MsgBox("Incorrectly answered questions are not available", MsgBoxStyle.Information, "Incorect questions")
                Else
                    gblnrevbutclk = True
                    Dim objfrm As New frmexam
                    objfrm.WindowState = Me.WindowState
                    objfrm.Show()
                    Me.Dispose(False)
                End If
            ElseIf butrevincorques.Text = "Create a PDF document" Then
                Dim objfrm As New frmrevqusreport
                objfrm.ShowDialog()
            End If
        Else
            MsgBox("Please close the print screen", MsgBoxStyle.Information, "Close screen")
        End If
    End Sub

    Private Sub butprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprint.Click
        Dim objfrm As New frmwatermarktext
        objfrm.ShowDialog()
        Dim dtbgridview As New DataTable
        Dim strtosendtoreportsize As String = fetch_allresultdetails_forprint()
        If blnviewcatscore = True Then
            dtbgridview = GetDataTable(dgcatwisescore1, True)
        Else
            dtbgridview = GetDataTable(dgcatwisescore, True)
        End If
        gblnprint = True
        Dim oform As New frmscorereport(strtosendtoreportsize, dtbgridview, strgridcolarr)
        oform.Show()
    End Sub
    Private Sub CaptureScreen()
        Dim pnlmain As New Panel()
        Me.Controls.Add(pnlmain)
        Dim gg As Graphics = pnlmain.CreateGraphics()
        Dim frmsize As Size = Me.Size
        Dim oldScreen As Screen = Screen.FromPoint(Me.Location)
        Dim s As Size = Me.ClientSize
        bmp = New Bitmap(frmsize.Width, frmsize.Height, gg)
        Dim gra As Graphics = Graphics.FromImage(bmp)
        Dim srcPoint As Point = Me.PointToScreen(pnlmain.Location)
        gra.CopyFromScreen(srcPoint.X, srcPoint.Y, 0, 0, s)
        gra.Dispose()
        gg.Dispose()
        Me.Controls.Remove(pnlmain)
        pnlmain.Dispose()
    End Sub
    Private Function fetch_allresultdetails() As String
        Return lblcname.Text & "#" & lbldate.Text & "#" & lbltime.Text & "#" & gstrexamcode & "#" & lblresult.Text & "#" & mintScoreObt & "#" & mintMaxScore & "#" & mintPassScore & "#" & mintPerObt & "#" & mstres & "#" & mintpasspercentage & "#" & lblexamtitle.Text
    End Function
    Private Function fetch_allresultdetails_forprint() As String
        Return lblcname.Text & "#" & lbldate.Text & "#" & lbltime.Text & "#" & gstrexamcode & "#" & lblresult.Text & "#" & lblscoreobt.Text & "#" & lblmaxscore.Text & "#" & lblpassscore.Text & "#" & mintPerObt & "#" & mstres & "#" & mintpasspercentage & "#" & lblexamtitle.Text
    End Function

    Private Function fetch_category_score() As String()
        Dim shti As Integer = 0

        Dim strmainarr(0) As String
        If dgcatwisescore.Rows.Count > 0 Then
            For shti = 0 To dgcatwisescore.Rows.Count - 1
                strmainarr(UBound(strmainarr)) = dgcatwisescore.Rows(shti).Cells(0).Value & "#" & dgcatwisescore.Rows(shti).Cells(1).Value & "#" & dgcatwisescore.Rows(shti).Cells(2).Value
                ReDim Preserve strmainarr(UBound(strmainarr) + 1)
            Next shti
        End If
        Return strmainarr
    End Function

    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim strm As Stream = Nothing
                Dim myUri As Uri = New Uri("https://www.dalnofen.com/myphp.php")
                Dim myWebRequest As HttpWebRequest = HttpWebRequest.Create(myUri)
                Dim strprodkey As String = StrPid
                Dim strhostname As String = Dns.GetHostName()
                Dim IpEntry As IPHostEntry = Dns.GetHostEntry(strhostname)
                Dim strfinalhostname As String = IpEntry.HostName
                Dim myData As String = "productidvalue=" & strprodkey & "&hname=" & strfinalhostname
                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(myData)
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = myWebRequest.GetRequestStream()
                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim myWebResponse As WebResponse = myWebRequest.GetResponse()
                newStream = myWebResponse.GetResponseStream()
                Dim lobjstreamreader As StreamReader = New StreamReader(newStream)
                Dim lbytrespstring As String
                lbytrespstring = lobjstreamreader.ReadToEnd()
                lobjstreamreader.Close()
                newStream.Close()
                myWebResponse.Close()
            End If
        Catch ex As Exception

        End Try
        Application.Exit()
    End Sub

    Private Sub mnuprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        butprint_Click(butprint, New System.EventArgs())
    End Sub

    Private Sub mnudisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlg As New Frmflowchartanddisclaimer("d")
        dlg.ShowDialog()
    End Sub

    Private Sub mnucont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strPath As String = My.Application.Info.DirectoryPath & "\exam_engine_help.chm"
        Help.ShowHelp(MyBase.ParentForm, strPath, HelpNavigator.TableOfContents)
    End Sub

    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlg As New Frmflowchartanddisclaimer("f")
        dlg.ShowDialog()
    End Sub

    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlg As New frmabout
        dlg.ShowDialog()
    End Sub
    Private Sub procto_addlogo()
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub
    Private Sub butsaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsaveas.Click
        If gblnprint = False Then
            Dim strarr1 As String
            Dim strarr2() As String
            strarr1 = fetch_allresultdetails()
            strarr2 = fetch_category_score()
            Dim objfrm As New frmscorereportviewer(strarr1, strarr2)
            objfrm.Show()
        Else
            MsgBox("Please close the print screen", MsgBoxStyle.Information, "Close screen")
        End If
    End Sub

    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", "https://www.ellerix.com/BRAVAVIO/Help/engine-grade.html")
    End Sub
    Private Sub procto_upload_filetoserver(ByVal strfilename As String)
        Dim shtftptimes As Integer = 0
        Dim blnftpdone As Boolean = False
        Dim strvideoname As String = ""
        Dim strcatfilename As String = ""
        checkfor_ftploginfile()
        Dim strdirpath As String = functoretfinalftppath()
        Dim strquestions As String = ""
        Dim strexamname As String = functo_ret_examname()
        Dim struserid As String = functo_ret_adminid()
        Dim strgradefilepath As String = App_path() & "\" & strfilename
        Dim strfilepathtofind As String = strgradefilepath
        If checkfor_fileexists(strfilepathtofind) = True Then
            procto_delete_filefromlocalpath(strfilepathtofind)
        End If
        Cursor = Cursors.WaitCursor
        'Write the paths to a file and copy that file to the server
        objwriter = New IO.StreamWriter(strfilepathtofind)

        strquestions = functo_ret_quesdet()
        objwriter.WriteLine(strquestions)
        objwriter.WriteLine("ScreenRecordingFilename - " & gstrsrrecpath)
        If blnviewcatscore = True Then
            If strtempcatsubcatscore <> "" Then
                strtempcatsubcatscore = Microsoft.VisualBasic.Left(strtempcatsubcatscore, Len(strtempcatsubcatscore) - 1)
                objwriter.WriteLine(strtempcatsubcatscore)
            End If
        Else
            strcatfilename = functoret_catdet()
            objwriter.WriteLine(strcatfilename)
        End If
        objwriter.Close()
        Dim strftpfoldername As String = "User" & struserid & "_" & strexamname
        Dim strreqfullfoldpath As String = strgradefilepath
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim reqftp As FtpWebRequest = DirectCast(FtpWebRequest.Create(strdirpath & "/" & strftpfoldername & "/" & "results" & "/" & strfilename), FtpWebRequest)
            reqftp.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            reqftp.EnableSsl = True
            reqftp.Method = WebRequestMethods.Ftp.UploadFile
            Dim fileContents As Byte() = IO.File.ReadAllBytes(strreqfullfoldpath)
            Dim requestStream As IO.Stream = reqftp.GetRequestStream()
            requestStream.Write(fileContents, 0, fileContents.Length)
            requestStream.Close()
            requestStream.Dispose()
            Dim ftpresp As FtpWebResponse = CType(reqftp.GetResponse(), FtpWebResponse)
            ftpresp.Close()
            procto_delete_filefromlocalpath(strgradefilepath)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Function functoret_catdet() As String
        Dim intcatsno As Integer
        Dim strcatname As String
        Dim intcatmarks As Integer
        Dim struserapplicablecontent As String = ""
        For stri As Integer = 0 To dgcatwisescore.Rows.Count - 1
            intcatsno = dgcatwisescore.Rows(stri).Cells(0).Tag
            strcatname = dgcatwisescore.Rows(stri).Cells(1).Value
            intcatmarks = dgcatwisescore.Rows(stri).Cells(2).Value
            struserapplicablecontent = struserapplicablecontent & "ResCategory" & intcatsno & " - " & strcatname & ":" & intcatmarks & ":NA:NA:NA:NA:NA" & vbNewLine
        Next stri
        Return struserapplicablecontent
    End Function
    Private Sub procto_delete_filefromlocalpath(ByVal strfilepath As String)
        If IO.File.Exists(strfilepath) Then
            IO.File.Delete(strfilepath)
        End If
    End Sub
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim blnfileexists As Boolean
        If IO.File.Exists(strfname) = True Then
            blnfileexists = True
        End If
        Return blnfileexists
    End Function
    Private Function functo_ret_adminid() As String
        Dim objcmd As OleDb.OleDbCommand
        Dim objdr As OleDb.OleDbDataReader
        Dim struserid As String = ""
        objcmd = New OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", con)
        objcmd.Parameters.AddWithValue("?", If(gstrsuser, ""))
        objdr = objcmd.ExecuteReader
        If objdr.HasRows = True Then
            objdr.Read()
            struserid = objdr(4)
        End If
        objdr.Close()
        Return struserid
    End Function
End Class
