' Checks a question worksheet that has been loaded into a DataTable before it is imported. It
' returns an empty string when every row passes; otherwise it returns the sheet name followed by
' one "Srl No.: ..." line per problem found. validateData first calls
' proctoead_maxscorefrom_adminconf, trims the sheet name, drops blank rows and checks the column
' layout. It then totals the category and subcategory minimum scores into the form-level fields
' inttotcatmaxscore and inttotsubcatmaxscore, and finally runs the field-by-field checks on each
' row. validate_correctanswer_forM resets the form-level array strtmpcoransarr and fills it while
' check_correctans_alreadyexist reads it, so the two must run together for each answer string.
Imports System.Text.RegularExpressions

Partial Public Class Frmauthor
    Inherits Form

    Private Function validateData(ByVal dtsheetone As DataTable, ByVal currentwrksheetname As String) As String

        Dim strretmsg As String = ""
        Dim strtmpoption1, strtmpoption2, strtmpoption3, strtmpoption4, strtmpoption5, strtmpoption6 As String
        Dim strtmpcquestion, strtmpgrade, strtmpslno, strtmpexps, strtmpquespath, strtmpexhpath, strtmpqtype As String
        Dim strtmpcorans As String = ""
        Dim strtmpretval As String = ""
        Dim strtmpdiflvl As String = ""
        Dim strtmpEXPath As String = ""

        proctoead_maxscorefrom_adminconf()

        ' Drops the final character of the sheet name, so every message returned below shows the
        ' name without it.
        currentwrksheetname = Strings.Left(currentwrksheetname, Len(currentwrksheetname) - 1)

        ' Blank rows are removed before the row count is taken, so a sheet holding only blank rows
        ' reports "No Data Found." and does not produce a list of blank-field errors.
        proctodelete_blankrowsfromdatatable(dtsheetone)

        If dtsheetone.Rows.Count = 0 Then
            strretmsg = "No Data Found."
            Return currentwrksheetname & Environment.NewLine & strretmsg
        End If

        ' The column layout is checked before any dr("...") lookup below, because those lookups
        ' index columns by name and need them to be present.
        If validatecolumninfo(dtsheetone) = False Then
            strretmsg = "Unable to import from " & currentwrksheetname & "invalid excel file format or sheet Is empty." & Environment.NewLine
            Return currentwrksheetname & Environment.NewLine & strretmsg
        End If

        Dim strtempmaxcat As String

        Dim strtempminsubcatscore As String
        Dim intmaxcatscore As Integer = 0
        Dim intmaxsubcatscore As Integer = 0
        Dim strtempcatsubcategory As String
        Dim inttempminsubcatscore As Integer = 0
        Dim strtemppasssubcatscore As String
        Dim strtempcategoryx As String
        Dim strtmpsubcategory As String
        Dim strtmpcategory As String
        Dim inttempmaxcatscore As Integer = 0

        strtempcategoryx = ""
        strtempcatsubcategory = ""
        ' Adds CatMinScore and SubCatMinScore only when a row's Category differs from the previous
        ' row's, or when the previous category was blank. For example, categories A, A, B with
        ' CatMinScore 10, 10, 20 total 30. Only neighbouring rows are compared, so the order A, B,
        ' A counts A twice.
        For Each dr As DataRow In dtsheetone.Rows

            strtempmaxcat = Convert.ToString(IIf(IsDBNull(dr("CatMinScore")) = True, "0", dr("CatMinScore")))
            ' The string is converted to Integer implicitly, so the cell must hold a number; a
            ' null cell has already become "0" above.
            inttempmaxcatscore = strtempmaxcat
            strtemppasssubcatscore = Convert.ToString((IIf(IsDBNull(dr("SubCatMinScore")) = True, "0", dr("SubCatMinScore"))))
            inttempminsubcatscore = strtemppasssubcatscore
            strtempcategoryx = Convert.ToString(IIf(IsDBNull(dr("Category")) = True, "", dr("Category")))

            If strtempcatsubcategory <> "" Then
                If (strtempcategoryx <> strtempcatsubcategory) Then
                    intmaxcatscore = intmaxcatscore + inttempmaxcatscore

                    intmaxsubcatscore = intmaxsubcatscore + inttempminsubcatscore

                End If
            Else
                intmaxcatscore = intmaxcatscore + inttempmaxcatscore

                intmaxsubcatscore = intmaxsubcatscore + inttempminsubcatscore

            End If

            strtempcatsubcategory = strtempcategoryx

        Next

        ' The totals are kept in form-level fields so they outlive this call; they are set before
        ' the per-row checks, even if those checks later fail.
        inttotcatmaxscore = intmaxcatscore
        inttotsubcatmaxscore = intmaxsubcatscore

        ' Each row runs every check and appends one line per failure, so a single row can report
        ' several problems at once and the user sees them all in one pass.
        For Each dr As DataRow In dtsheetone.Rows
            strtmpslno = Convert.ToString(IIf(IsDBNull(dr("Slno")) = True, "", dr("Slno")))
            If strtmpslno = "" Then
                ' For a blank Slno the message has an empty number after "Srl No.:", and every
                ' later message for this row does too.
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Slno cannot be blank" & Environment.NewLine
            End If
            If validate_slno(strtmpslno) = False Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Slno, only numeric" & Environment.NewLine
            End If

            strtmpqtype = Convert.ToString(IIf(IsDBNull(dr("QType")) = True, "", dr("QType")))
            If strtmpqtype = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Qtype cannot be blank" & Environment.NewLine
            End If
            If validate_Qtype(strtmpqtype) = False Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid QType, Qtype must be S or M or HT or PDF" & Environment.NewLine
            End If

            strtmpcquestion = Convert.ToString(IIf(IsDBNull(dr("Question")) = True, "", dr("Question")))
            If strtmpcquestion = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Question cannot be blank" & Environment.NewLine
            End If

            strtmpcategory = Convert.ToString(IIf(IsDBNull(dr("Category")) = True, "", dr("Category")))

            ' Category is required and must also pass validate_category; SubCategory below is
            ' optional and is only checked when present.
            If strtmpcategory <> "" Then
                If validate_category(strtmpcategory) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Category,alphanumeric character, space and hyphen is allowed and not more than 50 characters " & Environment.NewLine
                End If
            Else
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Category cannot be blank,please check " & Environment.NewLine
            End If

            strtmpsubcategory = Convert.ToString(IIf(IsDBNull(dr("SubCategory")) = True, "", dr("SubCategory")))
            If strtmpsubcategory <> "" Then
                If validate_subcategory(strtmpsubcategory) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid subcategory,alphanumeric character, space and hyphen is allowed and not more than 50 characters" & Environment.NewLine
                End If
            End If

            strtmpdiflvl = Convert.ToString(IIf(IsDBNull(dr("DifficultyLevel")) = True, "", dr("DifficultyLevel")))
            If strtmpdiflvl = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Difficulty level cannot be blank" & Environment.NewLine
            End If
            If validate_difflvl(strtmpdiflvl) = False Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Difficulty level, Difficulty level must be B or I or E" & Environment.NewLine
            End If

            ' HT rows need the question and options 1 to 4 to resolve to existing images through
            ' validate_htmltypeques. Null cells become "NA" here, so options 5 and 6 and the
            ' explanation are only checked when they hold a value. PDF rows check only the
            ' question and an optional explanation.
            If strtmpqtype <> "" Then
                If strtmpqtype = "HT" Then
                    strtmpcquestion = Convert.ToString(IIf(IsDBNull(dr("Question")) = True, "NA", dr("Question")))
                    If validate_htmltypeques(strtmpcquestion) = False Then
                        strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML question  or image doesn't exist " & Environment.NewLine
                    End If
                    strtmpoption1 = Convert.ToString(IIf(IsDBNull(dr("Option1")) = True, "NA", dr("Option1")))
                    If validate_htmltypeques(strtmpoption1) = False Then
                        strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML ans option1 or image doesn't exist" & Environment.NewLine
                    End If
                    strtmpoption2 = Convert.ToString(IIf(IsDBNull(dr("Option2")) = True, "NA", dr("Option2")))
                    If validate_htmltypeques(strtmpoption2) = False Then
                        strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML ans option2 or image doesn't exist " & Environment.NewLine
                    End If
                    strtmpoption3 = Convert.ToString(IIf(IsDBNull(dr("Option3")) = True, "NA", dr("Option3")))
                    If validate_htmltypeques(strtmpoption3) = False Then
                        strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML ans option3 or image doesn't exist " & Environment.NewLine
                    End If
                    strtmpoption4 = Convert.ToString(IIf(IsDBNull(dr("Option4")) = True, "NA", dr("Option4")))
                    If validate_htmltypeques(strtmpoption4) = False Then
                        strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML ans option4 or image doesn't exist " & Environment.NewLine
                    End If
                    strtmpoption5 = Convert.ToString(IIf(IsDBNull(dr("Option5")) = True, "NA", dr("Option5")))
                    If strtmpoption5 <> "NA" Then
                        If validate_htmltypeques(strtmpoption5) = False Then
                            strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML ans option5 or image doesn't exist " & Environment.NewLine
                        End If
                    End If
                    strtmpoption6 = Convert.ToString(IIf(IsDBNull(dr("Option6")) = True, "NA", dr("Option6")))
                    If strtmpoption6 <> "NA" Then
                        If validate_htmltypeques(strtmpoption6) = False Then
                            strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML ans option6 or image doesn't exist " & Environment.NewLine
                        End If
                    End If
                    strtmpexps = Convert.ToString(IIf(IsDBNull(dr("Expln")) = True, "NA", dr("Expln")))
                    If strtmpexps <> "NA" Then
                        If validate_htmltypeques(strtmpexps) = False Then
                            strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid image path of the HTML explanation or image doesn't exist " & Environment.NewLine
                        End If
                    End If
                ElseIf strtmpqtype = "PDF" Then

                    strtmpcquestion = Convert.ToString(IIf(IsDBNull(dr("Question")) = True, "NA", dr("Question")))
                    If validate_pdftypeques(strtmpcquestion) = False Then
                        strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid PDF question file path or file doesn't exist " & Environment.NewLine
                    End If
                    strtmpexps = Convert.ToString(IIf(IsDBNull(dr("Expln")) = True, "NA", dr("Expln")))
                    If strtmpexps <> "NA" Then
                        If validate_pdftypeques(strtmpexps) = False Then
                            strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid PDF Explanation file path or file doesn't exist " & Environment.NewLine
                        End If
                    End If
                End If
            End If
            ' A non-empty Explnavpath must name an existing file, and its bare file name must also
            ' pass validate_imagefile; both messages can appear for the same path.
            strtmpEXPath = Convert.ToString(IIf(IsDBNull(dr("Explnavpath")) = True, "", dr("Explnavpath")))
            If strtmpEXPath <> "" Then
                If System.IO.File.Exists(strtmpEXPath) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Explanation AV file path or file doesn't exist " & Environment.NewLine
                End If
                Dim strFileName As String = System.IO.Path.GetFileName(strtmpEXPath)

                If validate_imagefile(strFileName) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Explanation AV file name " & Environment.NewLine
                End If
            End If
            ' Unlike the other paths, a null ExhibitPath is marked with "NA" rather than an empty
            ' string, and only values other than "NA" are checked.
            strtmpexhpath = Convert.ToString(IIf(IsDBNull(dr("ExhibitPath")) = True, "NA", dr("ExhibitPath")))
            If strtmpexhpath <> "NA" Then
                If System.IO.File.Exists(strtmpexhpath) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Exhibit file path or file doesn't exist " & Environment.NewLine
                End If
                Dim strFileName As String = System.IO.Path.GetFileName(strtmpexhpath)

                If validate_imagefile(strFileName) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Exhibit file name " & Environment.NewLine
                End If
            End If

            ' The question AV path is checked for existence only; no file-name check is applied to
            ' it.
            strtmpquespath = Convert.ToString(IIf(IsDBNull(dr("Qusavpath")) = True, "", dr("Qusavpath")))
            If strtmpquespath <> "" Then
                If System.IO.File.Exists(strtmpquespath) = False Then
                    strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Question AV file path or file doesn't exist " & Environment.NewLine
                End If

            End If
            strtmpcorans = Convert.ToString(IIf(IsDBNull(dr("correctanswer")) = True, "", dr("correctanswer")))

            If strtmpcorans = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Correct answer cannot be blank" & Environment.NewLine
            End If

            strtmpgrade = Convert.ToString(IIf(IsDBNull(dr("Grade")) = True, "", dr("Grade")))
            If strtmpgrade = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Grade cannot be blank" & Environment.NewLine
            End If

            ' Grade reuses the Slno numeric check. Val returns 0 for text that does not start with
            ' a number, so the limit of ten below only fires for numeric values such as "12".
            If validate_slno(strtmpgrade) = False Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Invalid Grade, only numeric" & Environment.NewLine
            End If

            If Val(strtmpgrade) > 10 Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Grade Field cannot be more than ten" & Environment.NewLine
            End If

            ' The options are read again with "" for null, replacing the "NA" values set in the HT
            ' branch, so validate_correctanswer sees a blank option 5 or 6 as "".
            strtmpoption1 = Convert.ToString(IIf(IsDBNull(dr("Option1")) = True, "", dr("Option1")))
            If strtmpoption1 = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Option1 cannot be blank" & Environment.NewLine
            End If
            strtmpoption2 = Convert.ToString(IIf(IsDBNull(dr("Option2")) = True, "", dr("Option2")))
            If strtmpoption2 = "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " Option2 cannot be blank" & Environment.NewLine
            End If
            strtmpoption3 = Convert.ToString(IIf(IsDBNull(dr("Option3")) = True, "", dr("Option3")))
            strtmpoption4 = Convert.ToString(IIf(IsDBNull(dr("Option4")) = True, "", dr("Option4")))
            strtmpoption5 = Convert.ToString(IIf(IsDBNull(dr("Option5")) = True, "", dr("Option5")))
            strtmpoption6 = Convert.ToString(IIf(IsDBNull(dr("Option6")) = True, "", dr("Option6")))

            ' Both answer checks always run, and each one reports at most its first problem; the
            ' second adds the rules for the M and S question types.
            strtmpretval = validate_correctanswer(strtmpcorans, strtmpoption5, strtmpoption6)
            If strtmpretval <> "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " " & strtmpretval & Environment.NewLine
            End If

            strtmpretval = validate_correctanswer_forM(strtmpcorans, strtmpqtype)
            If strtmpretval <> "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " " & strtmpretval & Environment.NewLine
            End If

            ' The variable strtemppasssubcatscore carries CatPassScore here and SubCatPassScore in
            ' the next step. The category minimum read here is passed on to the subcategory check
            ' as well.
            strtempmaxcat = Convert.ToString(IIf(IsDBNull(dr("CatMinScore")) = True, "0", dr("CatMinScore")))
            strtemppasssubcatscore = Convert.ToString(IIf(IsDBNull(dr("CatPassScore")) = True, "0", dr("CatPassScore")))
            strtmpretval = validate_catmaxscore(strtempmaxcat, strtemppasssubcatscore)
            If strtmpretval <> "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " " & strtmpretval & Environment.NewLine
            End If

            strtempminsubcatscore = Convert.ToString(IIf(IsDBNull(dr("SubCatMinScore")) = True, "0", dr("SubCatMinScore")))
            strtemppasssubcatscore = Convert.ToString(IIf(IsDBNull(dr("SubCatPassScore")) = True, "0", dr("SubCatPassScore")))
            strtmpretval = validate_subcatmaxscore(strtempminsubcatscore, strtemppasssubcatscore, strtempmaxcat)

            If strtmpretval <> "" Then
                strretmsg = strretmsg & "Srl No.: " & strtmpslno & " " & strtmpretval & Environment.NewLine
            End If

        Next

        ' The sheet name is added only when something failed, so callers can treat an empty return
        ' as a clean sheet.
        If strretmsg <> "" Then
            strretmsg = currentwrksheetname & Environment.NewLine & strretmsg
        End If
        Return strretmsg

    End Function

    ''' <summary>
    ''' Joins the Slno values of the given rows with commas in front of the message; for example,
    ''' rows 3 and 7 with "bad" give "Srl No.: 3,7 bad". An empty array leaves no numbers after the
    ''' label.
    ''' </summary>
    Private Function geterrordescription(ByVal inputvalue As String, ByVal errorrows() As DataRow) As String
        Dim tmpstrslno As String = ""
        For Each dr As DataRow In errorrows
            If tmpstrslno = "" Then
                tmpstrslno = tmpstrslno & Convert.ToString(dr("Slno"))
            Else
                tmpstrslno = tmpstrslno & "," & Convert.ToString(dr("Slno"))
            End If
        Next

        Return "Srl No.: " & tmpstrslno & " " & inputvalue
    End Function


    ''' <summary>
    ''' Gets the content to check from functoret_htmlbody. An empty result fails at once; otherwise
    ''' the text must name an existing image according to check_image_exists.
    ''' </summary>
    Private Function validate_htmltypeques(ByVal strques As String) As Boolean

        Dim blnresult As Boolean = True
        Dim strFilepath As String = functoret_htmlbody(strques)
        Dim tmpcharstarthtmltag As String = "<P STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">"
        Dim TripleString As String = ""
        Dim tmpfilepath As String = ""
        Dim options = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        If strFilepath <> "" Then

            TripleString = strFilepath
            ' &nbsp; entities are turned into spaces before the file lookup, so paths copied from
            ' HTML still match files on disk.
            TripleString = TripleString.Replace("&nbsp;", " ")
            If check_image_exists(TripleString) = False Then
                blnresult = False
            Else
            End If
        Else
            blnresult = False
        End If

        Return blnresult
    End Function

    ''' <summary>
    ''' Returns the first rule the answer breaks, or "" if it breaks none. The answer must start
    ''' with O, must not be letters only or digits only, and may contain only o, O, 1 to 6 and
    ''' commas. It may not name a blank option 5 or 6. For example, "O1,O3" passes, "O7" fails the
    ''' character rule, and "OO" fails the letters-only rule.
    ''' </summary>
    Private Function validate_correctanswer(ByVal inputvalue As String, ByVal stransopt5 As String, ByVal stransopt6 As String) As String
        Dim rgx As Regex
        Dim arr() As String

        If inputvalue.ToUpper.StartsWith("O") = False Then
            Return "Correct answer starting charecter should be O"
        End If

        If System.Text.RegularExpressions.Regex.IsMatch(inputvalue, "^[a-zA-Z]+$") = True Then
            Return "input String Contains Alphabets. Not a valid input "
        End If

        If System.Text.RegularExpressions.Regex.IsMatch(inputvalue, "^[0-9]+$") = True Then
            Return "Input String Contains Numbers. Not a valid input "
        End If

        ' The character set limits option numbers to 1 to 6 but does not check their order, so the
        ' comma-split checks below and validate_correctanswer_forM handle the structure.
        rgx = New Regex("^[oO123456,]+$")
        If rgx.IsMatch(inputvalue) = False Then
            Return "Invalid Charecter(s) Found in correct answer"
        End If

        ' This catches a single answer naming a blank option; lists that contain commas are
        ' checked element by element below.
        If stransopt5 = "" Then
            If UCase(inputvalue) = "O5" Then
                Return "Invalid correct answer,answer option5 is blank"
            End If
        End If

        If stransopt6 = "" Then
            If UCase(inputvalue) = "O6" Then
                Return "Invalid correct answer,answer option6 is blank"
            End If
        End If

        Dim ctr As Integer
        Dim strplarr As String
        arr = Split(inputvalue, ",")
        ' UBound is above zero only when the answer contains a comma, so this loop runs only for
        ' lists; empty pieces, such as those from a doubled comma, are skipped here.
        If UBound(arr) > 0 Then
            For ctr = 0 To UBound(arr)
                If arr(ctr) <> "" Then
                    strplarr = arr(ctr)

                    If stransopt5 = "" Then
                        If UCase(strplarr) = "O5" Then
                            Return "Invalid correct answer,answer option5 is blank"
                        End If
                    End If

                    If stransopt6 = "" Then
                        If UCase(strplarr) = "O6" Then
                            Return "Invalid correct answer,answer option6 is blank"
                        End If
                    End If
                End If
            Next
        End If

        ' A filled option 6 with a blank option 5 is rejected whatever the answer is, so the
        ' options must be filled in order.
        If stransopt5 = "" And stransopt6 <> "" Then
            Return "Answer option5 cannot be blank,please check"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' For type M the answer must contain a comma, and each piece must be non-empty, pass
    ''' validateinputstring and be unique. For example, "O1,O2,O1" fails on the third piece as a
    ''' duplicate. For type S any comma is rejected, including a trailing one as in "O1,". Other
    ''' types are not checked here.
    ''' </summary>
    Private Function validate_correctanswer_forM(ByVal inputvalue As String, ByVal strtmpqtype As String) As String
        ' Resets the shared array to a single empty slot, so duplicates are only compared within
        ' this one answer string and never against an earlier row.
        ReDim strtmpcoransarr(0)
        Dim ctr As Integer
        Dim strtmpval As String
        Dim arr1() As String
        arr1 = Split(inputvalue, ",")

        If strtmpqtype = "M" Then
            If UBound(arr1) > 0 Then
                For ctr = 0 To UBound(arr1)
                    If arr1(ctr) = "" Then
                        Return "Correct answer option " & ctr + 1 & " cannot be blank"
                    Else
                        strtmpval = validateinputstring(arr1(ctr))
                        If strtmpval <> "" Then
                            Return "Correct answer option " & ctr + 1 & " " & strtmpval
                        End If

                        If check_correctans_alreadyexist(arr1(ctr)) = True Then
                            Return "Multiple choice multiple answer question,two correct answer options cannot be same"
                        Else
                            ' Stores the piece in the last slot and then grows the array by one,
                            ' so the array always ends in an empty slot;
                            ' check_correctans_alreadyexist stops before that slot.
                            strtmpcoransarr(UBound(strtmpcoransarr)) = arr1(ctr)
                            ReDim Preserve strtmpcoransarr(UBound(strtmpcoransarr) + 1)
                        End If
                    End If
                Next
            Else
                Return "Multiple choice Multiple answer question must have more than one correct answer ,please check"
            End If
        ElseIf strtmpqtype = "S" Then

            If UBound(arr1) > 0 Then
                Return "Multiple choice Single answer question should have only one correct answer or extra comma is added ,please check"
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Compares against every stored piece except the trailing empty slot, ignoring case, so "o1"
    ''' and "O1" count as the same. If nothing matches, the function returns its default value of
    ''' False.
    ''' </summary>
    Private Function check_correctans_alreadyexist(ByVal strtmpcorans As String) As Boolean
        Dim ctr As Integer
        For ctr = 0 To UBound(strtmpcoransarr) - 1
            If UCase(strtmpcorans) = UCase(strtmpcoransarr(ctr)) Then
                check_correctans_alreadyexist = True
                Exit Function
            End If
        Next
    End Function

End Class
