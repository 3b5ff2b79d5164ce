Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Data.OleDb

Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

    Private Function validateinputstring(inputvalue As String) As String
        'A question id can contain only numbers',',' and o only'
        'A question id can start with '0' only by default we will prefix 'O' for users'
        'User should not enter O in the start of the x for ex: 50,51,52' but shld be 0,50,51,52'
        'Approach: 
        '1. does the string start with O. If not return with message 'should start with O'
        '2.Check if it is alphabets, if so return a message -'Must input only number(s)'
        '3. Check if it is numeric. If so, return with the message -'Must input Only O'
        '4. Check if it is comma. If so, return with message - "Must input Only 0,100,200"
        'Check to see if the final string matches a regex
        If Not inputvalue.ToUpper.StartsWith("O") Then Return "Starting Charecter should be O"
        ' An all-letter value such as "O" alone is rejected here.
        If Regex.IsMatch(inputvalue, "^[a-zA-Z]+$") Then Return "input String Contains Alphabets. Not a valid input "
        If Regex.IsMatch(inputvalue, "^[0-9]+$") Then Return "input String Contains Numbers. Not a valid input "
        ' Only o, O, the digits 1 to 6 and commas are accepted. "O,1,2" passes, while a space
        ' or any other digit fails.
        Dim myReg As New Regex("^[oO123456,]+$")
        If Not myReg.IsMatch(inputvalue) Then Return "Invalid Charecter(s) Found"
        ' The caller treats an empty string as success and any other text as the message to
        ' show.
        Return "" 'a return value of "" means the validation is through
    End Function

    ''' <summary>
    ''' This checks every IMG SRC file name in the HTML. The names are resolved relative to the
    ''' current working directory.
    ''' </summary>
    Private Function check_image_exists(ByVal strres As String) As Boolean
        'Ex of resource inside a question column in the csv files to be read- Question 1
        '"<P STYLE=""margin-bottom: 0in""><IMG SRC=""ip_1.png""
        Dim bretval As Boolean = True

        strres = Trim(strres)
        strres = replace_doublequotes1(strres)
        strres = Replace(strres, "<P>", " ")
        strres = Replace(strres, "</P>", " ")
        strres = Replace(strres, "<p>", " ")
        strres = Replace(strres, "</p>", " ")

        'extract individual <resource>
        Dim strhtmlcontent As String = strres
        Dim strfinalcontent As String = Nothing
        Dim regexOptions As RegexOptions = RegexOptions.IgnoreCase
        Dim strimgtoken As String = "IMG"
        Dim intstertinitem, intstartbackimgitem, inlenimgitem As Integer
        Dim Tokenitem As String = ""
        strimgtoken = Regex.Escape(strimgtoken)

        For Each otherHTMLtag As Match In Regex.Matches(strhtmlcontent, strimgtoken, regexOptions)
            ' A match at position 0 is skipped, so content beginning directly with IMG (with
            ' no "<" before it) is not checked.
            If otherHTMLtag.Index > 0 Then
                Dim strcontentstart As String = strhtmlcontent.Substring(otherHTMLtag.Index)
                intstertinitem = InStr(strcontentstart, "SRC", CompareMethod.Text)

                If intstertinitem > 0 Then 'we have found 'src'
                    ' InStr is 1-based and IndexOf below is 0-based, so +4 lands one past the
                    ' opening quote. For the slice IMG SRC="ip_1.png", InStr gives 5, the
                    ' search starts at index 9, the closing quote is at 17, and Substring(8,
                    ' 9) yields "ip_1.png with the leading quote still attached.
                    intstartbackimgitem = intstertinitem + 4
                    inlenimgitem = strcontentstart.IndexOf("""", intstartbackimgitem)
                    If inlenimgitem > -1 Then
                        Tokenitem = strcontentstart.Substring((intstartbackimgitem - 1), inlenimgitem + 1 - intstartbackimgitem)


                        ' This strips the leading quote left over by the substring above,
                        ' which leaves only the file name.
                        Tokenitem = Tokenitem.Replace("""", "") 'image file name
                        If Not System.IO.File.Exists(Tokenitem) Then
                            bretval = False
                            ' The first missing image decides the result. If no IMG is found
                            ' at all, the result is True.
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
        Return bretval
    End Function

    ''' <summary>
    ''' This works like check_image_exists, but each file name is looked for under
    ''' App_path()\import_questions.
    ''' </summary>
    Private Function check_image_exists_csv(ByVal strres As String) As Boolean
        'Ex of resource inside a question column in the csv files to be read- Question 1
        '"<P STYLE=""margin-bottom: 0in""><IMG SRC=""ip_1.png""
        Dim bretval As Boolean = True

        strres = Trim(strres)
        strres = replace_doublequotes1(strres)
        strres = Replace(strres, "<P>", " ")
        strres = Replace(strres, "</P>", " ")
        strres = Replace(strres, "<p>", " ")
        strres = Replace(strres, "</p>", " ")

        'extract individual <resource>
        Dim strhtmlcontent As String = strres
        Dim strfinalcontent As String = Nothing
        Dim regexOptions As RegexOptions = RegexOptions.IgnoreCase
        Dim strimgtoken As String = "IMG"
        Dim intstertinitem, intstartbackimgitem, inlenimgitem As Integer
        Dim Tokenitem As String = ""
        strimgtoken = Regex.Escape(strimgtoken)

        For Each otherHTMLtag As Match In Regex.Matches(strhtmlcontent, strimgtoken, regexOptions)
            If otherHTMLtag.Index > 0 Then
                Dim strcontentstart As String = strhtmlcontent.Substring(otherHTMLtag.Index)
                intstertinitem = InStr(strcontentstart, "SRC", CompareMethod.Text)

                If intstertinitem > 0 Then 'we have found 'src'
                    ' This uses the same 1-based to 0-based offset arithmetic as
                    ' check_image_exists. For IMG SRC="ip_1.png", it extracts "ip_1.png before
                    ' the quote is removed.
                    intstartbackimgitem = intstertinitem + 4
                    inlenimgitem = strcontentstart.IndexOf("""", intstartbackimgitem)
                    If inlenimgitem > -1 Then
                        Tokenitem = strcontentstart.Substring((intstartbackimgitem - 1), inlenimgitem + 1 - intstartbackimgitem)


                        Tokenitem = Tokenitem.Replace("""", "") 'image file name

                        ' Only the bare name is appended, so a SRC that contains a folder is
                        ' looked for beneath import_questions.
                        If Not System.IO.File.Exists(App_path() & "\import_questions\" & Tokenitem) Then
                            bretval = False
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
        Return bretval
    End Function

    Private Function validate_pdftypeques(ByVal strques As String) As Boolean
        Dim bretval As Boolean = True
        Dim strext As String
        strext = System.IO.Path.GetExtension(strques)
        ' The extension comparison ignores case, so "Q1.PDF" passes.
        If Not String.Equals(strext, ".pdf", StringComparison.OrdinalIgnoreCase) Then
            'clear the variable.
            strques = ""
            bretval = False
        Else
            Dim fpath As String
            fpath = (strques)
            ' The path is used as given, relative to the current directory, unlike
            ' validate_pdfquescsv.
            If Not System.IO.File.Exists(fpath) Then
                bretval = False
            Else
                Dim fname As String = System.IO.Path.GetFileName(fpath)
                ' Only the file name, without its folder, is passed to validate_imagefile.
                If Not validate_imagefile(fname) Then
                    bretval = False
                Else

                End If
            End If
        End If

        Return bretval
    End Function

    Private Function validate_pdfquescsv(ByVal strques As String) As Boolean
        Dim bretval As Boolean = True
        Dim strext As String
        strext = System.IO.Path.GetExtension(strques)
        If Not String.Equals(strext, ".pdf", StringComparison.OrdinalIgnoreCase) Then
            'clear the variable.
            strques = ""
            bretval = False
        Else
            Dim fpath As String
            fpath = (strques)
            ' The file name is resolved under App_path()\import_questions. No
            ' validate_imagefile check is made here.
            If Not System.IO.File.Exists(App_path() & "\import_questions\" & fpath) Then
                bretval = False
            Else

            End If
        End If

        Return bretval
    End Function

    Private Function validate_htmltypequescsv(ByVal strques As String) As Boolean
        Dim bretval As Boolean = True
        Dim strres As String
        Dim strhtmliplandtext As String = "<P STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">"
        Dim strrqdesc, strqiplines As String
        Dim regexOptions As RegexOptions = RegexOptions.Singleline Or RegexOptions.IgnoreCase
        strres = functoret_htmlbody(strques)
        strrqdesc = ""
        strqiplines = ""
        ' An empty functoret_htmlbody result fails validation.
        If strres <> "" Then  'strInTextBefore DOES START WITH <IMG -YES then check if image file exists
            strrqdesc = strres
            ' &nbsp; is turned into a space before the image scan.
            strrqdesc = strrqdesc.Replace("&nbsp;", " ")
            If Not check_image_exists_csv(strrqdesc) Then
                bretval = False
            Else
            End If
        Else
            bretval = False
        End If
        Return bretval
    End Function

    ''' <summary>
    ''' Every character must be an ASCII digit (48 to 57). "12" passes, while "1a" and "" fail,
    ''' because an empty string never enters the loop.
    ''' </summary>
    Private Function validate_slno(ByVal strslno As String) As Boolean
        Dim bretval As Boolean = False
        Dim strslnogiven As String
        Dim strsubstr As String

        strslnogiven = strslno
        For i = 1 To Len(strslno)
            strsubstr = Strings.Left(strslnogiven, 1)
            Dim intasciiid As Integer = Asc(strsubstr)
            If intasciiid >= 48 And intasciiid <= 57 Then
                bretval = True
            Else
                bretval = False
                Exit For
            End If
            ' This drops the character just tested, so Left(…, 1) always reads the next one.
            strslnogiven = Strings.Right(strslnogiven, Len(strslnogiven) - 1)
        Next
        Return bretval
    End Function

    Private Function validate_Qtype(ByVal strtmpqtype As String) As Boolean
        Dim bretval As Boolean = False
        ' Only S, M, HT or PDF are accepted, ignoring case, so "ht" passes.
        If StrComp(strtmpqtype, "S", CompareMethod.Text) = 0 Or StrComp(strtmpqtype, "M", CompareMethod.Text) = 0 Or StrComp(strtmpqtype, "HT", CompareMethod.Text) = 0 Or StrComp(strtmpqtype, "PDF", CompareMethod.Text) = 0 Then
            bretval = True
        End If
        Return bretval
    End Function

    Private Function validate_difflvl(ByVal strdifflvl As String) As Boolean
        Dim bretval As Boolean = False
        If StrComp(strdifflvl, "B", CompareMethod.Text) = 0 Or StrComp(strdifflvl, "I", CompareMethod.Text) = 0 Or StrComp(strdifflvl, "E", CompareMethod.Text) = 0 Then
            bretval = True
        End If
        Return bretval
    End Function

    Private Sub fetch_qusanscsvfile()
        'This procedure wud read the Quesitons.csv and Answers.csv file
        'from the server URL & save it to the local folder
        Dim strcandid As String = ""

        ' Mode "1" sends the candidate id and mode "2" the admin id. Any other mode sends an
        ' empty id.
        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then 'admin
            strcandid = gstradminid
        End If

        Dim strqueryoption As String = "1" 'to download the url 
        Dim intcntr As Integer = 0

        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' This protocol setting applies to the whole process and must be set before
                ' the request is created.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
                Dim s As Stream = Nothing
                Dim responder As New Uri(gserverurl & "/AuthorImportExport.php")
                Dim _HttpWRequest2 As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(responder)
                Dim query As String = ""
                Dim data As Byte()
                ' The form body is op=1, the candidate or admin id, and the exam folder name.
                query = "&op=" & strqueryoption & "&candidateid=" & Uri.EscapeDataString(strcandid) & "&examname=" & Uri.EscapeDataString(gfoldername)
                data = Encoding.UTF8.GetBytes(query)

                _HttpWRequest2.Method = "POST"
                _HttpWRequest2.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As Stream = _HttpWRequest2.GetRequestStream()
                requestStream.Write(data, 0, data.Length)
                requestStream.Close()
                Dim _HttpWebResponse As System.Net.WebResponse = _HttpWRequest2.GetResponse()
                requestStream = _HttpWebResponse.GetResponseStream()
                Dim sr2 As StreamReader = New StreamReader(requestStream)

                Dim objsearchres As String = sr2.ReadToEnd()
                sr2.Close()
                requestStream.Close()
                _HttpWebResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbOKOnly Or vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This line is also reached after a failed request, because the Catch only shows the
        ' message. Only the no-network branch returns before the downloads.
        procto_download_quescsvfiles()
        procto_download_anscsvfiles()
    End Sub

    Private Sub procto_download_anscsvfiles()
        'this proc wud download the Answers.csv files from the server url
        'and store it to the local folder

        Dim strqusanscsvurl, strqusanscsvFN As String
        strqusanscsvurl = ""
        strqusanscsvFN = ""

        ''TO GET THE FILE FROM THE SERVER
        Dim foldertocopyserver As String
        foldertocopyserver = ""
        If gstrmode = "1" Then
            ' The server folder is named User<id>_<exam folder>. For example, id 12 with
            ' folder Exam1 gives User12_Exam1.
            foldertocopyserver = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            foldertocopyserver = "User" & gstradminid & "_" & gfoldername
        End If

        strqusanscsvurl = gserverurl & "/" & foldertocopyserver & "/" & "Answers.csv"
        strqusanscsvFN = App_path() & "\Answers.csv"

        ' This deletes before downloading. GetFile does not rethrow its errors, so after a failed
        ' download no earlier Answers.csv is left to be read as current. OpenOrCreate would
        ' also not truncate an old, longer file.
        If checkfor_fileexists(strqusanscsvFN) Then
            procto_delete_file(strqusanscsvFN)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            GetFile(strqusanscsvurl, strqusanscsvFN)
        End If
    End Sub

    Private Sub procto_download_quescsvfiles()
        'this proc wud download the Questions.csv files from the server url
        'and store it to the local folder
        Dim strqusanscsvurl, strqusanscsvFN As String
        strqusanscsvurl = ""
        strqusanscsvFN = ""

        ''TO GET THE FILE FROM THE SERVER
        Dim foldertocopyserver As String
        foldertocopyserver = ""
        If gstrmode = "1" Then
            foldertocopyserver = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            foldertocopyserver = "User" & gstradminid & "_" & gfoldername
        End If

        strqusanscsvurl = gserverurl & "/" & foldertocopyserver & "/" & "Questions.csv"
        strqusanscsvFN = App_path() & "\Questions.csv"

        ' This deletes first for the same reasons as the answers file: download failures
        ' that are not rethrown, and OpenOrCreate not truncating.
        If checkfor_fileexists(strqusanscsvFN) Then
            procto_delete_file(strqusanscsvFN)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            GetFile(strqusanscsvurl, strqusanscsvFN)
        End If
    End Sub

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        'This function checks file existence
        Dim bretval As Boolean

        If File.Exists(strfname) Then
            bretval = True
        End If
        Return bretval
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        'to delete the file, if it alredy exists in the user folder
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' This downloads the URL into newFile. Every exception is shown in a message and not
    ''' rethrown, so a failure leaves the caller with no file.
    ''' </summary>
    Private Sub GetFile(ByVal filename As String, ByVal newFile As String)
        'This procedure downloads files from the server url
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
        Dim req As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Using res As HttpWebResponse = CType(req.GetResponse, HttpWebResponse)
            Dim resstream As Stream = res.GetResponseStream()
            ' The upper bound is inclusive, so this allocates 20,000,001 bytes on every call.
            ' Any response longer than that is cut off at that size.
            Dim img(20000000) As Byte

            Dim length As Integer = img.Length, chunk As Integer
            Dim last As Integer = 0
            While length > 0
                chunk = resstream.Read(img, last, length)
                If chunk = 0 Then
                    Exit While
                End If
                last += chunk
                length -= chunk
            End While
            ' OpenOrCreate does not truncate an existing file, so a shorter download would
            ' leave the old tail bytes. Callers delete the target file first for this reason.
            Using fs As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
                fs.Write(img, 0, last)
            End Using
            resstream.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub procto_delete_csvfiles()
        'this proc wud delete the csvfiles copied to app path server URL
        Dim fname As String = App_path() & "/" & "Questions.csv"
        ' Windows accepts "/" in these paths as well as "\".
        If File.Exists(fname) Then
            'if exists then delete the file
            File.Delete(fname)
        End If
        fname = App_path() & "/" & "Answers.csv"
        If File.Exists(fname) Then
            'if exists then delete the file
            File.Delete(fname)
        End If
    End Sub

    Private Function check_question_alreadyexists(ByVal strques As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String) As Integer
        'This function wud load the existing quesitons.csv and answers.cvs files
        'and check if the question provided by the user already exists in the files
        'If yes, it wud return the question id (qid id)
        'Else it wud return 0

        Dim intreturnqid As Integer
        Dim quesfromexcel As DataTable = get_quesfrom_csv()
        Dim ansfromexcel As DataTable
        Dim intqid As Integer
        Dim strfinalquestion, strfinalans As String
        Dim bquesfound, banspresent, bcorans As Boolean
        Dim intnoofans As Integer
        Dim strcorchce() As String = New String(0) {}
        Dim strANSchce() As String = New String(0) {}
        Dim intfinalcntr As Integer
        Dim intchkcntr As Integer
        Dim strqtype As String = ""

        'check how many answers are there provided by user
        If strans5 <> "NA" And strans6 <> "NA" Then
            intnoofans = 6
        ElseIf strans5 <> "NA" And strans6 = "NA" Then
            intnoofans = 5
        Else
            intnoofans = 4
        End If

        ' HT questions are compared as plain text, so differing markup with the same visible
        ' text still counts as a match.
        If strquesttype = "HT" Then
            strques = HTMLToText(strques)
            strans1 = HTMLToText(strans1)
            strans2 = HTMLToText(strans2)
            strans3 = HTMLToText(strans3)
            strans4 = HTMLToText(strans4)
            strans5 = HTMLToText(strans5)
            strans6 = HTMLToText(strans6)
        End If

        'need to check the questions.csv file for the existing question entry

        For Each row As DataRow In quesfromexcel.Rows
            intqid = IIf(IsDBNull(row("QId")), 0, row("QId"))
            strqtype = IIf(IsDBNull(row("QType")), "NA", row("QType"))

            strfinalquestion = IIf(IsDBNull(row("QName")), "NA", row("QName"))

            If strqtype = "HT" Then
                strfinalquestion = HTMLToText(strfinalquestion)
            End If
            ' The first row whose text matches, ignoring case, is used. Later rows with the
            ' same text are never examined.
            If strques.Equals(strfinalquestion, StringComparison.OrdinalIgnoreCase) Then
                bquesfound = True
                Exit For
            End If
        Next

        If bquesfound Then

            ansfromexcel = get_ansfrom_csv()
            For Each row As DataRow In ansfromexcel.Rows
                intreturnqid = IIf(IsDBNull(row("QId")), 0, row("QId"))

                ' Answer rows for the matched QId are collected in file order.
                If intreturnqid = intqid Then
                    strfinalans = IIf(IsDBNull(row("Answer")), "NA", row("Answer"))
                    If strqtype = "HT" Then
                        strfinalans = HTMLToText(strfinalans)
                    End If
                    ' The arrays always hold one slot more than the answers read. The value is
                    ' written into the last slot and then the array grows, so the final slot
                    ' stays Nothing and the comparison loop stops at UBound - 1.
                    strANSchce(UBound(strANSchce)) = strfinalans
                    strcorchce(UBound(strcorchce)) = IIf(IsDBNull(row("CorrectAns")), "NA", row("CorrectAns"))

                    'resize the array to one more than the incoming index
                    ReDim Preserve strANSchce(UBound(strANSchce) + 1)
                    'resize the array to one more than the incoming index
                    ReDim Preserve strcorchce(UBound(strcorchce) + 1)
                    intfinalcntr = intfinalcntr + 1

                End If
            Next
            ' The stored question must have exactly as many answer rows as the user supplied;
            ' otherwise it is not treated as a match.
            If intfinalcntr = intnoofans Then
                'compare the answers given with the questions and if all matches, 
                'then set banspresent = True and exit
                For intchkcntr = 0 To UBound(strANSchce) - 1
                    If intfinalcntr = 4 Then
                        If StrComp(strANSchce(intchkcntr), strans1, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans2, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans3, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans4, CompareMethod.Text) = 0 Then
                            banspresent = True
                        Else
                            banspresent = False
                            Exit For
                        End If
                        If strcorchce(0) = strcor1 And strcorchce(1) = strcor2 And strcorchce(2) = strcor3 And strcorchce(3) = strcor4 Then
                            bcorans = True
                        End If
                    ElseIf intfinalcntr = 5 Then
                        If StrComp(strANSchce(intchkcntr), strans1, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans2, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans3, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans4, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans5, CompareMethod.Text) = 0 Then
                            banspresent = True
                        Else
                            banspresent = False
                            Exit For
                        End If
                        If strcorchce(0) = strcor1 And strcorchce(1) = strcor2 And strcorchce(2) = strcor3 And strcorchce(3) = strcor4 And strcorchce(4) = strcor5 Then
                            bcorans = True
                        End If

                    ElseIf intfinalcntr = 6 Then
                        If StrComp(strANSchce(intchkcntr), strans1, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans2, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans3, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans4, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans5, CompareMethod.Text) = 0 Or StrComp(strANSchce(intchkcntr), strans6, CompareMethod.Text) = 0 Then
                            banspresent = True
                        Else
                            banspresent = False
                            Exit For
                        End If
                        If strcorchce(0) = strcor1 And strcorchce(1) = strcor2 And strcorchce(2) = strcor3 And strcorchce(3) = strcor4 And strcorchce(4) = strcor5 And strcorchce(5) = strcor6 Then
                            bcorans = True
                        End If
                    End If

                Next
            Else
                banspresent = False
            End If
        End If

        ' The QId is returned only when the text, the answers, the correct flags and the
        ' question type all match. In every other case the function's default return value of
        ' 0 is returned.
        If bquesfound And banspresent Then
            'Return the QId value back to the calling function, only if the question type of questions.csv is matching with the question type
            'of the given questions.csv

            If strqtype = strquesttype And bcorans Then
                check_question_alreadyexists = intqid
            End If
        Else
            check_question_alreadyexists = 0
        End If
    End Function


    Private Function get_quesfrom_csv() As DataTable
        'to load csv file for questions into a data table
        Dim constring, qry As String
        Dim dtable As New DataTable

        Dim tmpdir, fname, filepath As String
        filepath = App_path() & "\" & "Questions.csv"
        filepath = IO.Path.GetFullPath(filepath)

        fname = IO.Path.GetFileName(filepath)
        tmpdir = IO.Path.GetDirectoryName(filepath)
        ' For the Jet text driver, Data Source is the folder and the file name is the table.
        ' HDR=YES makes the first row supply the column names QId, QType and QName.
        constring = ("Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & tmpdir & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited""")
        qry = "SELECT * FROM [" & fname & "]"

        ' Fill opens and closes the connection itself. Jet 4.0 is 32-bit only, so the process
        ' must run as 32-bit.
        Dim da As New OleDbDataAdapter(qry, constring)
        da.Fill(dtable)
        da.Dispose()
        Return dtable
    End Function

    Private Function get_ansfrom_csv() As DataTable
        'to load csv file for answers into a data table
        Dim constring, qry As String
        Dim dtable As New DataTable

        Dim tmpdir, fname, filepath As String
        filepath = App_path() & "\" & "Answers.csv"
        filepath = IO.Path.GetFullPath(filepath)

        fname = IO.Path.GetFileName(filepath)
        tmpdir = IO.Path.GetDirectoryName(filepath)
        ' This loads Answers.csv the same way, with the QId, Answer and CorrectAns columns
        ' taken from the header row.
        constring = ("Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & tmpdir & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited""")
        qry = "SELECT * FROM [" & fname & "]"

        Dim da As New OleDbDataAdapter(qry, constring)
        da.Fill(dtable)
        da.Dispose()
        Return dtable
    End Function


End Class
