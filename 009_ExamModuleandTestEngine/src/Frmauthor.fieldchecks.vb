' Turns the question, explanation, answer and exhibit values read during a question import into
' database-ready text, and handles the sample-sheet download and the import button.
' butimportques_Click stores the chosen file's extension in the shared strexcelext, and the
' validate_ helpers read it later to decide whether referenced PDFs are copied into the
' application folder. Text values have their single quotes doubled for SQL string literals before
' they are returned. The download link copies the bundled sample workbook to the desktop and then
' uploads it over FTPS.
Imports System.IO
Imports System.Net

Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the stored form of a question for its type. "S" and "M" keep the escaped text, "PDF"
    ''' keeps only the file name, and "HT" goes through the editor save helper. Any other type
    ''' reaches End Function and returns Nothing.
    ''' </summary>
    Private Function validate_questions(ByVal strques As String, ByVal strqtype As String) As String
        Select Case strqtype
            Case "S", "M"
                strques = Replace(strques, "'", "''")
                strques = replace_doublequotes(strques)
                ' "NA" marks an absent question, so it is stored as an empty string.
                If strques = "NA" Then
                    strques = ""
                    Return strques
                Else
                    Return strques
                End If

            Case "PDF"
                'store the pdffile to  inside application path under question folder
                Dim strext As String = IO.Path.GetExtension(strques)
                ' The comparison ignores case, so "x.PDF" is kept like "x.pdf".
                If Not String.Equals(strext, ".pdf", StringComparison.OrdinalIgnoreCase) Then
                    strques = ""
                    Return strques
                End If

                Dim strfilepath1 As String = strques
                Dim strfilename As String = Path.GetFileName(strfilepath1)
                ' strexcelext comes from butimportques_Click, so a CSV import skips the copy and
                ' stores only the name.
                If Not strexcelext = ".csv" Then
                    copy_thefiles_toapppath(strfilepath1, strfilename)
                End If

                'store only filename to database table
                strques = IO.Path.GetFileName(strques)
                strques = Replace(strques, "'", "''")
                strques = replace_doublequotes(strques)
                Return strques

            Case "HT"
                ' The image helper is called for its side effects on the saved content, and its
                ' return value is not used.
                strques = save_editorcontent_inaddmode1(strques)
                functoret_imagfile(strques)
                strques = Replace(strques, "'", "''")
                strques = replace_doublequotes(strques)
                Return strques
        End Select
    End Function
    ''' <summary>
    ''' Works like validate_questions, except that a PDF explanation of "NA" comes back unchanged as
    ''' "NA" instead of as an empty string.
    ''' </summary>
    Private Function validate_explanation(ByVal strexpln As String, ByVal strqtype As String) As String
        Select Case strqtype
            Case "S", "M"
                strexpln = Replace(strexpln, "'", "''")
                strexpln = replace_doublequotes(strexpln)
                Return strexpln
            Case "PDF"
                If Not strexpln = "NA" Then
                    Dim strext As String = ""
                    strext = IO.Path.GetExtension(strexpln)
                    ' A path such as "notes.docx" gives ".docx", so the explanation becomes "".
                    If Not String.Equals(strext, ".pdf", StringComparison.OrdinalIgnoreCase) Then
                        strexpln = ""
                        Return strexpln
                    End If
                    Dim strfilepath1 As String = strexpln
                    Dim strfilename As String = Path.GetFileName(strfilepath1)
                    If Not strexcelext = ".csv" Then
                        copy_thefiles_toapppath(strfilepath1, strfilename)
                    End If

                    'store only filename to database table
                    strexpln = IO.Path.GetFileName(strexpln)
                    strexpln = Replace(strexpln, "'", "''")
                    strexpln = replace_doublequotes(strexpln)
                    Return strexpln
                Else
                    Return strexpln
                End If
            Case "HT"
                strexpln = save_editorcontent_inaddmode1(strexpln)
                functoret_imagfile(strexpln)
                strexpln = Replace(strexpln, "'", "''")
                strexpln = replace_doublequotes(strexpln)
                Return strexpln
        End Select
    End Function
    ''' <summary>
    ''' Unlike the question and explanation paths, an exhibit is copied whatever the import
    ''' extension, and only its file name is returned. "NA" passes through untouched.
    ''' </summary>
    Private Function functoret_exhibitpath(ByVal strexhibitpath As String) As String
        If Not strexhibitpath = "NA" Then
            Dim strfilepath As String = strexhibitpath
            Dim strfilename As String = Path.GetFileName(strfilepath)
            copy_thefiles_toapppath(strfilepath, strfilename)
            strexhibitpath = Path.GetFileName(strexhibitpath)
        End If
        Return strexhibitpath
    End Function
    ''' <summary>
    ''' k is the option position, from 1 to 6. For "PDF", the incoming text is replaced by the
    ''' option letter, so k=3 gives "C" whatever the cell held. Options 5 and 6 keep "NA" so that
    ''' absent options stay marked. A k outside 1 to 6 returns Nothing.
    ''' </summary>
    Private Function validate_ans(ByVal strans As String, ByVal strqtype As String, ByVal k As Integer) As String
        Select Case strqtype
            Case "S", "M"
                strans = Replace(strans, "'", "''")
                strans = replace_doublequotes(strans)
                Return strans
            Case "PDF"
                If k = 1 Then
                    strans = "A"
                    strans = Replace(strans, "'", "''")
                    strans = replace_doublequotes(strans)
                    Return strans
                ElseIf k = 2 Then
                    strans = "B"
                    strans = Replace(strans, "'", "''")
                    strans = replace_doublequotes(strans)
                    Return strans
                ElseIf k = 3 Then
                    strans = "C"
                    strans = Replace(strans, "'", "''")
                    strans = replace_doublequotes(strans)
                    Return strans
                ElseIf k = 4 Then
                    strans = "D"
                    strans = Replace(strans, "'", "''")
                    strans = replace_doublequotes(strans)
                    Return strans
                ElseIf k = 5 Then
                    If Not strans = "NA" Then
                        strans = "E"
                        strans = Replace(strans, "'", "''")
                        strans = replace_doublequotes(strans)
                        Return strans
                    Else
                        Return strans
                    End If
                ElseIf k = 6 Then
                    If Not strans = "NA" Then
                        strans = "F"
                        strans = Replace(strans, "'", "''")
                        strans = replace_doublequotes(strans)
                        Return strans
                    Else
                        Return strans
                    End If

                End If

            Case "HT"
                ' HTML answers other than "NA" go through the editor save helper and the image
                ' helper, and the text is returned without the quote doubling used above.
                If Not strans = "NA" Then
                    strans = save_editorcontent_inaddmode1(strans)
                    functoret_imagfile(strans)
                    Return strans
                Else
                    Return strans
                End If

        End Select
    End Function
    ''' <summary>
    ''' Checks in order: empty, the literal "0", then a numeric value above 10. "10" passes and "11"
    ''' fails. Only the exact string "0" is caught by the zero test, because "00" has a Val of 0 and
    ''' fails no check.
    ''' </summary>
    Private Function validate_grade(ByVal strgrade As String) As Boolean
        validate_grade = True
        If strgrade = "" Then
            MsgBox("Please enter grade", MsgBoxStyle.Information, "Grade")
            validate_grade = False
        ElseIf strgrade = "0" Then
            MsgBox("Grade cannot be zero", MsgBoxStyle.Information, "Grade")
            validate_grade = False
        ElseIf Val(strgrade) > 10 Then
            MsgBox("Grade cannot be greater than 10", MsgBoxStyle.Information, "Grade")
            validate_grade = False
        End If
    End Function
    ''' <summary>
    ''' Walks the string from the left, dropping one character per pass. A character outside ASCII
    ''' 48 to 57 ('0' to '9') stops the loop with bln False. "12" gives True, while "1.5" and "-3"
    ''' give False.
    ''' </summary>
    Private Function isnumeric_grade(ByVal strtmpvalue As String) As Boolean
        Dim i As Integer
        Dim strchar As String
        Dim lngascii As Integer
        Dim bln As Boolean
        Dim strtmpvalue1 As String
        strtmpvalue1 = strtmpvalue
        For i = 1 To Len(strtmpvalue)
            strchar = Microsoft.VisualBasic.Left(strtmpvalue1, 1)
            lngascii = Asc(strchar)
            If lngascii >= 48 And lngascii <= 57 Then
                'is a digit
                bln = True
            Else
                bln = False
                Exit For
            End If
            strtmpvalue1 = Microsoft.VisualBasic.Right(strtmpvalue1, Len(strtmpvalue1) - 1)
        Next

        ' An empty string never enters the loop, so bln keeps its default of False and the result
        ' is False.
        isnumeric_grade = False
        If bln = True Then
            isnumeric_grade = True
            Exit Function
        End If
    End Function

    Private Sub lbldownloadexcelfile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbldownloadexcelfile.LinkClicked

        'logic for downloading the excelfile to user drive

        Dim strpath As String = App_path() & "\SampleQusExcelfile.xls"
        Dim strfiname As String = "SampleQus_Excelfile.xls"
        Dim strdisplaymessage As String = "File is copied and saved to your desktop,please refer the file for format"
        Dim targetPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim destFile As String = targetPath & "\" & strfiname

        Try
            ' File.Copy without an overwrite flag throws when the target exists, so any earlier
            ' copy is deleted first.
            If (System.IO.File.Exists(destFile)) Then
                procto_delete_file(destFile)
            End If
            System.IO.Directory.CreateDirectory(targetPath) ' a Linux home may have no Desktop folder yet
            System.IO.File.Copy(strpath, destFile)

            ' The upload runs only after the local copy succeeds, and the success message is shown
            ' even if the upload reports its own error.
            upload_sample_excelfile()
            MsgBox(strdisplaymessage)

        Catch ex As Exception
            MsgBox(ex.Message)

            Exit Sub
        End Try

    End Sub
    Private Sub upload_sample_excelfile()

        ' Sends the bundled sample workbook from the application folder to the FTP path from
        ' functoretfinalftppath. Every exit path restores the default cursor.
        Dim adcount As Integer = 0
        Dim strfname As String = "SampleQusExcelfile.xls"
        Dim blnfinalupload As Boolean = False
        strexmessage = ""
        Cursor = Cursors.WaitCursor
        Dim strftpserpath As String = functoretfinalftppath()
        Dim strfoldername As String = ""

        ' The folder name depends on whether gstrmode marks a candidate ("1") or an admin ("2").
        ' Any other mode leaves it empty.
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If

        Dim Readfilepath As String = App_path() & "\" & strfname
        Dim strdestfilename As String = strfname

        Try

            ' This only checks that some network interface is up. Reachability of the server shows
            ' up later as an exception.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' Sets TLS 1.2 for the whole process before the FTPS request is created.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim request As FtpWebRequest = WebRequest.Create(strftpserpath & "/" + strdestfilename)
                request.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize())
                ' EnableSsl makes FtpWebRequest negotiate TLS on the control and data connections.
                request.EnableSsl = True
                request.Method = WebRequestMethods.Ftp.UploadFile
                ' The whole file is read into memory and written to the request stream in one
                ' call.
                Dim fileContents As Byte() = File.ReadAllBytes(Readfilepath)

                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(fileContents, 0, fileContents.Length)
                    requestStream.Close()
                End Using
                strexmessage = ""
                Cursor = Cursors.Default

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Cursor = Cursors.Default
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub butimportques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butimportques.Click

        Dim stropenfilepath As String = ""

        ' The questions table is checked before the user picks a file, and the reminder message
        ' asks that all referenced images and PDFs sit beside the spreadsheet.
        procto_CheckQuestionsTable()
        MsgBox("Please keep your all image,pdf files and excel files in same folder or location before importing", MsgBoxStyle.Information, "import questions")
        stropenfilepath = opendialog() 'excel file from opendialog stores filepath in stropenfilepath

        If Not stropenfilepath = "" Then
            Dim strfileext As String = IO.Path.GetExtension(stropenfilepath)
            ' Shared with the validate_ helpers, which skip copying PDFs when this is ".csv".
            strexcelext = strfileext
            'if files are xls or xlsx files
            If strfileext = ".xls" Or strfileext = ".xlsx" Then

                ' On a failed import, temporary CSV files are removed and the buttons below are
                ' left as they were.
                If Not importqus_database_xls(stropenfilepath) = True Then
                    procto_delete_csvfiles()
                    Exit Sub
                End If

            ElseIf strfileext = ".csv" Then
                If Not importqus_database_csv(stropenfilepath) = True Then
                    procto_delete_csvfiles()
                    Exit Sub
                End If

            End If
        Else
            MsgBox("Operation cancelled", MsgBoxStyle.Information, "operation cancelled")
            Exit Sub
        End If
        Dim strtotqus As Integer = 0
        strtotqus = fetch_totalques()
        ' Exam configuration and review are enabled once at least one question exists.
        If Not strtotqus = 0 Then
            butexamconf.Enabled = True
            butreview.Enabled = True
        End If
        ' A missing admin configuration file disables exam configuration again, even after a
        ' successful import.
        If check_adminconfigfileexists() = False Then butexamconf.Enabled = False
    End Sub
End Class
