' Builds the lesson list on the form from a notes text file, and holds the matching rebuild
' routines for the two exam lists. A reload empties the NotesInfo table and has
' CreateLessonListTextFile return the lesson count. It then reads DataFileNotes.txt back into
' NotesInfo in groups of five key#value lines and creates one table row per record: a radio
' button, four labels, an open button and a remove button. The row number and the index after the
' dot in control names follow the same zero-based counter, and the remove handler treats that
' index plus one as the SrNo. Every database step opens and closes its own Jet connection.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.IO
Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header table currently shown in Panel2, kept so the next AdjustTablepanelLesson can remove
    ''' and dispose it before adding a new one; it is Nothing until the first reload.
    ''' </summary>
    Private lessonHeaderTable As TableLayoutPanel

    ''' <summary>
    ''' Handles a lesson's remove button. It reads the row index from the sender's name, selects and
    ''' highlights that row, and looks up the folder and title with SrNo = index + 1. After the user
    ''' confirms, it deletes the folder and rebuilds the list. It returns True on every path.
    ''' </summary>
    Private Function Button_Remove_Lesson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clearing this makes the rebuild in CreateControlsLesson select the first row instead of
        ' looking up a newly added path.
        addNameLesson = ""
        Dim Rowno As String = ""
        Dim channelnoString As String = ""
        Dim ctl As String = ""
        ' Name is read late-bound through Object, which needs Option Strict Off.
        ctl = sender.name
        ' values(1) is the text after the first dot, e.g. a name ending ".2" gives "2"; a name
        ' with no dot has no values(1).
        Dim values() As String = Split(Trim(ctl), ".")
        channelnoString = values(1)
        rdoLesson(CInt(channelnoString)).Checked = True 'THis will generate radio button selected changed event
        ' Rowno is a String, so the sum is turned back into text, e.g. "2" gives 3 and then "3",
        ' and CInt reads it again for the query.
        Rowno = CDbl(channelnoString) + 1
        radioSelectLesson = CInt(channelnoString)
        ' Colours this row's "In." button orange and resets every other button, the same rule
        ' updateRadioLesson keeps.
        For Each c As Control In dynamicTableLesson.Controls
            If TypeOf c Is Button Then
                If c.Name = "In." & channelnoString Then
                    c.BackColor = Color.Orange
                Else
                    c.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        Next
        Dim Notesdir As String = ""
        Dim noteTitle As String = ""
        Dim notesCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb" _
                                    & ";Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        notesCon.Open()

        Dim notesquery As String = "Select NotesPath,NotesTitle From NotesInfo where SrNo = ?"
        Dim NotesCommand As New OleDbCommand(notesquery, notesCon)
        NotesCommand.Parameters.AddWithValue("@SrNo", CInt(Rowno))
        Dim notesreader As OleDbDataReader
        notesreader = NotesCommand.ExecuteReader()
        ' If no row has this SrNo, both values stay empty; if several match, the last one read
        ' wins.
        While notesreader.Read
            Notesdir = notesreader(0)
            noteTitle = notesreader(1)
        End While
        ' Closing the connection also ends the open reader.
        notesCon.Close()

        Dim result As MsgBoxResult = New MsgBoxResult
        ' Only OK goes on to the delete.
        result = MsgBox("All files for the selected lesson will be removed premanently. Do you want to remove " & noteTitle & "? ", MsgBoxStyle.OkCancel, "Remove Lesson")
        If (result = MsgBoxResult.Ok) Then
            Try
                ' The recursive flag removes the folder with everything inside it; an empty or
                ' missing path makes Delete throw, which lands in the Catch.
                System.IO.Directory.Delete(Notesdir, True)
                MsgBox("Lesson removed successfully", MsgBoxStyle.Information, "Remove Lesson")
                ' The list is rebuilt from the text file, so rows vanish only if
                ' CreateLessonListTextFile no longer finds the deleted folder.
                RemoveControlsLesson()
                LoadFormControlsLesson()
            Catch ex As Exception
                MsgBox("The lesson could not be removed completely. " & ex.Message, MsgBoxStyle.Exclamation, "Remove Lesson")
                ' The failure path rebuilds too, so the list shows whatever a partial delete left
                ' behind.
                RemoveControlsLesson()
                LoadFormControlsLesson()
            End Try
        End If

        Return True

    End Function

    ''' <summary>
    ''' Walks backwards because each Remove shifts later controls down; a forward loop would skip
    ''' every second control. Dispose frees each control's window handle.
    ''' </summary>
    Private Sub RemoveControls()
        For i As Integer = dynamicTable.Controls.Count - 1 To 0 Step -1
            Dim control As Control = dynamicTable.Controls(i)
            dynamicTable.Controls.Remove(control)
            control.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Same backward remove-and-dispose as RemoveControls, for the PPE table.
    ''' </summary>
    Private Sub RemoveControlsPPE()
        For i As Integer = dynamicTablePPE.Controls.Count - 1 To 0 Step -1
            Dim control As Control = dynamicTablePPE.Controls(i)
            dynamicTablePPE.Controls.Remove(control)
            control.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Same backward remove-and-dispose, for the lesson table.
    ''' </summary>
    Private Sub RemoveControlsLesson()
        For i As Integer = dynamicTableLesson.Controls.Count - 1 To 0 Step -1
            Dim control As Control = dynamicTableLesson.Controls(i)
            dynamicTableLesson.Controls.Remove(control)
            control.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' The order matters. The counter is reset before any row is created, and NotesInfo is emptied
    ''' before the refill so SrNo values start again at 1. The count sizes the table's rows, and
    ''' ReadNotesListTextFile must fill NotesInfo before CreateControlsLesson reads it.
    ''' </summary>
    Private Sub LoadFormControlsLesson()

        ' Counted up once per row in CreateControlsLesson, so it must start at 0 on every reload.
        CurrentLessonNumber = 0
        DeleteDBLessons()
        NumberOfLessons = 0
        NumberOfLessons = CreateLessonListTextFile()
        AdjustTablepanelLesson()
        CreateDynamicTableLesson(NumberOfLessons)
        ReadNotesListTextFile()
        CreateControlsLesson()

    End Sub

    ''' <summary>
    ''' Reads every NotesInfo record in reader order and builds one table row for each. Labels go in
    ''' columns 1 to 4 as title, version, author and date, under the headers from
    ''' AdjustTablepanelLesson. It then selects either the first row or the row of the lesson named
    ''' in addNameLesson.
    ''' </summary>
    Private Sub CreateControlsLesson()
        Dim ExNum As String = ""
        Dim NotesNm As String = ""
        Dim noteTitle As String = ""
        Dim ExDate As String = ""
        Dim ExAuth As String = ""
        Dim ExVer As String = ""
        Dim Sr As Integer = 0
        Dim Connc1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb" _
         & ";Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")

        Connc1.Open()
        Dim CreateQuery As String = "Select * from NotesInfo"
        Dim CreateCommand As New OleDbCommand(CreateQuery, Connc1)
        Dim Reader As OleDbDataReader
        Reader = CreateCommand.ExecuteReader()
        While Reader.Read()

            ' Ordinals follow the insert order: 0 SrNo, 2 title, 3 path, 4 date, 5 author, 6
            ' version. Assigning a DBNull field to a String would throw.
            ExNum = Reader(0)
            noteTitle = Reader(2)
            ' NotesNm holds the path column; both button builders receive it.
            NotesNm = Reader(3)
            ExDate = Reader(4)
            ExAuth = Reader(5)
            ExVer = Reader(6)
            CreateRadioButtonLesson(ExNum, Sr)
            CreateLabelLesson(noteTitle, Sr, 1)
            CreateLabelLesson(ExVer, Sr, 2)
            CreateLabelLesson(ExAuth, Sr, 3)
            CreateLabelLesson(ExDate, Sr, 4)
            CreateButtonLesson(NotesNm, Sr)
            CreateButtonRemoveLesson(NotesNm, Sr)
            ' CurrentLessonNumber and Sr rise together, so a row's index and its controls' index
            ' stay equal.
            CurrentLessonNumber = CurrentLessonNumber + 1
            Sr = Sr + 1

        End While

        ' Finds the SrNo of the lesson whose path matches addNameLesson. On Windows
        ' DirectorySeparatorChar is a backslash, so the Replace leaves the path unchanged there.
        Dim SelectQuery1 As String = "Select SrNo From NotesInfo where NotesPath = ?"
        ' Stays 0 when no record matches the path.
        Dim SrCount As Integer
        Dim SelectCommand1 As New OleDbCommand(SelectQuery1, Connc1)
        SelectCommand1.Parameters.AddWithValue("@NotesPath", addNameLesson.Trim.Replace("\", Path.DirectorySeparatorChar))
        Dim Srreader As OleDbDataReader
        Srreader = SelectCommand1.ExecuteReader()
        While (Srreader.Read())
            SrCount = Srreader(0)
        End While
        Connc1.Close()
        ' An empty name selects row 0. Otherwise SrNo - 1 gives the row index, e.g. SrNo 4 checks
        ' rdoLesson(3).
        If (addNameLesson = "") Then
            radioSelectLesson = 0
            updateRadioLesson()
        Else
            radioSelectLesson = SrCount - 1
            rdoLesson(radioSelectLesson).Checked = True
            updateRadioLesson()
        End If

    End Sub

    ''' <summary>
    ''' Paints the open button of row radioSelectLesson orange and resets every other Button in the
    ''' table, remove buttons included, to the system colour.
    ''' </summary>
    Private Sub updateRadioLesson()

        For Each c As Control In dynamicTableLesson.Controls
            If TypeOf c Is Button Then
                If c.Name = "In." & radioSelectLesson Then
                    c.BackColor = Color.Orange
                Else
                    c.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Parses DataFileNotes.txt into NotesInfo. The key is tested on the ProcessLine result, but
    ''' the value is split from the raw line. Each line that hits a key adds one to fromTextFile,
    ''' and at five hits one record is inserted. A repeated key overwrites the earlier value,
    ''' because only the hit count is checked, not which keys were seen.
    ''' </summary>
    Private Sub ReadNotesListTextFile()
        Dim filestr As FileStream

        ' FileMode.Open throws if the file does not exist.
        filestr = New FileStream(ProgramData_Path() & "\DataFileNotes.txt", FileMode.Open, FileAccess.Read)

        Dim sr As New StreamReader(filestr)

        Dim str As String

        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim counter As Integer = 0
        Dim fromTextFile As Integer = 0
        Dim Name As String = ""
        Dim path As String = ""
        Dim Date1 As String = ""
        Dim Author As String = ""
        Dim Version As String = ""
        While sr.Peek() <> -1
            str = sr.ReadLine()
            Dim xstr As String = ProcessLine(str)
            If InStr(xstr, "Name") <> 0 Then
                ' values(1) is the text between the first and second '#'; a line without '#' has
                ' no values(1).
                Dim values() As String = str.Split("#")
                Name = values(1)
                fromTextFile = fromTextFile + 1
            End If
            If InStr(xstr, "Path") <> 0 Then
                Dim values() As String = str.Split("#")
                path = values(1)
                fromTextFile = fromTextFile + 1
            End If
            If InStr(xstr, "Author") <> 0 Then
                Dim values() As String = str.Split("#")
                Author = values(1)
                fromTextFile = fromTextFile + 1
            End If
            If InStr(xstr, "Date") <> 0 Then
                Dim values() As String = str.Split("#")
                Date1 = values(1)
                fromTextFile = fromTextFile + 1
            End If
            If InStr(xstr, "Version") <> 0 Then
                Dim values() As String = str.Split("#")
                Version = values(1)
                fromTextFile = fromTextFile + 1
            End If
            ' Example: Name, Path, Author, Date and Version lines bring the count to 5, which
            ' inserts SrNo 1 and resets the count; the next five insert SrNo 2.
            If (fromTextFile = 5) Then
                counter = counter + 1
                InsertRecordInDBForLesson(counter, Name, path, Author, Date1, Version)
                fromTextFile = 0
            End If
        End While
        ' Closing the reader also closes the FileStream under it.
        sr.Close()


    End Sub

    ''' <summary>
    ''' OleDb binds ? parameters by position, not by name, so the AddWithValue order must match the
    ''' table's column order. The name is stored as both NotesName and NotesTitle; only the name and
    ''' path are trimmed.
    ''' </summary>
    Private Sub InsertRecordInDBForLesson(ByVal Sr As Integer, ByVal ExName As String, ByVal ExPath As String, ByVal ExAuthor As String, ByVal ExDate As String, ByVal ExVer As String)
        Dim Connc1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb" _
             & ";Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        Connc1.Open()
        Dim CreateQuery As String = "Insert Into NotesInfo Values(?,?,?,?,?,?,?)"
        Dim CreateCommand As New OleDbCommand(CreateQuery, Connc1)
        CreateCommand.Parameters.AddWithValue("@SrNo", Sr)
        CreateCommand.Parameters.AddWithValue("@NotesName", ExName.Trim)
        CreateCommand.Parameters.AddWithValue("@NotesTitle", ExName.Trim)
        CreateCommand.Parameters.AddWithValue("@NotesPath", ExPath.Trim)
        CreateCommand.Parameters.AddWithValue("@NotesDate", ExDate)
        CreateCommand.Parameters.AddWithValue("@NotesAuthor", ExAuthor)
        CreateCommand.Parameters.AddWithValue("@NotesVersion", ExVer)
        Dim creadr As Integer = CreateCommand.ExecuteNonQuery()
        Connc1.Close()
    End Sub


    ''' <summary>
    ''' Configures the shared lesson table with seven columns and fixed 40-pixel rows, then places
    ''' it in Panel9. ExNum arrives as text, converted from the lesson count.
    ''' </summary>
    Private Sub CreateDynamicTableLesson(ByVal ExNum As String)
        dynamicTableLesson.Location = New Point(30, 150)
        dynamicTableLesson.Name = "TableControls1"
        dynamicTableLesson.AutoScroll = True
        dynamicTableLesson.ColumnCount = 7
        dynamicTableLesson.RowCount = ExNum
        dynamicTableLesson.Dock = System.Windows.Forms.DockStyle.Fill
        ' Percent widths are shares of their total, here 220, so the title column gets 65/220,
        ' about 30%.
        ' The table is reused on each reload: styles of the last list are dropped first.
        dynamicTableLesson.ColumnStyles.Clear()
        dynamicTableLesson.RowStyles.Clear()
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 6))
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTableLesson.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        Dim rh As Double
        Dim RowCount As Integer = 0
        If (CDbl(ExNum) = 0) Then
            rh = CDbl(1)
        Else
            rh = CDbl(100) / CDbl(ExNum)
        End If
        ' The bounds are inclusive, so ExNum + 1 row styles are added, e.g. 3 lessons give 4 rows
        ' of 40 pixels.
        For RowCount = 0 To CInt(ExNum)
            dynamicTableLesson.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        Next
        Panel9.Controls.Add(dynamicTableLesson)
    End Sub

    ''' <summary>
    ''' Builds a new one-row header table on each reload. Column titles sit in columns 1 to 4, above
    ''' the label columns of CreateControlsLesson; columns 0, 5 and 6 stay empty above the radio
    ''' buttons and the two buttons. The new table replaces the previous one in Panel2.
    ''' </summary>
    Private Sub AdjustTablepanelLesson()
        Dim dynamicTableC As TableLayoutPanel
        dynamicTableC = New TableLayoutPanel()
        dynamicTableC.Location = New Point(30, 150)
        dynamicTableC.Name = "TableControls1"
        dynamicTableC.ColumnCount = 7
        dynamicTableC.RowCount = 1
        dynamicTableC.Dock = System.Windows.Forms.DockStyle.Fill
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 6))
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTableC.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTableC.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        Dim lbl1 As New Label
        lbl1.Text = "Lesson Title"
        lbl1.AutoSize = True
        lbl1.Anchor = AnchorStyles.Left
        lbl1.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        dynamicTableC.Controls.Add(lbl1, 1, 0)

        Dim lbl2 As New Label
        lbl2.Text = "Version"
        lbl2.AutoSize = True
        lbl2.Anchor = AnchorStyles.Left
        lbl2.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        dynamicTableC.Controls.Add(lbl2, 2, 0)

        Dim lbl3 As New Label
        lbl3.Text = "Lesson Author"
        lbl3.AutoSize = True
        lbl3.Anchor = AnchorStyles.Left
        lbl3.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        dynamicTableC.Controls.Add(lbl3, 3, 0)

        Dim lbl4 As New Label
        lbl4.Text = "Date Created"
        ' AutoSize is off here, so this label keeps its default size instead of fitting its text.
        lbl4.AutoSize = False
        lbl4.Anchor = AnchorStyles.Left
        lbl4.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        dynamicTableC.Controls.Add(lbl4, 4, 0)
        ' Removing and disposing the old header first keeps headers from stacking up in Panel2 on
        ' repeated reloads.
        If lessonHeaderTable IsNot Nothing Then
            Panel2.Controls.Remove(lessonHeaderTable)
            lessonHeaderTable.Dispose()
        End If
        lessonHeaderTable = dynamicTableC
        Panel2.Controls.Add(dynamicTableC)
    End Sub

    ''' <summary>
    ''' Deletes every NotesInfo row, so the refill from the text file is the table's only content.
    ''' </summary>
    Private Sub DeleteDBLessons()

        Dim Connc1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb" _
         & ";Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        Connc1.Open()
        Dim CreateQuery As String = "Delete from NotesInfo"
        Dim CreateCommand As New OleDbCommand(CreateQuery, Connc1)
        Dim creadr As Integer = CreateCommand.ExecuteNonQuery()
        Connc1.Close()

    End Sub

    ''' <summary>
    ''' Same reload sequence as LoadFormControlsLesson, using the exam list's own counter, table and
    ''' helpers.
    ''' </summary>
    Private Sub LoadFormControls()

        CurrentExamNumber = 0
        DeleteDB()
        NumberOfExams = 0
        NumberOfExams = CreateExamListTextFile()
        AdjustTablepanel2()
        CreateDynamicTable(NumberOfExams)
        ReadExamListTextFile()
        CreateControls()

    End Sub

    ''' <summary>
    ''' Same reload sequence for the PPE exam list.
    ''' </summary>
    Private Sub LoadFormControlsPPE()

        CurrentExamNumberppe = 0
        DeleteDBPPE()
        NumberOfExamsppe = 0
        NumberOfExamsppe = CreateExamListTextFilePPE()

        AdjustTablepanel3()
        CreateDynamicTablePPE(NumberOfExamsppe)
        ReadExamListTextFilePPE()
        CreateControlsPPE()

    End Sub

    ''' <summary>
    ''' ReDim Preserve grows rdoExamPPE so that index CurrentExamNumberppe exists, keeping earlier
    ''' buttons. The radio goes in column 0 of row rownum, and str, the record's SrNo, decides
    ''' whether it starts checked.
    ''' </summary>
    Private Sub CreateRadioButtonPPE(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve rdoExamPPE(CurrentExamNumberppe)
        rdoExamPPE(CurrentExamNumberppe) = New RadioButton
        rdoExamPPE(CurrentExamNumberppe).Size = New Size(200, 30)
        rdoExamPPE(CurrentExamNumberppe).Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        rdoExamPPE(CurrentExamNumberppe).Name = "Rd." & CurrentExamNumberppe
        rdoExamPPE(CurrentExamNumberppe).Anchor = AnchorStyles.Top
        ' Only the record with SrNo 1 starts checked.
        If (CDbl(str) = 1) Then
            rdoExamPPE(CurrentExamNumberppe).Checked = True
        End If
        AddHandler rdoExamPPE(CurrentExamNumberppe).Click, AddressOf rdo_ppe_Clicked
        dynamicTablePPE.Controls.Add(rdoExamPPE(CurrentExamNumberppe), 0, rownum)


    End Sub

    ''' <summary>
    ''' Called four times per row with the same index, so that array slot ends up holding the last
    ''' label created; the earlier ones remain in the table's Controls.
    ''' </summary>
    Private Sub CreateLabelPPE(ByVal str As String, ByVal rownum As Integer, ByVal columnnum As Integer)
        ReDim Preserve LblExam(CurrentExamNumberppe)
        LblExam(CurrentExamNumberppe) = New Label
        LblExam(CurrentExamNumberppe).Size = New Size(300, 30)
        LblExam(CurrentExamNumberppe).AutoSize = False
        LblExam(CurrentExamNumberppe).TextAlign = ContentAlignment.BottomLeft
        LblExam(CurrentExamNumberppe).Text = str
        LblExam(CurrentExamNumberppe).Name = "Lb." & CurrentExamNumberppe
        LblExam(CurrentExamNumberppe).Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        dynamicTablePPE.Controls.Add(LblExam(CurrentExamNumberppe), columnnum, rownum)

    End Sub

    ''' <summary>
    ''' Adds the row's start button in column 5, named "In." plus the row index so updateRadioppe
    ''' can find it, and attaches a balloon tooltip.
    ''' </summary>
    Private Sub CreateButtonPPE(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve ButtonInstallPPE(CurrentExamNumberppe)
        ButtonInstallPPE(CurrentExamNumberppe) = New Button
        ButtonInstallPPE(CurrentExamNumberppe).Size = New Size(200, 30)
        ButtonInstallPPE(CurrentExamNumberppe).BackColor = SystemColors.Control
        ButtonInstallPPE(CurrentExamNumberppe).Text = "Start Test"
        ButtonInstallPPE(CurrentExamNumberppe).TextAlign = ContentAlignment.MiddleCenter
        ButtonInstallPPE(CurrentExamNumberppe).Name = "In." & CurrentExamNumberppe
        ButtonInstallPPE(CurrentExamNumberppe).Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' The two flags have distinct bits, so adding them gives the same value as Or.
        ButtonInstallPPE(CurrentExamNumberppe).Anchor = AnchorStyles.Top + AnchorStyles.Left
        dynamicTablePPE.Controls.Add(ButtonInstallPPE(CurrentExamNumberppe), 5, rownum)
        AddHandler ButtonInstallPPE(CurrentExamNumberppe).Click, AddressOf Button_Install_PPE_Click
        ' Each button gets its own ToolTip instance with the same settings.
        Dim ToolTip1 As New ToolTip
        ToolTip1.UseFading = True
        ToolTip1.UseAnimation = True
        ToolTip1.IsBalloon = True
        ToolTip1.ShowAlways = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 500
        ToolTip1.ReshowDelay = 500
        ToolTip1.IsBalloon = True

        ' Set up the ToolTip text for the Object.
        ToolTip1.SetToolTip(Me.ButtonInstallPPE(CurrentExamNumberppe), "Click to view question paper.")

    End Sub

    ''' <summary>
    ''' Adds the row's remove button in column 6, named "Del." plus the row index and stored in the
    ''' ButtonInstall array. The button is disabled when the path contains one fixed text.
    ''' </summary>
    Private Sub CreateButtonRemovePPE(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve ButtonInstall(CurrentExamNumberppe)
        ButtonInstall(CurrentExamNumberppe) = New Button
        ButtonInstall(CurrentExamNumberppe).Size = New Size(200, 30)
        ButtonInstall(CurrentExamNumberppe).BackColor = SystemColors.Control
        ButtonInstall(CurrentExamNumberppe).Text = "Remove Test"
        ButtonInstall(CurrentExamNumberppe).TextAlign = ContentAlignment.MiddleCenter
        ButtonInstall(CurrentExamNumberppe).Name = "Del." & CurrentExamNumberppe
        ButtonInstall(CurrentExamNumberppe).Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ButtonInstall(CurrentExamNumberppe).Anchor = AnchorStyles.Top + AnchorStyles.Left

        If str.Contains("Demo_Ellerix_26-03-22") Then
            ButtonInstall(CurrentExamNumberppe).Enabled = False
        End If

        dynamicTablePPE.Controls.Add(ButtonInstall(CurrentExamNumberppe), 6, rownum)
        AddHandler ButtonInstall(CurrentExamNumberppe).Click, AddressOf Button_Remove_PPE_Click
        Dim ToolTip1 As New ToolTip
        ToolTip1.UseFading = True
        ToolTip1.UseAnimation = True
        ToolTip1.IsBalloon = True
        ToolTip1.ShowAlways = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 500
        ToolTip1.ReshowDelay = 500
        ToolTip1.IsBalloon = True

        ' Set up the ToolTip text for the Object.
        ToolTip1.SetToolTip(Me.ButtonInstall(CurrentExamNumberppe), "Click to remove the question paper")
    End Sub

    ''' <summary>
    ''' Same row building as CreateControlsLesson, but from ExamInfoPPE, whose path column is
    ''' ExamPath. It exits before selecting anything when no row was built.
    ''' </summary>
    Private Sub CreateControlsPPE()
        Dim ExNum As String = ""
        Dim ExName As String = ""
        Dim NotesNm As String = ""
        Dim ExDate As String = ""
        Dim ExAuth As String = ""
        Dim ExVer As String = ""
        Dim Sr As Integer = 0
        Dim Connc1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb" _
         & ";Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")

        Connc1.Open()
        Dim CreateQuery As String = "Select * from ExamInfoPPE"
        Dim CreateCommand As New OleDbCommand(CreateQuery, Connc1)
        Dim Reader As OleDbDataReader
        Reader = CreateCommand.ExecuteReader()
        While Reader.Read()

            ' Same column ordinals as NotesInfo: 0 SrNo, 2 name, 3 path, 4 date, 5 author, 6
            ' version.
            ExNum = Reader(0)
            ExName = Reader(2)
            NotesNm = Reader(3)
            ExDate = Reader(4)
            ExAuth = Reader(5)
            ExVer = Reader(6)
            CreateRadioButtonPPE(ExNum, Sr)
            CreateLabelPPE(ExName, Sr, 1)
            CreateLabelPPE(ExVer, Sr, 2)
            CreateLabelPPE(ExAuth, Sr, 3)
            CreateLabelPPE(ExDate, Sr, 4)
            CreateButtonPPE(NotesNm, Sr)
            CreateButtonRemovePPE(NotesNm, Sr)
            CurrentExamNumberppe = CurrentExamNumberppe + 1
            Sr = Sr + 1

        End While

        Dim SelectQuery1 As String = "Select SrNo From ExamInfoPPE where ExamPath = ?"
        Dim SrCount As Integer
        Dim SelectCommand1 As New OleDbCommand(SelectQuery1, Connc1)
        SelectCommand1.Parameters.AddWithValue("@ExamPath", addNameppe.Trim.Replace("\", Path.DirectorySeparatorChar))
        Dim Srreader As OleDbDataReader
        Srreader = SelectCommand1.ExecuteReader()
        While (Srreader.Read())
            SrCount = Srreader(0)
        End While
        Connc1.Close()
        ' With no rows there is no radio button to check, so the selection step is skipped.
        If Sr = 0 Then Exit Sub
        If (addNameppe = "") Then
            radioSelectExamppe = 0
            rdoExamPPE(radioSelectExamppe).Checked = True
            updateRadioppe()
        Else
            ' SrNo - 1 is the row index, e.g. SrNo 2 checks rdoExamPPE(1).
            radioSelectExamppe = SrCount - 1
            rdoExamPPE(radioSelectExamppe).Checked = True
            updateRadioppe()
        End If
    End Sub

    ''' <summary>
    ''' Same highlight rule as updateRadioLesson, applied to the PPE table and radioSelectExamppe.
    ''' </summary>
    Private Sub updateRadioppe()

        For Each c As Control In dynamicTablePPE.Controls
            If TypeOf c Is Button Then
                If c.Name = "In." & radioSelectExamppe Then
                    c.BackColor = Color.Orange
                Else
                    c.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        Next

    End Sub

End Class
