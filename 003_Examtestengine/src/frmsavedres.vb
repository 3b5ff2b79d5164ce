' Shows the current candidate's saved exam results in a grid and rebuilds one result file's
' recorded answers into working database tables, from which it builds timing analyses. On load the
' grid is filled and the working tables are emptied. The candidate's result file is then found and
' parsed line by line, and an overall and a per-topic breakdown is drawn: correct, incorrect and
' unanswered questions, each with its total and average time. Parsing keeps state: each qid line
' sets the current question and its position, and the type, answer, note and timing lines after it
' are written against that question, so the file's line order matters. The totals fields are
' shared by both analysis passes, and each pass resets them first. Double-clicking a row reparses
' that row's file and hands over to the grade form, while the delete button removes a result's
' file and its table row.
Imports System.Data.OleDb
Imports System.IO

Public Class frmsavedres

    ''' <summary>
    ''' Grid row index captured on double-click. view_suserdet uses it to index its own re-queried
    ''' table, so that query must list rows in the same order as the grid.
    ''' </summary>
    Dim currowind As Integer
    ''' <summary>
    ''' Question type from the last "qtype" line parsed. The ansid and selansid handlers store rows
    ''' only while it is S, M, HT or PDF, so a question's qtype line must come before its answer
    ''' lines.
    ''' </summary>
    Dim strQType As String
    ''' <summary>
    ''' Id of the current question, set by each qid line. Every timing, note, answer and drag-drop
    ''' line parsed after it is written against this id until the next qid line. Being Int16, an id
    ''' above 32767 fails conversion.
    ''' </summary>
    Dim intQid As Int16
    ''' <summary>
    ''' Running index for AnsIds rows. It is advanced for each ansid line, including lines whose
    ''' insert is skipped because of the question type.
    ''' </summary>
    Dim intansidind As Int16
    ''' <summary>
    ''' Position of the current question in the file, counting qid lines from 1. delete_tableentry
    ''' sets it back to 0, so each parse numbers its questions afresh.
    ''' </summary>
    Dim intQidInd As Int16
    ''' <summary>
    ''' Last time value read from a timetaken line; it is inserted into Question_status as soon as
    ''' it is parsed.
    ''' </summary>
    Dim inttimetaken As Integer = 0

    ''' <summary>
    ''' Question counts for the correct, incorrect and unanswered groups. They are shared by the
    ''' overall and per-topic passes; each view method zeroes them, and display_topicwise_det zeroes
    ''' them again for every category.
    ''' </summary>
    Dim inttotcoransques As Integer = 0
    Dim inttotincoransques As Integer = 0
    Dim inttotunansques As Integer = 0


    ''' <summary>
    ''' Summed time, in seconds as the analyses display it, for the same three groups, reset
    ''' together with the counts.
    ''' </summary>
    Dim inttotcoranstime As Integer = 0
    Dim inttotincoranstime As Integer = 0
    Dim inttotunanstime As Integer = 0
    ''' <summary>
    ''' Group captions painted above the header. Their order matches the column groups in both
    ''' analysis grids: correct, then incorrect, then unanswered.
    ''' </summary>
    Dim names() As String = {"Correctly answered Qs", "Incorrectly answered Qs", "Un-answered Qs"}

    ''' <summary>
    ''' Only a close started by the user ends the session: the results-form flag is cleared, the
    ''' candidate is logged out and the whole application quits. Closes with any other reason leave
    ''' the application running.
    ''' </summary>
    Private Sub frmsavedres_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            gblncandres = False
            Call update_candidate_loggedout()
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' The order matters. The grid is filled first, the working tables are emptied, and the result
    ''' file is parsed into them; only then do both analyses read those tables. Running an analysis
    ''' before the parse would find no questions and show zeros everywhere.
    ''' </summary>
    Private Sub frmsavedres_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        gblncandres = True
        ' Cleared on each load, so a file name from an earlier result stays unset until a row is
        ' double-clicked.
        savedfile = ""

        Call load_results()
        Call delete_tableentry()

        Call procto_findfilename()

        Call view_resultanalysis()
        Call view_topicwiseanalysis()


    End Sub

    ''' <summary>
    ''' Looks up the candidate's result file name in ResultsBrief and loads that file into the
    ''' working tables. Only the first matching row is used. With no match the name stays empty, the
    ''' path then names the results folder itself, File.Exists is false, and nothing is loaded.
    ''' </summary>
    Private Sub procto_findfilename()
        Dim strcand As String = ""
        Dim intcid As Integer = 0
        Dim strfilename As String = ""

        strcand = gstrcname
        intcid = gintcid
        ' The candidate name goes in as a parameter, with a null name sent as an empty string. The
        ' numeric index is concatenated into the text.
        Dim uploadres As New OleDbCommand("SELECT FileName FROM ResultsBrief where CandidateName = ? and [Index]= " & intcid, con)
        uploadres.Parameters.AddWithValue("?", If(strcand, ""))
        Dim findfile As OleDbDataReader
        findfile = uploadres.ExecuteReader

        If findfile.HasRows = True Then
            findfile.Read()
            strfilename = findfile.Item(0)
        End If
        findfile.Close()

        ' The tables are emptied again and the question position reset just before parsing, so the
        ' file's first question gets position 1.
        Call delete_tableentry()

        Call fetchfilecontent(strfilename)

    End Sub

    ''' <summary>
    ''' Fills the results grid for the current candidate. In multi-user mode it reads
    ''' Muser_ResultsBrief, matched on UserName and ordered by Index; otherwise it reads
    ''' ResultsBrief, matched on CandidateName. Both queries select the same seven columns in the
    ''' same order, so the column indexes set below hold for either table.
    ''' </summary>
    Private Sub load_results()
        Dim strcand As String
        Dim intcid As Integer
        Dim savedres As OleDbDataAdapter
        Dim ds As New DataSet
        strcand = gstrcname
        intcid = gintcid
        If gblnmuser Then
            savedres = New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,Percentage,Result FROM Muser_ResultsBrief" &
                                            " where UserName = ? and [Index]=" & intcid & " order by Index ", con)
            savedres.SelectCommand.Parameters.AddWithValue("?", If(strcand, ""))
            savedres.Fill(ds, "Muser_ResultsBrief")
            dgsavedres.DataSource = ds.Tables("Muser_ResultsBrief")
        Else
            savedres = New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,Percentage,Result FROM ResultsBrief" &
                                            " where CandidateName = ? and [Index]= " & intcid, con)
            savedres.SelectCommand.Parameters.AddWithValue("?", If(strcand, ""))
            savedres.Fill(ds, "ResultsBrief")
            dgsavedres.DataSource = ds.Tables("ResultsBrief")
        End If
        ' Columns 2 and 3 are the date and time columns, retitled by name further down.
        dgsavedres.Columns(0).HeaderText = "Candidate Name"
        dgsavedres.Columns(0).Width = 150

        dgsavedres.Columns(1).HeaderText = "Exam Name"
        dgsavedres.Columns(1).Width = 150

        dgsavedres.Columns(4).HeaderText = "Score"
        dgsavedres.Columns(5).HeaderText = "Percentage"
        dgsavedres.Columns(6).HeaderText = "Result"
        'define a cell style to format the date and time and set it to the corresponding columns
        Dim cellstyledatef As New DataGridViewCellStyle
        cellstyledatef.Format = "d MMM yyyy"
        dgsavedres.Columns("ExDate").HeaderCell.Value = "Date"
        dgsavedres.Columns("ExDate").DefaultCellStyle = cellstyledatef

        Dim cellstyletimef As New DataGridViewCellStyle
        ' The format "h:m:s" does not pad, so a time of 9:05:07 shows as 9:5:7.
        cellstyletimef.Format = "h:m:s"
        dgsavedres.Columns("ExTime").HeaderCell.Value = "Time"
        dgsavedres.Columns("ExTime").DefaultCellStyle = cellstyletimef

        ' Selected cells are drawn with the window background and control-text colour instead of a
        ' highlight colour.
        dgsavedres.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        dgsavedres.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
        dgsavedres.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
    End Sub

    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Records the grid's current row, which view_suserdet then uses as a row index into its own
    ''' query result.
    ''' </summary>
    Private Sub dgsavedres_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgsavedres.CellDoubleClick
        currowind = dgsavedres.CurrentRow.Index
        view_suserdet()
    End Sub
    ''' <summary>
    ''' Opens the chosen result in the grade form. It re-queries ResultsBrief for the candidate and
    ''' takes row currowind, copies the candidate, exam name, date, time and exam code into globals,
    ''' and reparses that row's file into the working tables. It then sets gblnResOpen, shows
    ''' frmgrade maximised and disposes this form.
    ''' </summary>
    Private Sub view_suserdet()
        Dim strcname As String = gstrcname
        Dim intcid As Integer = gintcid

        Dim savedres As New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName,ExamNum" &
                                             " FROM ResultsBrief where CandidateName=? and [Index]=" & intcid, con)
        savedres.SelectCommand.Parameters.AddWithValue("?", If(strcname, ""))
        Dim savedresds As New DataTable
        savedres.Fill(savedresds)

        ' An empty result set stops here, before any row is indexed.
        If savedresds.Rows.Count = 0 Then
            MsgBox("No results found", MsgBoxStyle.Information, "Results")
            Exit Sub
        End If
        Dim strfilename As String

        strfilename = savedresds.Rows(currowind).Item("FileName")
        ' The chosen file name is kept in savedfile as well as being parsed below.
        savedfile = strfilename

        gstrsuser = savedresds.Rows(currowind).Item("CandidateName")
        gstrExamName = savedresds.Rows(currowind).Item("ExamName")
        gstrExamDate = savedresds.Rows(currowind).Item("ExDate")
        gstrExamTime = savedresds.Rows(currowind).Item("ExTime")
        gstrexamcode = savedresds.Rows(currowind).Item("ExamNum").ToString()

        ' Score, pass score, maximum score and percentage are held as Int16, so values outside
        ' -32768 to 32767 fail to convert.
        Dim tscore As Int16 = 0
        Dim tips As Int16 = 0
        Dim tmaxscore As Int16 = 0
        Dim tpercent As Int16 = 0
        Dim tresult As String
        tscore = savedresds.Rows(currowind).Item("Score")
        tips = savedresds.Rows(currowind).Item("PassScore")
        tmaxscore = savedresds.Rows(currowind).Item("MaxScore")
        tpercent = savedresds.Rows(currowind).Item("Percentage")
        tresult = savedresds.Rows(currowind).Item("Result")

        ' The tables are emptied and the position reset before this file is parsed, so no rows
        ' from the file loaded at start-up remain and this file's questions are numbered from 1.
        Call delete_tableentry()
        Call fetchfilecontent(strfilename)

        gblnResOpen = True

        Dim frmgresws As New frmgrade
        frmgresws.WindowState = FormWindowState.Maximized
        frmgresws.Show()

        ' Disposing closes this form after the grade form is shown.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Parses App_path()\results\&lt;strfname&gt; one trimmed line at a time, sending each line to
    ''' a handler by the prefix it starts with (InStr returning 1). Lines with no known prefix are
    ''' skipped. If the file is missing, nothing is read and the tables stay as they were.
    ''' </summary>
    Private Sub fetchfilecontent(ByVal strfname As String)
        Dim strfile1 As String
        'read the file content and add in its relevant table
        strfile1 = App_path() & "\results\" & strfname

        Dim strnline As String
        ' The reader is closed only after the last line is consumed.
        If System.IO.File.Exists(strfile1) = True Then
            Dim f As New FileStream(strfile1, FileMode.Open, FileAccess.Read)
            Dim reader As New StreamReader(f)

            While reader.Peek <> -1
                strnline = reader.ReadLine()
                strnline = Trim(strnline)
                ' The tests run in order and the first match wins. For example, "qid:12" goes to
                ' procto_insertqid, while "selansid:3" reaches its own branch because it does not
                ' start with "ansid". The comparison is binary, so prefix case must match exactly.
                If InStr(strnline, "qid", CompareMethod.Binary) = 1 Then
                    Call procto_insertqid(strnline)
                ElseIf InStr(strnline, "qtype", CompareMethod.Binary) = 1 Then
                    'take the qtype in string format, strQtype
                    Dim strarqtype() As String
                    ' Only the text between the first and second colon is kept, so "qtype: HT"
                    ' gives "HT". A line with no colon has no element 1 and throws.
                    strarqtype = Split(strnline, ":")
                    strQType = strarqtype(1)
                    strQType = Trim(strQType)
                ElseIf InStr(strnline, "timetaken", CompareMethod.Binary) = 1 Then
                    Call procto_insert_timetaken(strnline)
                ElseIf InStr(strnline, "unotes", CompareMethod.Binary) = 1 Then
                    Call procto_insertunotes(strnline)
                ElseIf InStr(strnline, "ansid", CompareMethod.Binary) = 1 Then
                    Call procto_insertansid(strnline)
                ElseIf InStr(strnline, "selansid", CompareMethod.Binary) = 1 Then
                    Call procto_insertanssel(strnline)
                ElseIf InStr(strnline, "testansid", CompareMethod.Binary) = 1 Then
                    Call procto_inserttestletanssel(strnline)
                ElseIf InStr(strnline, "dtanssno", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_dragdroptype2table(strnline)
                ElseIf InStr(strnline, "dt1ansSno", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_dragdroptype1table(strnline)
                ElseIf InStr(strnline, "dt3ansind", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_dragdroptype3table(strnline)
                ElseIf InStr(strnline, "hsques", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_hstable(strnline)
                ElseIf InStr(strnline, "FB1ansind", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_fillinblanktypeques(strnline)

                End If
            End While
            reader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Stores the time for the current question as a Question_status row keyed by its file position
    ''' and id, so this line must follow its qid line. For example, "timetaken: 45" after the second
    ''' question, id 57, inserts (2, 57, 45). CShort limits the value to Int16.
    ''' </summary>
    Private Sub procto_insert_timetaken(ByVal strnline As String)
        Dim artimetaken() As String
        artimetaken = Split(strnline, ":")
        artimetaken(1) = Trim(artimetaken(1))
        inttimetaken = CShort(artimetaken(1))


        Dim strcmd As New OleDbCommand("insert into Question_status(Qind,Qid,timetakentoviewques) values(" & CStr(intQidInd) & "," & CStr(intQid) & "," & inttimetaken & ")", con)
        strcmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Handles a line of the form "key:n#key:text". The first part gives the blank's serial number
    ''' and the second part gives the typed text, which is written to FillNBlankType1.AnsSel for the
    ''' current question. Only the text between the first and second colon of the second part is
    ''' kept. The text goes in as a parameter, so quotes in it do not alter the SQL.
    ''' </summary>
    Private Sub proctoinsert_fillinblanktypeques(ByVal strnline As String)
        'add the fill in the blank answer in the table
        Dim ardelemsfirst() As String
        Dim ardelems() As String
        Dim strelem1 As String

        Dim intansin1 As Int16
        Dim strcmd As OleDbCommand
        Dim strelem2 As String


        ardelemsfirst = Split(strnline, "#")
        strelem1 = ardelemsfirst(0)
        strelem2 = ardelemsfirst(1)

        ardelems = Split(strelem1, ":")
        ardelems(1) = Trim(ardelems(1))
        ' Implicit string-to-Int16 conversion; non-numeric text throws.
        intansin1 = ardelems(1)

        ardelems = Split(strelem2, ":")
        ardelems(1) = Trim(ardelems(1))
        strelem2 = ardelems(1)

        ' This updates an existing row; if no row matches the question and serial, the answer is
        ' not recorded.
        strcmd = New OleDbCommand("update FillNBlankType1 set AnsSel=?" &
                                  " where Qid=" & CStr(intQid) & " and AnsSrNo=" & intansin1, con)
        strcmd.Parameters.AddWithValue("?", strelem2)
        strcmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Stores a question note against the current intQid. Only the text between the first and
    ''' second colon is kept, and it is passed as a parameter.
    ''' </summary>
    Private Sub procto_insertunotes(ByVal strnline As String)
        Dim triang() As String
        Dim strcmd As OleDbCommand
        triang = Split(strnline, ":")
        triang(1) = Trim(triang(1))

        Dim strnotes As String = triang(1)

        strnotes = IIf(IsDBNull(strnotes), "NA", strnotes)
        strcmd = New OleDbCommand("INSERT INTO User_Notes(notesfor_ques,Qid)" &
                                  "VALUES (?," & intQid & ")", con)
        strcmd.Parameters.AddWithValue("?", strnotes)
        strcmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Starts a new question. It sets intQid, advances the position and inserts the pair into
    ''' QuestIds. For example, a third qid line "qid: 57" inserts (3, 57), and every following line
    ''' up to the next qid line is stored against 57. The analyses later treat QuestIds as the list
    ''' of questions the file contains.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnline As String)
        Dim atqid() As String
        atqid = Split(strnline, ":")
        atqid(1) = Trim(atqid(1))
        intQid = atqid(1)
        intQidInd = intQidInd + 1

        Dim strcmd As New OleDbCommand("INSERT INTO QuestIds ([Index],QId)" &
                                       " VALUES (" & CStr(intQidInd) & "," & CStr(intQid) & ")", con)
        strcmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Adds one AnsIds row for the current question with the next running index. The row is written
    ''' only for S, M, HT and PDF types, so the matching qtype line must already have been parsed.
    ''' </summary>
    Private Sub procto_insertansid(ByVal strnline As String)
        Dim atansid() As String
        Dim strcmd As OleDbCommand
        atansid = Split(strnline, ":")
        atansid(1) = Trim(atansid(1))
        Dim intansid As Int16
        intansid = CShort(atansid(1))
        intansidind = intansidind + 1

        If strQType = "S" Or strQType = "M" Or strQType = "HT" Or strQType = "PDF" Then
            strcmd = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid)" &
                                      " VALUES (" & CStr(intansidind) & "," & CStr(intansid) & "," & CStr(intQid) & ")", con)
            strcmd.ExecuteNonQuery()
        End If

    End Sub
    ''' <summary>
    ''' Adds one AnsSelected row for the current question for each selansid line, for the same four
    ''' types. Several lines for one question give several rows.
    ''' </summary>
    Private Sub procto_insertanssel(ByVal strnline As String)
        Dim atsel() As String
        Dim inansel As Int16
        atsel = Split(strnline, ":")
        atsel(1) = Trim(atsel(1))
        inansel = atsel(1)

        If strQType = "S" Or strQType = "M" Or strQType = "HT" Or strQType = "PDF" Then
            Dim strcmd As New OleDbCommand("INSERT INTO AnsSelected (QId,Answer) VALUES (" & CStr(intQid) & "," & CStr(inansel) & ")", con)
            strcmd.ExecuteNonQuery()
        End If

    End Sub
    ''' <summary>
    ''' Handles a testlet line with three '#' parts: answer id, sub-question number and selected
    ''' value. It updates the matching Testlet_ScAns row. For example, "testansid:4#sq:2#sel:1" sets
    ''' AnsSel=1 where Qid is the current id, SubQid=2 and AnsId=4. If no row matches, nothing
    ''' changes.
    ''' </summary>
    Private Sub procto_inserttestletanssel(ByVal strnline As String)
        Dim arelems1() As String
        Dim arelems() As String
        Dim strelem1 As String
        Dim strelem2 As String
        Dim strelem3 As String
        Dim intansid As Int16
        Dim intanssel As Int16
        Dim intsubqsno As Int16
        Dim strcmd As OleDbCommand

        arelems1 = Split(strnline, "#")
        strelem1 = arelems1(0)
        strelem2 = arelems1(1)
        strelem3 = arelems1(2)

        arelems = Split(strelem1, ":")
        arelems(1) = Trim(arelems(1))
        intansid = arelems(1)

        arelems = Split(strelem2, ":")
        arelems(1) = Trim(arelems(1))
        intsubqsno = arelems(1)

        arelems = Split(strelem3, ":")
        arelems(1) = Trim(arelems(1))
        intanssel = arelems(1)

        strcmd = New OleDbCommand("update Testlet_ScAns set AnsSel=" & intanssel & " where Qid=" & CStr(intQid) & " and SubQid=" & intsubqsno & " and AnsId=" & intansid, con)
        strcmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Handles a "dtanssno" line with three '#' parts: answer serial, selected value and random
    ''' position. It writes AnsSel and AnsRand into the DragNDrop row for the current question and
    ''' serial.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype2table(ByVal strnline As String)
        'strnline=specifc answer line containg the data
        'add the drag drop answer sno in the table
        Dim ardelemsfirst() As String
        Dim ardelems() As String
        Dim strelem1 As String

        Dim intansin1 As Int16
        Dim strcmd As OleDbCommand
        Dim strelem2, strelem3 As String
        Dim intrand, intsel As Int16

        ardelemsfirst = Split(strnline, "#")
        strelem1 = ardelemsfirst(0)
        strelem2 = ardelemsfirst(1)
        strelem3 = ardelemsfirst(2)

        ardelems = Split(strelem1, ":")
        ardelems(1) = Trim(ardelems(1))
        intansin1 = ardelems(1)

        ardelems = Split(strelem2, ":")
        ardelems(1) = Trim(ardelems(1))
        intsel = ardelems(1)

        ardelems = Split(strelem3, ":")
        ardelems(1) = Trim(ardelems(1))
        intrand = ardelems(1)


        strcmd = New OleDbCommand("update DragNDrop set AnsSel=" & intsel & "," & "AnsRand=" & intrand &
                                  " where Qid=" & CStr(intQid) & " and AnsSrno=" & intansin1, con)
        strcmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Same three-part layout as the dtanssno handler, written to DragDropType1 and its AnsRnd and
    ''' AnsSrNo columns.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype1table(ByVal strnline As String)
        'strnline=specifc answer line containg the data
        'add the drag drop answer sno in the table
        Dim ardelemsfirst() As String
        Dim ardelems() As String
        Dim strelem1 As String

        Dim intansin1 As Int16
        Dim strcmd As OleDbCommand
        Dim strelem2, strelem3 As String
        Dim intrand, intsel As Int16

        ardelemsfirst = Split(strnline, "#")
        strelem1 = ardelemsfirst(0)
        strelem2 = ardelemsfirst(1)
        strelem3 = ardelemsfirst(2)

        ardelems = Split(strelem1, ":")
        ardelems(1) = Trim(ardelems(1))
        intansin1 = ardelems(1)

        ardelems = Split(strelem2, ":")
        ardelems(1) = Trim(ardelems(1))
        intsel = ardelems(1)

        ardelems = Split(strelem3, ":")
        ardelems(1) = Trim(ardelems(1))
        intrand = ardelems(1)


        strcmd = New OleDbCommand("update DragDropType1 set AnsSel=" & intsel & "," & "AnsRnd=" & intrand &
                                  " where Qid=" & CStr(intQid) & " and AnsSrNo=" & intansin1, con)
        strcmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Handles a two-part line: answer index, then answer text. The text is written as a parameter
    ''' into DragNDrop1.AnsSel for the current question. Rows no line reaches keep the null set by
    ''' delete_tableentry.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype3table(ByVal strnline As String)
        'add the drag drop answer in the table
        Dim ardelemsfirst() As String
        Dim ardelems() As String
        Dim strelem1 As String

        Dim intansin1 As Int16
        Dim strcmd As OleDbCommand
        Dim strelem2 As String


        ardelemsfirst = Split(strnline, "#")
        strelem1 = ardelemsfirst(0)
        strelem2 = ardelemsfirst(1)

        ardelems = Split(strelem1, ":")
        ardelems(1) = Trim(ardelems(1))
        intansin1 = ardelems(1)

        ardelems = Split(strelem2, ":")
        ardelems(1) = Trim(ardelems(1))
        strelem2 = ardelems(1)

        strcmd = New OleDbCommand("update DragNDrop1 set AnsSel=?" &
                                  " where Qid=" & CStr(intQid) & " and AnsInd=" & intansin1, con)
        strcmd.Parameters.AddWithValue("?", strelem2)
        strcmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Handles a hotspot line. The text after the first colon holds nine '#' fields: name, type,
    ''' top, left, width, height, question id, path and correctness. Unlike the other handlers, it
    ''' inserts a row using the question id carried in the line rather than intQid. Anything after a
    ''' second colon is dropped, so no field may contain a colon.
    ''' </summary>
    Private Sub proctoinsert_hstable(ByVal strnline As String)
        Dim ardelems() As String
        ardelems = Split(strnline, ":")
        strnline = ardelems(1)

        ardelems = Split(strnline, "#")
        'basic elements storing
        Dim ctlnam, ctltyp As String
        Dim tp, lt, wd, ht As Integer
        Dim stranspat As String
        Dim inttmpqid As Int16
        Dim blnstatus As Boolean
        Dim strcmd As OleDbCommand

        'insert the icon cord in hotspot table
        ctlnam = ardelems(0)
        ctltyp = ardelems(1)
        ' Position and size fields are converted implicitly to Integer; non-numeric text throws.
        tp = ardelems(2)
        lt = ardelems(3)
        wd = ardelems(4)
        ht = ardelems(5)
        inttmpqid = ardelems(6)
        stranspat = ardelems(7)
        ' Converted to Boolean from text such as "True" or "False"; text that is neither a Boolean
        ' nor a number throws.
        blnstatus = ardelems(8)

        ' Name, type and path go in as the three positional parameters, in that order. The numbers
        ' and the Boolean are concatenated into the text.
        strcmd = New OleDbCommand("insert into HsIconCoord(CtlName,CtlType,Ctltop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath,AnsCor)" &
                                  "values(?,?," & tp & "," & lt & "," & wd & "," & ht & "," & inttmpqid & ",?," & blnstatus & ")", con)
        strcmd.Parameters.AddWithValue("?", ctlnam)
        strcmd.Parameters.AddWithValue("?", ctltyp)
        strcmd.Parameters.AddWithValue("?", stranspat)
        strcmd.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' Empties the working tables before each parse. Rows are deleted from QuestIds, AnsIds,
    ''' AnsSelected, User_Notes, HsIconCoord and Question_status. Testlet_ScAns, DragNDrop,
    ''' DragNDrop1 and FillNBlankType1 keep their rows with only AnsSel reset, because the parse
    ''' updates those rows instead of inserting new ones. Resetting intQidInd and intQid makes the
    ''' next parse number questions from 1.
    ''' </summary>
    Private Sub delete_tableentry()
        'Delete all the filed and finished questions command
        Dim delfilequests As New OleDbCommand("DELETE * from QuestIds", con)
        delfilequests.ExecuteNonQuery()

        Dim delfileanswers As New OleDbCommand("DELETE * from AnsIds", con)
        delfileanswers.ExecuteNonQuery()


        'write a command to delete all ans selected 
        Dim delanssel As New OleDbCommand("DELETE * from AnsSelected", con)
        delanssel.ExecuteNonQuery()

        'Delete user notes
        Dim delusernotes As New OleDbCommand("delete * from User_Notes", con)
        delusernotes.ExecuteNonQuery()

        'Testlet make it as 0
        Dim deltestlet As New OleDbCommand("update Testlet_ScAns set AnsSel=0", con)
        deltestlet.ExecuteNonQuery()

        Dim deldnd As New OleDbCommand("update DragNDrop set AnsSel=0", con)
        deldnd.ExecuteNonQuery()
        ' These text answers are reset to null rather than 0. A null AnsSel is excluded from the
        ' DT3 answered count, because a comparison with null is never true.
        Dim deldnd1 As New OleDbCommand("update DragNDrop1 set AnsSel=null", con)
        deldnd1.ExecuteNonQuery()

        Dim delhscord As New OleDbCommand("delete * from HsIconCoord", con)
        delhscord.ExecuteNonQuery()

        Dim delfib As New OleDbCommand("update FillNBlankType1 set AnsSel=Null", con)
        delfib.ExecuteNonQuery()


        Dim delqstatus As New OleDbCommand("delete * from Question_status", con)
        delqstatus.ExecuteNonQuery()
        intQidInd = 0
        intQid = 0
    End Sub

    ''' <summary>
    ''' Deletes selected results. For each selected row, the file name is read at the grid's
    ''' CurrentRow index rather than the loop index. The file is deleted from the results folder,
    ''' the table rows with that file name are removed, and CurrentRow is dropped from the grid. If
    ''' no row was selected, a prompt is shown instead.
    ''' </summary>
    Private Sub butdelete_Click(sender As System.Object, e As System.EventArgs) Handles butdelete.Click
        Dim chkr, chkcr As Integer
        Dim chkcmd As OleDbCommand
        Dim chkread As OleDbDataReader
        Dim selected_rowind As Integer = -1
        If dgsavedres.Rows.Count = 0 Then
            MsgBox("No results to delete")
            Exit Sub
        End If
        If MsgBox("Do you want to delete a row", MsgBoxStyle.YesNo, "Delete row") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim strfname As String
        ' The loop bound is fixed when the loop starts, and the inner guard skips indexes beyond
        ' the shrinking row count. For example, with 3 rows, removing one at index 1 leaves 2
        ' rows, so index 2 then fails the guard.
        For chkr = 0 To dgsavedres.Rows.Count - 1
            If chkr < dgsavedres.Rows.Count Then
                If dgsavedres.Rows.Item(chkr).Selected Then
                    'Remove the file also from the folder
                    chkcr = dgsavedres.CurrentRow.Index
                    selected_rowind = chkr
                    If gblnmuser Then
                        ' The file name is looked up by the current candidate and index.
                        chkcmd = New OleDbCommand("select FileName FROM Muser_ResultsBrief where CandidateName=? and [Index]=" & gintcid, con)
                    Else
                        chkcmd = New OleDbCommand("select FileName FROM ResultsBrief where CandidateName=? and [Index]=" & gintcid, con)
                    End If
                    chkcmd.Parameters.AddWithValue("?", If(gstrcname, ""))
                    chkread = chkcmd.ExecuteReader
                    ' The grid lists the same rows in the same order, so the current row's file is
                    ' the one read at its index.
                    For chkr2 As Integer = 0 To chkcr
                        ' Read runs chkcr + 1 times, so the reader ends on the row at chkcr; a
                        ' current row of 2 takes three reads. This matches only while the query
                        ' returns rows in grid order.
                        chkread.Read()
                    Next
                    strfname = chkread.Item("FileName")
                    chkread.Close()

                    'Delete the file from the hdd
                    Dim filepath As String = App_path() & "\results\" & strfname
                    If System.IO.File.Exists(filepath) = True Then
                        System.IO.File.Delete(filepath)
                    End If

                    'Delete the entry from the Results table
                    If gblnmuser Then
                        ' Every row carrying this file name is removed, not only the one shown.
                        chkcmd = New OleDbCommand("DELETE from Muser_ResultsBrief where FileName = ? ", con)
                        chkcmd.Parameters.AddWithValue("?", strfname)
                        chkcmd.ExecuteNonQuery()
                    Else
                        chkcmd = New OleDbCommand("DELETE from ResultsBrief where FileName = ? ", con)
                        chkcmd.Parameters.AddWithValue("?", strfname)
                        chkcmd.ExecuteNonQuery()
                    End If

                    'Remove the row from the grid
                    dgsavedres.Rows.Remove(dgsavedres.CurrentRow)
                End If
            End If
        Next chkr

        If selected_rowind = -1 Then
            MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Select row")
        Else
        End If
    End Sub

    ''' <summary>
    ''' Builds the overall analysis: a single grid row totalling every question listed in QuestIds,
    ''' meaning every question in the parsed file.
    ''' </summary>
    Private Sub view_resultanalysis()
        Dim intcoransques As Integer = 0
        Dim tmptimetaken As String = ""
        Dim cntr As Integer = 0

        datagridresanalysis.Visible = True
        Call proctoaddcolsto_resanalysisgrid()
        datagridresanalysis.Rows.Clear()
        'reset the totals first
        inttotcoransques = 0
        inttotincoransques = 0
        inttotunansques = 0

        inttotcoranstime = 0
        inttotincoranstime = 0
        inttotunanstime = 0

        ' One row is added after the totals are reset; its S.No cell is 1.
        datagridresanalysis.Rows.Add()

        datagridresanalysis.Rows.Item(cntr).Cells(0).Value = cntr + 1
        ' This must run before the display call, because it fills the shared totals that the
        ' display reads.
        Call procto_find_timetakenfor_eachquestion()

        Call display_corincorunans_ques_detongrid(datagridresanalysis, cntr)

    End Sub


    ''' <summary>
    ''' Rebuilds ten columns: S.No, then three groups of count, total time and average time. The
    ''' header height is doubled to 48 px so that CellPainting can draw the titles in the middle
    ''' third and the Paint handler can draw group captions in the top third.
    ''' </summary>
    Private Sub proctoaddcolsto_resanalysisgrid()
        datagridresanalysis.Columns.Clear()

        datagridresanalysis.Columns.Add("clmsno", "S.No")

        datagridresanalysis.Columns.Add("clmnqs1", "# Qs")
        datagridresanalysis.Columns.Add("clmtimetaken1", "Total time")
        datagridresanalysis.Columns.Add("clmavgtime1", "Avg.time")

        datagridresanalysis.Columns.Add("clmnqs2", "# Qs")
        datagridresanalysis.Columns.Add("clmtimetaken2", "Total time")
        datagridresanalysis.Columns.Add("clmavgtime2", "Avg.time")

        datagridresanalysis.Columns.Add("clmnqs3", "# Qs")
        datagridresanalysis.Columns.Add("clmtimetaken3", "Total time")
        datagridresanalysis.Columns.Add("clmavgtime3", "Avg.time")

        datagridresanalysis.Columns(0).Width = 40

        datagridresanalysis.Columns(1).Width = 45
        datagridresanalysis.Columns(2).Width = 65
        datagridresanalysis.Columns(3).Width = 100

        datagridresanalysis.Columns(4).Width = 45
        datagridresanalysis.Columns(5).Width = 65
        datagridresanalysis.Columns(6).Width = 100

        datagridresanalysis.Columns(7).Width = 45
        datagridresanalysis.Columns(8).Width = 65
        datagridresanalysis.Columns(9).Width = 100


        datagridresanalysis.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        datagridresanalysis.EnableHeadersVisualStyles = False
        datagridresanalysis.ColumnHeadersDefaultCellStyle.BackColor = Color.FromKnownColor(KnownColor.Window)
        datagridresanalysis.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)


        datagridresanalysis.ColumnHeadersHeight = 24
        datagridresanalysis.ColumnHeadersHeight = datagridresanalysis.ColumnHeadersHeight * 2
        datagridresanalysis.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

    End Sub
    ''' <summary>
    ''' Same layout as the overall grid, with an extra topic-name column, giving eleven columns
    ''' whose groups start at columns 2, 5 and 8.
    ''' </summary>
    Private Sub proctoaddcolsto_topicanalysisgrid()
        datagridtopicanalysis.Columns.Clear()
        datagridtopicanalysis.Columns.Add("clmsno", "S.No")
        datagridtopicanalysis.Columns.Add("clmsname", "Topic Name")

        datagridtopicanalysis.Columns.Add("clmnqs1", "# Qs")
        datagridtopicanalysis.Columns.Add("clmtimetaken1", "Total time")
        datagridtopicanalysis.Columns.Add("clmavgtime1", "Avg.time")

        datagridtopicanalysis.Columns.Add("clmnqs2", "# Qs")
        datagridtopicanalysis.Columns.Add("clmtimetaken2", "Total time")
        datagridtopicanalysis.Columns.Add("clmavgtime2", "Avg.time")

        datagridtopicanalysis.Columns.Add("clmnqs3", "# Qs")
        datagridtopicanalysis.Columns.Add("clmtimetaken3", "Total time")
        datagridtopicanalysis.Columns.Add("clmavgtime3", "Avg.time")

        datagridtopicanalysis.Columns(0).Width = 40
        datagridtopicanalysis.Columns(1).Width = 100

        datagridtopicanalysis.Columns(2).Width = 65
        datagridtopicanalysis.Columns(3).Width = 100
        datagridtopicanalysis.Columns(4).Width = 75

        datagridtopicanalysis.Columns(5).Width = 65
        datagridtopicanalysis.Columns(6).Width = 100
        datagridtopicanalysis.Columns(7).Width = 75

        datagridtopicanalysis.Columns(8).Width = 65
        datagridtopicanalysis.Columns(9).Width = 100
        datagridtopicanalysis.Columns(10).Width = 75

        datagridtopicanalysis.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        datagridtopicanalysis.EnableHeadersVisualStyles = False
        datagridtopicanalysis.ColumnHeadersDefaultCellStyle.BackColor = Color.FromKnownColor(KnownColor.Window)
        datagridtopicanalysis.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)


        datagridtopicanalysis.ColumnHeadersHeight = 24
        ' The height is taken from the overall grid's header, which view_resultanalysis has
        ' already set to 48 in Load, so this header becomes 96 px.
        datagridtopicanalysis.ColumnHeadersHeight = datagridresanalysis.ColumnHeadersHeight * 2
        datagridtopicanalysis.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

    End Sub

    ''' <summary>
    ''' Resets the shared totals and fills the topic grid with one row per category.
    ''' </summary>
    Private Sub view_topicwiseanalysis()
        Call proctoaddcolsto_topicanalysisgrid()
        datagridtopicanalysis.Rows.Clear()
        'reset the totals first
        inttotcoransques = 0
        inttotincoransques = 0
        inttotunansques = 0

        inttotcoranstime = 0
        inttotincoranstime = 0
        inttotunanstime = 0

        Call display_topicwise_det()

    End Sub

    ''' <summary>
    ''' For every Categories row (column 0 is the id, column 1 the name), walks that category's
    ''' Questions rows (column 0 is the id, column 3 the type, plus Subqtype). Only questions
    ''' present in QuestIds, i.e. in the parsed file, are counted. Totals are zeroed per category so
    ''' each row holds only its own questions; a category with none still gets a row of zeros.
    ''' </summary>
    Private Sub display_topicwise_det()
        Dim catcmd, cmd As OleDbCommand
        Dim catr, r As OleDbDataReader
        Dim intcatid As Integer
        Dim strcatname As String
        Dim intqid As Integer
        Dim inttimetaken As Integer
        Dim intques_ansselected As Integer

        Dim strperavgtimecor, strperavgtimeincor, strperavgtimeunans As String
        Dim cntr As Integer = 0

        Dim strcortime, strincortime, strunanstime As String
        Dim strselans As String = ""
        Dim strqtype As String = ""

        catcmd = New OleDbCommand("select * from Categories", con)
        catr = catcmd.ExecuteReader()
        While catr.Read()
            inttotcoranstime = 0
            inttotcoransques = 0
            inttotunanstime = 0
            inttotunansques = 0

            inttotincoranstime = 0
            inttotincoransques = 0

            intcatid = CInt(catr(0))
            strcatname = CStr(catr(1))
            cmd = New OleDbCommand("select * from Questions where CatInd=" & intcatid, con)
            r = cmd.ExecuteReader()
            While r.Read()
                intqid = CInt(r(0))
                strqtype = CStr(r(3))
                strselans = CStr(r("Subqtype"))

                'If question id exists in the question ids then only get the ques atatus details
                If check_qid_existsin_questids(intqid) Then
                    inttimetaken = fetch_timetaken_forques(intqid)
                    intques_ansselected = 0
                    If strqtype = "S" Then
                        intques_ansselected = functoret_ansselected_forS(intqid)
                    ElseIf strqtype = "M" Then
                        intques_ansselected = functoret_ansselected_forM(intqid)
                    ElseIf strqtype = "HT" Or strqtype = "PDF" Then
                        ' HT and PDF questions are classified by their sub-type. A sub-type other
                        ' than S or M leaves the status at 0, so the question counts as
                        ' unanswered.
                        If strselans = "S" Then
                            intques_ansselected = functoret_ansselected_forS(intqid)
                        ElseIf strselans = "M" Then
                            intques_ansselected = functoret_ansselected_forM(intqid)
                        End If
                    ElseIf strqtype = "FB1" Then
                        intques_ansselected = functoret_ansselected_forFB1(intqid)
                    ElseIf strqtype = "DT2" Then
                        intques_ansselected = functoret_ansselected_forDT2(intqid)
                    ElseIf strqtype = "TL" Or strqtype = "DT1" Or strqtype = "DT3" Or strqtype = "HS" Then
                        intques_ansselected = functoret_ansselected_forother(intqid, strqtype)
                    End If

                    ' A status outside 0, 1 and 2 is not added to any group.
                    If intques_ansselected = 1 Then
                        inttotcoranstime = inttotcoranstime + inttimetaken
                        inttotcoransques = inttotcoransques + 1
                    ElseIf intques_ansselected = 0 Then
                        inttotunanstime = inttotunanstime + inttimetaken
                        inttotunansques = inttotunansques + 1
                    ElseIf intques_ansselected = 2 Then
                        inttotincoranstime = inttotincoranstime + inttimetaken
                        inttotincoransques = inttotincoransques + 1
                    End If
                End If

            End While
            r.Close()

            strcortime = converttime_tominandseconds(inttotcoranstime)
            strincortime = converttime_tominandseconds(inttotincoranstime)
            strunanstime = converttime_tominandseconds(inttotunanstime)

            ' Averages are whole seconds; see calculate_avg_time for the rounding.
            strperavgtimecor = calculate_avg_time(inttotcoransques, inttotcoranstime)
            strperavgtimecor = calculate_avg_time(inttotcoransques, inttotcoranstime)
            strperavgtimeincor = calculate_avg_time(inttotincoransques, inttotincoranstime)
            strperavgtimeunans = calculate_avg_time(inttotunansques, inttotunanstime)

            datagridtopicanalysis.Rows.Add()
            datagridtopicanalysis.Rows.Item(cntr).Cells(0).Value = cntr + 1
            datagridtopicanalysis.Rows.Item(cntr).Cells(1).Value = strcatname

            datagridtopicanalysis.Rows.Item(cntr).Cells(2).Value = inttotcoransques
            datagridtopicanalysis.Rows.Item(cntr).Cells(3).Value = strcortime
            datagridtopicanalysis.Rows.Item(cntr).Cells(4).Value = strperavgtimecor

            datagridtopicanalysis.Rows.Item(cntr).Cells(5).Value = inttotincoransques
            datagridtopicanalysis.Rows.Item(cntr).Cells(6).Value = strincortime
            datagridtopicanalysis.Rows.Item(cntr).Cells(7).Value = strperavgtimeincor

            datagridtopicanalysis.Rows.Item(cntr).Cells(8).Value = inttotunansques
            datagridtopicanalysis.Rows.Item(cntr).Cells(9).Value = strunanstime
            datagridtopicanalysis.Rows.Item(cntr).Cells(10).Value = strperavgtimeunans

            cntr = cntr + 1
        End While
        catr.Close()
    End Sub

    ''' <summary>
    ''' Returns the average time per question as whole seconds followed by " secs", or "0 secs" when
    ''' there are no questions. Integer division with / gives a Double, and storing it rounds halves
    ''' to even: 7 seconds over 2 questions gives 3.5, shown as "4 secs", while 5 over 2 gives 2.5,
    ''' shown as "2 secs".
    ''' </summary>
    Private Function calculate_avg_time(ByVal inttmptotques As Integer, ByVal inttottime As Integer) As String
        Dim inttmp As Integer = 0
        If inttmptotques = 0 Then
            inttmp = 0
        Else
            inttmp = inttottime / inttmptotques
        End If

        Return inttmp & " secs"
    End Function
    ''' <summary>
    ''' True when QuestIds holds the id, i.e. when the parsed file included that question.
    ''' </summary>
    Private Function check_qid_existsin_questids(ByVal inttmpqid As Integer) As Boolean
        Dim retblnstat As Boolean
        Dim cmd As New OleDbCommand("select * from QuestIds where QId = " & inttmpqid, con)
        Dim r As OleDbDataReader
        r = cmd.ExecuteReader()
        If r.HasRows = True Then
            retblnstat = True
        End If
        r.Close()
        Return retblnstat
    End Function

    ''' <summary>
    ''' Writes the three groups' counts, totals formatted by converttime_tominandseconds, and
    ''' averages into row intrid, in columns 1 to 9.
    ''' </summary>
    Private Sub display_corincorunans_ques_detongrid(ByVal dg1 As DataGridView, ByVal intrid As Integer)
        Dim strtimec As String = ""
        Dim inttmpval As Integer = 0
        Dim strtmpval As String = ""


        strtimec = converttime_tominandseconds(inttotcoranstime)
        dg1.Rows.Item(intrid).Cells(1).Value = inttotcoransques
        dg1.Rows.Item(intrid).Cells(2).Value = strtimec
        If inttotcoransques = 0 Then
            inttmpval = 0
        Else
            inttmpval = inttotcoranstime / inttotcoransques
        End If
        strtmpval = inttmpval & " secs"
        dg1.Rows.Item(intrid).Cells(3).Value = strtmpval

        dg1.Rows.Item(intrid).Cells(4).Value = inttotincoransques
        strtimec = converttime_tominandseconds(inttotincoranstime)
        dg1.Rows.Item(intrid).Cells(5).Value = strtimec
        If inttotincoransques = 0 Then
            inttmpval = 0
        Else
            ' Int truncates, so the incorrect-group average for 7 seconds over 2 questions is 3,
            ' whereas the correct and unanswered averages round 3.5 to 4.
            inttmpval = Int(inttotincoranstime / inttotincoransques)
        End If
        strtmpval = inttmpval & " secs"
        dg1.Rows.Item(intrid).Cells(6).Value = strtmpval

        dg1.Rows.Item(intrid).Cells(7).Value = inttotunansques
        strtimec = converttime_tominandseconds(inttotunanstime)
        dg1.Rows.Item(intrid).Cells(8).Value = strtimec
        If inttotunansques = 0 Then
            inttmpval = 0
        Else
            inttmpval = inttotunanstime / inttotunansques
        End If
        strtmpval = inttmpval & " secs"
        dg1.Rows.Item(intrid).Cells(9).Value = strtmpval

    End Sub


    ''' <summary>
    ''' For each QuestIds row in position order (column 1 is the QId), looks up the question's type,
    ''' sub-type and time and gets its status, then adds the question to the matching group's count
    ''' and time.
    ''' </summary>
    Private Sub procto_find_timetakenfor_eachquestion()
        Dim cmd As OleDbCommand
        Dim r As OleDbDataReader
        Dim intqansid As Integer = 0
        Dim intques_ansselected As Integer = 0
        Dim intqid As Integer = 0
        Dim tmpqtimetotal As Int16 = 0

        Dim strqtyp As String = ""
        Dim strsubqtype As String = ""
        cmd = New OleDbCommand("select * from QuestIds order by Index", con)
        r = cmd.ExecuteReader()


        While r.Read()
            intqid = CInt(r(1))
            ' An id missing from Questions leaves the type Nothing. No branch matches, so the
            ' status stays 0 and the question counts as unanswered.
            strqtyp = functo_ret_qtype(intqid)
            intques_ansselected = 0

            ' The time is held as Int16 here, so a stored value above 32767 fails to convert.
            tmpqtimetotal = fetch_timetaken_forques(intqid)
            intqansid = fetchcoransid(intqid)
            strsubqtype = functo_retsubqtype(intqid, strqtyp)
            If strqtyp = "S" Then
                intques_ansselected = functoret_ansselected_forS(intqid)
            ElseIf strqtyp = "M" Then
                intques_ansselected = functoret_ansselected_forM(intqid)
            ElseIf strqtyp = "HT" Or strqtyp = "PDF" Then
                If strsubqtype = "S" Then
                    intques_ansselected = functoret_ansselected_forS(intqid)
                ElseIf strsubqtype = "M" Then
                    intques_ansselected = functoret_ansselected_forM(intqid)
                End If
            ElseIf strqtyp = "FB1" Then
                intques_ansselected = functoret_ansselected_forFB1(intqid)
            ElseIf strqtyp = "DT2" Then
                intques_ansselected = functoret_ansselected_forDT2(intqid)
            ElseIf strqtyp = "TL" Or strqtyp = "DT1" Or strqtyp = "DT3" Or strqtyp = "HS" Then
                intques_ansselected = functoret_ansselected_forother(intqid, strqtyp)
            End If


            'the ques is unans(0)/cor(1)/inc(2)
            If intques_ansselected = 1 Then
                inttotcoranstime = inttotcoranstime + tmpqtimetotal
                inttotcoransques = inttotcoransques + 1
            ElseIf intques_ansselected = 0 Then
                inttotunanstime = inttotunanstime + tmpqtimetotal
                inttotunansques = inttotunansques + 1
            ElseIf intques_ansselected = 2 Then
                inttotincoranstime = inttotincoranstime + tmpqtimetotal
                inttotincoransques = inttotincoransques + 1
            End If
        End While
        r.Close()

    End Sub

    ''' <summary>
    ''' Status of a TL, DT1, DT3 or HS question as the grade takes it: 0 when nothing was answered,
    ''' 1 when no answer part is wrong, 2 otherwise.
    ''' </summary>
    Private Function functoret_ansselected_forother(ByVal inttmpqid As Integer, ByVal strqtyp As String) As Integer
        Dim strans, strwrong As String
        ' strans counts the question's answered rows and strwrong counts its wrong rows. Case Else
        ' serves HS and any other type passed in.
        Select Case strqtyp
            Case "TL"
                strans = "select count(*) from Testlet_ScAns where AnsSel<>0 and Qid=?"
                ' A testlet row is wrong when a correct option is unselected or an incorrect
                ' option is selected.
                strwrong = "select count(*) from Testlet_ScAns where ((CorrectAns=Yes and AnsSel=0) or (CorrectAns=No and AnsSel<>0)) and Qid=?"
            Case "DT1"
                strans = "select count(*) from DragDropType1 where AnsSel<>0 and QId=?"
                ' Rows whose dispcoranssrno is 0 are never counted as wrong.
                strwrong = "select count(*) from DragDropType1 where dispcoranssrno<>0 and dispcoranssrno<>AnsSel and QId=?"
            Case "DT3"
                strans = "select count(*) from DragNDrop1 where AnsSel<>'' and Qid=?"
                ' Rows whose Answer is 'NA' are ignored. A null selection counts as wrong on any
                ' other row.
                strwrong = "select count(*) from DragNDrop1 where Answer<>'NA' and (AnsSel is null or AnsSel<>Answer) and Qid=?"
            Case Else
                ' Any stored hotspot icon for the question counts as answered, and any icon with
                ' AnsCor false makes it wrong.
                strans = "select count(*) from HsIconCoord where QID=?"
                strwrong = "select count(*) from HsIconCoord where AnsCor=No and QID=?"
        End Select
        Dim cmd As New OleDbCommand(strans, con)
        cmd.Parameters.AddWithValue("?", inttmpqid)
        ' The same id parameter is reused for the second query, with only CommandText swapped. For
        ' example, a DT1 question with 3 answered rows and no wrong rows returns 1.
        If cmd.ExecuteScalar() = 0 Then Return 0
        cmd.CommandText = strwrong
        Return IIf(cmd.ExecuteScalar() = 0, 1, 2)
    End Function

    ''' <summary>
    ''' Returns the Subqtype of the question matching both the id and the type, or "" when no row
    ''' matches.
    ''' </summary>
    Private Function functo_retsubqtype(ByVal shqid As Int16, ByVal strqtyp As String)
        Dim cmd As OleDbCommand
        Dim r As OleDbDataReader
        Dim strsubtyp As String = ""

        cmd = New OleDbCommand("select * from Questions where QType=? and Qid=" & shqid, con)
        cmd.Parameters.AddWithValue("?", If(strqtyp, ""))
        r = cmd.ExecuteReader()

        If r.HasRows = True Then
            r.Read()
            strsubtyp = r.Item("Subqtype")
        End If

        r.Close()
        Return strsubtyp
    End Function

    ''' <summary>
    ''' Returns the QType of the first matching question, or Nothing when no row matches.
    ''' </summary>
    Private Function functo_ret_qtype(ByVal inttmpqid As Integer) As String
        Dim retstrqtype As String
        Dim cmd As New OleDbCommand("select * from Questions where Qid=" & inttmpqid, con)
        Dim r As OleDbDataReader
        r = cmd.ExecuteReader()

        If r.HasRows = True Then
            r.Read()
            retstrqtype = r.Item("QType")
        End If
        r.Close()
        Return retstrqtype
    End Function

    ''' <summary>
    ''' Returns the first Question_status time for the question, or 0 when it has none.
    ''' </summary>
    Private Function fetch_timetaken_forques(ByVal inttmpqid As Integer) As Integer
        Dim rettimetaken As Integer = 0
        Dim cmd As New OleDbCommand("select timetakentoviewques from Question_status where Qid=" & inttmpqid, con)
        Dim r As OleDbDataReader
        r = cmd.ExecuteReader()
        If r.HasRows = True Then
            r.Read()
            rettimetaken = r.Item(0)
        End If
        r.Close()
        Return rettimetaken
    End Function

    ''' <summary>
    ''' Returns the Index of the first correct answer for the question, or 0 when none is marked
    ''' correct.
    ''' </summary>
    Private Function fetchcoransid(ByVal inttmpqid As Integer) As Integer
        Dim retintansid As Integer
        Dim cmd As New OleDbCommand("select [Index] from Answers where Qid=" & inttmpqid & " and CorrectAns=Yes", con)
        Dim r As OleDbDataReader
        r = cmd.ExecuteReader()
        If r.HasRows = True Then
            r.Read()
            retintansid = r.Item(0)
        End If
        r.Close()
        Return retintansid
    End Function

    ''' <summary>
    ''' Returns the first selected answer id stored for the question, or 0 when it has none.
    ''' </summary>
    Private Function functoret_ansselected(ByVal inttmpqid As Int16) As Int16
        Dim cmd As OleDbCommand
        Dim r As OleDbDataReader
        Dim int_ansselected As Int16
        cmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & inttmpqid, con)
        r = cmd.ExecuteReader()
        If r.HasRows = True Then
            r.Read()
            int_ansselected = r.Item(0)
        End If
        r.Close()
        Return int_ansselected
    End Function

    ''' <summary>
    ''' For header cells only, paints the full background but confines the title to the middle
    ''' third, leaving the top third for the group caption drawn in Paint. With a 48 px header the
    ''' title starts 16 px down and is 16 px tall. Setting Handled stops the default header
    ''' painting.
    ''' </summary>
    Private Sub datagridresanalysis_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles datagridresanalysis.CellPainting

        If e.RowIndex = -1 And e.ColumnIndex <> -1 Then
            e.PaintBackground(e.CellBounds, False)

            Dim r As Rectangle = e.CellBounds
            r.Y = r.Y + e.CellBounds.Height / 3
            r.Height = e.CellBounds.Height / 3

            e.PaintContent(r)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs after the grid has painted and draws one bold caption above each three-column group.
    ''' </summary>
    Private Sub datagridresanalysis_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles datagridresanalysis.Paint
        Dim cntr As Integer = 0
        ' i takes 1, 4 and 7, one caption per group, taken from names in order.
        For i As Integer = 1 To 9 Step 3

            Dim r1 As Rectangle = datagridresanalysis.GetCellDisplayRectangle(i, -1, True)

            r1.X += 1
            r1.Y += 1

            ' The caption box spans the group's three columns, less 3 px for grid lines. Its
            ' height is the top third of the header less 3 px, so a 48 px header gives 13 px.
            r1.Width = datagridresanalysis.Columns(i).Width + datagridresanalysis.Columns(i + 1).Width + datagridresanalysis.Columns(i + 2).Width - 3
            r1.Height = r1.Height / 3 - 3

            e.Graphics.FillRectangle(New SolidBrush(datagridresanalysis.ColumnHeadersDefaultCellStyle.BackColor), r1)
            Dim sf As StringFormat = New StringFormat

            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            Dim newFont As New Font(datagridresanalysis.ColumnHeadersDefaultCellStyle.Font, FontStyle.Bold)
            e.Graphics.DrawString(names(cntr), newFont, New SolidBrush(datagridresanalysis.ColumnHeadersDefaultCellStyle.ForeColor), r1, sf)
            cntr = cntr + 1
        Next
    End Sub

    Private Sub datagridtopicanalysis_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles datagridtopicanalysis.CellPainting
        If e.RowIndex = -1 And e.ColumnIndex <> -1 Then
            e.PaintBackground(e.CellBounds, False)

            Dim r As Rectangle = e.CellBounds
            r.Y = r.Y + e.CellBounds.Height / 3
            r.Height = e.CellBounds.Height / 3

            e.PaintContent(r)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as the overall grid's caption drawing, but each caption's width is the first group
    ''' column's width times three, less 3 px: 65 gives 192 px. With the 96 px header, each caption
    ''' box is 29 px tall.
    ''' </summary>
    Private Sub datagridtopicanalysis_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles datagridtopicanalysis.Paint
        Dim cntr As Integer = 0
        For i As Integer = 2 To 10 Step 3

            Dim r1 As Rectangle = datagridtopicanalysis.GetCellDisplayRectangle(i, -1, True)

            r1.X += 1
            r1.Y += 1

            r1.Width = r1.Width * 3 - 3
            r1.Height = r1.Height / 3 - 3

            e.Graphics.FillRectangle(New SolidBrush(datagridtopicanalysis.ColumnHeadersDefaultCellStyle.BackColor), r1)
            Dim sf As StringFormat = New StringFormat

            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            ' The bold font is derived from the overall grid's header font, which is set to the
            ' same face and size as this grid's.
            Dim newFont As New Font(datagridresanalysis.ColumnHeadersDefaultCellStyle.Font, FontStyle.Bold)
            e.Graphics.DrawString(names(cntr), newFont, New SolidBrush(datagridtopicanalysis.ColumnHeadersDefaultCellStyle.ForeColor), r1, sf)
            cntr = cntr + 1
        Next

    End Sub

End Class
