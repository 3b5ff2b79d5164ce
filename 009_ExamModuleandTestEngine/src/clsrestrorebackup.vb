Imports System.IO
Imports System.IO.Compression
Imports System.Net

''' <summary>
''' Restores a backup the dashboard's Backup took (the zip AuthorExamBackup.php makes of the
''' account's exam data), and finds duplicate questions in an exam.
''' Progress is reported with changeprogressvalue: a value above 100 sets the bar's maximum to
''' (value - 100), any other value is the bar's position.
''' </summary>
Public Class clsrestrorebackup
    Public Event changeprogressvalue(intprgcnt As Integer)
    ''' <summary>True after a restore the server accepted.</summary>
    Public gblnrestore As Boolean = False

    ''' <summary>
    ''' Uploads the backup zip into the account's folder on the server (User(id)) and asks the
    ''' server to restore it (AuthorExamBackup.php op 2). Returns "" when the restore ran (then
    ''' gblnrestore tells whether it succeeded), else the message to show.
    ''' </summary>
    Public Function proctorestore_examdata(ByVal strbackupfile As String) As String
        gblnrestore = False
        RaiseEvent changeprogressvalue(10)
        If Not File.Exists(strbackupfile) Then Return "Backup file not found"
        Dim intentries As Integer
        Try
            Using zip As ZipArchive = ZipFile.OpenRead(strbackupfile)
                intentries = zip.Entries.Where(Function(en) en.Length > 0).Count()
            End Using
        Catch ex As InvalidDataException
            Return "Invalid backup file, please select a backup zip file"
        End Try
        ' An empty backup restores nothing: gblnrestore stays False.
        If intentries = 0 Then Return ""
        RaiseEvent changeprogressvalue(30)
        Dim strname As String = Path.GetFileName(strbackupfile)
        Dim strlocal As String = App_path() & "\" & strname
        If Not String.Equals(Path.GetFullPath(strlocal), Path.GetFullPath(strbackupfile), StringComparison.Ordinal) Then File.Copy(strbackupfile, strlocal, True)
        Dim strfolder As String = "User" & gstrcandid
        procto_createftpfolder(strfolder)
        Dim strerr As String = functo_uploadfile(strname, strfolder)
        If strerr <> "" Then Return "Unable to upload the backup file: " & strerr
        RaiseEvent changeprogressvalue(70)
        Dim strreply As String = functo_posttoserver("AuthorExamBackup.php?aid=" & gstrcandid, "&op=2&aid=" & gstrcandid & "&filename=" & Uri.EscapeDataString(strname))
        If strreply = "" Then Return "Unable to connect to the server, please try later"
        gblnrestore = (strreply = "1")
        RaiseEvent changeprogressvalue(100)
        Return ""
    End Function

    ''' <summary>
    ''' True when two questions of the exam are the same: same type, same text (HTML compared as
    ''' text) and the same answers with the same correct flags. Reads the exam's Questions.csv and
    ''' Answers.csv (AuthorImportExport op 1) into the program folder; the caller deletes them.
    ''' </summary>
    Public Function check_duplicate_quesexists(ByVal strexamname As String) As Boolean
        Dim strid As String = If(gstrmode = "2", gstradminid, gstrcandid)
        functo_posttoserver("AuthorImportExport.php", "&op=1&candidateid=" & strid & "&examname=" & strexamname)
        Dim strfolder As String = "User" & strid & "_" & strexamname
        If Not functo_downloadfile(strfolder & "/Questions.csv", App_path() & "\Questions.csv") Then Return False
        functo_downloadfile(strfolder & "/Answers.csv", App_path() & "\Answers.csv")
        Dim dtans As DataTable = If(File.Exists(App_path() & "\Answers.csv"), functoret_csvtable(App_path() & "\Answers.csv"), New DataTable)
        Return functoret_duplicateqids(functoret_csvtable(App_path() & "\Questions.csv"), dtans).Count > 0
    End Function

    ''' <summary>The QIds of questions that repeat an earlier question of the list.</summary>
    Public Shared Function functoret_duplicateqids(ByVal dtques As DataTable, ByVal dtans As DataTable) As List(Of String)
        Dim lstdup As New List(Of String)
        Dim setseen As New HashSet(Of String)
        For Each drques As DataRow In dtques.Rows
            Dim strqtype As String = drques("QType") & ""
            Dim strkey As String = strqtype & vbLf & functoret_plain(strqtype, drques("QName") & "")
            If dtans.Columns.Contains("QId") Then
                For Each drans As DataRow In dtans.Rows
                    If (drans("QId") & "") = (drques("QId") & "") Then
                        strkey = strkey & vbLf & functoret_plain(strqtype, drans("Answer") & "") & "=" & If(dtans.Columns.Contains("CorrectAns"), drans("CorrectAns") & "", "")
                    End If
                Next
            End If
            If Not setseen.Add(strkey.ToLowerInvariant()) Then lstdup.Add(drques("QId") & "")
        Next
        Return lstdup
    End Function

    Private Shared Function functoret_plain(ByVal strqtype As String, ByVal strtext As String) As String
        If strqtype = "HT" Then strtext = HTMLToText(strtext)
        Return Trim(strtext)
    End Function
End Class
