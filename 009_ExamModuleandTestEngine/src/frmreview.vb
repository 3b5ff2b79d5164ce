' Lists an exam's questions in a grid and lets the author open one, delete one or delete all of
' them through server scripts. On load, the form downloads Review.xml from a per-user folder on
' the server and adds one row per Question node. For each row it asks the server for the
' question's type, so that HTML questions can be shown as plain text. Deleting posts the chosen id
' to a server script and then rebuilds the list from a fresh download. Double-clicking puts the
' id, its type and the event flag into shared globals before opening the matching editor form. The
' exam type passed to the constructor, "online" or "PPE", picks the single-delete script, the
' editor forms and the form shown on close, while local OleDb helpers remove a question from its
' tables and renumber the ids above it.
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text

Public Class frmreview
    ''' <summary>
    ''' Set once by the constructor and compared only with "online" and "PPE". Any other value makes
    ''' closing, the single-delete script choice and double-click skip all type-specific work.
    ''' </summary>
    Dim strexamtype As String
    Sub New(ByVal strextyp As String)
        Me.InitializeComponent()
        strexamtype = strextyp
    End Sub
    ''' <summary>
    ''' Only closes started by the user are handled: the authoring form for the exam type is shown
    ''' and this form is disposed. A close for any other reason, or with any other exam type, goes
    ''' ahead without opening anything.
    ''' </summary>
    Private Sub frmreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The incoming Cancel flag is captured so it can be written back unchanged after
        ' disposing, which leaves the close to proceed.
        Dim cancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If strexamtype = "online" Then
                    Dim frmathor As New Frmauthor
                    frmathor.Show()
                    Me.Dispose()
                    e.Cancel = cancel
                ElseIf strexamtype = "PPE" Then
                    Dim frmauthor1 As New frmauthorpenpaper
                    frmauthor1.Show()
                    Me.Dispose()
                    e.Cancel = cancel
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Refills the grid from the local Questions table through the shared connection con, which
    ''' must already be open. intcntr starts at 0 and names the row just added, which lines up only
    ''' because the grid was cleared first; for example, the third record read goes into row 2.
    ''' </summary>
    Private Sub display_quesdet()
        dgreview.Rows.Clear()
        Dim qcmd As OleDbCommand
        Dim dbRead As OleDbDataReader
        Dim intcntr As Integer

        qcmd = New OleDbCommand("SELECT * FROM Questions order by QId", con)
        dbRead = qcmd.ExecuteReader
        Do While dbRead.Read
            Me.dgreview.Rows.Add()
            Me.dgreview.Rows.Item(intcntr).Cells(0).Value = dbRead(0)
            Me.dgreview.Rows.Item(intcntr).Cells(1).Value = dbRead(1)
            intcntr = intcntr + 1
        Loop
        dbRead.Close()
    End Sub
    Private Sub frmreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        procto_readfromxmlfile()
        Dim domainname As String = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + domainname
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Downloads the current Review.xml for this user and exam and rebuilds the grid from it, one
    ''' row per Question node. If there is no network or the download fails, the grid keeps its
    ''' previous rows.
    ''' </summary>
    Private Sub procto_readfromxmlfile()
        Dim strsrcpath As String
        Dim strdstpath As String
        Dim strdirectory As String
        Dim strqid As String
        Dim strques As String
        Dim intind As Integer = Nothing

        Dim strfoldername As String
        strdirectory = ""
        strsrcpath = ""
        strdstpath = ""
        intind = 0
        strfoldername = ""

        Me.Cursor = Cursors.WaitCursor
        ' The folder name is "User", then the candidate id in mode "1" or the admin id in mode
        ' "2", then "_" and the exam folder. For example, mode "1", candidate "7" and folder
        ' "Exam" give "User7_Exam". Any other mode leaves the name empty.
        If gstrmode = "1" Then
            strfoldername = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" + gstradminid + "_" + gfoldername
        End If
        strsrcpath = gserverurl + "/" + strfoldername + "/Review.xml"
        strdstpath = App_path() & "\Review.xml"
        strdirectory = App_path() & "/"
        ' The old local copy is removed first because GetFile opens its target with OpenOrCreate,
        ' which does not truncate. A shorter download would otherwise keep the trailing bytes of
        ' the older file.
        If checkfor_fileexists(strdstpath) = True Then
            procto_delete_file(strdstpath)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            If Me.GetFile(strsrcpath, strdstpath) = True Then
                dgreview.Rows.Clear()
                Dim xdoc As Xml.XmlDocument
                xdoc = New Xml.XmlDocument
                xdoc.Load(strdstpath)
                Dim xnodes As Xml.XmlNodeList
                ' The file is expected to have a QuestionList root whose Question elements hold
                ' the id as the first child and the text as the second. If a child is missing,
                ' ChildNodes.Item returns Nothing and reading InnerText throws.
                xnodes = xdoc.SelectNodes("QuestionList/Question")
                For Each node1 As Xml.XmlNode In xnodes
                    strqid = node1.ChildNodes.Item(0).InnerText
                    strques = node1.ChildNodes.Item(1).InnerText
                    ' intind is the index of the row this call adds, kept in step with the grid
                    ' cleared above. Each call also makes one server request to look up the
                    ' question type.
                    Call display_quesdet_ongrid(strqid, strques, intind)
                    intind = intind + 1
                Next
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Downloads the URL in filename into the local path newFile and returns True. Any exception
    ''' during the request, read or write returns False instead. The Finally block closes the output
    ''' file and the response on both paths.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim temprequest As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Dim myWebResponse As HttpWebResponse = Nothing
        Dim outStream As FileStream = Nothing
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            myWebResponse = CType(temprequest.GetResponse(), HttpWebResponse)
            Dim instream As Stream = myWebResponse.GetResponseStream()
            ' A VB array bound is the last index, so the buffer holds 5,000,001 bytes. No more
            ' than that is ever read from the response.
            Dim buffer As Byte() = New Byte(5000000) {}
            Dim completeCount As Integer = buffer.Length
            Dim currentCount As Integer = 0

            ' The loop reads until Read returns 0 or the buffer is full. For example, a
            ' 12,000-byte body read in chunks of 8,192 and 3,808 bytes leaves currentCount at
            ' 12,000, and only those bytes are written.
            While completeCount > 0
                Dim byteCount As Integer = instream.Read(buffer, currentCount, completeCount)
                If byteCount = 0 Then
                    Exit While
                End If
                currentCount += byteCount
                completeCount -= byteCount
            End While
            outStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            outStream.Write(buffer, 0, currentCount)
            instream.Close()
            outStream.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If outStream IsNot Nothing Then
                outStream.Close()
            End If
            If myWebResponse IsNot Nothing Then
                myWebResponse.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Adds one row at index intind with the id and question text. The text is passed through
    ''' HTMLToText only when the server reports type "HT". The type lookup runs before the row is
    ''' added, and a failed lookup simply leaves the text unconverted.
    ''' </summary>
    Private Sub display_quesdet_ongrid(ByVal strqid As String, ByVal strques As String, ByVal intind As Integer)
        Dim strqtype As String
        strqtype = fetch_qtypefor_qid(strqid)
        Me.Cursor = Cursors.WaitCursor
        Me.dgreview.Rows.Add()
        Me.dgreview.Rows.Item(intind).Cells(0).Value = strqid
        If strqtype = "HT" Then
            strques = HTMLToText(strques)
        End If
        Me.dgreview.Rows.Item(intind).Cells(1).Value = strques
    End Sub
    ''' <summary>
    ''' A missing file falls off the end of the function, which returns the Boolean default, False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If IO.File.Exists(strfname) Then
            Return True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If IO.File.Exists(strfname) Then
            IO.File.Delete(strfname)
        End If
    End Sub
    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Deletes the question in the selected row on the server after confirmation, then reloads the
    ''' list.
    ''' </summary>
    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        If dgreview.Rows.Count = 0 Then
            MsgBox("Questions not found", MsgBoxStyle.Information, "No questions")
            Exit Sub
        End If
        Dim intindx As Integer = -1
        ' Only the first selected row in grid order is used. If several rows are selected, only
        ' the topmost one is deleted.
        For i As Integer = 0 To Me.dgreview.Rows.Count - 1
            If Me.dgreview.Rows(i).Selected = True Then
                intindx = i
                Exit For
            End If
        Next
        If intindx = -1 Then
            MsgBox("Please select a row for deleting", MsgBoxStyle.Information, "Delete question")
        Else
            Dim intqid As Integer
            If MsgBox("Are you sure to Delete  the Questions ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                ' Cell 0 holds the id as read from the XML text, so a value that is not numeric
                ' throws here.
                intqid = CType(dgreview.Rows(intindx).Cells(0).Value, Integer)
                Call procto_sendqid_fordelete(intqid)
                ' The reload runs whatever the server replied, so the grid shows the server's
                ' state after the attempt.
                Call procto_readfromxmlfile()
            Else
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends op "10" to the script for this exam type. Reply codes 1 to 4 are failures and 5 is
    ''' success. Any other reply ends without a message, and an exception shows its message.
    ''' </summary>
    Private Sub procto_sendqid_fordelete(intqid As Integer)
        Dim strresponse As String
        Dim strop As String = "10"
        ' With an exam type other than "online" or "PPE", the script name stays empty and the
        ' request goes to the server root URL.
        Dim strdeletescript As String = ""
        If strexamtype = "online" Then
            strdeletescript = "AuthorExamOperations.php"
        ElseIf strexamtype = "PPE" Then
            strdeletescript = "PaperExamScripts.php"
        End If
        ' The type lookup is a separate request that runs before the network check below.
        Dim strqtype As String = fetch_qtypefor_qid(CStr(intqid))
        Dim myresponse As WebResponse = Nothing
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim stremr As IO.Stream = Nothing
                Dim uritemp As New Uri(gserverurl + "/" + strdeletescript)
                Dim myrequest As HttpWebRequest
                myrequest = CType(HttpWebRequest.Create(uritemp), HttpWebRequest)
                Dim postdata2 As String
                ' For example, id 4, candidate "7", folder "Exam", mode "1" and type "S" give
                ' "&op=10&candidateid=7&examname=Exam&startqid=4&as=1&qtype=S". The values are
                ' inserted as they stand.
                postdata2 = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" + CStr(intqid) + "&as=" + gstrmode + "&qtype=" + strqtype
                Dim byteArray2 As Byte() = Encoding.UTF8.GetBytes(postdata2)
                myrequest.Method = "POST"
                myrequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream2 As IO.Stream
                postStream2 = myrequest.GetRequestStream()
                postStream2.Write(byteArray2, 0, byteArray2.Length)
                postStream2.Close()
                myresponse = myrequest.GetResponse()
                postStream2 = myresponse.GetResponseStream()
                Dim sr As IO.StreamReader = New IO.StreamReader(postStream2)
                strresponse = sr.ReadToEnd()
                If strresponse = "1" Then
                    MsgBox("Could not delete data from Questions table", MsgBoxStyle.Information, "Delete question")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not reorder Questions table", MsgBoxStyle.Information, "Delete question")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    MsgBox("Could not delete data from answers table", MsgBoxStyle.Information, "Delete question")
                    Exit Sub
                ElseIf strresponse = "4" Then
                    MsgBox("Could not reorder answers table", MsgBoxStyle.Information, "Delete question")
                    Exit Sub
                ElseIf strresponse = "5" Then
                    MsgBox("Question deleted successfully", MsgBoxStyle.Information, "Delete question")
                    Exit Sub
                End If
                ' These closes run only for an unrecognised reply. On the known codes, Exit Sub
                ' skips them and the Finally block closes the response.
                sr.Close()
                postStream2.Close()
                myresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Delete question")
        Finally
            If myresponse IsNot Nothing Then
                myresponse.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Removes a fill-in-the-blank question from Questions and FillNBlankType1 through the shared
    ''' connection, then renumbers the later ids. The deletes must come before update_tables:
    ''' renumbering first would move question qid+1 onto qid, and the deletes would then remove it
    ''' too.
    ''' </summary>
    Private Sub procto_delete_fillinblanktype1ques(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand
        qcmd = New OleDbCommand("delete * from Questions where QID=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from FillNBlankType1 where QID=" & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
        Call update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Removes a testlet question from Questions and its three Testlet tables, then closes the gap
    ''' in ids with update_tables.
    ''' </summary>
    Private Sub procto_delete_testlettypeques(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand
        qcmd = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from Testlet_Scmqus where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from Testlet_ScsubQus where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from Testlet_ScAns where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
        Call update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Removes a hotspot question from Questions and its image coordinates in HSImgCoord, then
    ''' renumbers the later ids.
    ''' </summary>
    Private Sub procto_delete_hotspottypeques(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand
        qcmd = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from HSImgCoord where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
        Call update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Removes a question from Questions, Answers and tblhtmlfilepath, then renumbers the later
    ''' ids.
    ''' </summary>
    Private Sub proctodelete_forsandm(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand

        qcmd = New OleDbCommand("DELETE * from Questions where QId = " & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("DELETE * from Answers where QId = " & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("DELETE * from tblhtmlfilepath where QId = " & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question " & intqid & " is deleted", MsgBoxStyle.Information, "Delete")
        ' The explicit Int16 conversion matches update_tables' parameter and throws
        ' OverflowException for ids above 32767.
        update_tables(CType(intqid, Int16))
    End Sub
    ''' <summary>
    ''' Removes a question from Questions and DragNDrop1, then renumbers the later ids.
    ''' </summary>
    Private Sub procto_delete_dragtype3ques(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand
        qcmd = New OleDbCommand("delete * from Questions where  Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from DragNDrop1 where QID=" & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question Id " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
        Call update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Closes the gap left by a deleted id: every row with a higher QId in each listed table moves
    ''' down by one. For example, deleting 3 from ids 1 to 5 turns 4 and 5 into 3 and 4. The tables
    ''' stay aligned only if every table holding question ids is in this list. Integer arguments
    ''' narrow to Int16 on the call, so ids above 32767 throw.
    ''' </summary>
    Private Sub update_tables(ByVal qid As Int16)
        Dim ucmd As OleDbCommand
        ucmd = New OleDbCommand("UPDATE Questions set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE Answers set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE DragNDrop set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE DragNDrop1 set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE DragDropType1 set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE Coordinates set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE Type1ImagePath set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE Testlet_ScmQus set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE Testlet_ScsubQus set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE Testlet_ScAns set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE tblhtmlfilepath set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE HSImgCoord set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
        ucmd = New OleDbCommand("UPDATE FillNBlankType1 set QId = QId-1 where QId > " & qid, con)
        ucmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Asks for confirmation before clearing the whole exam. Answering No leaves everything as it
    ''' is.
    ''' </summary>
    Private Sub butdeleteall_Click(sender As Object, e As EventArgs) Handles butdeleteall.Click
        Dim intreply As Integer
        intreply = MsgBox("Are you sure to Delete All the Questions ?", MsgBoxStyle.YesNo, "Confirmation")
        If intreply = MsgBoxResult.Yes Then
            Call procto_deleteall_quesfromreview()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Posts op "13" to delete every question of this exam on the server. Reply "3" is success;
    ''' "1", "2", "4", "5" and "6" each show their own failure message. Any other reply ends without
    ''' a message, and an exception shows its message.
    ''' </summary>
    Private Sub procto_deleteall_quesfromreview()
        Dim strresponse As String = ""
        Dim strop As String = "13"
        Dim myresponse As WebResponse = Nothing
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim stremr As IO.Stream = Nothing
                ' This request always goes to AuthorExamOperations.php, whatever the exam type.
                Dim uritemp As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim myrequest As HttpWebRequest
                myrequest = CType(HttpWebRequest.Create(uritemp), HttpWebRequest)
                Dim postdata2 As String
                ' No question id or type is sent, so the server acts on the whole folder named by
                ' candidate, exam and mode.
                postdata2 = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode
                Dim byteArray2 As Byte() = Encoding.UTF8.GetBytes(postdata2)
                myrequest.Method = "POST"
                myrequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream2 As IO.Stream
                postStream2 = myrequest.GetRequestStream()
                postStream2.Write(byteArray2, 0, byteArray2.Length)
                postStream2.Close()
                myresponse = myrequest.GetResponse()
                postStream2 = myresponse.GetResponseStream()
                Dim sr As IO.StreamReader = New IO.StreamReader(postStream2)
                strresponse = sr.ReadToEnd()
                If strresponse = "1" Then
                    MsgBox("Could not delete data from question table", MsgBoxStyle.Information, "Delete all question")
                    Exit Sub
                ElseIf strresponse = "2" Then
                    MsgBox("Could not delete data from answer table", MsgBoxStyle.Information, "Delete all question")
                    Exit Sub
                ElseIf strresponse = "3" Then
                    MsgBox("Deleted successfully", MsgBoxStyle.Information, "Delete all question")
                    dgreview.Rows.Clear()
                    butdeleteall.Enabled = False
                    Exit Sub
                ElseIf strresponse = "4" Then
                    MsgBox("Could not alter question table", MsgBoxStyle.Information, "Delete all question")
                    Exit Sub
                ElseIf strresponse = "5" Then
                    MsgBox("Could not alter answer table", MsgBoxStyle.Information, "Delete all question")
                    Exit Sub
                ElseIf strresponse = "6" Then
                    MsgBox("Could not update xml file", MsgBoxStyle.Information, "Delete all question")
                    Exit Sub
                End If
                sr.Close()
                postStream2.Close()
                myresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Delete all question")
        Finally
            If myresponse IsNot Nothing Then
                myresponse.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor form for the double-clicked question and disposes this form. The editor
    ''' form receives the question through the globals set below.
    ''' </summary>
    Private Sub dgreview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgreview.CellDoubleClick
        Dim intqid As Integer
        Dim strqtype As String
        If dgreview.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' CurrentRow is used, not the clicked cell, and its id cell is converted implicitly to
        ' Integer.
        intqid = dgreview.CurrentRow.Cells(0).Value
        strqtype = fetch_qtypefor_qid(CStr(intqid))
        ' The globals are set before any form is chosen, so they are changed even when no editor
        ' matches the type. The event flag is set to "r".
        gstrqtype = strqtype
        gstrevent = "r"
        gintqid = intqid
        If strexamtype = "online" Then
            ' Online exams map S and M, HT, PDF, FB1, DT2, DT3, DT1 and HS to their editors. An
            ' unknown or failed type opens nothing and leaves this form open.
            If strqtype = "S" Or strqtype = "M" Then
                Dim frmchoice As New frmmcsa
                frmchoice.Show()
                Me.Dispose()
            ElseIf strqtype = "HT" Then
                Dim frmhtmlmcsa As New frmmcsahtmleditor
                frmhtmlmcsa.Show()
                Me.Dispose()
            ElseIf strqtype = "PDF" Then
                Dim frmpdf As New frmpdf
                frmpdf.Show()
                Me.Dispose()
            ElseIf strqtype = "FB1" Then
                Dim frmfillup As New Frmfillinblanktypeques
                frmfillup.Show()
                Me.Dispose()
            ElseIf strqtype = "DT2" Then
                Dim frmdragndrop1 As New frmdragndropmatchtype1
                frmdragndrop1.Show()
                Me.Dispose()
            ElseIf strqtype = "DT3" Then
                Dim frmdragndrop2 As New frmdragndropmatchtype2
                frmdragndrop2.Show()
                Me.Dispose()
            ElseIf strqtype = "DT1" Then
                Dim frmimgdnd As New frmimagedragndrop
                frmimgdnd.Show()
                Me.Dispose()
            ElseIf strqtype = "HS" Then
                Dim frmhs As New frmhotspot
                frmhs.Show()
                Me.Dispose()
            End If
        ElseIf strexamtype = "PPE" Then
            ' Paper exams handle only S, HT and PDF. Any other type, including M, opens nothing.
            If strqtype = "S" Then
                Dim frmpaperchoice As New frmmcsa2
                frmpaperchoice.Show()
                Me.Dispose()
            ElseIf strqtype = "HT" Then
                Dim frmpaperhtml As New frmmcsa1
                frmpaperhtml.Show()
                Me.Dispose()
            ElseIf strqtype = "PDF" Then
                Dim pdf1 As New frmpdf1
                pdf1.Show()
                Me.Dispose()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Posts op "15" to AuthorExamOperations.php with the id as startqid and returns the raw reply
    ''' text as the question type.
    ''' </summary>
    Private Function fetch_qtypefor_qid(ByVal intqid As String) As String
        Dim strresponse As String
        Dim strop As String = "15"
        Dim strqtype As String = ""
        Dim myresponse As WebResponse = Nothing
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim stremr As IO.Stream = Nothing
                Dim uritemp As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim myrequest As HttpWebRequest
                myrequest = CType(HttpWebRequest.Create(uritemp), HttpWebRequest)
                Dim postdata2 As String
                postdata2 = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" + intqid + "&as=" + gstrmode
                Dim byteArray2 As Byte() = Encoding.UTF8.GetBytes(postdata2)
                myrequest.Method = "POST"
                myrequest.ContentType = "application/x-www-form-urlencoded"
                Dim postStream2 As IO.Stream
                postStream2 = myrequest.GetRequestStream()
                postStream2.Write(byteArray2, 0, byteArray2.Length)
                postStream2.Close()
                myresponse = myrequest.GetResponse()
                postStream2 = myresponse.GetResponseStream()
                Dim sr As IO.StreamReader = New IO.StreamReader(postStream2)
                strresponse = sr.ReadToEnd()
                strqtype = strresponse
                ' The return value is set before the check, so a "1" reply is both reported as
                ' "Qid not found" and returned as the type. Callers then match no type branch.
                fetch_qtypefor_qid = strqtype
                If strresponse = "1" Then
                    MsgBox("Qid not found", MsgBoxStyle.Information, "Qid not found")
                    Exit Function

                End If
                sr.Close()
                postStream2.Close()
                myresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Without a network the function returns Nothing, which VB string comparison
                ' treats as "", so callers match no type.
                Exit Function
            End If
        Catch ex As Exception
        Finally
            ' The empty Catch above swallows errors with no message. The function then returns
            ' whatever was assigned before the failure, or Nothing if the failure came first.
            If myresponse IsNot Nothing Then
                myresponse.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Removes an image drag-and-drop question from Questions, DragDropType1, Coordinates and
    ''' Type1ImagePath, then renumbers the later ids.
    ''' </summary>
    Private Sub procto_delete_dragimagetypeques(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand
        qcmd = New OleDbCommand("delete * from Questions where QID=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("DELETE * from DragDropType1 where QId = " & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("DELETE from Coordinates where QId = " & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("DELETE from Type1ImagePath where QId = " & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question Id " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
        Call update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Removes a question from Questions and DragNDrop, then renumbers the later ids.
    ''' </summary>
    Private Sub procto_delete_dragtype2ques(ByVal intqid As Integer)
        Dim qcmd As OleDbCommand
        qcmd = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        qcmd = New OleDbCommand("delete * from DragNDrop where Qid=" & intqid, con)
        qcmd.ExecuteNonQuery()
        MsgBox("Question Id " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
        Call update_tables(intqid)
    End Sub
End Class
