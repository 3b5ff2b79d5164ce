' Builds the remaining menu and button handlers of the exam-authoring form, which move the user to
' other forms for authors, sections, groups, test modules, paper-pen correction, notes content,
' exports and the log viewer. Almost every handler does nothing while the shared gblnpreview flag
' is True; export handlers set that flag themselves and leave this form open, while the other
' handlers dispose this form after showing the next one. Helper functions ask the server over
' HTTPS POST or download an XML file to decide whether authors exist.
Imports System.Net
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Net.NetworkInformation

Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs check_addnotestableexists before the notes-content form is created, then disposes this
    ''' form so only the new form remains.
    ''' </summary>
    Private Sub mnucreatecontent_Click(sender As Object, e As EventArgs) Handles mnucreatecontent.Click
        If gblnpreview = True Then
        Else
            check_addnotestableexists()
            Dim frmcnc As New frmcreatenotescontent
            frmcnc.Show()
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Shows a wait cursor while checkfor_exams runs; the cursor is reset on the early exit as well
    ''' as after the topic form opens.
    ''' </summary>
    Private Sub butexportpdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexportpdf.Click
        If gblnpreview = True Then
        Else
            Me.Cursor = Cursors.WaitCursor
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "No exams")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Setting gblnpreview before showing frmselecttopic makes every guarded handler on
            ' this form ignore clicks while that form is open, since this form is not disposed.
            gblnpreview = True
            Dim frmexportpdf As New frmselecttopic
            frmexportpdf.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the account has no authors and False when it has at least one; for
    ''' example, two AuthorDetails nodes give a count of 2 and a result of False.
    ''' </summary>
    Private Function checkfor_noofauthors() As Boolean
        ' The value held in response is sent as the op field of the request; it is not the
        ' server's reply.
        Dim response As String = "2"
        Dim authornos As Integer = 0
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' TLS 1.2 is set for the whole process through ServicePointManager before the
                ' request is made.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim request As HttpWebRequest
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorOperations.php")
                request = WebRequest.Create(uri)
                Dim values As String = ""
                ' The body starts with an ampersand and is UTF-8 encoded form data carrying op and
                ' candidateid.
                values = "&op=" & response & "&candidateid=" & gstrcandid
                Dim yourDataAsBytes As Byte() = Encoding.UTF8.GetBytes(values)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                responseStream = request.GetRequestStream()
                responseStream.Write(yourDataAsBytes, 0, yourDataAsBytes.Length)
                responseStream.Close()
                Dim myWebResponse As WebResponse = request.GetResponse()
                responseStream = myWebResponse.GetResponseStream()
                Dim sr As New StreamReader(responseStream)
                Dim responsedata As String = sr.ReadToEnd()
                sr.Close()
                responseStream.Close()
                myWebResponse.Close()
                ' A reply of "1" means a count of zero; a reply of "2" makes the count come from
                ' the downloaded XML; any other reply also leaves the count at zero.
                If responsedata = "1" Then
                    authornos = 0
                ElseIf responsedata = "2" Then
                    authornos = proctoread_authordetfrom_xmlfile()
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Without a network connection the function leaves before the count test, so it
                ' returns the Boolean default, False.
                Exit Function
            End If
        Catch ex As Exception

        End Try
        ' A count of 0 gives True and any positive count gives False.
        If authornos < 1 Then
            checkfor_noofauthors = True
        Else
            checkfor_noofauthors = False
        End If
    End Function

    ''' <summary>
    ''' Downloads the candidate's AuthorDetails.xml from the server folder "User" plus the candidate
    ''' id into the application folder and returns how many Authors/AuthorDetails nodes it holds.
    ''' </summary>
    Private Function proctoread_authordetfrom_xmlfile() As Integer
        Dim fPath As String = ""
        Dim w As String = ""
        Dim ifexists As Integer = 0
        Dim strcandanswer As String = ""
        Dim strfoldername As String = "User" & gstrcandid
        fPath = gserverurl & "/" & strfoldername & "/AuthorDetails.xml"
        w = App_path() & "\AuthorDetails.xml"
        ' Deleting the local copy first means the file loaded below can only come from this
        ' download.
        If checkfor_fileexists(w) = True Then
            procto_delete_file(w)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            ' The XML is loaded only when GetFile reports success; otherwise the function returns
            ' 0.
            Dim success As Boolean = GetFile(fPath, w)
            If success Then
                ' it downloaded the file
                Dim myxmldocument As New XmlDocument
                myxmldocument.Load(w)
                Dim nodelist As XmlNodeList = myxmldocument.SelectNodes("Authors/AuthorDetails")
                ' Each matching node adds one, so a file with three AuthorDetails elements under
                ' Authors returns 3; a file with none returns 0.
                For Each mynode As XmlNode In nodelist
                    ifexists += 1
                Next
            End If
        End If
        Return ifexists
    End Function

    ''' <summary>
    ''' Posts the admin id and the current exam name (gfoldername) to CheckQuestionsTable.php; the
    ''' reply is read to the end and the streams are closed without inspecting its content.
    ''' </summary>
    Private Sub procto_CheckQuestionsTable()
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim request As HttpWebRequest
                Dim uri As Uri
                uri = New Uri(gserverurl & "/CheckQuestionsTable.php")
                request = WebRequest.Create(uri)
                Dim values As String = ""
                values = "&adminid=" & gstrcandid & "&examname=" & gfoldername
                Dim yourDataAsBytes As Byte() = Encoding.UTF8.GetBytes(values)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                responseStream = request.GetRequestStream()
                responseStream.Write(yourDataAsBytes, 0, yourDataAsBytes.Length)
                responseStream.Close()
                Dim myWebResponse As WebResponse = request.GetResponse()
                responseStream = myWebResponse.GetResponseStream()
                Dim sr As New StreamReader(responseStream)
                Dim responsedata As String = sr.ReadToEnd()
                sr.Close()
                responseStream.Close()
                myWebResponse.Close()
            Else
                ' Without a network the user is told and the sub returns; errors during the
                ' request are swallowed by the empty Catch.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub butcorrectPPEExam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcorrectPPEExam.Click
        ' checkfor_PPEexam is called before the preview flag is tested, so it runs even when the
        ' handler does nothing else.
        Dim blnresultppeexists As Boolean = checkfor_PPEexam()
        If gblnpreview = True Then
        Else
            If blnresultppeexists = False Then
                MsgBox("No Paper Pen exam associated with this account", MsgBoxStyle.Information, "No paper pen exam")
                Exit Sub
            End If
            Dim frmppe As New frmppecorrection
            frmppe.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Uses custombanner.png stretched to the picture box when it exists in the application folder,
    ''' and otherwise banner.png at its own size.
    ''' </summary>
    Private Sub procto_addlogo()
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            ' The existence check joins the path with a backslash and the load with a forward
            ' slash; Windows file APIs accept both separators.
            piclogo.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/custombanner.png")
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/banner.png")
            piclogo.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit/delete author form only when check_author_exists returns True; this button
    ''' shows a plain message box, while the menu version below adds an icon and a title.
    ''' </summary>
    Private Sub buteditdelauthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditdelauthor.Click
        If gblnpreview = True Then
        Else
            Dim blnresult As Boolean = check_author_exists()
            If blnresult = True Then
                Dim frmadsc As New frmeditdeleteauthor
                frmadsc.Show()
                Me.Dispose()
            Else
                MsgBox("No authors exist for editing")
            End If
        End If
    End Sub

    Private Sub mnueditdeleteauthor_Click(sender As Object, e As EventArgs) Handles mnueditdeleteauthor.Click
        If gblnpreview = True Then
        Else
            Dim blnresult As Boolean = check_author_exists()
            If blnresult = True Then
                Dim frmadsc As New frmeditdeleteauthor
                frmadsc.Show()
                Me.Dispose()
            Else
                MsgBox("No authors exist for editing", MsgBoxStyle.Information, "author not found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adding a section needs at least one exam (checkfor_exams) and at least one class
    ''' (check_group_exists), tested in that order, so the exam message wins when both are missing.
    ''' </summary>
    Private Sub butaddsection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddsection.Click
        Dim strnoofsets As Integer = 0
        If gblnpreview = True Then
        Else
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                ' The ("cr", "cr") arguments are passed to the form's constructor as they stand.
                Dim frmgr As New frmaddsection("cr", "cr")
                frmgr.Show()
                Me.Dispose()
            Else
                MsgBox("Please add atleast one class before adding the section", MsgBoxStyle.Information, "Add class")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Editing sections checks only check_group_exists, not checkfor_exams.
    ''' </summary>
    Private Sub buteditsec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditsec.Click
        If gblnpreview = True Then
        Else
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                Dim frmins As New frmeditdeletesections
                frmins.Show()
                Me.Dispose()
            Else
                MsgBox("No sections for editing", MsgBoxStyle.Information, "Sections not found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks as adding a section, in the same order, but opens frmaddsubgroup; the message
    ''' shown when no class exists is the section one.
    ''' </summary>
    Private Sub butaddsubgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddsubgroup.Click
        Dim strnoofsets As Integer = 0
        If gblnpreview = True Then
        Else
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                Dim frmgr As New frmaddsubgroup("cr", "cr")
                frmgr.Show()
                Me.Dispose()
            Else
                MsgBox("Please add atleast one class before adding the section", MsgBoxStyle.Information, "Add class")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the edit/delete group form when check_group_exists returns True.
    ''' </summary>
    Private Sub buteditsubgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditsubgroup.Click
        If gblnpreview = True Then
        Else
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                Dim frmins As New frmeditdeletesubgroup
                frmins.Show()
                Me.Dispose()
            Else
                MsgBox("No groups for editing", MsgBoxStyle.Information, "Groups not found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler has no gblnpreview guard; it needs fetch_subjectdetails to return True and
    ''' hides this form rather than disposing it, so the form object stays alive behind the new one.
    ''' </summary>
    Private Sub butassigncontenttoclass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butassigncontenttoclass.Click
        If fetch_subjectdetails() = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim frmmaterial As New frmassignlessonstoclass("cr", "cr")
            frmmaterial.Show()
            Me.Cursor = Cursors.Default
            Me.Hide()
        Else
            MsgBox("No levels found", MsgBoxStyle.Information, "Levels not found")
        End If
    End Sub

    ''' <summary>
    ''' Menu counterpart of butaddsection_Click with the same exam-then-class checks.
    ''' </summary>
    Private Sub mnuaddsec_Click(sender As Object, e As EventArgs) Handles mnuaddsec.Click
        Dim strnoofsets As Integer = 0
        If gblnpreview = True Then
        Else
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                Dim frmgr As New frmaddsection("cr", "cr")
                frmgr.Show()
                Me.Dispose()
            Else
                MsgBox("Please add atleast one class before adding the section", MsgBoxStyle.Information, "Add class")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Menu counterpart of buteditsec_Click.
    ''' </summary>
    Private Sub mnueditsec_Click(sender As Object, e As EventArgs) Handles mnueditsec.Click
        If gblnpreview = True Then
        Else
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                Dim frmins As New frmeditdeletesections
                frmins.Show()
                Me.Dispose()
            Else
                MsgBox("No sections for editing", MsgBoxStyle.Information, "Sections not found")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike butaddsubgroup_Click, this menu path skips check_group_exists and instead branches on
    ''' gblndefserv.
    ''' </summary>
    Private Sub mnuaddsubgroup_Click(sender As Object, e As EventArgs) Handles mnuaddsubgroup.Click
        Dim strnoofsets As Integer = 0
        If gblnpreview = True Then
        Else
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If
            If gblndefserv = True Then
                ' When gblndefserv is True the local strnoofsets is compared with 3 before the
                ' group form is opened; when gblndefserv is False the form opens with no count
                ' test.
                If strnoofsets >= 3 Then
                    MsgBox("Standard edition allows to add 3 groups only", MsgBoxStyle.Information, "Add group")
                    Exit Sub
                Else
                    Dim frmgr As New frmaddsubgroup("cr", "cr")
                    frmgr.Show()
                    Me.Dispose()
                End If
            Else
                Dim frmgr As New frmaddsubgroup("cr", "cr")
                frmgr.Show()
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Menu counterpart of buteditsubgroup_Click.
    ''' </summary>
    Private Sub mnueditsubgroup_Click(sender As Object, e As EventArgs) Handles mnueditsubgroup.Click
        If gblnpreview = True Then
        Else
            Dim blnresult As Boolean = check_group_exists()
            If blnresult = True Then
                Dim frmins As New frmeditdeletesubgroup
                frmins.Show()
                Me.Dispose()
            Else
                MsgBox("No groups for editing", MsgBoxStyle.Information, "Groups not found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The global exportpass is set to "candlog" after the viewer is constructed but before
    ''' ShowDialog, and the dialog is modal, so this form waits until the log viewer closes.
    ''' </summary>
    Private Sub mnuviewlog_Click(sender As Object, e As EventArgs) Handles mnuviewlog.Click
        Dim frmvlf As New frmviewlogfile("candlog")
        exportpass = "candlog"
        frmvlf.ShowDialog()
    End Sub

    ''' <summary>
    ''' Menu counterpart of butexportpdf_Click, with the same cursor handling and the same setting
    ''' of gblnpreview before the topic form opens.
    ''' </summary>
    Private Sub mnuexportopdf_Click(sender As Object, e As EventArgs) Handles mnuexportopdf.Click
        If gblnpreview = True Then
        Else
            Me.Cursor = Cursors.WaitCursor
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "no exams")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            gblnpreview = True
            Dim frmexportpdf As New frmselecttopic
            frmexportpdf.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Menu counterpart of butcorrectPPEExam_Click; it also calls checkfor_PPEexam before the
    ''' preview test.
    ''' </summary>
    Private Sub mnucorrectppe_Click(sender As Object, e As EventArgs) Handles mnucorrectppe.Click
        Dim blnresultppeexists As Boolean = checkfor_PPEexam()
        If gblnpreview = True Then
        Else
            If blnresultppeexists = False Then
                MsgBox("No Paper Pen exam associated with this account", MsgBoxStyle.Information, "no paper pen exam")
                Exit Sub
            End If
            Dim frmppe As New frmppecorrection
            frmppe.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Sets gblnpreview before opening frmexportfiles and keeps this form open, so guarded handlers
    ''' here do nothing while that form is in use.
    ''' </summary>
    Private Sub mnuexportexamqb_Click(sender As Object, e As EventArgs) Handles mnuexportexamqb.Click
        If gblnpreview = True Then
        Else
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "No exams")
                Exit Sub
            Else
                gblnpreview = True
                Dim frmenq As New frmexportfiles
                frmenq.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Editing test modules needs checkfor_onlineexam to return True; that call also runs before
    ''' the preview test.
    ''' </summary>
    Private Sub mnuedittestmod_Click(sender As Object, e As EventArgs) Handles mnuedittestmod.Click
        Dim bln As Boolean = checkfor_onlineexam()
        If gblnpreview = True Then
        Else
            If bln = False Then
                MsgBox("No online exams associated with this account", MsgBoxStyle.Information, "exams not found")
                Exit Sub
            End If
            Dim frtf As New frmeditdeletesubtest
            frtf.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same online-exam check as editing, but the message it shows does not mention online
    ''' exams.
    ''' </summary>
    Private Sub mnucreatetestmod_Click(sender As Object, e As EventArgs) Handles mnucreatetestmod.Click
        Dim bln As Boolean = checkfor_onlineexam()
        If gblnpreview = True Then
        Else
            If bln = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exams not found")
                Exit Sub
            End If
            Dim frtf As New frmcreatesubtest("cr", "cr")
            frtf.Show()
            ' Thread.Sleep blocks the UI thread for one second after the new form is shown and
            ' before this form is disposed.
            Thread.Sleep(1000)
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Link-label counterpart of mnuviewlog_Click, with the same ordering of exportpass and the
    ''' modal dialog.
    ''' </summary>
    Private Sub lblviewlog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblviewlog.LinkClicked
        Dim frmvlf As New frmviewlogfile("candlog")
        exportpass = "candlog"
        frmvlf.ShowDialog()
    End Sub
End Class
