' Imports multiple-choice questions whose question and explanation content are PDF files, reading
' the rows of an Excel workbook the user picks. importqus_database_pdf opens the workbook through
' the Jet OLE DB provider, walks every sheet listed in its schema and checks each sheet's columns.
' For each row it copies the referenced PDF, image and audio files into the application folder and
' keeps only their file names. It then turns the option and answer cells into letters and flags
' and passes them to save_question_detailsto_server, after setting the class-level question type
' and "S"/"M" answer kind. Category names not yet known are gathered in strcatarr, which is reset
' at the start of each import.
#Region "Imports"
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports Microsoft.Win32
Imports dllConvertDB
Imports dllConvertDBLesson
#End Region
Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region
#Region "Functions"

    ''' <summary>
    ''' Returns True once every sheet has been walked. It returns False when the dialog yields no
    ''' file, no question type is selected, a sheet fails column validation, or a row names a
    ''' question or explanation that is not a PDF. After an exception it shows the message and falls
    ''' through to the Boolean default, False.
    ''' </summary>
    Private Function importqus_database_pdf() As Boolean
        Dim strfilename As String = ""
        Dim dtbl As DataTable
        Dim dcon_importexcel As OleDbConnection = Nothing
        Dim dset_importexcel As DataSet
        Dim dada_importexcel As OleDbDataAdapter
        Dim strcategory As String = ""
        Dim strsubcategory As String = ""
        Dim strquestion, strdifflevel As String
        Dim strdifflevelcode As String
        Dim stroption1 As String = "0"
        Dim stroption2 As String = "0"
        Dim stroption3 As String = "0"
        Dim stroption4 As String = "0"
        Dim stroption5 As String = "0"
        Dim stroption6 As String = "0"
        Dim strcorrectanswer As String
        Dim strsplitarray() As String
        Dim strexpln, stroption1col, stroption2col, stroption3col As String
        Dim stroption4col, stroption5col, stroption6col As String
        Dim strimagepath As String
        Dim strexplnqusavailablepath, strquesaudavailablepath As String

        Dim i As Integer
        Dim schemadatat As DataTable = Nothing

        ' Both arrays restart with one empty slot, so categories from an earlier import do not
        ' carry over.
        ReDim strcatarr(0)
        ReDim strsubcatarr(0)
        Dim strexten As String = ""
        ' The file dialog runs before the question type is checked, so the user can pick a file
        ' and still get False when no type is selected.
        strfilename = opendialog()
        If check_qtypeselected() = False Then
            Me.Cursor = Cursors.Default
            Return False
        End If
        Try

            If strfilename <> "" Then

                ' The Jet 4.0 provider with Excel 8.0 reads .xls workbooks, and the name is taken
                ' relative to the import_questions folder that opendialog copied the file into.
                dcon_importexcel = New OleDbConnection("provider=Microsoft.jet.OLEDB.4.0;Data Source=" & App_path() & "\import_questions\" & strfilename & ";Extended Properties=Excel 8.0;")
                dcon_importexcel.Open()

                ' One schema row is returned per worksheet or named range, and TABLE_NAME holds
                ' names such as "Sheet1$".
                schemadatat = dcon_importexcel.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                If schemadatat Is Nothing Then
                End If
                ' The array is sized to the sheet count, and i advances by one at the end of each
                ' sheet.
                Dim strworksheet(schemadatat.Rows.Count - 1) As String
                For Each rowt As DataRow In schemadatat.Rows
                    strworksheet(i) = rowt.Item("TABLE_NAME").ToString
                    Dim strtablename As String
                    strtablename = strworksheet(i)
                    ' Brackets are needed because Excel sheet names end in "$" and may contain
                    ' spaces.
                    dada_importexcel = New OleDbDataAdapter("Select * from [" & strtablename & "]", dcon_importexcel)
                    dada_importexcel.TableMappings.Add("Table", "TestTable")
                    dset_importexcel = New DataSet
                    dada_importexcel.Fill(dset_importexcel)
                    dtbl = dset_importexcel.Tables(0)
                    ' Closing here does not stop the next sheet from loading, because a data
                    ' adapter opens a closed connection itself during Fill.
                    dcon_importexcel.Close()
                    ' A failed check ends the whole import, but rows from earlier sheets have
                    ' already been saved.
                    If validatecolumninfo_forhtml(dtbl) = False Then
                        MsgBox("Unable import,invalid excel file format", MsgBoxStyle.Information, "import from excel")
                        Me.Cursor = Cursors.Default
                        Return False
                    End If
                    For Each dr As DataRow In dtbl.Rows
                        Me.Cursor = Cursors.WaitCursor
                        ' The answer flags are cleared for each row so that a correct answer from
                        ' the previous row does not carry over.
                        stroption1 = "0"
                        stroption2 = "0"
                        stroption3 = "0"
                        stroption4 = "0"
                        stroption5 = "0"
                        stroption6 = "0"
                        strcategory = IIf(IsDBNull(dr.Item("Category")), "", dr.Item("Category"))
                        If strcategory = "" Then
                            MsgBox("category cannot be blank")
                            ' Exit For leaves only this sheet's row loop, so rows saved before it
                            ' remain and the next sheet is still read.
                            Exit For
                        End If
                        If check_category_alreadyexists(strcategory) = False Then
                            ' The name fills the empty last slot and the array then grows, so one
                            ' empty slot always stays at the end; after two new categories it
                            ' holds "Math", "Physics" and "".
                            strcatarr(UBound(strcatarr)) = strcategory
                            ReDim Preserve strcatarr(UBound(strcatarr) + 1)
                        End If
                        ' A missing sub category is stored as "NA".
                        strsubcategory = IIf(IsDBNull(dr.Item("Sub Category")), "NA", dr.Item("Sub Category"))
                        If check_subcategory_alreadyexists(strsubcategory, strcategory) = False Then

                        End If
                        strquestion = IIf(IsDBNull(dr.Item("Question")), "NA", dr.Item("Question"))
                        strexten = System.IO.Path.GetExtension(strquestion)
                        ' The check ignores case, so "Q1.PDF" is accepted. An empty cell
                        ' becomes "NA", which has no extension and fails here.
                        If strexten.ToLower() <> ".pdf" Then
                            MsgBox("Invalid question file format,please check", MsgBoxStyle.Information, "import from excel")
                            Me.Cursor = Cursors.Default

                            Return False

                        End If
                        Dim strquespath, strquesfile As String
                        strquespath = strquestion
                        strquesfile = Path.GetFileName(strquespath)
                        ' The file is copied from the full path in the cell, and only its name is
                        ' kept, with single quotes doubled so that "C:\q\O'Neil.pdf" becomes
                        ' "O''Neil.pdf".
                        copy_thefiles_toapppath(strquespath, strquesfile)
                        strquestion = System.IO.Path.GetFileName(strquestion)
                        strquestion = Replace(strquestion, "'", "''")
                        strquestion = replace_doublequotes(strquestion)
                        ' An empty cell defaults to "B", and strdifflevelcode keeps that plain
                        ' code so the audio suffix below is added to it rather than stacked.
                        strdifflevel = IIf(IsDBNull(dr.Item("Difficulty Level")), "B", dr.Item("Difficulty Level"))
                        strdifflevelcode = strdifflevel
                        strquesaudavailablepath = IIf(IsDBNull(dr.Item("Explnavpath")), "", dr.Item("Explnavpath"))
                        strexplnqusavailablepath = IIf(IsDBNull(dr.Item("Qusavpath")), "", dr.Item("Qusavpath"))
                        strexpln = IIf(IsDBNull(dr.Item("Expln")), "NA", dr.Item("Expln"))
                        strexten = ""
                        strexten = System.IO.Path.GetExtension(strexpln)
                        If strexten.ToLower() <> ".pdf" Then
                            MsgBox("Invalid explanation file format,please check", MsgBoxStyle.Information, "import from excel")
                            Me.Cursor = Cursors.Default

                            Return False

                        End If
                        Dim strexplnpath, strexplnfile As String
                        strexplnpath = strexpln
                        strexplnfile = Path.GetFileName(strexplnpath)
                        ' The explanation PDF is copied in the same way as the question, and only
                        ' its file name is kept.
                        copy_thefiles_toapppath(strexplnpath, strexplnfile)
                        strexpln = System.IO.Path.GetFileName(strexpln)
                        strexpln = Replace(strexpln, "'", "''")
                        strexpln = replace_doublequotes(strexpln)
                        'check if expln audio file is available

                        If strquesaudavailablepath <> "" Then

                            copy_thefiles_toapppath(strquesaudavailablepath, Path.GetFileName(strquesaudavailablepath))
                            strquesaudavailablepath = Path.GetFileName(strquesaudavailablepath)
                            ' The file name from the Explnavpath column is joined to the
                            ' difficulty code, giving for example "B#expl.mp3".
                            strdifflevel = strdifflevelcode & "#" & strquesaudavailablepath
                        Else
                            strdifflevel = strdifflevelcode
                        End If
                        strimagepath = IIf(IsDBNull(dr.Item("Image Path")), "NA", dr.Item("Image Path"))
                        ' An image is copied only when the cell is filled, and the stored value
                        ' becomes the bare file name, so "C:\imgs\a.png" becomes "a.png".
                        If strimagepath <> "NA" Then
                            Dim strimportfilpath, strimpfil As String
                            strimpfil = Path.GetFileName(strimagepath)
                            strimportfilpath = strimagepath
                            strimagepath = Path.GetFileName(strimagepath)
                            copy_thefiles_toapppath(strimportfilpath, strimpfil)

                        End If
                        'check qus audio file is available
                        If strexplnqusavailablepath <> "" Then
                            Dim strimpfil, strimpquesaudpath As String
                            strimpfil = Path.GetFileName(strexplnqusavailablepath)
                            strimpquesaudpath = strexplnqusavailablepath
                            strexplnqusavailablepath = Path.GetFileName(strexplnqusavailablepath)
                            copy_thefiles_toapppath(strimpquesaudpath, strimpfil)
                            ' The file name from the Qusavpath column is appended to the image
                            ' value, giving "a.png#q.wav", or "NA#q.wav" when the row has no
                            ' image.
                            strimagepath = strimagepath & "#" & strexplnqusavailablepath
                        End If


                        ' Only the presence of each option cell matters: a filled cell stores its
                        ' letter A to F and an empty one stores "NA", and the option text itself
                        ' is not kept.
                        stroption1col = IIf(IsDBNull(dr.Item("Option1")), "NA", "A")
                        stroption1col = Replace(stroption1col, "'", "''")
                        stroption1col = replace_doublequotes(stroption1col)
                        stroption2col = IIf(IsDBNull(dr.Item("Option2")), "NA", "B")
                        stroption2col = Replace(stroption2col, "'", "''")
                        stroption2col = replace_doublequotes(stroption2col)
                        stroption3col = IIf(IsDBNull(dr.Item("Option3")), "NA", "C")
                        stroption3col = Replace(stroption3col, "'", "''")
                        stroption3col = replace_doublequotes(stroption3col)
                        stroption4col = IIf(IsDBNull(dr.Item("Option4")), "NA", "D")
                        stroption4col = Replace(stroption4col, "'", "''")
                        stroption4col = replace_doublequotes(stroption4col)
                        stroption5col = IIf(IsDBNull(dr.Item("Option5")), "NA", "E")
                        stroption5col = Replace(stroption5col, "'", "''")
                        stroption5col = replace_doublequotes(stroption5col)
                        stroption6col = IIf(IsDBNull(dr.Item("Option6")), "NA", "F")
                        stroption6col = Replace(stroption6col, "'", "''")
                        stroption6col = replace_doublequotes(stroption6col)
                        strcorrectanswer = IIf(IsDBNull(dr.Item("correctanswer")), "", dr.Item("correctanswer"))
                        If strcorrectanswer = "" Then
                            MsgBox("Correct answer cannot be blank,please check", MsgBoxStyle.Information, "import from excel")
                            Exit For

                        End If
                        ' A comma-separated answer such as "o1,o3" splits into two parts, which
                        ' marks the question "M" and sets stroption1 and stroption3 to "1".
                        strsplitarray = Split(strcorrectanswer, ",")
                        If UBound(strsplitarray) > 0 Then
                            strsubqtype = "M"
                            Dim j As Integer
                            For j = 0 To UBound(strsplitarray)
                                ' Each token is compared as a whole string, so a part with a
                                ' leading space, such as " o3" from "o1, o3", matches no case and
                                ' sets no flag.
                                Select Case strsplitarray(j)
                                    Case "o1"
                                        stroption1 = "1"
                                    Case "o2"
                                        stroption2 = "1"
                                    Case "o3"
                                        stroption3 = "1"
                                    Case "o4"
                                        stroption4 = "1"
                                    Case "o5"
                                        stroption5 = "1"
                                    Case "o6"
                                        stroption6 = "1"

                                End Select
                            Next
                        Else
                            ' A single token such as "o2" marks the question "S" and sets only
                            ' stroption2 to "1".
                            strsubqtype = "S"
                            Select Case strcorrectanswer
                                Case "o1"
                                    stroption1 = "1"

                                Case "o2"
                                    stroption2 = "1"
                                Case "o3"
                                    stroption3 = "1"
                                Case "o4"
                                    stroption4 = "1"
                                Case "o5"
                                    stroption5 = "1"
                                Case "o6"
                                    stroption6 = "1"

                            End Select


                        End If
                        ' strquesttype and strsubqtype are class-level fields set for each row
                        ' just before the save, and neither appears in the argument list.
                        strquesttype = gstrqtype
                        save_question_detailsto_server(strquestion, strdifflevel, strimagepath, "1", strexpln, strcategory, stroption1col, stroption2col, stroption3col, stroption4col, stroption5col, stroption6col,
                                                       stroption1, stroption2, stroption3, stroption4, stroption5, stroption6, strsubcategory)

                    Next
                    Me.Cursor = Cursors.Default
                    ' The success message is shown once for each sheet, not once for the whole
                    ' workbook.
                    MsgBox("Imported successfully", MsgBoxStyle.Information, "import from excel")
                    i = i + 1
                Next
                Return True
            Else
                Me.Cursor = Cursors.Default
                Return False
            End If

        Catch ex As Exception
            ' After the message the function reaches its end without a Return, so it yields False.
            MsgBox(ex.Message)
            If dcon_importexcel IsNot Nothing Then
                dcon_importexcel.Dispose()
            End If
        End Try
    End Function
#End Region
End Class
