' Fill-in-the-blank question form logic that talks to the exam server: it uploads exhibit files
' over FTP with TLS, asks a PHP endpoint to delete a question, and fetches a question count.
' Exhibit paths go from proctoupload_exhibit, which splits a '#'-joined pair, into
' upload_exhibit_toftpserver, which builds the remote path from shared globals (mode, candidate or
' admin id, exam folder name, server credentials). On a 530 reply the upload shows a login dialog
' and retries. Both HTTP calls post form-encoded data built from the same globals and report
' results or errors in message boxes instead of rethrowing. A helper reports answer-box visibility
' as "1" or "0", and the level combo box swallows the Delete key.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation

Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "1" when txtansopt(i) is visible and "0" when hidden, for i from 0 to 11; any other
    ''' i returns an empty string without touching a control.
    ''' </summary>
    Private Function functo_retctlvisible(ByVal i As Integer) As String
        Dim strretval As String = ""
        Dim blnctlvisible As Boolean
        If i = 0 Then
            blnctlvisible = CBool(IIf(txtansopt(0).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 1 Then
            blnctlvisible = CBool(IIf(txtansopt(1).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 2 Then
            blnctlvisible = CBool(IIf(txtansopt(2).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 3 Then
            blnctlvisible = CBool(IIf(txtansopt(3).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 4 Then
            blnctlvisible = CBool(IIf(txtansopt(4).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 5 Then
            blnctlvisible = CBool(IIf(txtansopt(5).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 6 Then
            blnctlvisible = CBool(IIf(txtansopt(6).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 7 Then
            blnctlvisible = CBool(IIf(txtansopt(7).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 8 Then
            blnctlvisible = CBool(IIf(txtansopt(8).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 9 Then
            blnctlvisible = CBool(IIf(txtansopt(9).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 10 Then
            blnctlvisible = CBool(IIf(txtansopt(10).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        ElseIf i = 11 Then
            blnctlvisible = CBool(IIf(txtansopt(11).Visible, True, False))
            If blnctlvisible Then
                strretval = "1"
            Else
                strretval = "0"
            End If
        End If
        Return strretval
    End Function
    Private Sub proctoupload_exhibit(ByVal strexhibitpath As String)
        Dim arrsplitstring() As String
        Dim strexhibit1 As String = ""
        Dim strexhibit2 As String
        ' "a.png#b.png" splits into two entries, so UBound is 1 and both halves are uploaded; a
        ' path with no '#' gives one entry and takes the Else branch.
        arrsplitstring = Split(strexhibitpath, "#")
        If UBound(arrsplitstring) > 0 Then
            strexhibit1 = arrsplitstring(0)
            ' Only the first two parts are read; a third '#'-separated part is ignored.
            strexhibit2 = arrsplitstring(1)
            ' Empty parts and the marker NA are skipped, so "NA#b.png" uploads only b.png.
            If strexhibit1 <> "" And strexhibit1 <> "NA" Then
                upload_exhibit_toftpserver(strexhibit1)
            End If
            If strexhibit2 <> "" And strexhibit2 <> "NA" Then
                upload_exhibit_toftpserver(strexhibit2)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath)
            End If
        End If
    End Sub
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)
        Dim strdestinationpath As String
        Dim strfoldername As String
        Dim strsourcepath As String
        Dim strfilename As String
        Dim ftpRequest As FtpWebRequest
        Dim ftpStream As Stream
        Dim fileContents As Byte()
        Dim intcounter As Integer = 0
        Dim blnlogin As Boolean = False
        ' Cleared at the start and again on success, so after the call it holds only this upload's
        ' error text, or is empty.
        strexmessage = ""
        Call checkfor_ftploginfile()
' Retry point: on the first pass blnlogin is False and no dialog appears; after a 530 reply the
' code jumps back here, shows frmftplogin modally and counts the dialog before trying again.
Startupload: If blnlogin = True Then
            Dim mfrmftplogin As New frmftplogin
            mfrmftplogin.ShowDialog()
            blnlogin = False
            ' Trace: failures with intcounter at 0, 1 and 2 each show a dialog, leaving it at 1, 2
            ' and 3; a fourth failure finds 3 and stops, so there are at most four attempts and
            ' three dialogs.
            intcounter = intcounter + 1
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The URL is base path, per-user folder, then file name, e.g. base/User12_Exam1/pic.png
        ' for candidate 12 in mode 1; mode 2 uses the admin id, and any other mode leaves the
        ' folder empty.
        strdestinationpath = functoretfinalftppath()
        strfoldername = ""
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        ' The exhibit path is resolved against the application folder locally and reused unchanged
        ' as the remote file name, so a subfolder in it also appears under the remote folder.
        strsourcepath = My.Application.Info.DirectoryPath & "\" & strexhibitpath
        strfilename = strexhibitpath

        Try
            ' Protocol choice is left to the operating system; the setting is process-wide and is
            ' reapplied on every attempt.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            ftpRequest = DirectCast(WebRequest.Create(strdestinationpath & "/" & strfoldername & "/" & strfilename), FtpWebRequest)

            ' Credentials come from globals and are normalized to Unicode form C before use.
            ftpRequest.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
            ftpRequest.EnableSsl = True
            ftpRequest.Method = WebRequestMethods.Ftp.UploadFile

            ' The whole file is read into memory before the request stream opens; a missing file
            ' raises an IO exception, not a WebException, so the Catch below does not take it and
            ' it reaches the caller.
            fileContents = File.ReadAllBytes(strsourcepath)

            ftpStream = ftpRequest.GetRequestStream()

            ' The inner Finally closes the stream even when Write throws.
            Try
                ftpStream.Write(fileContents, 0, fileContents.Length)
            Finally
                ftpStream.Close()
            End Try
            ftpStream.Dispose()
            strexmessage = ""
            Me.Cursor = Cursors.Default

        Catch wex As WebException

            strexmessage = wex.Message
            ' A 530 reply is matched by its code in the message, whatever its wording. Any other
            ' WebException leaves its text in strexmessage for the caller's message, with no retry
            ' or dialog, and gives the cursor back.
            If strexmessage.Contains("(530)") Then
                ' gblnftplogincancel is a shared flag: when set, no further dialogs are shown and
                ' the failure message appears at once.
                If intcounter < 3 And gblnftplogincancel = False Then
                    blnlogin = True
                    ' GoTo re-enters above the Try, so the destination path and folder name are
                    ' rebuilt from the globals after the dialog.
                    GoTo Startupload
                Else
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information, "login failure")
                    blnlogin = False
                    ' Both flags are cleared so the next upload starts with its retries available.
                    gblnftplogincancel = False

                    Me.Cursor = Cursors.Default
                End If
            Else
                Me.Cursor = Cursors.Default
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Posts operation 10 to AuthorExamOperations.php to delete the question numbered gintqid in
    ''' the current exam, then shows the server's outcome; nothing is returned to the caller.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim strop As String = "10"
        Try
            ' GetIsNetworkAvailable only reports that some network interface is up; an unreachable
            ' server still fails later in the request and lands in the Catch.
            If NetworkInterface.GetIsNetworkAvailable = True Then

                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim strrespfromsrv As String
                Dim req As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim Response As WebResponse
                Dim objstream As Stream = Nothing
                req = DirectCast(WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim postData As String = ""
                ' The body begins with '&', so its first field is empty; of the values, only the
                ' exam name is percent-escaped.
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(gfoldername) _
                & "&startqid=" & gintqid & "&as=" & gstrmode & "&qtype=" & gstrqtype
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Response = req.GetResponse()
                Try
                    dataStream = Response.GetResponseStream()
                    Dim sr = New StreamReader((dataStream))
                    strrespfromsrv = sr.ReadToEnd()
                ' Replies 1 to 4 name the step that failed and 5 means success; any other reply,
                ' including an empty one, shows nothing.
                If strrespfromsrv = "1" Then
                    MsgBox("Could not delete data from Questions table", MsgBoxStyle.Information, "delete question")
                ElseIf strrespfromsrv = "2" Then
                    MsgBox("Could not reorder Questions table", MsgBoxStyle.Information, "delete question")
                ElseIf strrespfromsrv = "3" Then
                    MsgBox("Could not delete data from answers table", MsgBoxStyle.Information, "delete question")
                ElseIf strrespfromsrv = "4" Then
                    MsgBox("Could not reorder answers table", MsgBoxStyle.Information, "delete question")
                ElseIf strrespfromsrv = "5" Then
                    MsgBox("Question deleted successfully", MsgBoxStyle.Information, "delete question")
                End If
                    sr.Close()
                    dataStream.Close()
                Finally
                    ' Releases the response even if reading the reply or a message box throws.
                    Response.Close()
                End Try
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            ' Any exception, from the network, the server or the streams, is shown here and not
            ' rethrown.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts operation 2 to AuthorExamPreview.php for the current candidate and exam and returns
    ''' the server's reply as an integer.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strop As String = "2"
        Dim intscreencount As Integer = 0
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then

                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim strscreencount As String
                Dim req As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorExamPreview.php")
                Dim Response As WebResponse
                Dim objstream As Stream = Nothing
                req = DirectCast(WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim postData As String = ""
                ' Unlike the delete request, no mode, question id or type is sent, and the exam
                ' name is placed as it stands.
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Response = req.GetResponse()
                Try
                    dataStream = Response.GetResponseStream()
                    Dim sr = New StreamReader((dataStream))
                    strscreencount = sr.ReadToEnd()
                    ' A reply of "12" yields 12; a non-numeric or empty reply makes CInt throw,
                    ' which the outer Catch shows, and the function then returns 0.
                    intscreencount = CInt(strscreencount)
                    fetch_totalques = intscreencount
                    sr.Close()
                    dataStream.Close()
                Finally
                    Response.Close()
                End Try
            Else
                ' With no network the function returns 0 after this message, the same value as
                ' after a failed request.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub cboLevel_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles cboLevel.KeyDown
        ' Marking Delete as handled keeps the combo box from acting on that key; all other keys
        ' pass through.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

End Class
