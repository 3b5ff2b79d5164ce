' Downloads a corrected answer-sheet PDF from the exam server and shows it read-only in a WPF PDF
' viewer hosted inside Panel1. The constructor gets the admin id, then proctodownload_anssheet
' reads the exam name from AdminConfig over the shared connection con and builds the server URL
' and local path. It downloads through GetFile only when a network is available, and a stale local
' copy is deleted first. GetFile is synchronous, so the file is on disk before the viewer is given
' gstranssheetfilename.
Imports System.Windows.Forms.Integration

Public Class frmanssheetcorrected

    ''' <summary>
    ''' Raw ExamName value, which may carry an admin suffix after '#'.
    ''' </summary>
    Dim strexname As String
    Dim stradminid As String
    ''' <summary>
    ''' Bridges the WPF PDFViewer control into this WinForms form.
    ''' </summary>
    Dim elementHost As ElementHost = Nothing
    Private PDFViewer As New PDFViewer

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        stradminid = functo_ret_adminid()

        'Call procedure to download anssheet
        proctodownload_anssheet()
        ' Hosting is set up only after the download attempt has returned.
        elementHost = New ElementHost()
        elementHost.AutoSize = True
        elementHost.Size = Panel1.Size
        Me.Panel1.Controls.Add(elementHost)
        elementHost.Child = PDFViewer
        elementHost.Margin = New Padding(0, 0, 0, 0)
        elementHost.Region = New Drawing.Region()
        elementHost.BackColor = Drawing.Color.White
        ' Turns off annotation so the corrected sheet is view-only.
        PDFViewer.pdf_annotation = False
        PDFViewer.PDF_Filepath = gstranssheetfilename

    End Sub

    Private Sub frmanssheetcorrected_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub proctodownload_anssheet()

        Dim strtext As String
        Dim strfname As String

        Dim stradminname As String

        'Concat adminid to adminname
        Dim strexamname As String
        Dim stradmin As String
        Dim strserversubfolder As String


        strexname = functo_ret_examname()

        ' For example "Physics#A1" gives strexamname "Physics" and stradmin "A1". With no '#',
        ' UBound is 0, so the whole string is used and stradmin becomes "NA".
        Dim arrstring() As String = Split(strexname, "#")
        If UBound(arrstring) > 0 Then
            strexamname = arrstring(0)
            stradmin = arrstring(1)
        Else
            strexamname = strexname
            stradmin = "NA"
        End If

        ' For example, admin id "7" and exam "Physics" give the server folder "User7_Physics".
        stradminname = "User" & stradminid & "_" & strexamname

        'Concat server path
        strtext = gserverurl & "/" & stradminname & "/examiner_uploads/" & gstranssheetfilename

        'clocal file to be saved
        strfname = App_path() & "\" & gstranssheetfilename
        strserversubfolder = App_path() & "/"

        'Check if the file exists in local device
        '> Delete if exists
        If checkfor_fileexists(strfname) AndAlso System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then procto_delete_file(strfname)

        'Download the file from the url
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then GetFile(strtext, strfname)

    End Sub
    ''' <summary>
    ''' Returns False by default when the file is absent, because the function result is never set
    ''' in that case.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If IO.File.Exists(strfname) Then checkfor_fileexists = True
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If IO.File.Exists(strfname) Then
            IO.File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first row of AdminConfig and returns "" when the table is empty. It expects
    ''' con to be open.
    ''' </summary>
    Private Function functo_ret_examname() As String
        Dim strsql As String
        Dim rsrec As OleDb.OleDbDataReader
        Dim cmd As OleDb.OleDbCommand

        functo_ret_examname = ""
        strsql = "SELECT ExamName FROM AdminConfig "

        cmd = New OleDb.OleDbCommand(strsql, con)
        rsrec = cmd.ExecuteReader
        If rsrec.HasRows Then
            rsrec.Read()
            functo_ret_examname = rsrec(0)
        End If
        rsrec.Close()
    End Function
    Private Sub GetFile(ByVal filename As String, ByVal newFile As String)

        Dim RespStream As IO.Stream = Nothing
        Dim FileStream As IO.FileStream = Nothing
        Dim Req As System.Net.HttpWebRequest
        Dim Resp As System.Net.HttpWebResponse = Nothing

        ' Sets the TLS versions for the whole process, not just this request.
        Net.ServicePointManager.SecurityProtocol = (Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12)
        Req = DirectCast(Net.WebRequest.Create(filename), Net.HttpWebRequest)

        Try

            ' Download file to the temp location
            Net.ServicePointManager.SecurityProtocol = (Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12)
            Resp = DirectCast(Req.GetResponse(), Net.HttpWebResponse)
            RespStream = Resp.GetResponseStream()

            ' A VB array bound is inclusive, so this buffer holds 50,000,001 bytes. At most that
            ' many bytes are kept.
            Dim byteArray = New Byte(50000000) {}
            Dim offset = byteArray.Length
            Dim totalbytes = 0

            ' offset is the free space left in the buffer and totalbytes is the next write
            ' position. The loop ends at end of stream or when the buffer is full.
            While (offset > 0)

                Dim bytesread = RespStream.Read(byteArray, totalbytes, offset)
                If bytesread = 0 Then Exit While
                totalbytes += bytesread
                offset -= bytesread
            End While

            FileStream = New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)

            FileStream.Write(byteArray, 0, totalbytes)
            RespStream.Close()
            FileStream.Close()

        Catch ex As Exception
            ' Errors are reported and swallowed, so the constructor still goes on to open the
            ' viewer.
            MsgBox(ex.Message)


        Finally
            ' Covers the exception path. Closing a stream a second time after the normal close
            ' does nothing.
            If FileStream IsNot Nothing Then FileStream.Close()
            If RespStream IsNot Nothing Then RespStream.Close()
            If Resp IsNot Nothing Then Resp.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form with a message when the local answer sheet is missing.
    ''' </summary>
    Private Sub display_anssheet()

        'Check file exists-Open
        If IO.File.Exists(App_path() & "\" & gstranssheetfilename) Then
        Else
            MsgBox("Answer sheet not exist")
            Me.Close()
        End If

    End Sub

    Private Sub frmanssheetcorrected_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Dim cancel As Boolean = e.Cancel
            Dim reason As CloseReason = e.CloseReason
            ' Only a user-initiated close disposes the form here.
            If reason = CloseReason.UserClosing Then
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
