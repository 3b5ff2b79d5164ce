' Imports an Excel workbook of HTML-formatted questions into the form's question store, one
' spreadsheet row per question. importqus_database_html reads each sheet through OLE DB and checks
' its columns. For each row, every HTML field goes through save_editorcontent_inaddmode, which
' uses functoret_htmlbody, display_imagetag and remove_spantags. Image file names are then
' collected into the class-level strtmpimgfiles array by functoret_imagfile, quotes are escaped,
' and the correctanswer codes become per-option flags before the row goes to
' save_htmlquestion_detailsto_server. The class-level arrays strcatarr, strsubcatarr and
' strtmpimgfiles, and the flag strsubqtype, are reset at the start of each import and filled as
' rows are read. The validate_ functions check category names against a character set and a
' 50-character limit.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns True once a file was chosen and the loop over sheets completed. It returns False
    ''' when check_qtypeselected fails, no file comes back from opendialog, or a sheet fails column
    ''' validation. On an exception the message is shown and the function keeps its default False. A
    ''' blank category or blank correct answer shows a message and skips the rest of that sheet's
    ''' rows, but the import still continues and can still return True.
    ''' </summary>
    Private Function importqus_database_html() As Boolean
        Dim i As Integer
        Dim strPassportPath As String = ""
        Dim strdbpath As String = ""
        Dim oledbcon As System.Data.OleDb.OleDbConnection = Nothing
        Dim ds As Data.DataSet
        Dim da As OleDbDataAdapter
        Dim thetable As Data.DataTable
        Dim strcategory As String = ""
        Dim strsubcategory As String = ""
        Dim strques As String
        Dim stransw1 As String
        Dim stransw2 As String
        Dim stransw3 As String
        Dim stransw4 As String
        Dim stransw5 As String
        Dim stransw6 As String
        Dim strexp As String
        Dim strdiff As String
        Dim strdifftyp As String
        Dim strexplnkav As String
        Dim strfileext As String
        ' Per-option flags sent with each question: "1" for an option named in correctanswer, "0"
        ' otherwise. They are set back to "0" at the top of every row so one row's answers never
        ' carry into the next.
        Dim strans1tobedisp As String = "0"
        Dim strans2tobedisp As String = "0"
        Dim strans3tobedisp As String = "0"
        Dim strans4tobedisp As String = "0"
        Dim strans5tobedisp As String = "0"
        Dim strans6tobedisp As String = "0"
        Dim strquesav As String

        Dim strexpavpath As String
        Dim strcol() As String
        Dim strpath, strexcelfile, strtemp As String
        Dim j As Integer
        Dim datarow As Data.DataTable = Nothing
        Dim strtable() As String

        ' Each accumulator starts with one empty slot, and the last slot is always the free one to
        ' fill next. So after n additions the upper bound is n. strsubqtype stays "NA" until a
        ' row's answer count sets it to "S" or "M".
        ReDim strcatarr(0 To 0)
        ReDim strsubcatarr(0 To 0)
        ReDim strtmpimgfiles(0 To 0)
        strsubqtype = "NA"
        ' The file is picked before the question-type check, so the dialog appears even when the
        ' import then stops because no type is selected.
        strdbpath = opendialog()


        If check_qtypeselected() = False Then
            importqus_database_html = False
            Exit Function
        End If
        Try
            If strdbpath <> "" Then
                ' The workbook path is relative to the import_questions folder that opendialog
                ' copied it into. Excel 8.0 means the .xls format through the Jet 4.0 provider,
                ' which loads only in a 32-bit process.
                oledbcon = New OleDb.OleDbConnection("provider=Microsoft.jet.OLEDB.4.0;Data Source=" & Modcon.App_path() & "\import_questions\" & strdbpath & ";Extended Properties=Excel 8.0;")
                oledbcon.Open()
                ' Each schema row names one table (sheet or named range) in the workbook, and its
                ' TABLE_NAME becomes the table in the SELECT below.
                datarow = oledbcon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
                If datarow Is Nothing Then
                End If


                ' strtab gets one entry per schema row, and j indexes it, advancing once per
                ' sheet.
                Dim strtab(0 To datarow.Rows.Count - 1) As String

                j = 0
                For Each r As Data.DataRow In datarow.Rows()
                    strtab(j) = r.Item("TABLE_NAME").ToString()
                    strtemp = strtab(j)


                    ' The brackets let table names that contain spaces or symbols be used as a
                    ' table reference in the query.
                    da = New OleDbDataAdapter("Select * from [" & strtemp & "]", oledbcon)
                    da.TableMappings.Add("Table", "TestTable")
                    ds = New DataSet()
                    da.Fill(ds)


                    ' With the mapping added, the filled DataSet holds just this sheet's rows as
                    ' its only table.
                    thetable = ds.Tables(0)
                    ' The connection is closed after every fill; the next sheet's Fill reopens it,
                    ' because a DataAdapter opens a closed connection for the call and closes it
                    ' afterwards.
                    oledbcon.Close()
                    ' Validation runs per sheet, so a bad later sheet returns False after earlier
                    ' sheets' rows were already passed to save_htmlquestion_detailsto_server.
                    If validatecolumninfo_forhtml(thetable) = False Then
                        MsgBox("Unable import,invalid excel file format") : Me.Cursor = Cursors.Default : importqus_database_html = False : Exit Function
                    End If
                    For Each rtable As Data.DataRow In thetable.Rows
                        Me.Cursor = Cursors.WaitCursor
                        strans1tobedisp = "0"
                        strans2tobedisp = "0"
                        strans3tobedisp = "0"
                        strans4tobedisp = "0"
                        strans5tobedisp = "0"
                        strans6tobedisp = "0"
                        ' A DBNull Category cell becomes "", which the next check treats as fatal
                        ' for the rest of this sheet.
                        strcategory = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Category"))), "", rtable.Item("Category")))

                        If strcategory = "" Then
                            MsgBox("category cannot be blank", MsgBoxStyle.Information, "add category")
                            Exit For
                        End If
                        ' When check_category_alreadyexists returns False, the name fills the free
                        ' last slot and the array grows by one. Example: {"Maths",""} plus
                        ' "Physics" gives {"Maths","Physics",""}.
                        If check_category_alreadyexists(strcategory) = False Then
                            strcatarr(UBound(strcatarr)) = strcategory
                            ReDim Preserve strcatarr(0 To UBound(strcatarr) + 1)
                        End If
                        ' An empty Sub Category cell becomes "NA" rather than "", unlike Category.
                        strsubcategory = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Sub Category"))), "NA", rtable.Item("Sub Category")))

                        If check_subcategory_alreadyexists(strsubcategory, strcategory) = False Then

                        End If
                        ' Each HTML field follows the same order: normalize it, record its image
                        ' names, double every apostrophe, then apply replace_doublequotes.
                        ' Doubling apostrophes keeps the text valid inside a single-quoted SQL
                        ' literal, e.g. O'Neil becomes O''Neil. Image names are read before the
                        ' quote changes.
                        strques = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Question"))), "NA", rtable.Item("Question")))
                        strques = save_editorcontent_inaddmode(strques)

                        functoret_imagfile(strques)
                        strques = Replace(strques, "'", "''", 1, -1)

                        strques = replace_doublequotes(strques)

                        ' A missing level defaults to "B". strdiff keeps the plain level so
                        ' strdifftyp can be rebuilt below with a media file name attached.
                        strdifftyp = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Difficulty Level"))), "B", rtable.Item("Difficulty Level")))
                        strdiff = strdifftyp
                        strexplnkav = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Explnavpath"))), "", rtable.Item("Explnavpath")))
                        strquesav = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Qusavpath"))), "", rtable.Item("Qusavpath")))
                        strexp = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Expln"))), "NA", rtable.Item("Expln")))

                        strexp = save_editorcontent_inaddmode(strexp)

                        functoret_imagfile(strexp)
                        strexp = Replace(strexp, "'", "''", 1, -1)

                        strexp = replace_doublequotes(strexp)

                        ' With an explanation media path, the file is handed to
                        ' copy_thefiles_toapppath under its bare name, and that name is joined to
                        ' the level after "#". Example: "B" and C:\media\exp1.mp3 give
                        ' "B#exp1.mp3".
                        If strexplnkav <> "" Then
                            strpath = strexplnkav
                            strexcelfile = Path.GetFileName(strpath)
                            strexplnkav = Path.GetFileName(strexplnkav)
                            copy_thefiles_toapppath(strpath, strexcelfile)
                            strdifftyp = strdiff & "#" & strexplnkav
                        Else
                            strdifftyp = strdiff
                        End If
                        ' The question media path is reduced to its file name the same way and
                        ' sent on as strPassportPath. An empty cell sends "".
                        If strquesav <> "" Then
                            strpath = strquesav
                            strexcelfile = Path.GetFileName(strquesav)
                            strquesav = Path.GetFileName(strquesav)
                            copy_thefiles_toapppath(strpath, strexcelfile)
                            strPassportPath = strquesav
                        Else
                            strPassportPath = ""
                        End If
                        ' An empty Option1 to Option4 cell is still normalized, so "NA" is stored
                        ' as "<P>", a line break, "NA", a line break, "</P>".
                        stransw1 = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Option1"))), "NA", rtable.Item("Option1")))
                        stransw1 = save_editorcontent_inaddmode(stransw1)
                        functoret_imagfile(stransw1)
                        stransw1 = Replace(stransw1, "'", "''", 1, -1)

                        stransw1 = replace_doublequotes(stransw1)

                        stransw2 = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Option2"))), "NA", rtable.Item("Option2")))
                        stransw2 = save_editorcontent_inaddmode(stransw2)
                        functoret_imagfile(stransw2)
                        stransw2 = Replace(stransw2, "'", "''", 1, -1)
                        stransw2 = replace_doublequotes(stransw2)


                        stransw3 = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Option3"))), "NA", rtable.Item("Option3")))
                        stransw3 = save_editorcontent_inaddmode(stransw3)
                        functoret_imagfile(stransw3)
                        stransw3 = Replace(stransw3, "'", "''", 1, -1)
                        stransw3 = replace_doublequotes(stransw3)


                        stransw4 = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Option4"))), "NA", rtable.Item("Option4")))
                        stransw4 = save_editorcontent_inaddmode(stransw4)
                        functoret_imagfile(stransw4)
                        functoret_imagfile(stransw4)
                        stransw4 = Replace(stransw4, "'", "''", 1, -1)
                        stransw4 = replace_doublequotes(stransw4)

                        stransw5 = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Option5"))), "NA", rtable.Item("Option5")))
                        ' Option5 and Option6 are normalized only when present, so an absent
                        ' optional option stays the bare text "NA".
                        If stransw5 <> "NA" Then
                            stransw5 = save_editorcontent_inaddmode(stransw5)
                            functoret_imagfile(stransw5)
                        End If
                        stransw5 = Replace(stransw5, "'", "''", 1, -1)
                        stransw5 = replace_doublequotes(stransw5)
                        stransw6 = System.Convert.ToString(IIf(IsDBNull((rtable.Item("Option6"))), "NA", rtable.Item("Option6")))
                        If stransw6 <> "NA" Then
                            stransw6 = save_editorcontent_inaddmode(stransw6)
                            functoret_imagfile(stransw6)
                        End If


                        functoret_imagfile(stransw6)
                        stransw6 = Replace(stransw6, "'", "''", 1, -1)
                        stransw6 = replace_doublequotes(stransw6)

                        Dim strcanswerarr() As String
                        Dim strcanswer As String
                        Dim p As Integer
                        ' correctanswer holds option codes o1 to o6, comma-separated when several
                        ' options are correct.
                        strcanswer = System.Convert.ToString(IIf(IsDBNull((rtable.Item("correctanswer"))), "", rtable.Item("correctanswer")))

                        If strcanswer = "" Then
                            MsgBox("Correct answer cannot be blank,please check", MsgBoxStyle.Information, "import from excel")
                            Exit For
                        End If

                        ' Split with no comma gives one element (upper bound 0), so the row is
                        ' single-answer "S". Any comma makes it "M". Example: "o1,o3" flags
                        ' options 1 and 3 and sets "M". Matching is exact, so "o1, o3" leaves "
                        ' o3" unmatched and flags only option 1.
                        strcanswerarr = Split(strcanswer, ",")


                        If UBound(strcanswerarr) > 0 Then
                            strsubqtype = "M"
                            For p = 0 To UBound(strcanswerarr)

                                Select Case strcanswerarr(p)
                                    Case "o1"
                                        strans1tobedisp = "1"
                                    Case "o2"
                                        strans2tobedisp = "1"
                                    Case "o3"
                                        strans3tobedisp = "1"
                                    Case "o4"
                                        strans4tobedisp = "1"
                                    Case "o5"
                                        strans5tobedisp = "1"
                                    Case "o6"
                                        strans6tobedisp = "1"
                                End Select

                            Next

                        Else
                            strsubqtype = "S"
                            Select Case strcanswer
                                Case "o1"
                                    strans1tobedisp = "1"
                                Case "o2"
                                    strans2tobedisp = "1"
                                Case "o3"
                                    strans3tobedisp = "1"
                                Case "o4"
                                    strans4tobedisp = "1"
                                Case "o5"
                                    strans5tobedisp = "1"
                                Case "o6"
                                    strans6tobedisp = "1"
                            End Select


                        End If

                        ' strsubqtype is not among the arguments. It is class-level and holds this
                        ' row's "S" or "M" when the call is made.
                        save_htmlquestion_detailsto_server(strques, strdifftyp, strPassportPath, strexp, strcategory, stransw1, stransw2, stransw3, stransw4, stransw5, stransw6, strans1tobedisp, strans2tobedisp, strans3tobedisp, strans4tobedisp, strans5tobedisp, strans6tobedisp, strsubcategory)
                    Next

                    Me.Cursor = Cursors.Default

                    ' Shown once per sheet, including a sheet whose rows stopped early at a blank
                    ' category or answer.
                    MsgBox("Imported successfully", MsgBoxStyle.Information, "import from excel")
                    j = j + 1
                Next
                importqus_database_html = True
            Else
                Me.Cursor = Cursors.Default
                importqus_database_html = False
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default

        Finally
            ' Runs on every exit path, including the Exit Function returns inside the Try.
            If oledbcon IsNot Nothing Then oledbcon.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes the body content, turns &amp;nbsp; into spaces, rewrites IMG sources to bare file
    ''' names via display_imagetag, strips the first span, and wraps the result in a paragraph.
    ''' Example: "Hello" becomes "&lt;P&gt;", a line break, "Hello", a line break, "&lt;/P&gt;". The
    ''' Contains test is case-sensitive and matches only the bare "&lt;P&gt;", so "&lt;p&gt;" or
    ''' "&lt;P STYLE=...&gt;" content is still wrapped. An empty body returns Nothing, the
    ''' function's default.
    ''' </summary>
    Private Function save_editorcontent_inaddmode(ByVal strhtml As String) As String
        Dim strbodyval As String
        strbodyval = functoret_htmlbody(strhtml)

        Dim musicfileloc As String
        Dim defaultfontname As String = "<P STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">"
        Dim strtempval As String = ""
        Dim varstr, tmpscrpt As String
        Dim options As RegexOptions

        options = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        If strbodyval <> "" Then
            strtempval = strbodyval
            strtempval = strtempval.Replace("&nbsp;", " ")


            tmpscrpt = display_imagetag(strtempval)
            tmpscrpt = remove_spantags(tmpscrpt)

            If tmpscrpt.Contains("<P>") Then
                save_editorcontent_inaddmode = tmpscrpt
                Exit Function
            Else
                tmpscrpt = "<P>" & vbCrLf & tmpscrpt & vbCrLf & "</P>"
                save_editorcontent_inaddmode = tmpscrpt
            End If
        Else

        End If
    End Function

    ''' <summary>
    ''' Same steps as save_editorcontent_inaddmode, except images go through display_imagetag1,
    ''' which skips copying files when strexcelext is ".csv".
    ''' </summary>
    Private Function save_editorcontent_inaddmode1(ByVal strhtml As String) As String
        Dim strbodyval As String
        strbodyval = functoret_htmlbody(strhtml)

        Dim musicfileloc As String
        Dim defaultfontname As String = "<P STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">"
        Dim strtempval As String = ""
        Dim varstr, tmpscrpt As String
        Dim options As RegexOptions

        options = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        If strbodyval <> "" Then
            strtempval = strbodyval
            strtempval = strtempval.Replace("&nbsp;", " ")


            tmpscrpt = display_imagetag1(strtempval)
            tmpscrpt = remove_spantags(tmpscrpt)

            If tmpscrpt.Contains("<P>") Then
                save_editorcontent_inaddmode1 = tmpscrpt
                Exit Function
            Else
                tmpscrpt = "<P>" & vbCrLf & tmpscrpt & vbCrLf & "</P>"
                save_editorcontent_inaddmode1 = tmpscrpt
            End If
        Else

        End If
    End Function


    ''' <summary>
    ''' For each case-insensitive "IMG" after the first character, reads the quoted value following
    ''' the first SRC, hands the file to copy_thefiles_toapppath unless strexcelext is ".csv", and
    ''' replaces the full path with the bare file name. Matching runs on the copy htmlstring1 while
    ''' replacements go into htmlstring, so match offsets stay valid. Example: in IMG
    ''' SRC="C:\p\a.png", InStr gives 5 for S, startindex 9, the closing quote is found at 0-based
    ''' 19, and Substring(8, 11) minus quotes yields C:\p\a.png. The layout SRC=" with no spaces is
    ''' required.
    ''' </summary>
    Private Function display_imagetag1(ByVal htmlstring As String) As String

        Dim htmlstring1 As String = htmlstring
        Dim sourcepath As String = Nothing
        Dim soursepathforapp, fileName As String
        Dim strtmpimgval As String
        Dim i, startindex, endindex As Integer
        Dim strfin As String

        strtmpimgval = "IMG"
        strtmpimgval = Regex.Escape(strtmpimgval)
        For Each imgmatch As Match In Regex.Matches(htmlstring1, strtmpimgval, RegexOptions.IgnoreCase)
            If imgmatch.Index > 0 Then

                Dim strtempstr As String = htmlstring1.Substring(imgmatch.Index)

                i = InStr(strtempstr, "SRC", CompareMethod.Text)

                If i > 0 Then
                    startindex = i + 4

                    endindex = strtempstr.IndexOf("""", startindex)

                    If endindex > -1 Then
                        strfin = strtempstr.Substring(startindex - 1, (endindex + 1) - startindex)
                        strfin = strfin.Replace("""", "")
                        sourcepath = strfin
                        soursepathforapp = Path.GetFileName(sourcepath)
                        If strexcelext <> ".csv" Then
                            copy_thefiles_toapppath(sourcepath, soursepathforapp)
                        End If
                        htmlstring = htmlstring.Replace(sourcepath, soursepathforapp)
                    End If

                End If
            End If
        Next
        Return htmlstring
    End Function
    ''' <summary>
    ''' Removes one opening span tag: from the first "&lt;SPAN" (any case) up to the first
    ''' quote-bracket pair after it. Every copy of that exact tag text and every uppercase
    ''' "&lt;/SPAN&gt;" are removed. Example: &lt;SPAN style="x"&gt;Hi&lt;/SPAN&gt; finds the pair
    ''' at 14, so secondindex is 16, the tag is 16 characters long, and "Hi" remains. With no pair,
    ''' IndexOf gives -1, secondindex is at most 1, and the input comes back unchanged.
    ''' </summary>
    Private Function remove_spantags(ByVal strinput As String) As String
        Dim index, secondindex As Integer
        Dim strspan As String = ""

        index = strinput.IndexOf("<SPAN", StringComparison.OrdinalIgnoreCase)

        If index = -1 Then
            Return strinput

        End If
        secondindex = strinput.IndexOf("""" & ">", index) + 2
        secondindex = secondindex - index

        If secondindex > 0 Then
            If secondindex > 2 Then
                strspan = strinput.Substring(index, secondindex)
                strinput = strinput.Replace(strspan, "").Replace("</SPAN>", "")

            End If
        End If

        Return strinput
    End Function


    ''' <summary>
    ''' Same path extraction as display_imagetag1, but the file is always handed to
    ''' copy_thefiles_toapppath before its path in the HTML is replaced by the bare file name.
    ''' </summary>
    Private Function display_imagetag(ByVal htmlstring As String) As String

        Dim htmlstring1 As String = htmlstring
        Dim sourcepath As String = Nothing
        Dim soursepathforapp, fileName As String
        Dim strtmpimgval As String
        Dim i, startindex, endindex As Integer
        Dim strfin As String

        strtmpimgval = "IMG"
        strtmpimgval = Regex.Escape(strtmpimgval)
        For Each imgmatch As Match In Regex.Matches(htmlstring1, strtmpimgval, RegexOptions.IgnoreCase)
            If imgmatch.Index > 0 Then

                Dim strtempstr As String = htmlstring1.Substring(imgmatch.Index)

                i = InStr(strtempstr, "SRC", CompareMethod.Text)

                If i > 0 Then
                    startindex = i + 4

                    endindex = strtempstr.IndexOf("""", startindex)

                    If endindex > -1 Then
                        strfin = strtempstr.Substring(startindex - 1, (endindex + 1) - startindex)
                        strfin = strfin.Replace("""", "")
                        sourcepath = strfin
                        soursepathforapp = Path.GetFileName(sourcepath)
                        copy_thefiles_toapppath(sourcepath, soursepathforapp)
                        htmlstring = htmlstring.Replace(sourcepath, soursepathforapp)
                    End If

                End If
            End If
        Next
        Return htmlstring
    End Function
    ''' <summary>
    ''' The greedy group with Singleline captures everything from the first body tag to the last
    ''' "&lt;/body&gt;", across lines. TrimStart with an empty array strips leading whitespace.
    ''' Example: "&lt;html&gt;&lt;body class=a&gt; Hi&lt;/body&gt;&lt;/html&gt;" gives "Hi". Input
    ''' without a body element is returned unchanged.
    ''' </summary>
    Private Function functoret_htmlbody(ByVal strhtml As String) As String
        Dim options As RegexOptions
        options = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        Dim htmlbody As String = ""
        Dim pattern1 As String = "<\s*body.*?>(?<theBody>.*)</body>"
        Dim r1 As New Regex(pattern1, options)
        Dim m1 As Match = r1.Match(strhtml)
        If Not m1.Success Then
            htmlbody = strhtml
        Else
            htmlbody = m1.Groups("theBody").Value
            htmlbody = htmlbody.TrimStart(New [Char]() {})

        End If
        Return htmlbody
    End Function
    ''' <summary>
    ''' Writes the string to htmleditortxt.txt under App_path, overwriting any earlier copy, then
    ''' reads it back line by line. This splits the HTML into lines, and each IMG match's SRC value
    ''' is found on its own line. New names are appended to the class-level strtmpimgfiles, which
    ''' builds up across all fields and rows of one import.
    ''' </summary>
    Private Sub functoret_imagfile(ByVal strres As String)
        Dim strtmpfile As String = Modcon.App_path() & "\" & "htmleditortxt.txt"
        If System.IO.File.Exists(strtmpfile) Then System.IO.File.Delete(strtmpfile)
        Dim writer As System.IO.StreamWriter = New System.IO.StreamWriter(strtmpfile)
        writer.WriteLine(strres)
        writer.Close()

        Dim strline As String = ""
        Dim strtagval As String
        strtagval = "IMG"
        strtagval = Regex.Escape(strtagval)
        Dim i, startindex, endindex As Integer


        Dim strimgfilename As String
        Dim sfile As String = Modcon.App_path() & "\" & "htmleditortxt.txt"

        If System.IO.File.Exists(sfile) = True Then
            Dim reader As System.IO.FileStream = New System.IO.FileStream(sfile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim textreader As System.IO.StreamReader = New System.IO.StreamReader(reader)

            ' Keep reading the file until the end to get all the lines

            Do While textreader.Peek <> -1
                strline = textreader.ReadLine()
                strline = Trim(strline)
                ' Collapses doubled quotes to single ones, so SRC=""a.png"" parses the same way as
                ' SRC="a.png".
                strline = replace_doublequotes1(strline)
                If strline <> "" Then


                    For Each imgmatch As Match In Regex.Matches(strline, strtagval, RegexOptions.IgnoreCase)
                        If imgmatch.Index > 0 Then
                            Dim strtmpimgval, strtempstr As String
                            strtmpimgval = strline.Substring(imgmatch.Index)
                            strtmpimgval = Trim(strtmpimgval)
                            i = InStr(strtmpimgval, "SRC", CompareMethod.Text)

                            If i > 0 Then
                                ' Same offset arithmetic as display_imagetag, applied to the text
                                ' from this IMG match onward, so each match reads its own SRC.
                                startindex = i + 4

                                endindex = strtmpimgval.IndexOf("""", startindex)

                                If endindex > -1 Then
                                    strimgfilename = strtmpimgval.Substring(startindex - 1, (endindex + 1) - startindex)
                                    strimgfilename = strimgfilename.Replace("""", "")
                                    ' checkimage_exists skips names already held, so each image
                                    ' name is stored once however many fields use it. The array
                                    ' grows the same way as strcatarr.
                                    If checkimage_exists(strimgfilename) = False Then
                                        strtmpimgfiles(UBound(strtmpimgfiles)) = strimgfilename


                                        ReDim Preserve strtmpimgfiles(0 To UBound(strtmpimgfiles) + 1)
                                    End If

                                End If

                            End If
                        End If
                    Next
                End If
            Loop
            textreader.Close()

        End If


    End Sub

    ''' <summary>
    ''' Replaces every pair of double-quote characters with one; text without pairs is returned as
    ''' is.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strtempstring1 As String = """"""
        Dim strtempstring2 As String = """"
        strtmpstring = Replace(strtmpstring, strtempstring1, strtempstring2)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Exact, case-sensitive linear scan over every slot of strtmpimgfiles, including the trailing
    ''' free slot.
    ''' </summary>
    Private Function checkimage_exists(ByVal strtmpimgname As String) As Boolean
        Dim k As Integer
        checkimage_exists = False

        For k = 0 To UBound(strtmpimgfiles)
            If strtmpimgname = strtmpimgfiles(k) Then
                checkimage_exists = True
                Exit For
            End If
        Next k
    End Function

    ''' <summary>
    ''' True only for a non-empty name that passes validate_catname and has at most 50 characters.
    ''' Example: a 51-character name of letters fails.
    ''' </summary>
    Private Function validate_category(ByVal strcategory As String) As Boolean
        validate_category = True

        If strcategory = "" Then
            validate_category = False
        Else
            If validate_catname(strcategory) = False Then
                validate_category = False
            Else
                If Not Len(strcategory) > 0 Then
                    validate_category = False
                Else

                    If Len(strcategory) > 50 Then
                        validate_category = False
                    End If
                End If
            End If
        End If


    End Function
    ''' <summary>
    ''' Same as validate_category but without a separate empty check. An empty name still fails,
    ''' because validate_catname returns False for it.
    ''' </summary>
    Private Function validate_subcategory(ByVal strsubcategory As String) As Boolean
        validate_subcategory = True
        If validate_catname(strsubcategory) = False Then
            validate_subcategory = False

        Else
            If Not Len(strsubcategory) > 0 Then
                validate_subcategory = False
            Else

                If Len(strsubcategory) > 50 Then
                    validate_subcategory = False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Scans left to right, accepting ASCII digits (48-57), A-Z (65-90), a-z (97-122), hyphen (45)
    ''' and space (32). The first other character ends the loop with False. Example: "Unit-1 A"
    ''' passes, while "C#" fails at "#" (35). An empty string returns False because strstatus keeps
    ''' its default False.
    ''' </summary>
    Private Function validate_catname(ByVal strtmpvalue As String) As Boolean
        Dim i As Integer
        Dim strleftval, strorigvalue As String
        Dim strasc As Integer
        Dim strstatus As Boolean
        strorigvalue = strtmpvalue

        For i = 1 To Len(strtmpvalue)

            strleftval = Strings.Left(strorigvalue, 1)


            strasc = Asc(strleftval)

            If (strasc >= 48 And strasc <= 57) Or (strasc >= 65 And strasc <= 90) Or (strasc >= 97 And strasc <= 122) Or strasc = 45 Or strasc = 32 Then
                strstatus = True
            Else
                strstatus = False
                Exit For
            End If
            ' Drops the checked first character, so Left(..., 1) on the next pass sees the
            ' following one.
            strorigvalue = Strings.Right(strorigvalue, Len(strorigvalue) - 1)
        Next
        validate_catname = False
        If strstatus = True Then
            validate_catname = True

        End If
    End Function

End Class
