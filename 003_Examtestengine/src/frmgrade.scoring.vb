' Grades a finished test against the database, shows the score and the Pass/Fail verdict on the
' form, and writes the answers to result files. calculate_scoreobt is the entry point. It works
' out the score for the current mode, then calls functoretcatgrade for the category verdict. For
' each category, functoretcatgrade runs procto_calsubcategory_res, which grades that category's
' questions and rebuilds strsubcatgradearr, and then reads the array through
' functo_ret_subcatgrade. The grading routines share the form-level counters CatCorAns and
' CorAnswers, and mintPerObt and mstres must be set before display_percentagescale runs.
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports Accord.Video
Imports Syncfusion.Windows.Forms.PdfViewer
Imports Accord.Video.FFMPEG
Imports System.Management


Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks Whether Ans Given For Hotspot Type Questions Is Correct 
    ''' </summary>
    ''' <param name="shqid">Question Id</param>
    ''' <remarks>
    ''' Dim CatCorAns as Single : To Store No Of Correctly Answered Qs In A Category
    ''' Dim CorAnswers : Ans Selected In Q
    ''' </remarks>
    Private Sub checkansfor_hotspottypeques(ByVal shqid As Short)
        Dim sdr As OleDbDataReader
        Dim chkcomm As OleDbCommand
        Dim dbans As String = ""
        Dim intindgv As Integer
        Dim intAnscor As Boolean
        Dim shtqgrade As Short
        ' The question's grade is its weight: a correct answer adds this amount, not 1, to both
        ' the per-subcategory and the overall counter.
        shtqgrade = functo_ret_grade(shqid)
        ' Correctness comes from the AnsCor flag stored for the question in HsIconcoord, not from
        ' comparing answer text.
        chkcomm = New OleDbCommand("select AnsCor from HsIconcoord where Qid=" & shqid, con)
        sdr = chkcomm.ExecuteReader
        If sdr.HasRows Then
            sdr.Read()
            intAnscor = sdr.Item(0)
            ' Only a question that has a stored flag is marked as attempted.
            update_attemptedflag(shqid)
        Else
            chkcomm = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            chkcomm.ExecuteNonQuery()
        End If
        sdr.Close()
        ' intAnscor starts False, so a question with no HsIconcoord row also takes the incorrect
        ' branch below.
        If intAnscor = True Then
            CatCorAns = CatCorAns + shtqgrade
            CorAnswers = CorAnswers + shtqgrade
            chkcomm = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            chkcomm.ExecuteNonQuery()
            ' "d" removes the question from the incorrect-questions table and "i" adds it;
            ' update_incorrectquestbl changes the table only in learning mode.
            update_incorrectquestbl(shqid, "d")
        Else
            chkcomm = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            chkcomm.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If
    End Sub
    'Calculates Overall Score
    Private Sub calculate_scoreobt()
        Dim sres As String
        Dim sdr As OleDbDataReader
        Dim scomm As OleDbCommand
        Dim sintmax As Short
        ' The derived maximum is the sum of the grades of every question in QuestIds, so the
        ' percentage is measured against the grades of the questions actually set.
        sintmax = functoret_totscore()
        scomm = New OleDbCommand("SELECT MaxScore,PassPercentage FROM AdminConfig where Index = 1", con)
        sdr = scomm.ExecuteReader
        ' This reader stays open until the verdict below has been decided, because PassPercentage
        ' is read from it again there.
        sdr.Read()
        mintpasspercentage = sdr("PassPercentage")
        ' Exam mode with a fresh result rescales to the configured MaxScore. Example: MaxScore
        ' 1000, derived maximum 20, 15 correct gives 1000/20*15 = 750; PassPercentage 70 gives a
        ' pass score of 700 and a percentage of 75.
        If gblnExamMode = True And gblnResOpen = False Then
            Try
                gintScoreObt = CorAnswers
                gintDerMaxScore = sintmax
                ' Caps the raw total at the derived maximum, so the scaled score never exceeds
                ' MaxScore.
                If gintScoreObt > gintDerMaxScore Then
                    gintScoreObt = gintDerMaxScore
                End If

                Dim iMaxScore As Integer = CInt(sdr.Item(0))
                mintScoreObt = (sdr("MaxScore") / (gintDerMaxScore)) * gintScoreObt 'Max_Score / max_posible_score * total_curr_score
                lblscoreobt.Text = lblscoreobt.Text & mintScoreObt
                mintPassScore = (sdr("PassPercentage") / 100) * sdr("MaxScore")
                lblpassscore.Text = lblpassscore.Text & mintPassScore
                mintMaxScore = (sdr("MaxScore"))
                lblmaxscore.Text = lblmaxscore.Text & mintMaxScore
                mintPerObt = System.Math.Round(gintScoreObt / gintDerMaxScore * 100)

            Catch ex As Exception
                MsgBox("Error in score calculation", MsgBoxStyle.Information, "Error")
            End Try
        Else


            If gblnResOpen = False Then
                ' Learning mode always uses a 1000-point scale. Example: 15 of 20 gives 75 percent
                ' and a score of 750; PassPercentage 70 gives a pass score of 700.
                mintPerObt = CorAnswers / sintmax * 100

                mintScoreObt = mintPerObt * 10
                lblscoreobt.Text = lblscoreobt.Text & mintScoreObt
                mintPassScore = (sdr("PassPercentage")) * 10
                lblpassscore.Text = lblpassscore.Text & mintPassScore
                mintMaxScore = 1000
                lblmaxscore.Text = lblmaxscore.Text & mintMaxScore

            ElseIf gblnResOpen = True Then
                Dim objcomm As OleDbCommand
                If gblnmuser = True Then
                    objcomm = New OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM Muser_ResultsBrief where FileName=?", con)
                Else
                    objcomm = New OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM ResultsBrief where FileName=?", con)
                End If
                objcomm.Parameters.AddWithValue("?", "" & savedfile)

                Dim objresda As OleDbDataReader = objcomm.ExecuteReader
                If objresda.HasRows = True Then
                    objresda.Read()
                    mintMaxScore = objresda.Item("MaxScore")
                    mintPassScore = objresda.Item("PassScore")
                    mintScoreObt = objresda.Item("Score")
                    mintPerObt = objresda.Item("Percentage")
                    Dim intper As Integer = objresda.Item("Percentage")
                    mstres = objresda.Item("Result")
                End If
                objresda.Close()
                lblscoreobt.Text = lblscoreobt.Text & mintScoreObt
                lblpassscore.Text = lblpassscore.Text & mintPassScore
                lblmaxscore.Text = lblmaxscore.Text & mintMaxScore
            End If
        End If

        ' The category rules come first. A failed must-pass category fails the exam whatever the
        ' percentage. A reopened result keeps the verdict it was saved with.
        sres = If(gblnResOpen, mstres, functoretcatgrade())
        If sres = "Fail" Then
            lblresult.Text = "Fail"
            mstres = "Fail"
            lblresult.ForeColor = Color.FromArgb(255, 106, 106)
        Else
            ' The percentage check applies only to a fresh result. A reopened result that was not
            ' saved as Fail is shown as Pass.
            If mintPerObt < sdr("PassPercentage") And gblnResOpen = False Then
                lblresult.Text = "Fail"
                mstres = "Fail"
                lblresult.ForeColor = Color.FromArgb(255, 106, 106)
            Else
                lblresult.Text = "Pass"
                mstres = "Pass"
                lblresult.ForeColor = Color.Green
            End If
        End If

        ' The reader is closed before the display helpers run, since they only use the form fields
        ' set above.
        sdr.Close()
        dispdatetimecandname()
        display_percentagescale()
    End Sub
    'Returns Pass/Fail Category Wise
    Private Function functoretcatgrade() As String
        Dim shtno As Integer
        Dim retcatgrade As String
        Dim strcatgrade As String = ""
        Dim strcatdetarr() As String
        retcatgrade = "Pass"
        Dim intcat As Integer
        Dim blnmustpass As Boolean
        Dim strsubcatres As String
        Dim intpassno As Integer
        Dim intpcnt As Integer
        ' Each strcatgradearr entry is split on "#" into a category id and the category's own
        ' grade. The loop stops one before the upper bound, so the last element is never read.
        For shtno = 0 To UBound(strcatgradearr) - 1
            strcatdetarr = Split(strcatgradearr(shtno), "#")
            intcat = strcatdetarr(0)
            ' Must run before functo_ret_subcatgrade, because it rebuilds strsubcatgradearr for
            ' this category only.
            procto_calsubcategory_res(intcat)
            strsubcatres = functo_ret_subcatgrade()
            intpassno = functo_ret_totalcatpass()
            strcatgrade = strcatdetarr(1)
            blnmustpass = functoret_catmustpass(intcat)
            ' A failing category returns Fail at once only when it is must-pass. A failure in an
            ' optional category simply does not count toward intpcnt.
            If strsubcatres = "Fail" Then
                If blnmustpass = True Then
                    retcatgrade = "Fail"
                    Return retcatgrade
                End If
            Else
                If strcatgrade = "Fail" Then
                    If blnmustpass = True Then
                        retcatgrade = "Fail"
                        Return retcatgrade
                    End If
                Else
                    intpcnt = intpcnt + 1
                End If
            End If
        Next
        ' intpassno holds the value from the last loop pass and is the number of passed categories
        ' required. Example: 3 passed with 2 required gives Pass, and 1 passed gives Fail. A value
        ' of 0, which includes an empty list, means no count rule applies.
        If intpassno > 0 Then
            If intpcnt >= intpassno Then
                retcatgrade = "Pass"
            Else
                retcatgrade = "Fail"
            End If
        Else
            retcatgrade = "Pass"
        End If
        Return retcatgrade
    End Function
    Private Function functo_ret_subcatgrade() As String
        Dim strintcatsubcat() As String
        Dim strsubcatgrade As Integer
        Dim intsubcatid As Integer
        Dim sub_res As String = ""
        Dim shtno As Integer
        Dim intpassno As Integer
        Dim blnissubpass As Boolean
        Dim intpcnt As Integer
        functo_ret_subcatgrade = "Pass"

        ' Each entry is "subcatid#result#catid". The third field, the category id, is what is
        ' passed as strsubcatgrade to the must-pass and number-of-pass lookups.
        For shtno = 0 To UBound(strsubcatgradearr) - 1
            strintcatsubcat = Split(strsubcatgradearr(shtno), "#")
            intsubcatid = strintcatsubcat(0)
            sub_res = strintcatsubcat(1)
            strsubcatgrade = strintcatsubcat(2)
            blnissubpass = functoret_subcatmustpass(strsubcatgrade, intsubcatid)
            intpassno = functoret_subcategorynumberofpass(strsubcatgrade)
            ' A failed must-pass subcategory ends the function with Fail. A failed optional one is
            ' just not counted.
            If sub_res = "Fail" Then
                If blnissubpass = True Then
                    functo_ret_subcatgrade = "Fail"
                    Exit Function
                End If
            Else
                intpcnt = intpcnt + 1
            End If
        Next
        ' The same counting rule as for categories, with intpassno taken from the last entry.
        ' Example: 2 required and 1 passed gives Fail.
        If intpassno > 0 Then
            If intpcnt >= intpassno Then
                functo_ret_subcatgrade = "Pass"
            Else
                functo_ret_subcatgrade = "Fail"
            End If
        Else
            functo_ret_subcatgrade = "Pass"
        End If

    End Function

    Private Sub procto_calsubcategory_res(ByVal intcatind As Integer)
        Dim sdr As OleDbDataReader
        Dim sdt As New DataTable
        Dim sda As OleDbDataAdapter
        Dim scmd As OleDbCommand
        Dim subcatid As Integer
        Dim subcatname As String
        Dim rescorans As Integer
        Dim tempssubcatid As Integer
        Dim tempssubcatnamej As String
        Dim subcatmaxscore As Integer
        Dim score As Integer
        Dim qid As Integer
        Dim par_per As Integer
        Dim qtype As String
        Dim subqtyp As String
        Dim intcnt As Integer
        Dim strres As String
        intcnt = 0
        ' Resets the array to a single empty slot. Results are written into the last slot, which
        ' is then grown, so the final slot is always the empty one.
        ReDim strsubcatgradearr(0)

        ' Loads every subcategory whose maincatid is the given category.
        sda = New OleDbDataAdapter("select * from Subcategory where maincatid=" & intcatind, con)
        sda.Fill(sdt)

        For Each row As DataRow In sdt.Rows

            subcatid = row.Item("subcatid")
            subcatname = row.Item("subcatname")

            ' CatCorAns is zeroed for each subcategory, so the checkansfor_* calls below add up
            ' only this subcategory's correct grades. CorAnswers keeps growing for the overall
            ' score.
            CatCorAns = 0
            rescorans = 0
            subcatmaxscore = 0
            scmd = New OleDbCommand("select * from Questions where CatInd=" & intcatind & " and subcatind=" & subcatid, con)
            sdr = scmd.ExecuteReader
            While sdr.Read
                qid = sdr.Item("QId")
                qtype = sdr.Item("QType")
                subqtyp = sdr.Item("Subqtype")
                ' Only questions listed in QuestIds, the questions set in this test, are scored
                ' and graded.
                If check_qid_existsin_questids(qid) = True Then
                    subcatmaxscore = fetch_subcatmaxscore(intcatind, subcatid)
                    ' rescorans sums the category scores of this subcategory's questions and is
                    ' the denominator used when no subcategory maximum is configured.
                    score = fetch_categoryscore(intcatind, qid)
                    rescorans = rescorans + score
                    tempssubcatid = subcatid
                    tempssubcatnamej = subcatname

                    ' Dispatches grading by question type. HT and PDF questions are graded by
                    ' their subtype, and any type not listed is neither graded nor added to
                    ' CatCorAns.
                    Select Case qtype
                        Case "S"
                            checkansfor_singletypeques(qid)
                        Case "M"
                            checkansfor_multipletypeques(qid)
                        Case "HT", "PDF"
                            Select Case subqtyp
                                Case "S"
                                    checkansfor_singletypeques(qid)
                                Case "M"
                                    checkansfor_multipletypeques(qid)
                            End Select
                        Case "FB1"
                            checkansfor_fillinblanktypeques(qid)
                        Case "DT2"
                            checkansfor_dragdroptype2ques(qid)

                    End Select
                End If

            End While
            sdr.Close()
            ' A subcategory whose questions carry no score gets no entry, so it affects neither
            ' the must-pass nor the count rules.
            If rescorans <> 0 Then

                If subcatmaxscore <> 0 Then
                    ' Example: 6 correct against a configured maximum of 8 gives 75 percent. The
                    ' "y"/"n" flag tells functoret_subcatres which denominator was used.
                    par_per = (CatCorAns / subcatmaxscore) * 100
                    strres = functoret_subcatres(par_per, subcatmaxscore, tempssubcatid, "y", intcatind)

                Else
                    par_per = (CatCorAns / rescorans) * 100
                    strres = functoret_subcatres(par_per, rescorans, tempssubcatid, "n", intcatind)

                End If
                ' Fills the empty trailing slot with "subcatid#result#catid" and then adds a new
                ' empty slot.
                strsubcatgradearr(UBound(strsubcatgradearr)) = tempssubcatid & "#" & strres & "#" & intcatind
                ReDim Preserve strsubcatgradearr(UBound(strsubcatgradearr) + 1)
                intcnt = intcnt + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds up the Grade of each QuestIds question in Qid order. A question with no Questions row
    ''' contributes 0.
    ''' </summary>
    Private Function functoret_totscore() As Short
        Dim objtotscorecmd As OleDbCommand
        Dim objtotscorecmdda As OleDbDataReader
        Dim tintqid As Short
        Dim vtintscore As Short
        Dim tintsum As Short
        objtotscorecmd = New OleDbCommand("select Qid from QuestIds order by Qid", con)
        objtotscorecmdda = objtotscorecmd.ExecuteReader()
        While objtotscorecmdda.Read()
            tintqid = objtotscorecmdda.Item(0)
            vtintscore = fetchscorefromquestions(tintqid)
            tintsum = tintsum + vtintscore
        End While
        objtotscorecmdda.Close()
        Return tintsum
    End Function
    Private Function fetchscorefromquestions(ByVal inttmpqid As Short) As Short
        Dim objscrcmd As OleDbCommand
        Dim objscrdda As OleDbDataReader
        Dim intvalnum As Short
        objscrcmd = New OleDbCommand("select Grade from Questions where Qid=" & inttmpqid, con)
        objscrdda = objscrcmd.ExecuteReader
        If objscrdda.HasRows = True Then
            objscrdda.Read()
            intvalnum = objscrdda.Item(0)
        End If
        objscrdda.Close()
        Return intvalnum
    End Function
    Private Sub update_attemptedflag(ByVal shqid As Short)
        Dim sstupattcomm As OleDbCommand
        sstupattcomm = New OleDbCommand("update QuestIds set Attempted = Yes where Qid=" & shqid, con)
        sstupattcomm.ExecuteNonQuery()
    End Sub
    Private Sub update_incorrectquestbl(ByVal shqid As Short, ByVal strstate As String)
        Dim sdr As OleDbDataReader
        Dim scmd As OleDbCommand
        Dim strincvoquesname As String = ""
        ' The table name depends on the mode, but the check below means only the learning-mode
        ' table is ever written.
        If gblnExamMode = True Then
            strincvoquesname = "incorrectquesexam"
        Else
            strincvoquesname = "incorrectques_lmode"
        End If
        If gblnExamMode = False Then
            ' "i" inserts the question only if it is not already listed, which keeps the table
            ' free of duplicates. "d" deletes every row for it.
            If strstate = "i" Then
                scmd = New OleDbCommand("select count(*) from " & strincvoquesname & " where qid=" & shqid, con)
                sdr = scmd.ExecuteReader
                sdr.Read()
                If sdr.Item(0) = 0 Then
                    scmd = New OleDbCommand("insert into " & strincvoquesname & "(Qid) values(" & shqid & ")", con)
                    scmd.ExecuteNonQuery()
                End If
                sdr.Close()
            ElseIf strstate = "d" Then
                scmd = New OleDbCommand("delete * from " & strincvoquesname & " where Qid=" & shqid, con)
                scmd.ExecuteNonQuery()
            End If
        End If
    End Sub
    'Displays and Highlights approximate area in scale which was attained by candidate
    Private Sub display_percentagescale()
        ' The bar uses about 3 pixels per percent. Example: 50 percent gives 10 + 150 - 9 = 151
        ' pixels. 0 and 100 are pinned to the scale's edges.
        If mintPerObt = 0 Then
            rtxtres.Left = rtxtscale.Left
            rtxtres.Width = 5
        ElseIf mintPerObt = 100 Then
            rtxtres.Width = rtxtscale.Width - 15
        Else
            rtxtres.Width = (10 + (mintPerObt * 3)) - 9
        End If

        ' The bar's colour follows the verdict. Any other mstres value leaves the colour
        ' unchanged.
        If mstres = "Pass" Then
            rtxtres.BackColor = Color.Green
        ElseIf mstres = "Fail" Then
            rtxtres.BackColor = Color.FromArgb(255, 106, 106)
        End If
        'Marker Appearance
        txtpassscale.Left = 6 + (mintpasspercentage * 3) - 1
    End Sub
    'Displays Candidate Details
    Private Sub dispdatetimecandname()
        lbldate.Text = gstrExamDate
        lbltime.Text = gstrExamTime
        lblcname.Text = gstrcname
        lblexamtitle.Text = gstrExamName
        ' "NA" marks an exam without a code, which hides both exam-code labels.
        If gstrexamcode <> "NA" Then
            lblexamcod.Visible = True
            lblexamcode.Visible = True
            lblexamcode.Text = gstrexamcode
        Else
            lblexamcod.Visible = False
            lblexamcode.Visible = False
        End If
    End Sub
    Private Function functo_retexamtit() As String
        Dim strexamtit As String = ""
        strexamtit = gstrExamName
        ' Returns the exam name up to its first "-", or the whole name if it has no "-".
        Dim strtitarr() As String = Split(strexamtit, "-")
        Return strtitarr(0)
    End Function
    Private Sub butsaveres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsaveres.Click

        ' Nothing happens while the print screen is open.
        If gblnprint = False Then
            ' For a reopened result this button returns to frmexam instead of saving, because that
            ' result is already on file.
            If gblnResOpen = True Then
                Dim frm1 As New frmexam
                frm1.WindowState = Me.WindowState
                frm1.Show()
                Me.Dispose(False)

            Else
                saveres_tofile()
            End If
        Else
            MsgBox("Please close the print screen", vbInformation, "Close screen")
        End If

    End Sub
    'Saves Test Result To File
    Private Sub saveres_tofile()
        Dim shttmpdate As String
        Dim shtmptime As String
        Dim rstscdr As OleDbDataReader
        Dim rstcmd As OleDbCommand
        Dim stype As String
        Dim strsubtype As String = ""
        shttmpdate = DateTime.Now.ToString("yyyyMMdd")
        shttmpdate = Replace(shttmpdate, "/", "")
        shtmptime = DateTime.Now.ToString("HHmmss")
        ' The file name is candidate_yyyyMMdd_HHmmss.txt, on the 24-hour clock.
        strfilename = gstrcname & "_" & shttmpdate & "_" & shtmptime & ".txt"
        'Checks For The Existence Of Same File Name
        rstcmd = New OleDbCommand("SELECT count(*) FROM " & IIf(gblnmuser, "Muser_ResultsBrief", "ResultsBrief") & " where FileName = ? ", con)
        rstcmd.Parameters.AddWithValue("?", strfilename)
        rstscdr = rstcmd.ExecuteReader
        rstscdr.Read()
        ' If this file name is already recorded in the brief table, nothing is written.
        If rstscdr.Item(0) <> 0 Then
            rstscdr.Close()
        Else
            rstscdr.Close()
            'Insert Values
            Dim strsavepath As String = App_path() & "\results\" & strfilename
            Dim strsavepath2 As String = App_path() & "\" & strfilename
            objwriter = New StreamWriter(strsavepath)
            objwriter2 = New StreamWriter(strsavepath2)
            ' Joins QuestIds to Questions and orders by QuestIds.Index, so questions are written
            ' in the order they were presented.
            rstcmd = New OleDbCommand("SELECT [QuestIds].[QId],[Questions].[QType],[Questions].[Subqtype] FROM QuestIds INNER JOIN Questions ON [QuestIds].[QId]=[Questions].[QId] ORDER BY [QuestIds].[Index]", con)
            rstscdr = rstcmd.ExecuteReader
            While rstscdr.Read()

                stype = rstscdr.Item(1)
                Dim intqid As Integer
                intqid = rstscdr.Item(0)
                strsubtype = rstscdr.Item(2)
                Dim inttimetaken As Integer
                Dim intcntr As Integer
                inttimetaken = fetch_timetakenforques(intqid)
                ' The value returned by fetch_CatIndforques, less one. A missing or null value
                ' therefore writes -1.
                intcntr = fetch_CatIndforques(intqid) - 1
                objwriter.WriteLine("qid : " & rstscdr.Item(0))
                objwriter.WriteLine("qtype : " & rstscdr.Item(1))
                objwriter.WriteLine("timetaken : " & inttimetaken)
                objwriter2.WriteLine("qid : " & rstscdr.Item(0))
                objwriter2.WriteLine("qtype : " & rstscdr.Item(1))

                objwriter2.WriteLine("timetaken : " & inttimetaken)
                objwriter2.WriteLine("catid : " & intcntr)
                fetch_usernotes(rstscdr.Item(0))
                ' Each question type has its own routine for writing its selected answers. HT and
                ' PDF are again routed by subtype.
                Select Case stype
                    Case "TL"
                        fetchansfortestlet_typeques(rstscdr.Item(0))
                    Case "DT2"
                        fetchansfordragtype2ques(rstscdr.Item(0))
                    Case "DT1"
                        fetchansfordragtype1ques(rstscdr.Item(0))
                    Case "DT3"
                        fetchansfordragtype3ques(rstscdr.Item(0))
                    Case "HS"
                        fetchansforhstypeques(rstscdr.Item(0))
                    Case "FB1"
                        fetchansforfillinblanktypeques(rstscdr.Item(0))
                    Case "HT", "PDF"
                        Select Case strsubtype
                            Case "S", "M"
                                fetchansidanssel(rstscdr.Item(0))
                        End Select
                    Case "S", "M"
                        fetchansidanssel(rstscdr.Item(0))

                End Select

            End While
            objwriter.WriteLine("Examode:" & strexammode)
            ' An empty recording path is written as "NA", and the global keeps that value
            ' afterwards.
            If gstrsrrecpath = "" Then
                gstrsrrecpath = "NA"
            End If
            objwriter.WriteLine("ScreenRecordingFilename:" & gstrsrrecpath)
            objwriter.WriteLine("Catscore:" & strtempcatsubcatscore)
            objwriter2.WriteLine("Examode:" & strexammode)
            objwriter2.Close()
            objwriter.Close()
            rstscdr.Close()
            ' Both writers are closed before the brief-table row is written. That row is what
            ' makes the duplicate-name check above skip a later save with the same name.
            saveresto_resbrieftable()
        End If
    End Sub
    Private Function fetch_CatIndforques(ByVal intqid As Integer) As Integer
        Dim sayCmd As OleDbCommand
        Dim sayDr As OleDbDataReader
        Dim numRow As Integer = 0

        ' Query Database 
        sayCmd = New OleDbCommand("select * from Questions where Qid=" & intqid, con)
        sayDr = sayCmd.ExecuteReader()

        If sayDr.HasRows = True Then
            ' Load the values 
            sayDr.Read()
            ' Reads the column by position (ordinal 6), so it depends on the column order of
            ' Questions. A null or missing row gives 0.
            numRow = IIf(IsDBNull(sayDr.Item(6)), 0, sayDr.Item(6))

        End If

        sayDr.Close()
        Return numRow
    End Function
    Private Function fetch_timetakenforques(ByVal intqid As Integer) As Integer
        Dim sayCmd As OleDbCommand
        Dim sayDr As OleDbDataReader
        Dim numRow As Integer = 0

        ' Query Database 
        sayCmd = New OleDbCommand("select * from Question_status where Qid=" & intqid, con)
        sayDr = sayCmd.ExecuteReader()

        If sayDr.HasRows = True Then
            ' Load the values 
            sayDr.Read()
            ' Time taken comes from ordinal 2 of the Question_status row. A null value or no row
            ' gives 0.
            numRow = IIf(IsDBNull(sayDr.Item(2)), 0, sayDr.Item(2))

        End If

        sayDr.Close()
        Return numRow
    End Function
    Private Sub fetchansforfillinblanktypeques(ByVal shqid As Short)
        Dim sdr As OleDbDataReader
        Dim scmd As OleDbCommand
        Dim intansno As Integer
        Dim strsel As String = ""
        ' Only blanks whose answer control was visible are written.
        scmd = New OleDbCommand("select * from FillNBlankType1 where qid=" & shqid & " and AnsCtlVisible = true", con)
        sdr = scmd.ExecuteReader
        While sdr.Read()
            intansno = sdr.Item(0)
            ' An unanswered blank is written as "NA". Line breaks are removed so each blank stays
            ' on one line, with "#" separating the index from the answer.
            strsel = IIf(IsDBNull(sdr.Item(2)), "NA", sdr.Item(2))
            strsel = strsel.Replace(vbCr, "").Replace(vbLf, "")
            objwriter.WriteLine("FB1ansind : " & intansno & "#FB1anssel : " & strsel)
            objwriter2.WriteLine("FB1ansind : " & intansno & "#FB1anssel : " & strsel)
        End While
        sdr.Close()
    End Sub
End Class
