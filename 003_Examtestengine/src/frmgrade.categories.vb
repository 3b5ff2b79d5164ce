' Grades a finished test by category and subcategory from an OleDb database and shows the results
' in two grids and a label. display_catsubcatscore drives the flow: display_catwisescore walks
' every category, sends each counted question to a checkansfor_ routine chosen by its type, and
' adds one row per scored category, then functoretcatgrade1 rebuilds the subcategory grid for each
' row and may overwrite that row's result with Fail. Two pieces of form-level state tie the steps
' together: CatCorAns, which is zeroed before each category or subcategory and read afterwards as
' its earned marks, and strsubcatresarr, which calculate_subcatwisescore fills and
' functo_ret_subcatgrade1 reads, so the former must run first. The hidden Tag of column 0 carries
' each row's category index between these steps.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Windows.Forms.PdfViewer
Imports Syncfusion.Pdf.Interactive
Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rebuilds dgcatwisescore1 from scratch with one row for each category whose counted questions
    ''' carry a non-zero total of marks, then hands the finished grid to functoretcatgrade1 for the
    ''' subcategory checks.
    ''' </summary>
    Private Sub display_catwisescore()
        'display category wise score
        Dim cmdtocatques As OleDbCommand
        Dim drcatques As OleDbDataReader
        Dim dtcats As DataTable = New DataTable
        Dim i As Integer
        Dim strcatname As String
        Dim intcatindex As Integer
        Dim strtotcatres As String = ""
        Dim intmaincatid As Integer
        Dim parentcatname As String = ""
        Dim intcat_tot_qs As Integer
        Dim dacats As OleDbDataAdapter
        Dim strqtype, strsubqtype As String
        Dim intques_marks, dbquid As Integer
        Dim cat_tot_maxscore As Short
        Dim catper, intcatscore As Integer

        dgcatwisescore1.Rows.Clear()
        ' All categories are read into a DataTable, and the query has no ORDER BY, so grid row
        ' order follows whatever order the provider returns.
        dacats = New OleDbDataAdapter("select * from Categories", con)
        dacats.Fill(dtcats)
        For Each drcats As DataRow In dtcats.Rows
            intcatindex = drcats.Item("Index") 'get category index
            strcatname = drcats.Item("CatName") 'get category name
            ' CatCorAns is a form-level total that is zeroed here and read after the question loop
            ' as the category's earned marks; the other totals are also reset so nothing carries
            ' over from the previous category.
            CatCorAns = 0
            cat_tot_maxscore = 0
            intcat_tot_qs = 0
            intques_marks = 0
            cmdtocatques = New OleDbCommand("select * from Questions where CatInd=?", con)
            cmdtocatques.Parameters.AddWithValue("?", intcatindex)
            drcatques = cmdtocatques.ExecuteReader
            While drcatques.Read
                dbquid = drcatques.Item("QId")
                strqtype = drcatques.Item("QType")
                strsubqtype = drcatques.Item("Subqtype")
                ' Only questions accepted by check_qid_existsin_questids add marks or are checked;
                ' the rest of the category's questions are skipped entirely.
                If check_qid_existsin_questids(dbquid) = True Then
                    cat_tot_maxscore = fetch_catmaxscore(intcatindex)
                    intques_marks = fetch_categoryscore(intcatindex, dbquid)
                    ' intcat_tot_qs is a sum of per-question marks from fetch_categoryscore, not a
                    ' question count, and it becomes the denominator when the category has no max
                    ' score.
                    intcat_tot_qs = intcat_tot_qs + intques_marks
                    ' intmaincatid and parentcatname are set only once a counted question is
                    ' found, and the row below is written only when such questions gave non-zero
                    ' marks, so the two always belong to the current category when used.
                    intmaincatid = intcatindex
                    parentcatname = strcatname
                    ' QType picks the answer checker, and HT and PDF questions are checked as
                    ' single or multiple choice according to Subqtype; an unlisted type or subtype
                    ' still adds its marks above but is not checked.
                    Select Case strqtype
                        Case "S"
                            checkansfor_singletypeques(dbquid)

                        Case "M"
                            checkansfor_multipletypeques(dbquid)

                        Case "HT", "PDF"
                            Select Case strsubqtype
                                Case "S"
                                    checkansfor_singletypeques(dbquid)

                                Case "M"
                                    checkansfor_multipletypeques(dbquid)

                            End Select

                        Case "FB1"
                            checkansfor_fillinblanktypeques(dbquid)

                        Case "DT2"
                            checkansfor_dragdroptype2ques(dbquid)

                        Case "TL"
                            checkansfor_testlettypeques(dbquid)

                        Case "DT1"
                            checkansfor_dragdroptype1ques(dbquid)

                        Case "DT3"
                            checkansfor_dragdroptype3ques(dbquid)

                        Case "HS"
                            checkansfor_hotspottypeques(dbquid)
                    End Select
                End If
            End While
            drcatques.Close()
            ' A category with no counted marks gets no row, and i advances only when a row is
            ' added, so i always equals the index of the newly added row.
            If intcat_tot_qs <> 0 Then
                cat_tot_maxscore = fetch_catmaxscore(intmaincatid)
                If cat_tot_maxscore <> 0 Then
                    ' With a max score set, the percentage is earned marks over max score, rounded
                    ' to an Integer: 7 of 20 gives 35, and 2 of 3 gives 66.67, stored as 67.
                    catper = (CatCorAns / cat_tot_maxscore) * 100 'calculate category percentage
                    ' The score is rebuilt from the rounded percentage, so it can differ from
                    ' CatCorAns: 67 percent of 3 is 2.01, stored as 2, while 35 percent of 20
                    ' gives 7.
                    intcatscore = (catper * cat_tot_maxscore) / 100 'calculate category score
                    ' The y flag makes functoret_catres compare the rebuilt score with the
                    ' category's pass score.
                    strtotcatres = functoret_catres(catper, cat_tot_maxscore, intmaincatid, "y") 'get category status
                Else
                    ' Without a max score, the sum of question marks is the denominator, and the n
                    ' flag applies the fixed 65 percent pass mark instead of a pass score.
                    catper = (CatCorAns / intcat_tot_qs) * 100 'calculate category percentage
                    intcatscore = (catper * intcat_tot_qs) / 100 'calculate category score
                    strtotcatres = functoret_catres(catper, intcat_tot_qs, intmaincatid, "n")
                End If

                ' Columns 0 to 3 and 7 hold computed values, while columns 4 to 6 show the
                ' configured max score, pass score and must-pass flag, re-read from Categories.
                dgcatwisescore1.Rows.Add()
                dgcatwisescore1.Rows(i).Cells(0).Value = i + 1 'Set serial number value
                dgcatwisescore1.Rows(i).Cells(0).Tag = intmaincatid 'Set category id into hidden column 0
                dgcatwisescore1.Rows(i).Cells(1).Value = parentcatname 'Set category name into column 1
                dgcatwisescore1.Rows(i).Cells(2).Value = intcatscore 'Set category score into column 2
                dgcatwisescore1.Rows(i).Cells(3).Value = catper 'Set category percentage into column 3
                dgcatwisescore1.Rows(i).Cells(7).Value = strtotcatres 'Set category result into column 7
                Dim curcatmaxscore As Integer = fetch_catmaxscore(intmaincatid)
                Dim curpassscore As Integer = fetch_catpassscore(intmaincatid)
                Dim curmustpass As Boolean = functoret_catmustpass(intmaincatid)
                dgcatwisescore1.Rows(i).Cells(4).Value = curcatmaxscore
                dgcatwisescore1.Rows(i).Cells(5).Value = curpassscore
                dgcatwisescore1.Rows(i).Cells(6).Value = curmustpass
                i = i + 1
            End If
        Next
        ' Grading needs the finished grid, because functoretcatgrade1 reads each row's Tag and its
        ' column 7 result.
        functoretcatgrade1()
    End Sub
    ''' <summary>
    ''' Returns Pass or Fail for a category. With strstat y, the score rebuilt from the percentage
    ''' is compared with catpassscore; with n, the percentage is compared with 65; any other flag
    ''' gives an empty string. The Short parameters mean a value above 32767 would overflow on the
    ''' call.
    ''' </summary>
    Private Function functoret_catres(ByVal intcatper As Short, ByVal intcatmaxscore As Short, ByVal curcatind As Short, ByVal strstat As String) As String
        'get category status
        Dim curcatpasscore As Short = fetch_catpassscore(curcatind)
        Dim intcatscore As Integer
        Dim strcatstatus As String = ""
        If strstat = "y" Then
            ' The product is taken as Integer, since it can exceed 32767. For example, 100
            ' percent of a max score of 328.
            intcatscore = (CInt(intcatper) * intcatmaxscore) / 100
            ' Example: 35 percent of a max of 20 gives 7, which fails against a pass score of 10,
            ' while a score equal to the pass score passes.
            If intcatscore < curcatpasscore Then
                strcatstatus = "Fail"
            Else
                strcatstatus = "Pass"
            End If
        ElseIf strstat = "n" Then
            ' The score is not used here: 64 percent fails, and 65 or more passes.
            If intcatper < 65 Then
                strcatstatus = "Fail"
            Else
                strcatstatus = "Pass"
            End If
        End If
        Return strcatstatus
    End Function

    ''' <summary>
    ''' Reads catpassscore from the first Categories row with this index. A missing row or a null
    ''' value yields 0, a pass score that any non-negative score meets.
    ''' </summary>
    Private Function fetch_catpassscore(ByVal curcatind As Short) As Short
        'fetch category pass score
        Dim intcatpassscore As Integer
        Dim cmdtocat As OleDbCommand
        Dim drcat As OleDbDataReader
        cmdtocat = New OleDbCommand("select * from categories where [Index]=?", con)
        cmdtocat.Parameters.AddWithValue("?", curcatind)
        drcat = cmdtocat.ExecuteReader
        If drcat.HasRows = True Then
            drcat.Read()
            intcatpassscore = IIf(IsDBNull(drcat.Item("catpassscore")) = True, 0, drcat.Item("catpassscore"))
        End If
        drcat.Close()
        ' CShort throws an OverflowException if the stored value is outside the Short range.
        Return CShort(intcatpassscore)
    End Function

    ''' <summary>
    ''' Re-grades every category row against its subcategories: a Fail from functo_ret_subcatgrade1
    ''' overwrites column 7, and otherwise the row keeps the status set by display_catwisescore.
    ''' </summary>
    Private Sub functoretcatgrade1()
        'get grade
        Dim catresarr() As String
        Dim introwi As Integer
        Dim curcatres As String
        Dim curcatind As Integer
        Dim ismustpass As Boolean
        Dim subcatres As String
        Dim intrescatpass As Integer
        Dim j As Integer
        For introwi = 0 To dgcatwisescore1.Rows.Count - 1
            curcatind = dgcatwisescore1.Rows(introwi).Cells(0).Tag
            curcatres = dgcatwisescore1.Rows(introwi).Cells(7).Value
            ismustpass = functoret_catmustpass(curcatind)
            ' This must run before functo_ret_subcatgrade1, because it refills strsubcatresarr and
            ' dgsubcatwisescore for this category. It also zeroes CatCorAns, which is why grading
            ' runs only after every category score is computed. When the loop ends, the
            ' subcategory grid shows the last row's category.
            calculate_subcatwisescore(curcatind)
            intrescatpass = functo_ret_totalcatpass()
            subcatres = functo_ret_subcatgrade1()
            ' A subcategory failure overrides a Pass computed from the category's own score, but a
            ' subcategory Pass never upgrades a category Fail.
            If subcatres = "Fail" Then
                dgcatwisescore1.Rows(introwi).Cells(7).Value = subcatres
            Else
                If curcatres = "Fail" Then
                    If ismustpass = True Then
                        dgcatwisescore1.Rows(introwi).Cells(7).Value = curcatres
                    End If
                End If
            End If
            j = j + 1
        Next
    End Sub
    ''' <summary>
    ''' Combines the subcategory results left in strsubcatresarr by the last
    ''' calculate_subcatwisescore call into one Pass or Fail for their main category.
    ''' </summary>
    Private Function functo_ret_subcatgrade1() As String
        'Returns subcategory grade
        Dim subcatresarr() As String
        Dim strsubcatres, SubcatResult As String
        Dim curscatid, curcatind As Integer
        Dim subcatpass As Integer = 0
        Dim ismustpass As Boolean
        SubcatResult = "Pass"
        Dim numofsubcatpass As Integer
        ' The last slot of strsubcatresarr is always empty, so the loop stops one short of UBound.
        ' After a reset with no subcategories, UBound is 0 and the loop does not run.
        For i = 0 To UBound(strsubcatresarr) - 1
            ' Each entry holds the subcategory id, its result and the main category index,
            ' separated by #, as written by calculate_subcatwisescore.
            subcatresarr = Split(strsubcatresarr(i), "#")
            curscatid = subcatresarr(0)
            strsubcatres = subcatresarr(1)
            curcatind = subcatresarr(2)

            ismustpass = functoret_subcatmustpass(curcatind, curscatid)
            numofsubcatpass = functoret_subcategorynumberofpass(curcatind)
            ' A failed must-pass subcategory fails the whole category at once, while a failed
            ' optional one simply goes uncounted.
            If strsubcatres = "Fail" Then
                If ismustpass = True Then
                    SubcatResult = "Fail"
                    Return SubcatResult
                End If
            Else
                subcatpass = subcatpass + 1
            End If
        Next
        ' numofsubcatpass is set only inside the loop, so with no entries it stays 0 and the
        ' result is Pass. Example: results Pass, optional Fail and Pass give 2 passes, which is
        ' Fail if 3 are required and Pass if 2 are required.
        If numofsubcatpass > 0 Then
            If subcatpass >= numofsubcatpass Then
                SubcatResult = "Pass"
            Else
                SubcatResult = "Fail"
            End If
        Else
        End If
        Return SubcatResult
    End Function

    ''' <summary>
    ''' Reads numofsubcatpass from the first Subcategory row of the main category, so only that
    ''' row's value counts. With no subcategories it returns 0, which functo_ret_subcatgrade1 treats
    ''' as no count requirement.
    ''' </summary>
    Private Function functoret_subcategorynumberofpass(ByVal intmaincatid As Integer) As Integer
        'fetches from main category table number of sub category to be passed
        Dim cmdtocat As OleDbCommand = New OleDbCommand("select * from Subcategory where maincatid=?", con)
        cmdtocat.Parameters.AddWithValue("?", intmaincatid)
        Dim drcat As OleDbDataReader = cmdtocat.ExecuteReader
        Dim intnumpass As Integer
        If drcat.HasRows = True Then
            drcat.Read()
            intnumpass = IIf(IsDBNull(drcat.Item("numofsubcatpass")) = True, 0, drcat.Item("numofsubcatpass"))
        End If
        drcat.Close()
        Return intnumpass
    End Function

    ''' <summary>
    ''' Looks up one subcategory by subcategory id and main category. OleDb binds the ? placeholders
    ''' in the order the parameters are added, so subcatid must be added first. A missing row or a
    ''' null flag gives False.
    ''' </summary>
    Private Function functoret_subcatmustpass(ByVal curcatind As Integer, ByVal intsubcatind As Integer) As Boolean
        Dim cmdtocat As OleDbCommand = New OleDbCommand("select * from Subcategory where subcatid=? and maincatid=?", con)
        cmdtocat.Parameters.AddWithValue("?", intsubcatind)
        cmdtocat.Parameters.AddWithValue("?", curcatind)
        Dim drcat As OleDbDataReader = cmdtocat.ExecuteReader
        Dim ismustpass As Boolean
        If drcat.HasRows = True Then
            drcat.Read()
            ' The IIf result is converted to Boolean, so a null or zero flag becomes False and any
            ' non-zero value becomes True.
            ismustpass = IIf(IsDBNull(drcat.Item("subcatmustpass")) = True, 0, drcat.Item("subcatmustpass"))
        End If
        drcat.Close()
        Return ismustpass

    End Function


    ''' <summary>
    ''' Reads numofcatpass from whichever Categories row the unfiltered, unordered query returns
    ''' first, giving 0 for no row or a null. Its only visible effect here is the label text.
    ''' </summary>
    Private Function functo_ret_totalcatpass() As Integer
        'fetches from main category table number of categories to be passed
        Dim cmdtocat As OleDbCommand = New OleDbCommand("select * from Categories", con)
        Dim drcat As OleDbDataReader = cmdtocat.ExecuteReader
        Dim intnumpass As Integer
        If drcat.HasRows = True Then
            drcat.Read()
            intnumpass = IIf(IsDBNull(drcat.Item("numofcatpass")) = True, 0, drcat.Item("numofcatpass"))
        End If
        drcat.Close()
        Return intnumpass
    End Function

    ''' <summary>
    ''' Returns the catmustpass flag for a category index, or False if the row is missing or the
    ''' flag is null.
    ''' </summary>
    Private Function functoret_catmustpass(ByVal curcatind As Integer) As Boolean
        Dim cmdtocat As OleDbCommand = New OleDbCommand("select * from categories where [Index]=?", con)
        cmdtocat.Parameters.AddWithValue("?", curcatind)
        Dim drcat As OleDbDataReader = cmdtocat.ExecuteReader
        Dim ismustpass As Boolean
        If drcat.HasRows = True Then
            drcat.Read()
            ismustpass = IIf(IsDBNull(drcat.Item("catmustpass")) = True, 0, drcat.Item("catmustpass"))
        End If
        drcat.Close()

        Return ismustpass
    End Function
    ''' <summary>
    ''' Rebuilds dgsubcatwisescore and strsubcatresarr for one main category, scoring each
    ''' subcategory the same way display_catwisescore scores a category but against Subcategory
    ''' settings.
    ''' </summary>
    Private Sub calculate_subcatwisescore(ByVal intcatind As Integer)
        'calculate sub category wise score
        Dim cmdtocatques As OleDbCommand
        Dim drcatques As OleDbDataReader
        Dim dtcats As DataTable = New DataTable
        Dim i As Integer
        Dim strcatname As String
        Dim intcatindex As Integer
        Dim strtotcatres As String = ""
        Dim intmaincatid, intsubcatid As Integer
        Dim parentcatname As String = ""
        Dim intcat_tot_qs As Integer
        Dim dacats As OleDbDataAdapter
        Dim strqtype, strsubqtype As String
        Dim intques_marks, dbquid As Integer
        Dim cat_tot_maxscore As Short
        Dim catper, intcatscore As Integer

        ' Resetting to a single empty slot discards the previous category's results; each written
        ' entry then fills the last slot and grows the array by one.
        ReDim strsubcatresarr(0)
        dgsubcatwisescore.Rows.Clear()
        dacats = New OleDbDataAdapter("select * from Subcategory where maincatid=?", con)
        dacats.SelectCommand.Parameters.AddWithValue("?", intcatind)
        dacats.Fill(dtcats)
        For Each drcats As DataRow In dtcats.Rows
            intsubcatid = drcats.Item("subcatid")
            strcatname = drcats.Item("subcatname") 'get category name
            ' This shares CatCorAns with the category pass, so calling the method overwrites any
            ' category total still in progress.
            CatCorAns = 0
            cat_tot_maxscore = 0
            intcat_tot_qs = 0
            intques_marks = 0
            cmdtocatques = New OleDbCommand("select * from Questions where CatInd=? and subcatind=?", con)
            cmdtocatques.Parameters.AddWithValue("?", intcatind)
            cmdtocatques.Parameters.AddWithValue("?", intsubcatid)
            drcatques = cmdtocatques.ExecuteReader
            While drcatques.Read
                dbquid = drcatques.Item("QId")
                strqtype = drcatques.Item("QType")
                strsubqtype = drcatques.Item("Subqtype")
                If check_qid_existsin_questids(dbquid) = True Then
                    ' Marks come from fetch_categoryscore using the main category index, not the
                    ' subcategory id.
                    intques_marks = fetch_categoryscore(intcatind, dbquid)
                    intcat_tot_qs = intcat_tot_qs + intques_marks
                    ' Despite its name, intmaincatid holds the subcategory id here, and that id is
                    ' what goes into the row Tag and into strsubcatresarr.
                    intmaincatid = intsubcatid
                    parentcatname = strcatname
                    Select Case strqtype
                        Case "S"
                            checkansfor_singletypeques(dbquid)

                        Case "M"
                            checkansfor_multipletypeques(dbquid)

                        Case "HT", "PDF"
                            Select Case strsubqtype
                                Case "S"
                                    checkansfor_singletypeques(dbquid)

                                Case "M"
                                    checkansfor_multipletypeques(dbquid)

                            End Select

                        Case "FB1"
                            checkansfor_fillinblanktypeques(dbquid)

                        Case "DT2"
                            checkansfor_dragdroptype2ques(dbquid)

                        Case "TL"
                            checkansfor_testlettypeques(dbquid)

                        Case "DT1"
                            checkansfor_dragdroptype1ques(dbquid)

                        Case "DT3"
                            checkansfor_dragdroptype3ques(dbquid)

                        Case "HS"
                            checkansfor_hotspottypeques(dbquid)
                    End Select
                End If
            End While
            drcatques.Close()
            If intcat_tot_qs <> 0 Then
                ' The max score comes from Subcategory, keyed by main category and subcategory.
                ' When it is 0, the sum of marks and the 65 percent rule apply, as for categories.
                cat_tot_maxscore = fetch_subcatmaxscore(intcatind, intmaincatid)
                If cat_tot_maxscore <> 0 Then
                    catper = (CatCorAns / cat_tot_maxscore) * 100 'calculate category percentage
                    intcatscore = (catper * cat_tot_maxscore) / 100 'calculate category score
                    strtotcatres = functoret_subcatres(catper, cat_tot_maxscore, intmaincatid, "y", intcatind) 'get category status
                Else
                    catper = (CatCorAns / intcat_tot_qs) * 100 'calculate category percentage
                    intcatscore = (catper * intcat_tot_qs) / 100 'calculate category score
                    strtotcatres = functoret_subcatres(catper, intcat_tot_qs, intmaincatid, "n", intcatind)
                End If

                dgsubcatwisescore.Rows.Add()
                dgsubcatwisescore.Rows(i).Cells(0).Value = i + 1 'Set serial number value
                dgsubcatwisescore.Rows(i).Cells(0).Tag = intmaincatid 'Set category id into hidden column 0
                dgsubcatwisescore.Rows(i).Cells(1).Value = parentcatname 'Set category name into column 1
                dgsubcatwisescore.Rows(i).Cells(2).Value = intcatscore 'Set category score into column 2
                dgsubcatwisescore.Rows(i).Cells(3).Value = catper 'Set category percentage into column 3
                dgsubcatwisescore.Rows(i).Cells(7).Value = strtotcatres 'Set category result into column 7
                Dim curcatmaxscore As Integer = fetch_subcatmaxscore(intcatind, intmaincatid)
                Dim curpassscore As Integer = fetch_subcatpassscore(intcatind, intmaincatid)
                Dim curmustpass As Boolean = functoret_subcatmustpass(intcatind, intmaincatid)
                dgsubcatwisescore.Rows(i).Cells(4).Value = curcatmaxscore
                dgsubcatwisescore.Rows(i).Cells(5).Value = curpassscore
                dgsubcatwisescore.Rows(i).Cells(6).Value = curmustpass
                ' Example: after subcategories 4 and 9 of category 2, the array holds 4#Pass#2,
                ' 9#Fail#2 and an empty third slot, so UBound is 2.
                strsubcatresarr(UBound(strsubcatresarr)) = intmaincatid & "#" & strtotcatres & "#" & intcatind
                ReDim Preserve strsubcatresarr(UBound(strsubcatresarr) + 1)
                i = i + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies the same Pass or Fail rule as functoret_catres, with the pass score taken from
    ''' Subcategory for this main category and subcategory.
    ''' </summary>
    Private Function functoret_subcatres(ByVal intcatper As Short, ByVal intcatmaxscore As Short, ByVal cursubcatind As Short, ByVal strstat As String, ByVal intcatind As Integer) As String
        'get sub category status
        Dim curcatpasscore As Short = fetch_subcatpassscore(intcatind, cursubcatind)
        Dim intcatscore As Integer
        Dim strcatstatus As String = ""
        If strstat = "y" Then
            ' CInt makes the product an Integer before dividing. For example, 50 percent of a max
            ' of 30 gives 15, which is then compared with subcatpassscore.
            intcatscore = (CInt(intcatper) * intcatmaxscore) / 100
            If intcatscore < curcatpasscore Then
                strcatstatus = "Fail"
            Else
                strcatstatus = "Pass"
            End If
        ElseIf strstat = "n" Then
            If intcatper < 65 Then
                strcatstatus = "Fail"
            Else
                strcatstatus = "Pass"
            End If
        End If
        Return strcatstatus
    End Function
    ''' <summary>
    ''' Returns subcatpassscore for the subcategory within its main category, or 0 when the row is
    ''' missing or null; the parameters are added in the order of the ? marks.
    ''' </summary>
    Private Function fetch_subcatpassscore(ByVal curcatind As Short, ByVal intsubcatid As Short) As Short
        'get sub category pass score
        Dim intcatpassscore As Integer
        Dim cmdtocat As OleDbCommand
        Dim drcat As OleDbDataReader
        cmdtocat = New OleDbCommand("select * from Subcategory where subcatid=? and maincatid=?", con)
        cmdtocat.Parameters.AddWithValue("?", intsubcatid)
        cmdtocat.Parameters.AddWithValue("?", curcatind)
        drcat = cmdtocat.ExecuteReader
        If drcat.HasRows = True Then
            drcat.Read()
            intcatpassscore = IIf(IsDBNull(drcat.Item("subcatpassscore")) = True, 0, drcat.Item("subcatpassscore"))
        End If
        drcat.Close()
        Return CShort(intcatpassscore)
    End Function

    ''' <summary>
    ''' Returns catmaxscore for a category index, or 0 when the row is missing or null; a 0 switches
    ''' display_catwisescore to the marks-total denominator.
    ''' </summary>
    Private Function fetch_catmaxscore(ByVal curcatind As Short) As Short
        'fetch category max score
        Dim intcatmaxscore As Integer
        Dim cmdtocat As OleDbCommand
        Dim drcat As OleDbDataReader
        cmdtocat = New OleDbCommand("select * from categories where [Index]=?", con)
        cmdtocat.Parameters.AddWithValue("?", curcatind)
        drcat = cmdtocat.ExecuteReader
        If drcat.HasRows = True Then
            drcat.Read()
            intcatmaxscore = IIf(IsDBNull(drcat.Item("catmaxscore")) = True, 0, drcat.Item("catmaxscore"))
        End If
        drcat.Close()
        Return CShort(intcatmaxscore)
    End Function

    ''' <summary>
    ''' Returns subcatmaxscore for a subcategory of a main category, or 0 when the row is missing or
    ''' null; subcatid is added first to match the first ? in the query.
    ''' </summary>
    Private Function fetch_subcatmaxscore(ByVal curcatind As Short, ByVal intsubcatid As Short) As Short
        'get sub category max score
        Dim intcatmaxscore As Integer
        Dim cmdtocat As OleDbCommand
        Dim drcat As OleDbDataReader
        cmdtocat = New OleDbCommand("select * from Subcategory where subcatid=? and maincatid=?", con)
        cmdtocat.Parameters.AddWithValue("?", intsubcatid)
        cmdtocat.Parameters.AddWithValue("?", curcatind)
        drcat = cmdtocat.ExecuteReader
        If drcat.HasRows = True Then
            drcat.Read()
            intcatmaxscore = IIf(IsDBNull(drcat.Item("subcatmaxscore")) = True, 0, drcat.Item("subcatmaxscore"))
        End If
        drcat.Close()
        Return CShort(intcatmaxscore)
    End Function

    ''' <summary>
    ''' Shows the subcategories of the double-clicked category and re-grades it, taking the row from
    ''' CurrentRow rather than from the event arguments.
    ''' </summary>
    Private Sub dgcatwisescore1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgcatwisescore1.CellDoubleClick
        'process to retrieve sub category results of the selected category 
        Dim introw As Integer = dgcatwisescore1.CurrentRow.Index
        Dim curcatind As Integer = dgcatwisescore1.Rows(introw).Cells(0).Tag
        calculate_subcatwisescore(curcatind)
        Dim strsubcatres As String
        Dim intscpass As Integer = functo_ret_totalcatpass()
        Dim numofsubcatpass As Integer = functoret_subcategorynumberofpass(curcatind)

        ' With no subcategory rows, the category result is left alone and only the category pass
        ' count is shown.
        If dgsubcatwisescore.Rows.Count = 0 Then
            MsgBox("Subcategories not found", MsgBoxStyle.Information, "No sub categories")
            strsubcatres = ""
            lblcategorypassed.Text = "Total no. of cats to be passed: " & intscpass
        Else
            strsubcatres = functo_ret_subcatgrade1()
            ' Only a Fail is written back; a Pass leaves column 7 unchanged, so a category already
            ' marked Fail stays Fail.
            If strsubcatres = "Fail" Then
                dgcatwisescore1.Rows(introw).Cells(7).Value = strsubcatres
            End If
            lblcategorypassed.Text = "Total no. of cats to be passed: " & intscpass & vbCrLf & "Total no. of sub cats to be passed: " & numofsubcatpass
        End If
    End Sub


    ''' <summary>
    ''' Computes and grades all categories, then shows the subcategories of the first category row
    ''' and updates the pass-count label, with a wait cursor shown meanwhile.
    ''' </summary>
    Private Sub display_catsubcatscore()
        Me.Cursor = Cursors.WaitCursor
        procto_set_tablelayoutpanel_settings()
        display_catwisescore()
        lblresanalysis.Visible = True
        Dim curcatind As Integer
        If dgcatwisescore1.Rows.Count > 0 Then
            curcatind = dgcatwisescore1.Rows(0).Cells(0).Tag
            ' functoretcatgrade1 left the subcategory grid on the last category, so it is rebuilt
            ' here for the first row to match display_totalcatsubcatpass.
            calculate_subcatwisescore(curcatind)
        End If
        display_totalcatsubcatpass()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes the required pass counts into lblcategorypassed. The subcategory count is taken for
    ''' the first category row, matching the grid shown by display_catsubcatscore, and appears only
    ''' when that grid has rows.
    ''' </summary>
    Private Sub display_totalcatsubcatpass()
        Dim intscpass As Integer = functo_ret_totalcatpass()
        Dim curcatind, numofsubcatpass As Integer
        If dgcatwisescore1.Rows.Count > 0 Then
            curcatind = dgcatwisescore1.Rows(0).Cells(0).Tag
            numofsubcatpass = functoret_subcategorynumberofpass(curcatind)
        End If
        If dgsubcatwisescore.Rows.Count > 0 Then
            lblcategorypassed.Text = "Total no. of cats to be passed: " & intscpass & vbCrLf & "Total no. of sub cats to be passed: " & numofsubcatpass
        Else
            lblcategorypassed.Text = "Total no. of cats to be passed: " & intscpass
        End If
    End Sub
End Class
