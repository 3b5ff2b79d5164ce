' Form logic for the question author screen: it validates spreadsheet rows before import, sends
' single questions to the remote exam server, and opens the duplicate-removal window.
' update_quesdettoserver posts one question's fields as a URL-encoded form and, when the server
' replies "3", uploads the question's media files through helper routines. validateData_csvfile
' works on an already loaded DataTable, first totalling category scores into class-level fields
' and then checking each row, so the caller gets every problem in one text. Both network routines
' check that a network is available before building a request and set TLS 1.2 on
' ServicePointManager before connecting.
Imports System.IO
Imports System.Net.Mail
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Math
Imports System.Net
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class Frmauthor
    Inherits Form

    ''' <summary>
    ''' Reads the class-level question type, sub-type, candidate id, exam folder and mode as well as
    ''' its parameters, so those must be set before it is called. strexmessage is cleared first so
    ''' that only failures from this call's uploads can trigger the warning at the end.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strgrade As String, ByVal strexpln As String, ByVal strcat As String, ByVal strans1 As String, ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, ByVal strans5 As String, ByVal strans6 As String, ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, ByVal strcor4 As String, ByVal strcor5 As String, ByVal strcor6 As String, ByVal strsubcategory As String, ByVal inttmpqid As Integer)
        ' Operation code sent as the op field of the post.
        Dim strop As String = "7"
        Dim strsubqtpe As String = strsubqtype
        strexmessage = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' ServicePointManager is process-wide, so this also applies to any later
                ' HttpWebRequest made anywhere in the application.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim strresponse As System.IO.Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim objwebrequest As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim strpostdata As String = ""
                ' Only the free-text fields (question, explanation, six answers) are URL-encoded,
                ' so the remaining values must not contain & or = or they would split into extra
                ' fields. The leading & only produces an empty first pair ahead of op.
                strpostdata = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&qname=" + WebUtility.UrlEncode(strques) + "&difflevel=" + strdifflvl + "&qtype=" + strquesttype + "&exhibit=" + strexhibitpath + "&grade=" + strgrade + "&catid=" + strcat + "&expln=" + WebUtility.UrlEncode(strexpln) + "&ans1=" + WebUtility.UrlEncode(strans1) + "&ans2=" + WebUtility.UrlEncode(strans2) + "&ans3=" + WebUtility.UrlEncode(strans3) + "&ans4=" + WebUtility.UrlEncode(strans4) + "&ans5=" + WebUtility.UrlEncode(strans5) + "&ans6=" + WebUtility.UrlEncode(strans6) + "&c1=" + strcor1 + "&c2=" + strcor2 + "&c3=" + strcor3 + "&c4=" + strcor4 + "&c5=" + strcor5 + "&c6=" + strcor6 + "&startqid=" + CStr(inttmpqid) + "&as=" + gstrmode + "&subcatid=" + strsubcategory + "&subqtype=" + strsubqtpe

                ' The body is sent as UTF-8 bytes, which is the length written to the request
                ' stream below.
                Dim bytedata As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                objwebrequest.Method = "POST"
                objwebrequest.ContentType = "application/x-www-form-urlencoded"

                ' The body has to be written and the request stream closed before GetResponse.
                ' GetResponse is what actually sends the request and waits for the reply.
                strresponse = objwebrequest.GetRequestStream()
                strresponse.Write(bytedata, 0, bytedata.Length)
                strresponse.Close()

                ' GetResponse throws a WebException on a failed connection or an error HTTP
                ' status, which lands in the Catch below.
                Dim webresponset As WebResponse = objwebrequest.GetResponse
                strresponse = webresponset.GetResponseStream()
                Dim strserverresponse As New StreamReader(strresponse)
                ' The whole reply is read as text and then compared against fixed single-character
                ' codes. Any reply other than "1" to "4" matches no branch and the sub ends
                ' silently.
                Dim readstr As String = strserverresponse.ReadToEnd()
                strserverresponse.Close()
                strresponse.Close()
                webresponset.Close()
                ' Replies "1", "2" and "4" all leave without user feedback. Only "3" goes on to
                ' upload the files tied to the question.
                If readstr = "1" Then
                    Exit Sub
                ElseIf readstr = "2" Then
                    Exit Sub
                ElseIf readstr = "3" Then
                    ' Uploads run in a fixed order: question audio and exhibit, then explanation
                    ' audio, then the extra step for the question type. PDF questions pass the
                    ' question and explanation text, which hold the file names.
                    proctoupload_qusaudandexhibit(strexhibitpath)
                    proctoupload_explnaudiofille(strdifflvl)
                    If strquesttype = "PDF" Then
                        proctoupload_qus_explnpdffile(strques, strexpln)
                    ElseIf strquesttype = "HT" Then
                        ' For HT questions the exhibit is sent through the extra exhibit helper
                        ' only when a real path was given. Blank and the "NA" placeholder used by
                        ' the importer are both skipped.
                        If Not strexhibitpath = "" And Not strexhibitpath = "NA" Then
                            upload_exhibit_toftpserver(strexhibitpath)
                        End If
                        proctoupload_explnaudiofille(strdifflvl)
                        procto_upload_imagefiles()
                    End If
                    ' strexmessage was cleared at entry, so a non-empty value here comes from one
                    ' of the uploads above. The question itself has already been accepted by the
                    ' server at that point.
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf Not strexmessage = "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check", MsgBoxStyle.Information, "update questions")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf readstr = "4" Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Refuses to open while gblnpreview marks another window as open. Otherwise it shows the
    ''' duplicate-removal form in "online" mode. This form is only hidden, not closed, so its state
    ''' stays in memory.
    ''' </summary>
    Private Sub butdeleteduplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdeleteduplicates.Click
        If gblnpreview = True Then
            MsgBox("Close any other open windows before running this")
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim frmrefeshqbnk As New frmremoveduplicateques("online")
            frmrefeshqbnk.Show()
            Me.Cursor = Cursors.Default
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Returns all row errors joined by newlines, or a one-line message for an empty sheet or bad
    ''' columns. When every row passes, the return value is never assigned and is Nothing, which VB
    ''' string comparison treats as equal to "". It also stores category score totals in class
    ''' fields as a side effect, even when rows later fail.
    ''' </summary>
    Private Function validateData_csvfile(ByVal dtsheetone As DataTable) As String
        Dim strerror As String = ""
        Dim strslno, strqtype, strquestion As String
        Dim strsubcategory, strdiffc, strgrade, stroptionone, strexpln, strex, straudioexpln, straudioqus As String
        Dim stroption2, stroption3, stroption4, stroption5, stroption6, strcorrectanswer, strcatmaxscore As String
        Dim newresult As String = ""
        Dim dr As DataRow
        Dim strcategory, strsubcatmaxscore, strcatpassscore As String
        Dim intcatmaxscore As Integer
        Dim intsubcatmaxscore As Integer
        Dim strsubcatpassscore As String
        ' Reads the admin limits before any row is checked. Blank rows are removed from the
        ' caller's table in place, so the caller sees the pruned table afterwards.
        proctoead_maxscorefrom_adminconf()
        proctodelete_blankrowsfromdatatable(dtsheetone)
        If dtsheetone.Rows.Count = 0 Then
            strerror = "No Data Found."
            validateData_csvfile = strerror + System.Environment.NewLine
        Else
            ' Inferred from validatecolumninfo's return type. The column check must pass before
            ' any row Item lookup by column name, or those lookups could throw.
            Dim strmsg = validatecolumninfo(dtsheetone)
            If strmsg = False Then
                strerror = "Unable to import invalid excel file format or sheet Is empty." + System.Environment.NewLine
                validateData_csvfile = strerror + System.Environment.NewLine
                Exit Function
            End If
            Dim strcheckcat As String = ""
            Dim strcheckold As String = ""
            Dim strmaxseq As String
            Dim inttotmaxcatscore As Integer
            Dim inttotmaxsubcatscore As Integer
            ' Adds each category's score only when the Category value changes from the previous
            ' row, so rows are assumed to be grouped by category. For Category A,A,B,A with
            ' CatMinScore 10,10,20,10 the total is 10+20+10=40: A counts twice because its rows
            ' are not contiguous. A blank Category leaves strcheckold empty, so the next row
            ' always adds.
            For Each drcat As DataRow In dtsheetone.Rows
                strmaxseq = IIf(IsDBNull(drcat.Item("CatMinScore")), "0", drcat.Item("CatMinScore"))
                ' CInt throws on non-numeric text. There is no Try in this function, so a bad
                ' score cell propagates to the caller instead of becoming a row error.
                intcatmaxscore = CInt(strmaxseq)
                Dim strcatcatpassscore As String = IIf(IsDBNull(drcat.Item("SubCatMinScore")), "0", drcat.Item("SubCatMinScore"))
                intsubcatmaxscore = CInt(strcatcatpassscore)
                strcheckcat = IIf(IsDBNull(drcat.Item("Category")), "", drcat.Item("Category"))
                If Not strcheckold = "" Then
                    If Not strcheckcat = strcheckold Then
                        inttotmaxcatscore = inttotmaxcatscore + intcatmaxscore
                        inttotmaxsubcatscore = inttotmaxsubcatscore + intsubcatmaxscore
                    End If
                Else
                    inttotmaxcatscore = inttotmaxcatscore + intcatmaxscore
                    inttotmaxsubcatscore = inttotmaxsubcatscore + intsubcatmaxscore
                End If
                strcheckold = strcheckcat
            Next
            ' These totals are published before row validation, so they are set even when the
            ' function then returns errors.
            inttotcatmaxscore = inttotmaxcatscore
            inttotsubcatmaxscore = inttotmaxsubcatscore
            ' Every check runs for every row and appends a message prefixed with the Slno. A
            ' single row can therefore produce several lines, and nothing stops at the first
            ' error.
            For Each dr In dtsheetone.Rows
                strslno = IIf(IsDBNull(dr.Item("Slno")), "", dr.Item("Slno"))
                If strslno = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Slno cannot be blank" + System.Environment.NewLine
                End If
                ' Runs even when Slno is blank, so a blank value may get both the blank message
                ' and the numeric message.
                If validate_slno(strslno) = False Then
                    strerror = strerror + "Srl No.: " & strslno & " Invalid Slno, only numeric" + System.Environment.NewLine
                End If
                strqtype = IIf(IsDBNull(dr.Item("QType")), "", dr.Item("QType"))
                If strqtype = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Qtype cannot be blank" + System.Environment.NewLine
                End If
                If validate_Qtype(strqtype) = False Then
                    strerror = strerror + "Srl No.: " & strslno & " Invalid QType, Qtype must be S or M or HT or PDF" + System.Environment.NewLine
                End If
                strquestion = IIf(IsDBNull(dr.Item("Question")), "", dr.Item("Question"))
                If strquestion = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Question cannot be blank" + System.Environment.NewLine
                End If
                strcategory = IIf(IsDBNull(dr.Item("Category")), "", dr.Item("Category"))
                If Not strcategory = "" Then
                    If validate_category(strcategory) = False Then
                        strerror = strerror + "Srl No.: " & strslno & " Invalid Category,alphanumeric character, space and hyphen is allowed and not more than 50 characters " + System.Environment.NewLine
                    End If
                Else
                    strerror = strerror + "Srl No.: " & strslno & " Category cannot be blank,please check " + System.Environment.NewLine
                End If
                strsubcategory = IIf(IsDBNull(dr.Item("SubCategory")), "", dr.Item("SubCategory"))
                If Not strsubcategory = "" Then
                    If validate_subcategory(strsubcategory) = False Then
                        strerror = strerror + "Srl No.: " & strslno & " Invalid subcategory,alphanumeric character, space and hyphen is allowed and not more than 50 characters" + System.Environment.NewLine
                    End If
                End If
                strdiffc = IIf(IsDBNull(dr.Item("DifficultyLevel")), "", dr.Item("DifficultyLevel"))
                If strdiffc = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Difficulty level cannot be blank" + System.Environment.NewLine
                End If
                If validate_difflvl(strdiffc) = False Then
                    strerror = strerror + "Srl No.: " & strslno & " Invalid Difficulty level, Difficulty level must be B or I or E" + System.Environment.NewLine
                End If
                ' HT and PDF rows have file references in their text cells. Missing cells default
                ' to "NA" here, so options 1 to 4 and the question are always passed to the path
                ' validator, while options 5 and 6 and the explanation are checked only when
                ' present.
                If Not strqtype = "" Then
                    If strqtype = "HT" Then
                        strquestion = IIf(IsDBNull(dr.Item("Question")), "NA", dr.Item("Question"))
                        If validate_htmltypequescsv(strquestion) = False Then
                            strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML question  or image doesn't exist " + System.Environment.NewLine
                        End If
                        stroptionone = IIf(IsDBNull(dr.Item("Option1")), "NA", dr.Item("Option1"))
                        If validate_htmltypequescsv(stroptionone) = False Then
                            strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option1 or image doesn't exist" + System.Environment.NewLine
                        End If
                        stroption2 = IIf(IsDBNull(dr.Item("Option2")), "NA", dr.Item("Option2"))
                        If validate_htmltypequescsv(stroption2) = False Then
                            strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option2 or image doesn't exist " + System.Environment.NewLine
                        End If
                        stroption3 = IIf(IsDBNull(dr.Item("Option3")), "NA", dr.Item("Option3"))
                        If validate_htmltypequescsv(stroption3) = False Then
                            strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option3 or image doesn't exist " + System.Environment.NewLine
                        End If
                        stroption4 = IIf(IsDBNull(dr.Item("Option4")), "NA", dr.Item("Option4"))
                        If validate_htmltypequescsv(stroption4) = False Then
                            strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option4 or image doesn't exist " + System.Environment.NewLine
                        End If
                        stroption5 = IIf(IsDBNull(dr.Item("Option5")), "NA", dr.Item("Option5"))
                        If Not stroption5 = "NA" Then
                            If validate_htmltypequescsv(stroption5) = False Then
                                strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option5 or image doesn't exist " + System.Environment.NewLine
                            End If
                        End If
                        stroption6 = IIf(IsDBNull(dr.Item("Option6")), "NA", dr.Item("Option6"))
                        If Not stroption6 = "NA" Then
                            If validate_htmltypequescsv(stroption6) = False Then
                                strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option6 or image doesn't exist " + System.Environment.NewLine
                            End If
                        End If
                        strexpln = IIf(IsDBNull(dr.Item("Expln")), "NA", dr.Item("Expln"))
                        If Not strexpln = "NA" Then
                            If validate_htmltypequescsv(strexpln) = False Then
                                strerror = strerror + "Srl No.: " & strslno & " Invalid image path of the HTML ans option1 or image doesn't exist " + System.Environment.NewLine
                            End If
                        End If
                    ElseIf strqtype = "PDF" Then
                        strquestion = IIf(IsDBNull(dr.Item("Question")), "NA", dr.Item("Question"))
                        If validate_pdfquescsv(strquestion) = False Then
                            strerror = strerror + "Srl No.: " & strslno & " Invalid PDF question file path or file doesn't exist " + System.Environment.NewLine
                        End If
                        strexpln = IIf(IsDBNull(dr.Item("Expln")), "NA", dr.Item("Expln"))
                        If Not strexpln = "NA" Then
                            If validate_pdfquescsv(strexpln) = False Then
                                strerror = strerror + "Srl No.: " & strslno & " Invalid PDF Explanation file path or file doesn't exist " + System.Environment.NewLine
                            End If
                        End If
                    End If
                End If
                ' Media paths are resolved against App_path() plus \import_questions\. Audio
                ' columns default to "", but ExhibitPath defaults to "NA", so a cell that
                ' literally says NA also skips the file check.
                straudioexpln = IIf(IsDBNull(dr.Item("Explnavpath")), "", dr.Item("Explnavpath"))
                If Not straudioexpln = "" Then
                    If Not System.IO.File.Exists(App_path() & "\import_questions\" & straudioexpln) Then
                        strerror = strerror + "Srl No.: " & strslno & " Invalid Explanation AV file path or file doesn't exist " + System.Environment.NewLine
                    End If
                End If
                strex = IIf(IsDBNull(dr.Item("ExhibitPath")), "NA", dr.Item("ExhibitPath"))
                If Not strex = "NA" Then
                    If Not System.IO.File.Exists(App_path() & "\import_questions\" & strex) Then
                        strerror = strerror + "Srl No.: " & strslno & " Invalid Exhibit file path or file doesn't exist " + System.Environment.NewLine
                    End If
                End If
                straudioqus = IIf(IsDBNull(dr.Item("Qusavpath")), "", dr.Item("Qusavpath"))
                If Not straudioqus = "" Then
                    If Not System.IO.File.Exists(App_path() & "\import_questions\" & straudioqus) Then
                        strerror = strerror + "Srl No.: " & strslno & " Invalid Question AV file path or file doesn't exist " + System.Environment.NewLine
                    End If
                End If
                strcorrectanswer = IIf(IsDBNull(dr.Item("correctanswer")), "", dr.Item("correctanswer"))
                If strcorrectanswer = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Correct answer cannot be blank" + System.Environment.NewLine
                End If
                strgrade = IIf(IsDBNull(dr.Item("Grade")), "", dr.Item("Grade"))
                If strgrade = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Grade cannot be blank" + System.Environment.NewLine
                End If
                If validate_slno(strgrade) = False Then
                    strerror = strerror + "Srl No.: " & strslno & " Invalid Grade, only numeric" + System.Environment.NewLine
                End If
                ' Val reads the leading number, so "12" is rejected as above ten, while "10"
                ' passes.
                If Val(strgrade) > 10 Then
                    strerror = strerror + "Srl No.: " & strslno & " Grade Field cannot be more than ten" + System.Environment.NewLine
                End If
                ' Options are read again with "" as the default, replacing the "NA" values from
                ' the HT branch. That way a missing Option1 or Option2 is reported for every
                ' question type.
                stroptionone = IIf(IsDBNull(dr.Item("Option1")), "", Convert.ToString(dr.Item("Option1")))
                If stroptionone = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Option1 cannot be blank" + System.Environment.NewLine
                End If
                stroption2 = IIf(IsDBNull(dr.Item("Option2")), "", dr.Item("Option2"))
                If stroption2 = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " Option2 cannot be blank" + System.Environment.NewLine
                End If
                stroption3 = IIf(IsDBNull(dr.Item("Option3")), "", dr.Item("Option3"))
                stroption4 = IIf(IsDBNull(dr.Item("Option4")), "", dr.Item("Option4"))
                stroption5 = IIf(IsDBNull(dr.Item("Option5")), "", dr.Item("Option5"))
                stroption6 = IIf(IsDBNull(dr.Item("Option6")), "", dr.Item("Option6"))

                ' The correct answer is checked against options 5 and 6 and then against the
                ' question type. Each validator returns "" on success or a message that is
                ' appended to the row's errors.
                newresult = validate_correctanswer(strcorrectanswer, stroption5, stroption6)
                If Not newresult = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " " & newresult + System.Environment.NewLine
                End If
                newresult = validate_correctanswer_forM(strcorrectanswer, strqtype)
                If Not newresult = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " " & newresult + System.Environment.NewLine
                End If
                ' The CatMinScore column is the same value summed in the totals loop. Here it is
                ' checked per row together with CatPassScore, with missing cells treated as "0".
                strcatmaxscore = IIf(IsDBNull(dr.Item("CatMinScore")), "0", dr.Item("CatMinScore"))
                strcatpassscore = IIf(IsDBNull(dr.Item("CatPassScore")), "0", dr.Item("CatPassScore"))
                newresult = validate_catmaxscore(strcatmaxscore, strcatpassscore)
                If Not newresult = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " " & newresult + System.Environment.NewLine
                End If
                strsubcatmaxscore = IIf(IsDBNull(dr.Item("SubCatMinScore")), "0", dr.Item("SubCatMinScore"))
                strsubcatpassscore = IIf(IsDBNull(dr.Item("SubCatPassScore")), "0", dr.Item("SubCatPassScore"))
                ' The sub-category scores are checked together with the row's category score, so
                ' both levels are validated as a pair.
                newresult = validate_subcatmaxscore(strsubcatmaxscore, strsubcatpassscore, strcatmaxscore)
                If Not newresult = "" Then
                    strerror = strerror + "Srl No.: " & strslno & " " & newresult + System.Environment.NewLine
                End If
            Next
            ' Exits with the collected text. When strerror is empty, the function falls through
            ' with its return value unset.
            If Not strerror = "" Then
                validateData_csvfile = strerror
                Exit Function
            End If
        End If
    End Function

    ''' <summary>
    ''' Posts the admin id and exam name to the server and reads the reply, but never uses it. Any
    ''' exception is swallowed without a message. Only the offline case tells the user anything.
    ''' </summary>
    Private Sub procto_CheckQuestionsTable()
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim strresponse As System.IO.Stream = Nothing
                Dim uri As New Uri(gserverurl + "/CheckQuestionsTable.php")
                Dim objwebrequest As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim strpostdata As String = ""
                ' The same global id is sent as adminid here, while update_quesdettoserver sends
                ' it as candidateid.
                strpostdata = "&adminid=" + gstrcandid + "&examname=" + gfoldername

                Dim bytedata As Byte() = Encoding.UTF8.GetBytes(strpostdata)
                objwebrequest.Method = "POST"
                objwebrequest.ContentType = "application/x-www-form-urlencoded"

                strresponse = objwebrequest.GetRequestStream()
                strresponse.Write(bytedata, 0, bytedata.Length)
                strresponse.Close()

                Dim webresponset As WebResponse = objwebrequest.GetResponse
                strresponse = webresponset.GetResponseStream()
                Dim strserverresponse As New StreamReader(strresponse)
                Dim readstr As String = strserverresponse.ReadToEnd()
                strserverresponse.Close()
                strresponse.Close()
                webresponset.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
