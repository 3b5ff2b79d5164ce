' Lists the signed-in user's saved results in a grid, opens a chosen result in frmsavedres, and
' can write a text report of a result and post it to a web endpoint. Opening a result copies the
' row's name and index into gstrcname and gintcid, sets gblncandres, then disposes this form.
' Sending a report depends on shared fields and on call order: crtextfile_tosendrep must set
' strfname and write the file before fetch_useremailid reads it back. Closing the form through the
' user path exits the application and quietly posts the product id and host name.
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Text

Public Class frmcandresults
    ''' <summary>
    ''' Email address for the report post. Only viewreport assigns it, from the third grid column,
    ''' when gblnmuser is True and that column exists.
    ''' </summary>
    Dim stremailid As String
    ''' <summary>
    ''' Report file name with no directory, built by crtextfile_tosendrep; fetch_useremailid reopens
    ''' the same name under the Reports folder.
    ''' </summary>
    Dim strfname As String
    Private Sub frmcandresults_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The incoming Cancel value is written back unchanged, so this handler never stops the
        ' close; only the UserClosing reason triggers any work here.
        Dim blncancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblncandres1 = False
                ' The rest of this branch still runs after Application.Exit, so the post below
                ' happens while the application shuts down.
                Application.Exit()
                e.Cancel = blncancel
                Try
                    ' When offline, the post is skipped silently; the empty Catch also swallows
                    ' every later failure, so closing never shows an error.
                    If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = False Then
                        Exit Sub
                    End If
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                    Dim request As HttpWebRequest
                    Dim stream As Stream = Nothing
                    Dim url As Uri
                    ' Create a new request to the mentioned URL.
                    url = New Uri("https://www.registration.example/myphp.php")
                    request = DirectCast(WebRequest.Create(url), HttpWebRequest)
                    Dim productid As String = StrPid
                    Dim hstname As String = Dns.GetHostName()
                    Dim ip As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hstname)
                    Dim e1 As String = ip.HostName
                    ' The form body carries two fields, productidvalue and hname, with the host
                    ' name taken from the DNS lookup above.
                    Dim value As String = "productidvalue=" & productid & "&hname=" & e1
                    Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(value)
                    request.Method = "POST"
                    request.ContentType = "application/x-www-form-urlencoded"
                    ' Upload data to the server.
                    stream = request.GetRequestStream()
                    stream.Write(bytes, 0, bytes.Length)
                    stream.Close()
                    ' Get response from server.
                    Dim response As WebResponse = request.GetResponse()
                    stream = response.GetResponseStream()
                    ' Read the stream content.
                    Dim reader As New StreamReader(stream)
                    Dim content As String = reader.ReadToEnd()
                    reader.Close()
                    stream.Close()
                    response.Close()
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub frmcandresults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hidden at load, so fetch_useremailid runs only through this button's click.
        butsendrep.Visible = False
        ' The grid must be filled first, because the highlight step checks Rows.Count and selects
        ' row 0.
        disp_suserdet()
        procto_highlight_firstrow()
    End Sub
    ''' <summary>
    ''' Leaves an existing selection alone, and selects row 0 only when rows exist and none is
    ''' selected. For example, 3 rows with none selected leaves row 0 selected.
    ''' </summary>
    Private Sub procto_highlight_firstrow()
        If dgcandres.Rows.Count = 0 Then
            Exit Sub
        Else
            'Highlight first row sometimes issue
            Dim selectedRowIndex As Integer = -1
            For i = 0 To dgcandres.Rows.Count - 1
                If dgcandres.Rows(i).Selected = True Then
                    selectedRowIndex = i
                    Exit For
                End If
            Next

            If selectedRowIndex = -1 Then
                dgcandres.ClearSelection()
                dgcandres.Rows(0).Selected = True
                dgcandres.Refresh()
            End If
        End If
    End Sub
  
   
    ''' <summary>
    ''' Column 0 (Index) and column 1 (CandidateName) are read later as Cells(0) and Cells(1),
    ''' giving gintcid and gstrcname, so the SELECT column order must stay as it is.
    ''' </summary>
    Private Sub disp_suserdet()
        Dim suser As String = gstrsuser
        ' OleDb binds ? parameters by position, not by name. The current user's rows are listed,
        ' ordered by Index.
        Dim da As New OleDbDataAdapter("SELECT Index,CandidateName FROM ResultsBrief where UserName=? order by Index ", con)
        da.SelectCommand.Parameters.AddWithValue("@UserName", gstrsuser)
        Dim ds As New DataSet
        da.Fill(ds, "ResultsBrief")
        dgcandres.DataSource = ds.Tables("ResultsBrief")
        dgcandres.Columns(0).HeaderText = "S.No."
        dgcandres.Columns(0).Width = 120
        dgcandres.Columns(1).HeaderText = "Candidate Name"
        dgcandres.Columns(1).Width = 150
        'Font of Column Heading
        dgcandres.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        ' The color of a selected cell In DataGridView remains same even after you have lost focus on the control. This happens because dgcandres.DefaultCellStyle.SelectionBackColor property statically sets the selection color of all cells to system color.
        dgcandres.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        dgcandres.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
        'Font of data grid view rows
        Dim introws As Integer = 0
        ' With an empty grid rwCount is -1, so the loop body does not run.
        Dim rwCount As Integer = dgcandres.Rows.Count - 1
        For introws = 0 To rwCount
            dgcandres.Rows.Item(introws).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        Next
    End Sub

    Private Sub butview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butview.Click
        viewreport()
    End Sub
    ''' <summary>
    ''' Uses the first selected row, or row 0 when nothing is selected. Both branches copy the same
    ''' cells into the globals, open frmsavedres and dispose this form.
    ''' </summary>
    Private Sub viewreport()
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found", vbOKOnly + vbInformation, "No Results")
            Exit Sub
        Else
            Dim selectedRowIndex As Integer = -1
            For i = 0 To dgcandres.Rows.Count - 1
                If dgcandres.Rows(i).Selected = True Then
                    selectedRowIndex = i
                    Exit For
                End If
            Next

            ' Example: with 4 rows and none selected, row 0 is selected and used; if row 2 is
            ' selected, row 2 is used.
            If selectedRowIndex = -1 Then
                dgcandres.ClearSelection()
                dgcandres.Rows(0).Selected = True
                dgcandres.Refresh()
                Dim indexsel As Integer = 0
                selectedRowIndex = indexsel
                gstrcname = dgcandres.Rows(indexsel).Cells(1).Value
                gintcid = dgcandres.Rows(indexsel).Cells(0).Value
                ' Checking the column count avoids an index error when the grid holds only the two
                ' columns that disp_suserdet loads.
                If gblnmuser = True AndAlso dgcandres.Columns.Count > 2 Then
                    stremailid = dgcandres.Rows(indexsel).Cells(2).Value
                End If
                gblncandres = True

                Dim frm1 As New frmsavedres
                frm1.Show()
                ' Dispose is used rather than Close, so FormClosing and its Application.Exit do
                ' not run and frmsavedres stays open.
                MyBase.Dispose()
            Else
                gstrcname = dgcandres.Rows(selectedRowIndex).Cells(1).Value
                gintcid = dgcandres.Rows(selectedRowIndex).Cells(0).Value
                If gblnmuser = True AndAlso dgcandres.Columns.Count > 2 Then
                    stremailid = dgcandres.Rows(selectedRowIndex).Cells(2).Value
                End If
                gblncandres = True

                Dim frm1 As New frmsavedres
                frm1.Show()
                MyBase.Dispose()
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' Takes CurrentRow instead of scanning for a selected row, and leaves stremailid untouched.
    ''' </summary>
    Private Sub dgcandres_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgcandres.CellDoubleClick
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found", vbOKOnly + vbInformation, "No Results")
            Exit Sub
        Else
            gstrcname = dgcandres.CurrentRow.Cells(1).Value
            gintcid = dgcandres.CurrentRow.Cells(0).Value
            gblncandres = True
            Dim frm1 As New frmsavedres
            frm1.Show()
            MyBase.Dispose()
        End If
    End Sub


    Private Sub butsendrep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsendrep.Click
        fetch_useremailid()
    End Sub
    ''' <summary>
    ''' A selected row is required here. The report itself is built from gstrcname and gintcid,
    ''' whatever values they currently hold.
    ''' </summary>
    Private Sub fetch_useremailid()
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found", vbOKOnly + vbInformation, "No Results")
            Exit Sub
        Else
            Dim selectedRowIndex As Integer = -1
            For i = 0 To dgcandres.Rows.Count - 1
                If dgcandres.Rows(i).Selected = True Then
                    selectedRowIndex = i
                    Exit For
                End If
            Next
            ' Unlike viewreport, there is no fallback to row 0; with no selection the user is
            ' prompted and nothing is written.
            If selectedRowIndex = -1 Then
                MsgBox("Please select a row for view report")
                Exit Sub
            End If
            ' This must run before the path below is built, because it sets strfname and creates
            ' the file.
            crtextfile_tosendrep()

            Dim str As String = ""
            ' Same path that crtextfile_tosendrep wrote. The local file has no extension, while
            ' the name sent to the server adds ".txt".
            Dim strfilename As String = (App_path() & "\" & "Reports\" & strfname)


            If File.Exists(strfilename) Then
                Dim fs As FileStream = New FileStream(strfilename, FileMode.Open, FileAccess.Read)
                Dim sr As StreamReader = New StreamReader(fs)
                ' ReadToEnd consumes the whole file on the first pass, so the loop body runs once;
                ' an empty file leaves str as "".
                While sr.Peek() <> -1
                    str = sr.ReadToEnd()
                End While
                sr.Close()

                Try
                    ' The network check comes after the report file is written, so the file
                    ' remains in Reports even when nothing is sent.
                    If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = False Then
                        MsgBox("You need internet to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                        Exit Sub
                    End If
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                    Dim request As HttpWebRequest
                    Dim stream As Stream = Nothing
                    Dim url As Uri
                    ' Create a new request to the mentioned URL.
                    url = New Uri("https://www.registration.example/write.php")
                    request = DirectCast(WebRequest.Create(url), HttpWebRequest)
                    Dim strcontent As String = ""
                    strcontent = stremailid
                    Dim strtocck As String = ""
                    strtocck = strfname & ".txt"
                    ' Three form fields are posted: data holds the report text, filename holds
                    ' strfname plus ".txt", and email holds stremailid.
                    Dim value As String = "data=" & str & "&filename=" & strtocck & "&email=" & strcontent
                    Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(value)
                    request.Method = "POST"
                    request.ContentType = "application/x-www-form-urlencoded"
                    ' Upload data to the server.
                    stream = request.GetRequestStream()
                    stream.Write(bytes, 0, bytes.Length)
                    stream.Close()
                    ' Get response from server.
                    Dim response As WebResponse = request.GetResponse()
                    stream = response.GetResponseStream()
                    ' Read the stream content.
                    Dim reader As New StreamReader(stream)

                    Dim content As String = reader.ReadToEnd()
                    reader.Close()
                    stream.Close()
                    ' The server's reply text is shown to the user as it is.
                    MsgBox(content)
                    response.Close()
                Catch ex As Exception
                    ' Any failure in the request, whatever its cause, is reported as a connection
                    ' problem.
                    MsgBox("Unable to send report,please check internet connection", vbInformation, "No internet connection")
                End Try
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Writes one plain-text report for the result matching gstrcname and gintcid. The reader's
    ''' Item indexes follow the SELECT order: 0 name, 1 exam, 2 date, 3 time, 4 score, 5 pass score,
    ''' 6 max score, 7 percentage, 8 result, 9 exam number.
    ''' </summary>
    Private Sub crtextfile_tosendrep()
        Dim cmd As OleDbCommand
        Dim sw As IO.StreamWriter
        cmd = New OleDbCommand("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,ExamNum FROM Muser_ResultsBrief where CandidateName=? and [Index]=?", con)
        ' OleDb binds these parameters by position, so CandidateName must be added before Index to
        ' match the ? order.
        cmd.Parameters.AddWithValue("@CandidateName", gstrcname)
        cmd.Parameters.AddWithValue("@Index", gintcid)
        Dim rd As OleDbDataReader
        rd = cmd.ExecuteReader()
        ' Example: gstrcname "ABC" and gintcid 7 give "ABC7_rep".
        strfname = gstrcname & gintcid & "_rep"
        Dim strfilename1 As String = (App_path() & "\" & "Reports\" & strfname)
        ' A StreamWriter on a plain path overwrites any earlier report of the same name.
        sw = New StreamWriter(strfilename1)
        rd.Read()
        sw.WriteLine("Candidate Name : " & rd.Item(0) & "     Date :" & rd.Item(2) & "    Time : " & rd.Item(3))
        sw.WriteLine("Exam Details")
        sw.WriteLine(" Exam Title :" & rd.Item(1))
        sw.WriteLine(" Exam Code :" & rd.Item(9))
        sw.WriteLine(" Result :" & rd.Item(8))
        sw.WriteLine("Score Details ")
        sw.WriteLine(" Max Score :" & rd.Item(6))
        sw.WriteLine(" Pass Score :" & rd.Item(5))
        sw.WriteLine(" Percentage :" & rd.Item(7))
        sw.WriteLine(" Score obtained :" & rd.Item(4))
        sw.Close()
        rd.Close()
    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        ' Close goes through FormClosing, unlike the Dispose calls used when opening a result.
        Me.Close()
    End Sub
End Class
