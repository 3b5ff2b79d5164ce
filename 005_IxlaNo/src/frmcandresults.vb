' Lists the candidates whose results exist for the configured exam and hands the chosen one to
' frmsaveres. On load it reads the admin id and exam name, then posts op=2 to the server script to
' ask whether results exist. Only on a "1" reply does it download resultlist.xml into the
' application folder, load it into a DataTable, drop blank rows, and reduce it to distinct
' CandidateName/UserName pairs. Pairs whose UserName equals gstremailid fill the grid. The view
' button copies the chosen row's tagged UserName into gstrcandemailid before opening frmsaveres.
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Data
Imports System.Xml


Public Class frmcandresults
    ''' <summary>
    ''' Combined exam name from AdminConfig, possibly "exam#subtest"; both server calls split it the
    ''' same way.
    ''' </summary>
    Dim strexname As String
    Dim stradminid As String
    ''' <summary>
    ''' Full contents of resultlist.xml; replaced on every load and filtered in place by the
    ''' blank-row removal.
    ''' </summary>
    Dim dtques As DataTable
    ''' <summary>
    ''' Distinct CandidateName/UserName pairs taken from dtques; this is what the grid is built
    ''' from.
    ''' </summary>
    Dim dtUniqRecords As DataTable
    Private Sub frmcandresults_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so a selection left from an earlier visit cannot reach frmsaveres if
        ' nothing is chosen here.
        gstrcandemailid = ""
        stradminid = functo_ret_adminid()
        strexname = functo_ret_examname()
        ' Must run after both fields above are set, because the server request and the download
        ' path read them.
        procto_get_reslistfromserver()
    End Sub
    Private Function functo_ret_examname() As String
        Dim com1 As OleDbCommand
        Dim rsAccess As OleDbDataReader
        Dim strname As String

        strname = ""
        ' Only the first returned row is read; with no rows the function returns an empty string.
        com1 = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        rsAccess = com1.ExecuteReader

        If rsAccess.HasRows Then
            rsAccess.Read()
            strname = rsAccess.Item(0)
        End If
        rsAccess.Close()
        Return strname
    End Function

    Private Sub procto_get_reslistfromserver()
        Me.Cursor = Cursors.WaitCursor
        Dim strexamname As String
        Dim strsubtest As String
        Dim testnames() As String

        ' "Maths#Paper1" gives exam "Maths" and subtest "Paper1"; "Maths" alone gives subtest
        ' "NA". Anything after a second "#" is ignored.
        testnames = Split(strexname, "#")
        If UBound(testnames) > 0 Then
            strexamname = testnames(0)
            strsubtest = testnames(1)
        Else
            strexamname = strexname
            strsubtest = "NA"
        End If

        Dim strop As String
        strop = "2" ' to get the results list from the certain exam
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' Set before the request so an HTTPS server URL can negotiate TLS 1.0, 1.1 or 1.2.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim myHttpWebRequest1 As HttpWebRequest
                Dim myStream As IO.Stream = Nothing
                Dim myUri As Uri
                myUri = New Uri(gserverurl & "/PaperExamEngineScripts.php")
                myHttpWebRequest1 = HttpWebRequest.Create(myUri)
                Dim postData1 As String = ""

                ' Form-encoded body with each value escaped. op "2" asks the script whether a
                ' results list exists for this exam, admin and subtest.
                postData1 = "&op=" & Uri.EscapeDataString(strop) & "&examname=" & Uri.EscapeDataString(strexamname) & "&adminid=" & Uri.EscapeDataString(stradminid) & "&subtest=" & Uri.EscapeDataString(strsubtest)
                Dim postBytes1() As Byte = System.Text.Encoding.UTF8.GetBytes(postData1)
                myHttpWebRequest1.Method = "POST"
                myHttpWebRequest1.ContentType = "application/x-www-form-urlencoded"
                myStream = myHttpWebRequest1.GetRequestStream()
                myStream.Write(postBytes1, 0, postBytes1.Length)
                myStream.Close()
                Dim myHttpWebResponse1 As WebResponse = myHttpWebRequest1.GetResponse
                Using myHttpWebResponse1
                myStream = myHttpWebResponse1.GetResponseStream
                Using myReader1 As StreamReader = New StreamReader(myStream)
                Dim Strresult As String
                Strresult = myReader1.ReadToEnd()


                ' Only an exact "1" continues to the download. Any other reply, including an error
                ' text, is treated like "0" and closes the form.
                If Strresult = "0" Then  'there are no files present
                    MsgBox("There are no results present for this Exam", MsgBoxStyle.Information, "No results")
                    Me.Cursor = Cursors.Default
                    Me.Close()
                ElseIf Strresult = "1" Then  'there are files present
                    procto_readfromxmlfile() ' read from xml file
                    Me.Cursor = Cursors.Default
                Else
                    MsgBox("There are no results present for this Exam", MsgBoxStyle.Information, "No results")
                    Me.Cursor = Cursors.Default
                    Me.Close()
                End If
                myReader1.Close()
                myStream.Close()
                myHttpWebResponse1.Close()
                End Using
                End Using
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' Network, HTTP and parsing failures all end here with only a message box; the form
            ' stays open with whatever the grid holds.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub procto_readfromxmlfile()
        'this functioin reads the resultlist xml file directly
        Dim strfilepath As String = ""
        Dim strnewfilepath As String = ""
        Dim flagexists As Integer = 0
        Dim strusername As String = ""

        Me.Cursor = Cursors.WaitCursor

        Dim strexamname As String
        Dim strsubtest As String
        Dim testnames() As String

        testnames = Split(strexname, "#")
        If UBound(testnames) > 0 Then
            strexamname = testnames(0)
            strsubtest = testnames(1)
        Else
            strexamname = strexname
            strsubtest = "NA"
        End If

        ' For admin id "7" and exam "Maths", the folder is "User7_Maths" and the URL becomes
        ' gserverurl/User7_Maths/results/resultlist.xml. The subtest is not part of the path.
        strusername = "User" & stradminid & "_" & strexamname
        strfilepath = gserverurl & "/" & strusername & "/results/resultlist.xml"
        strnewfilepath = App_path() & "\resultlist.xml"
        Dim strhttpurl As String = App_path() & "/"
        ' The old copy is removed first because GetFile opens with OpenOrCreate. That mode does
        ' not truncate, so a shorter download would otherwise keep the old file's trailing bytes.
        If checkfor_fileexists(strnewfilepath) = True Then
            procto_delete_file(strnewfilepath)
        End If

        If (NetworkInterface.GetIsNetworkAvailable()) Then  ' if internet is available then only proceed
            ' The grid is filled only when the download reaches the file. A failed download closes
            ' the form.
            If GetFile(strfilepath, strnewfilepath) Then
                procto_writexmltodatatable() ' load candidate names
            Else
                MsgBox("Results not found", MsgBoxStyle.Information, "No results")
                Me.Cursor = Cursors.Default
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Falls through to the Boolean default, False, when the file is missing.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If IO.File.Exists(strfname) Then
            Return True
        End If
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub

    Private Sub procto_writexmltodatatable()
        'this function writes the data from resultlist.xml to datatable
        Dim strfname As String
        ' ReadXml infers the table layout from the file. Only the first inferred table is used,
        ' and a missing file leaves dtques empty.
        Dim dSet As New DataSet
        dtques = New DataTable
        dtques.Rows.Clear()
        strfname = App_path() & "\resultlist.xml"
        If IO.File.Exists(strfname) Then
            dSet.ReadXml(App_path() & "\resultlist.xml")
            If dSet.Tables.Count > 0 Then dtques = dSet.Tables(0)
        End If

        If dtques.Rows.Count > 0 Then
            proctodelete_blankrowsfromdatatablebit()
            GetDistinctRecords()
            Dim slno As Integer
            Dim struemailid As String
            'next load candidate names if email id matches
            For Each dr As DataRow In dtUniqRecords.Rows
                struemailid = dr("UserName")
                If struemailid = gstremailid Then
                    dgcandres.Rows.Add()
                    ' slno starts at the Integer default 0, so it is both the grid row index and,
                    ' plus one, the shown serial. Two matches fill rows 0 and 1, numbered 1 and 2.
                    dgcandres.Rows(slno).Cells(0).Value = slno + 1
                    dgcandres.Rows(slno).Cells(1).Value = dr("CandidateName")
                    ' The UserName is kept in the Tag so viewreport can pass it on without showing
                    ' it.
                    dgcandres.Rows(slno).Cells(1).Tag = dr("UserName")
                    slno += 1
                End If
            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub proctodelete_blankrowsfromdatatablebit()
        'this delete the blank rows in the datatable
        Dim drArr As DataRow()
        ' Removes a row only when both CandidateName and UserName are null or empty; a row with
        ' just one of them blank stays. The loop walks this returned array, not the table itself,
        ' so removing rows does not disturb it.
        drArr = dtques.Select("isnull(CandidateName,'')='' and isnull(UserName,'')=''")
        For Each dr As DataRow In drArr
            dtques.Rows.Remove(dr)
        Next
        dtques.AcceptChanges()
    End Sub

    Private Sub GetDistinctRecords()
        ' ***************************
        ' Purpose:     To get the unique records from the datatable
        ' ***************************
        dtUniqRecords = New DataTable
        ' The True argument keeps one row per distinct pair of the two named columns. Repeated
        ' entries for the same candidate collapse into one grid row.
        dtUniqRecords = dtques.DefaultView.ToTable(True, "CandidateName", "UserName")
    End Sub

    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        Dim myreq As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)

        Try
            Dim httpRes As HttpWebResponse
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

            httpRes = DirectCast(myreq.GetResponse(), HttpWebResponse)
            Using httpRes
            Using rStream As Stream = httpRes.GetResponseStream()

            ' Holds 50,000,001 bytes (upper bound 50000000); the whole response is collected here
            ' before anything is written.
            Dim buffer(50000000) As Byte
            Dim bytesToRead As Integer = buffer.Length
            Dim bytesRead As Integer = 0


            ' Ends when Read returns 0 at end of stream, or when the buffer is full. Each pass
            ' appends at offset bytesRead.
            While bytesToRead > 0

                Dim n As Integer = rStream.Read(buffer, bytesRead, bytesToRead)
                If n = 0 Then
                    Exit While
                End If

                bytesRead += n
                bytesToRead -= n


            End While


            Using fstr As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' Writes only the bytes actually received, not the whole buffer.
            fstr.Write(buffer, 0, bytesRead)


            rStream.Close()

            fstr.Close()

            Return True
            End Using
            End Using
            End Using

        Catch ex As Exception

            ' Any failure, including a 404 for a missing results file, is reported to the caller
            ' as False.
            Return False

        End Try

    End Function

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmcandresults_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Only closing by the user also exits the whole application.
                update_candidate_loggedout() 'the results login took the seat (op 19), as frmsaveres gives it back
                Application.Exit()
        End Select
    End Sub

    Private Sub butview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butview.Click
        viewreport()
    End Sub
    Private Sub viewreport()
        Dim strsel As String
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found", MsgBoxStyle.Information, "No results")
            Exit Sub
        End If
        'make sure that a name is selected
        Dim i, n As Integer
        n = -1 'this represents nothing selected
        ' Stops at the first selected row, so i and n are equal after the loop whenever something
        ' is selected.
        For i = 0 To dgcandres.Rows.Count - 1
            If dgcandres.Rows(i).Selected Then
                n = i
                Exit For 'if we break the looping is more efficient
            End If
        Next

        ' With no selection, the first row is selected and its candidate is used.
        If n = -1 Then
            'nothing selected at all so make the first item selected.
            dgcandres.ClearSelection()
            dgcandres.Rows(0).Selected = True
            dgcandres.Refresh()
            i = 0
            n = i
            ' Cells(1).Tag holds the UserName stored when the grid was filled; frmsaveres receives
            ' it through gstrcandemailid.
            gstrcandemailid = dgcandres.Rows(i).Cells(1).Tag
            Dim f1 As New frmsaveres
            f1.Show()
            Me.Dispose()
            Exit Sub
        End If
        ' i still holds the index of the first selected row found by the loop.
        strsel = dgcandres.Rows(i).Cells(1).Tag
        gstrcandemailid = strsel
        Dim f As New frmsaveres
        f.Show()
        Me.Dispose()
    End Sub
End Class
