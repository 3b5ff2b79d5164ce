' Imports question rows from a CSV file into the author form's question store. opendialog lets the
' user pick a file, deletes and recreates the import_questions folder under app_path, and copies
' the file into it. importqus_database_csv then reads that copy through an OLE DB text connection
' into a DataTable and drops blank rows. For each remaining row it creates any missing category or
' subcategory, turns the answer column into six option flags, and either saves a new question or
' asks whether to skip or overwrite a duplicate. Shared fields such as strcatarr, strsubcatarr,
' strquesttype, strsubqtype, gstrdialogtext and blnskipoverwriteall carry state across rows and
' helper calls, and the total number of questions is capped at 10.
Imports System.IO
Imports System.Windows

Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

    '---import Qs from excel file---
    Private Function importqus_database_csv(ByVal strexcelfilename As String) As Boolean
        Dim strcategory, strquestionname, strquessavpath, strdifficultylevel, strexhibitpath, strexpln As String
        Dim strtempcategory As String
        Dim stroptionval1, stroptionval2, stroptionval3, stroptionval4, stroptionval5, stroptionval6 As String
        ' Each option flag is "1" when that option is a correct answer and "0" otherwise, and the
        ' six flags are passed alongside the six option texts.
        Dim stroption1image As String = "0", stroption2image As String = "0", stroption3image As String = "0"
        Dim stroption4image As String = "0", stroption5image As String = "0", stroption6image As String = "0"
        Dim stranscsvalue As String
        Dim arranscsvalue() As String
        Dim stranswfrmdb As String
        Dim i As Integer, intquscount As Integer = 0
        Dim strsubcategory As String = ""

        Dim intcatminscore As Integer = 0, intcatpassscore As Integer = 0, intcatmustpass As Integer = 0
        Dim intsubcatminsc As Integer = 0, intsubcatpsc As Integer = 0, intsubcatmpass As Integer = 0
        ' The shared arrays are reset to a single empty slot, so categories and subcategories
        ' recorded by an earlier import do not carry into this one.
        ReDim strcatarr(0)
        ReDim strsubcatarr(0)
        Dim strexplnvdopath As String
        strsubqtype = "NA"
        ReDim strtmpimgfiles(0)
        Dim intexistingqus As Integer = 0  'stores the number of existing questions
        Dim iexistcnt As Integer = 0      'if there are existing questions with same name and same options this will become 1
        Dim strexlslno As String           'stores the sl no of excel sheet
        Dim strexistingques As String = "" 'to store the question that already exist
        Dim strgrade As String = ""

        ' The cap counts questions already stored, so an import started with 10 or more questions
        ' returns True without reading the file.
        intexistingqus = fetch_totalques()
        'if the total questions is greater than 10, it cannot import more questions
        If intexistingqus >= 10 Then
            MsgBox("Demo version allows to add upto 10 questions only", MsgBoxStyle.Information, "Total questions")
            importqus_database_csv = True
            Exit Function
        End If
        Dim csvdt As DataTable = importquesfromcsvtodatatable(strexcelfilename)
        ' Rows with no question data are removed before the loop, so they neither create
        ' categories nor count toward the cap.
        proctodelete_blankrowsfromdatatable(csvdt)
        importqus_database_csv = True
        strexistingques = ""
        gstrdialogtext = ""
        ' intquscount starts at the stored total and rises only when a new question is saved;
        ' overwrites do not raise it.
        intquscount = intexistingqus
        ' gstrdialogtext and blnskipoverwriteall are reset so that a "skip all" or "overwrite all"
        ' answer from an earlier import cannot apply to this one.
        blnskipoverwriteall = False
        Try
            For Each mrow As DataRow In csvdt.Rows
                Me.Cursor = Cursors.WaitCursor
                If intquscount > 0 Then
                    fetch_qusanscsvfile()
                End If
                strquesttype = ""
                ' The flags are cleared per row because the answer parsing below only ever sets
                ' flags to "1".
                stroption1image = "0"
                stroption2image = "0"
                stroption3image = "0"
                stroption4image = "0"
                stroption5image = "0"
                stroption6image = "0"
                ' IIf evaluates both branches, so a column missing from the CSV header throws
                ' here, and the Catch block reports it and returns False.
                strcategory = IIf(IsDBNull(mrow.Item("Category")) = True, "", mrow.Item("Category"))
                ' The string "0" or the cell value is converted implicitly to Integer; a
                ' non-numeric cell throws and ends the import through the Catch block.
                intcatminscore = IIf(IsDBNull(mrow.Item("CatMinScore")) = True, "0", mrow.Item("CatMinScore"))
                intcatpassscore = IIf(IsDBNull(mrow.Item("CatPassScore")) = True, "0", mrow.Item("CatPassScore"))
                intcatmustpass = IIf(IsDBNull(mrow.Item("CatMustPass")) = True, "0", mrow.Item("CatMustPass"))

                strquesttype = IIf(IsDBNull(mrow.Item("QType")) = True, "", mrow.Item("QType")) 'M-multiple response question, S-single response question
                strexlslno = IIf(IsDBNull(mrow.Item("Slno")) = True, "", mrow.Item("Slno")) 'get the excel sheet slno

                ' The cap is checked before a row is saved, so exactly enough rows are imported to
                ' reach 10. This exit skips the success message and procto_delete_csvfiles.
                If intquscount >= 10 Then
                    MsgBox("Demo version allows to import upto 10 questions only" & vbNewLine & "imported successfuly", MsgBoxStyle.Information, "import questions")
                    importqus_database_csv = True
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If

                ' strcatarr records each category added during this import. Its value goes into
                ' the spare last slot and the array then grows by one, keeping an empty slot at
                ' the end. A failed insert stops the whole import with False.
                If check_category_alreadyexists(strcategory) = False Then
                    strcatarr(UBound(strcatarr)) = strcategory
                    ReDim Preserve strcatarr(UBound(strcatarr) + 1)
                    If procto_add_category(strcategory, intcatminscore, intcatpassscore, intcatmustpass) = False Then
                        importqus_database_csv = False
                        Me.Cursor = Cursors.Default
                        Exit Function
                    End If
                End If
                strsubcategory = IIf(IsDBNull(mrow.Item("SubCategory")) = True, "NA", mrow.Item("SubCategory"))
                intsubcatminsc = IIf(IsDBNull(mrow.Item("SubCatMinScore")) = True, "0", mrow.Item("SubCatMinScore"))
                ' A subcategory minimum above its category minimum is dropped to 0. For example,
                ' category 40 and subcategory 50 store 0, while subcategory 30 is kept.
                If intsubcatminsc > intcatminscore Then
                    intsubcatminsc = 0
                End If
                intsubcatpsc = IIf(IsDBNull(mrow.Item("SubCatPassScore")) = True, "0", mrow.Item("SubCatPassScore"))
                intsubcatmpass = IIf(IsDBNull(mrow.Item("SubCatMustPass")) = True, "0", mrow.Item("SubCatMustPass"))

                ' A missing SubCategory becomes "NA", which is never saved as a subcategory.
                ' Entries are recorded as "category#subcategory".
                If check_subcategory_alreadyexists(strsubcategory, strcategory) = False Then
                    If strsubcategory <> "NA" Then
                        strsubcatarr(UBound(strsubcatarr)) = strcategory & "#" & strsubcategory
                        ReDim Preserve strsubcatarr(UBound(strsubcatarr) + 1)
                        procto_save_subcategorydetailsto_server(strcategory, strsubcategory, intsubcatminsc, intsubcatpsc, intsubcatmpass)
                    End If
                End If
                strquestionname = IIf(IsDBNull(mrow.Item("Question")) = True, "NA", mrow.Item("Question"))
                ' Question, explanation and option text go through the validate_ helpers with the
                ' row's question type before use.
                strquestionname = validate_questions(strquestionname, strquesttype)
                strdifficultylevel = IIf(IsDBNull(mrow.Item("DifficultyLevel")) = True, "B", mrow.Item("DifficultyLevel"))
                strtempcategory = strdifficultylevel
                strexplnvdopath = IIf(IsDBNull(mrow.Item("Explnavpath")) = True, "", mrow.Item("Explnavpath")) 'get explanation file path
                strquessavpath = IIf(IsDBNull(mrow.Item("Qusavpath")) = True, "", mrow.Item("Qusavpath")) 'get question file path
                strexpln = IIf(IsDBNull(mrow.Item("Expln")) = True, "NA", mrow.Item("Expln"))
                strexpln = validate_explanation(strexpln, strquesttype)
                ' When an explanation media path is given, only its file name is kept and appended
                ' to the difficulty level. For example, "B" and "C:\media\e1.mp4" give "B#e1.mp4";
                ' without a path the value stays "B".
                If strexplnvdopath <> "" Then
                    Dim strexplnimgpath As String
                    Dim strexplnfilename As String
                    strexplnimgpath = strexplnvdopath
                    strexplnfilename = Path.GetFileName(strexplnimgpath)
                    strexplnvdopath = Path.GetFileName(strexplnvdopath)
                    strdifficultylevel = strtempcategory & "#" & strexplnvdopath
                Else
                    strdifficultylevel = strtempcategory
                End If
                strexhibitpath = IIf(IsDBNull(mrow.Item("ExhibitPath")) = True, "NA", mrow.Item("ExhibitPath"))
                ' The question media file name is appended the same way. With no ExhibitPath the
                ' exhibit defaults to "NA", so "C:\q\a.wav" gives "NA#a.wav".
                If strquessavpath <> "" Then
                    Dim strexhvdopath As String
                    Dim strexhfilname As String
                    strexhvdopath = strquessavpath
                    strexhfilname = Path.GetFileName(strquessavpath)
                    strquessavpath = Path.GetFileName(strquessavpath)
                    strexhibitpath = strexhibitpath & "#" & strquessavpath
                End If

                stroptionval1 = IIf(IsDBNull(mrow.Item("Option1")) = True, "NA", mrow.Item("Option1"))
                ' Each option is validated with its position 1 to 6, and a blank option cell
                ' becomes "NA" first.
                stroptionval1 = validate_ans(stroptionval1, strquesttype, 1)
                stroptionval2 = IIf(IsDBNull(mrow.Item("Option2")) = True, "NA", mrow.Item("Option2"))
                stroptionval2 = validate_ans(stroptionval2, strquesttype, 2)
                stroptionval3 = IIf(IsDBNull(mrow.Item("Option3")) = True, "NA", mrow.Item("Option3"))
                stroptionval3 = validate_ans(stroptionval3, strquesttype, 3)
                stroptionval4 = IIf(IsDBNull(mrow.Item("Option4")) = True, "NA", mrow.Item("Option4"))
                stroptionval4 = validate_ans(stroptionval4, strquesttype, 4)
                stroptionval5 = IIf(IsDBNull(mrow.Item("Option5")) = True, "NA", mrow.Item("Option5"))
                stroptionval5 = validate_ans(stroptionval5, strquesttype, 5)
                stroptionval6 = IIf(IsDBNull(mrow.Item("Option6")) = True, "NA", mrow.Item("Option6"))
                stroptionval6 = validate_ans(stroptionval6, strquesttype, 6)

                'check whether there is more than one answer exist
                stranscsvalue = IIf(IsDBNull(mrow.Item("correctanswer")) = True, "", mrow.Item("correctanswer"))
                ' Empty entries are removed from the answer list first, so "O1,,O3," becomes
                ' "O1,O3" and a lone "O2," becomes "O2", which then counts as a single answer.
                stranscsvalue = functoret_correctanser(stranscsvalue)
                arranscsvalue = Split(stranscsvalue, ",")

                ' With two or more answers, an S or M question is stored as M. Any other question
                ' type keeps its QType and records M in strsubqtype instead.
                If UBound(arranscsvalue) > 0 Then 'if there is more than one answer
                    If strquesttype = "S" Or strquesttype = "M" Then
                        strsubqtype = "NA"
                        strquesttype = "M"
                    Else
                        strsubqtype = "M"
                    End If
                    ' Answer tokens are matched case-insensitively against O1 to O6; any other
                    ' token sets no flag.
                    For i = 0 To UBound(arranscsvalue)
                        Select Case UCase(arranscsvalue(i))
                            Case "O1"
                                stroption1image = "1"
                            Case "O2"
                                stroption2image = "1"
                            Case "O3"
                                stroption3image = "1"
                            Case "O4"
                                stroption4image = "1"
                            Case "O5"
                                stroption5image = "1"
                            Case "O6"
                                stroption6image = "1"
                        End Select
                    Next
                Else 'if the answer is single
                    ' With one answer, an S or M question is forced to S, and other types record S
                    ' in strsubqtype.
                    If strquesttype = "S" Or strquesttype = "M" Then
                        strsubqtype = "NA"
                        strquesttype = "S"
                    Else
                        strsubqtype = "S"
                    End If
                    stranswfrmdb = UCase(stranscsvalue)
                    Select Case stranswfrmdb
                        Case "O1"
                            stroption1image = "1"
                        Case "O2"
                            stroption2image = "1"
                        Case "O3"
                            stroption3image = "1"
                        Case "O4"
                            stroption4image = "1"
                        Case "O5"
                            stroption5image = "1"
                        Case "O6"
                            stroption6image = "1"
                    End Select
                End If
                'check whether the quesiton is already existing or not Start -------
                'take the grade value
                strgrade = IIf(IsDBNull(mrow.Item("Grade")) = True, "", mrow.Item("Grade"))
                ' The duplicate check runs only when questions already existed before the import.
                ' Its result is nonzero for a match and is passed on to update_quesdettoserver as
                ' is.
                If intexistingqus > 0 Then
                    iexistcnt = check_question_alreadyexists(strquestionname, stroptionval1, stroptionval2, stroptionval3, stroptionval4, stroptionval5, stroptionval6, stroption1image, _
                    stroption2image, stroption3image, stroption4image, stroption5image, stroption6image)
                End If
                ' Only newly saved questions count toward the 10-question cap.
                If iexistcnt = 0 Then 'if the question is new, then add it
                    save_question_detailsto_server(strquestionname, strdifficultylevel, strexhibitpath, strgrade, strexpln, strcategory, stroptionval1, stroptionval2, _
                    stroptionval3, stroptionval4, stroptionval5, stroptionval6, stroption1image, stroption2image, stroption3image, stroption4image, stroption5image, stroption6image, strsubcategory)
                    intquscount = intquscount + 1
                Else
                    ' After "skip all" or "overwrite all", the dialog is no longer shown and the
                    ' last gstrdialogtext answer is reused for every later duplicate.
                    If blnskipoverwriteall = False Then
                        strexistingques = "Slno:" & "    " & strexlslno & " " & "Question already exist do you want to skip or overwrite it"
                        Using frmdia As New frmdialog(strexistingques)
                            frmdia.ShowDialog()
                        End Using
                    End If
                    ' The reply is read from gstrdialogtext. An empty reply leaves the existing
                    ' question untouched, as "skip" does.
                    If gstrdialogtext <> "" Then
                        If gstrdialogtext = "overwrite" Then
                            blnskipoverwriteall = False
                            update_quesdettoserver(strquestionname, strdifficultylevel, strexhibitpath, strgrade, strexpln, strcategory, stroptionval1, stroptionval2, _
                            stroptionval3, stroptionval4, stroptionval5, stroptionval6, stroption1image, stroption2image, stroption3image, stroption4image, stroption5image, stroption6image, strsubcategory, iexistcnt)
                        ElseIf gstrdialogtext = "skip" Then
                            blnskipoverwriteall = False
                        ElseIf gstrdialogtext = "skipall" Then
                            blnskipoverwriteall = True
                        ElseIf gstrdialogtext = "overwriteall" Then
                            blnskipoverwriteall = True
                            update_quesdettoserver(strquestionname, strdifficultylevel, strexhibitpath, strgrade, strexpln, strcategory, stroptionval1, stroptionval2, _
                            stroptionval3, stroptionval4, stroptionval5, stroptionval6, stroption1image, stroption2image, stroption3image, stroption4image, stroption5image, stroption6image, strsubcategory, iexistcnt)
                        End If
                    End If
                End If
                'check whether the quesiton is already existing or not End -------
            Next

            Me.Cursor = Cursors.Default
            ' The return value is still True here unless something above set it to False, so
            ' reaching this point shows the success message and removes the imported CSV files.
            If importqus_database_csv = True Then
                MsgBox("Imported successfully", MsgBoxStyle.Information, "Import questions")
                procto_delete_csvfiles()
            End If

        Catch ex As Exception
            ' Any exception in the loop, including bad column names or non-numeric scores, stops
            ' the import. Rows already saved stay saved.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Import questions")
            importqus_database_csv = False
            Me.Cursor = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Reads the copied CSV from app_path\import_questions into a DataTable. The file's folder is
    ''' the OLE DB data source and the file name is the table, and HDR=YES makes the first CSV line
    ''' supply the column names used by the import loop.
    ''' </summary>
    Private Function importquesfromcsvtodatatable(ByVal strexcelfilename As String) As DataTable
        Dim dtCSV As New DataTable

        Dim strapppath As String = app_path() & "\import_questions\" & strexcelfilename

        Dim csvFilePath As String = Path.GetFullPath(strapppath) 'Path c:\temp\test.csv
        Dim fileName As String = Path.GetFileName(csvFilePath) 'Filename test.csv
        Dim filePath As String = Path.GetDirectoryName(csvFilePath) 'Filepath c:\temp
        'Creating Connection Object
        Dim strcsvcon As String = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=" & """" & filePath & "\" & """" & ";Extended Properties=" & """" & "text;HDR=YES;FMT=Delimited" & """"
        'our reader command
        Dim readCommand As String = "SELECT * FROM [" & fileName & "]"
        'Creating OleDb Data Adapter as reader
        Dim dtareader As New OleDb.OleDbDataAdapter(readCommand, strcsvcon)
        'filling the datatable
        dtareader.Fill(dtCSV)
        ' Fill opens and closes the connection itself, so only the adapter needs disposing.
        dtareader.Dispose()
        'returning the datatable
        importquesfromcsvtodatatable = dtCSV
    End Function
    ''' <summary>
    ''' A row counts as blank only when all ten listed columns are null or empty, so a row that has
    ''' data only in Option5, Option6 or the subcategory columns is also removed.
    ''' </summary>
    Private Sub proctodelete_blankrowsfromdatatable(ByVal dtques As DataTable)
        'to remove the blank rows in datatable we need to select the rows which is a blank row
        Dim blankrows As DataRow() = dtques.Select("isnull(Question,'')='' and isnull(Option1,'')='' and isnull(Option2,'')='' and isnull(Option3,'')='' and isnull(Option4,'')='' and isnull(correctanswer,'')='' and isnull(DifficultyLevel,'')='' and isnull(QType,'')='' and isnull(Grade,'')='' and isnull(Category,'')=''")
        'because the blank rows needed to be removed from a table,we need to remove it seperately after selecting it
        For Each mrow As DataRow In blankrows
            ' Rows.Remove detaches each row immediately, and AcceptChanges then commits the table
            ' so no removals are left pending.
            dtques.Rows.Remove(mrow)
        Next
        'after removing the rows to commit the changes we are using the command AcceptChanges
        dtques.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Drops empty entries from a comma-separated answer list and rejoins the rest with commas. For
    ''' example, ",O2,,O4" becomes "O2,O4", and ",," becomes "". Input with no comma is returned
    ''' unchanged.
    ''' </summary>
    Private Function functoret_correctanser(ByVal inputvalue As String) As String
        Dim intindex As Integer
        Dim mainarr() As String
        Dim strmainarr As String = ""

        mainarr = Split(inputvalue, ",")
        If UBound(mainarr) > 0 Then
            For intindex = 0 To UBound(mainarr)
                If mainarr(intindex) <> "" Then
                    strmainarr = strmainarr & mainarr(intindex) & ","
                End If
            Next
            If strmainarr <> "" Then
                ' Strips the trailing comma added by the loop.
                strmainarr = Strings.Left(strmainarr, Len(strmainarr) - 1)
            End If
        Else
            strmainarr = inputvalue
        End If
        functoret_correctanser = strmainarr
    End Function
    ''' <summary>
    ''' Doubles every double quote, so a"b becomes a""b, and returns the result typed as Object.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String) As Object
        Dim strquote As String = """"
        Dim strdblquote As String = """"""
        strtmpstring = Replace(strtmpstring, strquote, strdblquote)
        replace_doublequotes = strtmpstring
    End Function
    ''' <summary>
    ''' Maps the checked question-type radio button to the code stored in gstrqtype: S, M, HT or
    ''' PDF. The buttons are tested in that order and the first checked one wins. With none checked,
    ''' the user is told and False is returned.
    ''' </summary>
    Private Function check_qtypeselected() As Boolean
        If rdomcsa.Checked = True Then
            gstrqtype = "S"
            check_qtypeselected = True
        ElseIf rdomcma.Checked = True Then
            gstrqtype = "M"
            check_qtypeselected = True
        ElseIf rdohtmltype.Checked = True Then
            gstrqtype = "HT"
            check_qtypeselected = True
        ElseIf rdopdftype.Checked = True Then
            gstrqtype = "PDF"
            check_qtypeselected = True
        Else
            MsgBox("Plese select the question type", MsgBoxStyle.Information, "Question type")
            check_qtypeselected = False
        End If
    End Function
    ''' <summary>
    ''' Lets the user choose the import file and copies it into a freshly emptied import_questions
    ''' folder. It returns the bare file name for importqus_database_csv to read. On cancel, on a
    ''' rejected name, or on declining a replace, it exits without setting a result and returns
    ''' Nothing.
    ''' </summary>
    Private Function opendialog() As String
        Dim ofdimport As New OpenFileDialog
        Dim strfilename, strfilepath As String
        Dim strsafefilename As String = ""
        Dim strdestpath, strextension As String
        Dim strimportdir As String = app_path() & "\import_questions"
        Dim dirimport As New DirectoryInfo(strimportdir)
        If dirimport.Exists Then
            ' The folder is deleted recursively, so files left by any earlier import are removed
            ' before the new copy.
            dirimport.Delete(True)
        End If
        If Not Directory.Exists(app_path() & "\import_questions") Then
            Directory.CreateDirectory(app_path() & "\import_questions")
        End If
        ofdimport.Filter = "Excel File|*.xlsx;*.xls;*.csv"
        ofdimport.DefaultExt = ".xls"
        ofdimport.InitialDirectory = app_path()
        If ofdimport.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strfilepath = ofdimport.FileName
            strsafefilename = ofdimport.FileName
            strsafefilename = Path.GetFileName(strfilepath)
            strfilename = Path.GetFileName(strfilepath)
            strextension = Path.GetExtension(strsafefilename)
            ' The name SampleQusExcelfile.xls is refused outright, wherever the chosen file is
            ' located.
            If strsafefilename = "SampleQusExcelfile.xls" Then
                MsgBox("Cannot import, file with this name already exist give a different name", MsgBoxStyle.Information, "import from excel")
                Exit Function
            End If
            strdestpath = app_path() & "\import_questions\" & strsafefilename
            ' The paths are compared as exact strings; a file picked from inside import_questions
            ' still goes through copy_thefiles_toapppath.
            If strfilepath <> strdestpath Then
                If File.Exists(app_path() & "\import_questions\" & strsafefilename) Then
                    If MsgBox("File with this name already exist do you want to replace?", MsgBoxStyle.YesNo, "import from excel") = MsgBoxResult.Yes Then
                        copy_thefiles_toapppath(strfilepath, strfilename)
                    Else
                        Exit Function
                    End If
                Else
                    copy_thefiles_toapppath(strfilepath, strfilename)
                End If
            Else
                copy_thefiles_toapppath(strfilepath, strfilename)
            End If
        Else
            Exit Function
        End If
        ' Only CSV files get the extra folder copy, using the full source path.
        If strextension = ".csv" Then
            copyfilesfromfoldertoanotherfolder(strfilepath)
        End If
        opendialog = strsafefilename
    End Function
    ''' <summary>
    ''' Copies a file into the app_path root under the given name. An existing target is deleted
    ''' first, because File.Copy without overwrite throws when the target exists. When source and
    ''' target are the same path, it copies only if the file is absent, which avoids deleting the
    ''' source.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdestfile As String = app_path() & "\" & strfilename1
        If strdestfile <> strfilename Then
            If File.Exists(app_path() & "\" & strfilename1) Then
                File.Delete(app_path() & "\" & strfilename1)
            End If
            File.Copy(strfilename, strdestfile)
        Else
            If Not File.Exists(app_path() & "\" & strfilename1) Then
                File.Copy(strfilename, strdestfile)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same logic as copy_thefiles, but the target is the import_questions folder, where
    ''' importquesfromcsvtodatatable later reads the file.
    ''' </summary>
    Private Sub copy_thefiles_toapppath(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdestfile As String = app_path() & "\import_questions\" & strfilename1
        If strdestfile <> strfilename Then
            If File.Exists(app_path() & "\import_questions\" & strfilename1) Then
                File.Delete(app_path() & "\import_questions\" & strfilename1)
            End If
            File.Copy(strfilename, strdestfile)
        Else
            If Not File.Exists(app_path() & "\import_questions\" & strfilename1) Then
                File.Copy(strfilename, strdestfile)
            End If
        End If
    End Sub
End Class
