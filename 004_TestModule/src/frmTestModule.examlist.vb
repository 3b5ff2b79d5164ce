' Builds the form's exam and lesson lists from package folders on disk. CreateExamListTextFile and
' CreateLessonListTextFile scan each subfolder of the shared data folder for exam.enc or
' notes.enc, and write five keyed lines per package to a text file. ReadExamListTextFile turns
' each five-line group of DataFile.txt into an ExamInfo row. CreateControls then reads those rows
' back and builds one grid row per exam, made of a radio button, labels and buttons. Controls of a
' row share a numeric name suffix ("Rd.n", "Lb.n", "In.n"), and the click handlers parse that
' suffix to highlight the matching button. ReadExamListTextFile numbers rows from 1 on every run,
' so ExamInfo needs clearing with DeleteDB first or it gains a second set of rows.
Imports System.CodeDom.Compiler
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports CefSharp
Imports CefSharp.WinForms


Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    Public Shared DownloadedFileLink As String = ""
    ''' <summary>
    ''' Running index into rdoExam and LblExam, and the suffix of every exam control name.
    ''' CreateControls adds one per row and does not reset it, so on a first build row n gets suffix
    ''' n.
    ''' </summary>
    Private CurrentExamNumber As Integer = 0
    Private CurrentExamNumberppe As Integer = 0
    Public dynamicTable As New TableLayoutPanel
    Public dynamicTablePPE As New TableLayoutPanel
    Private DwLink As String = ""
    Private helpfile As String = My.Application.Info.DirectoryPath & "\exam_engine_help.chm"
    ''' <summary>
    ''' Zero-based suffix of the selected exam row. rdo_Clicked sets it from the radio's name, and
    ''' updateRadio highlights the button with the same suffix.
    ''' </summary>
    Public radioSelectExam As Integer = 0
    Public radioSelectExamppe As Integer = 0
    ''' <summary>
    ''' Exam folder path to preselect. When it is non-empty, CreateControls looks up its SrNo and
    ''' checks that row's radio.
    ''' </summary>
    Public Shared addName As String = ""
    Public Shared addNameppe As String = ""
    Private Shared InitDone As Boolean = False
    Public Shared addNameLesson As String = ""
    Public dynamicTableLesson As New TableLayoutPanel
    ''' <summary>
    ''' Lesson counterpart of CurrentExamNumber, indexing rdoLesson, LblLesson and
    ''' ButtonStartLesson.
    ''' </summary>
    Private CurrentLessonNumber As Integer = 0
    Public radioSelectLesson As Integer = 0
    Public FullScreen As Boolean = False
    Public OnlineExam As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Has no declared return type, so it returns an Object holding the common application data
    ''' folder joined with a fixed subfolder. Every list file and ExamDetails.mdb lives there.
    ''' </summary>
    Private Function ProgramData_Path()
        Return System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
    End Function

    Private Sub picBanner_MouseDown(sender As Object, e As MouseEventArgs) Handles picBanner.MouseDown
        ' Only a right click opens the context menu, placed at the click point converted to screen
        ' coordinates.
        If e.Button = MouseButtons.Right Then
            ContextMenuStrip1.Show(Me.PointToScreen(e.Location))
        End If
    End Sub
    ''' <summary>
    ''' Reports reachability by opening a read stream to a fixed external web address. Success
    ''' returns True without reading any data, and any exception, such as no network or a DNS or
    ''' HTTP error, returns False.
    ''' </summary>
    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Empties ExamInfo entirely. ReadExamListTextFile numbers rows from 1 on each run, so without
    ''' this the table would gain a second set of rows with repeated serial numbers.
    ''' </summary>
    Private Sub DeleteDB()
        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim strSelect As String
        strSelect = "Delete from ExamInfo"
        Dim dbcmd As New OleDbCommand(strSelect, DB)
        dbcmd.ExecuteNonQuery()
        DB.Close()
    End Sub

    ''' <summary>
    ''' Same as DeleteDB, but for the ExamInfoPPE table.
    ''' </summary>
    Private Sub DeleteDBPPE()
        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim strSelect As String
        strSelect = "Delete from ExamInfoPPE"
        Dim dbcmd As New OleDbCommand(strSelect, DB)
        dbcmd.ExecuteNonQuery()
        DB.Close()
    End Sub
    ''' <summary>
    ''' Returns the number of subfolders holding exam.enc. The count is taken before parsing, so a
    ''' folder whose content throws still counts even though it writes no lines.
    ''' </summary>
    Private Function CreateExamListTextFile() As Integer
        If File.Exists(ProgramData_Path() & "\DataFile.txt") Then
            File.Delete(ProgramData_Path() & "\DataFile.txt")
        End If
        Dim info As IO.DirectoryInfo = New IO.DirectoryInfo(ProgramData_Path)
        Dim fileinfo() As IO.FileInfo = info.GetFiles("*.exe")
        Dim dirInfo() As IO.DirectoryInfo = info.GetDirectories("*.*")
        Dim TotalCount As Integer = 0
        Dim di As DirectoryInfo

        Dim FileStrm As System.IO.FileStream
        ' FileMode.Create starts the list empty. Each parsed package then appends a block of five
        ' lines in Date, Path, Name, Author, Version order.
        FileStrm = New System.IO.FileStream(ProgramData_Path() & "\DataFile.txt", IO.FileMode.Create, IO.FileAccess.Write)
        Dim srcStrm As System.IO.StreamWriter
        srcStrm = New System.IO.StreamWriter(FileStrm)

        For Each di In dirInfo
            Dim strFilePath = ""
            strFilePath = di.FullName & "\exam.enc"
            If File.Exists(strFilePath) Then
                TotalCount = TotalCount + 1
                Try
                    Dim dir As System.IO.DirectoryInfo
                    dir = New System.IO.DirectoryInfo(di.FullName)
                    Dim strConvert As String = File.ReadAllText(strFilePath)
                    ' Line breaks are removed so that a trailing newline does not end up in the
                    ' version or date fields.
                    strConvert = strConvert.Replace(vbCrLf, "")
                    ' The version is the text after the last underscore minus its first character.
                    ' For example, "Math_Kim_May_v2" has length 15 and its last underscore at 12,
                    ' so lastLength is 15 - 12 - 2 = 1 and Substring(14, 1) gives "2". Content
                    ' with no underscore gives -1, and Substring throws.
                    Dim firstPosition As Integer = strConvert.Trim.LastIndexOf("_")
                    Dim lastLength As Integer = strConvert.Trim.Length - firstPosition - 2
                    Dim firstPart As String = strConvert.Trim.Substring(0, firstPosition)
                    Dim secondPart As String = strConvert.Trim.Substring(firstPosition + 2, lastLength)
                    ' A version with no dot is normalized, so "2" becomes "2.0".
                    If secondPart.Contains(".") Then
                    Else
                        secondPart = secondPart & ".0"
                    End If
                    ' Name, author and date are the first three underscore fields of the untrimmed
                    ' content. Fewer than three fields throws at the Date# line, before any line of
                    ' this package is written.
                    Dim strFilestring() = strConvert.Split("_")
                    srcStrm.WriteLine("Date# " & strFilestring(2))
                    srcStrm.WriteLine("Path# " & di.FullName)
                    srcStrm.WriteLine("Name# " & strFilestring(0))
                    srcStrm.WriteLine("Author# " & strFilestring(1))
                    srcStrm.WriteLine("Version# " & secondPart)
                Catch dirE As Exception
                    Console.WriteLine("Error accessing")
                End Try
            End If
        Next

        ' Closing the writer flushes the lines and releases DataFile.txt so that
        ' ReadExamListTextFile can open it.
        srcStrm.Close()
        Return TotalCount
    End Function

    ''' <summary>
    ''' Lesson counterpart of CreateExamListTextFile. It writes DataFileNotes.txt from folders that
    ''' hold notes.enc, using the same five-line blocks and the same counting rule.
    ''' </summary>
    Private Function CreateLessonListTextFile() As Integer
        If File.Exists(ProgramData_Path() & "\DataFileNotes.txt") Then
            File.Delete(ProgramData_Path() & "\DataFileNotes.txt")
        End If
        Dim info As IO.DirectoryInfo = New IO.DirectoryInfo(ProgramData_Path)
        Dim fileinfo() As IO.FileInfo = info.GetFiles("*.exe")
        Dim dirInfo() As IO.DirectoryInfo = info.GetDirectories("*.*")
        Dim TotalCount As Integer = 0
        Dim di As DirectoryInfo

        Dim FileStrm As System.IO.FileStream
        FileStrm = New System.IO.FileStream(ProgramData_Path() & "\DataFileNotes.txt", IO.FileMode.Create, IO.FileAccess.Write)
        Dim srcStrm As System.IO.StreamWriter
        srcStrm = New System.IO.StreamWriter(FileStrm)

        For Each di In dirInfo
            Dim strFilePath = ""
            strFilePath = di.FullName & "\notes.enc"
            If File.Exists(strFilePath) Then
                TotalCount = TotalCount + 1
                Try
                    Dim dir As System.IO.DirectoryInfo
                    dir = New System.IO.DirectoryInfo(di.FullName)
                    Dim strConvert As String = File.ReadAllText(strFilePath)
                    strConvert = strConvert.Replace(vbCrLf, "")
                    Dim firstPosition As Integer = strConvert.Trim.LastIndexOf("_")
                    ' Version parsing matches the exam case. notes.enc must contain an underscore
                    ' with at least one character after it, or Substring throws and the lesson
                    ' writes nothing.
                    Dim lastLength As Integer = strConvert.Trim.Length - firstPosition - 2
                    Dim firstPart As String = strConvert.Trim.Substring(0, firstPosition)
                    Dim secondPart As String = strConvert.Trim.Substring(firstPosition + 2, lastLength)
                    If secondPart.Contains(".") Then
                    Else
                        secondPart = secondPart & ".0"
                    End If
                    ' Unlike exams, lesson name, author and date come from the folder name split
                    ' on underscores, and only the version comes from notes.enc. A failed lesson
                    ' throws at the Date# line and writes no lines.
                    Dim strFilestring() = di.Name.Split("_")
                    ' For example, the folder "Algebra_Lee_Term1_x" gives Name Algebra, Author Lee
                    ' and Date Term1; fields past the third are ignored.
                    srcStrm.WriteLine("Date# " & strFilestring(2))
                    srcStrm.WriteLine("Path# " & di.FullName)
                    srcStrm.WriteLine("Name# " & strFilestring(0))
                    srcStrm.WriteLine("Author# " & strFilestring(1))
                    srcStrm.WriteLine("Version# " & secondPart)
                Catch dirE As Exception
                    Console.WriteLine("Error accessing")
                End Try
            End If
        Next

        srcStrm.Close()
        Return TotalCount
    End Function
    ''' <summary>
    ''' Returns the text before the first '#', so "Name# Math" gives "Name". A line with no '#'
    ''' returns the whole line.
    ''' </summary>
    Private Function ProcessLine(ByVal line As String) As String
        Dim strFilestring() = line.Split("#")
        Return strFilestring(0)
    End Function

    ''' <summary>
    ''' DataFile.txt must already exist, because FileMode.Open throws otherwise. Values after '#'
    ''' keep their leading space, for example " Math".
    ''' </summary>
    Private Sub ReadExamListTextFile()
        Dim FileStrm As System.IO.FileStream
        FileStrm = New System.IO.FileStream(ProgramData_Path() & "\DataFile.txt", IO.FileMode.Open, IO.FileAccess.Read)
        Dim FileStrm1 As System.IO.StreamReader
        FileStrm1 = New System.IO.StreamReader(FileStrm)
        FileStrm1.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        Dim strLine As String
        Dim TotalCount As Integer = 0
        Dim PropertyCount As Integer = 0
        Dim ExamName As String = ""
        Dim ExamPath As String = ""
        Dim ExamVersion As String = ""
        Dim ExamAuthor As String = ""
        Dim ExamDate As String = ""
        While FileStrm1.Peek <> -1
            strLine = FileStrm1.ReadLine
            Dim firstToken = ProcessLine(strLine)
            ' InStr matches anywhere in the key, so any key containing "Name" counts as the name
            ' line. The keys are tested independently, not with ElseIf.
            If InStr(firstToken, "Name") <> 0 Then
                ' Only the part between the first and second '#' is kept, so a path like "C:\A#B"
                ' would be stored as "C:\A".
                Dim strstring() As String = strLine.Split("#")
                ExamName = strstring(1)
                PropertyCount = PropertyCount + 1
            End If
            If InStr(firstToken, "Path") <> 0 Then
                Dim strstring() As String = strLine.Split("#")
                ExamPath = strstring(1)
                PropertyCount = PropertyCount + 1
            End If
            If InStr(firstToken, "Author") <> 0 Then
                Dim strstring() As String = strLine.Split("#")
                ExamAuthor = strstring(1)
                PropertyCount = PropertyCount + 1
            End If
            If InStr(firstToken, "Date") <> 0 Then
                Dim strstring() As String = strLine.Split("#")
                ExamDate = strstring(1)
                PropertyCount = PropertyCount + 1
            End If

            If InStr(firstToken, "Version") <> 0 Then
                Dim strstring() As String = strLine.Split("#")
                ExamVersion = strstring(1)
                PropertyCount = PropertyCount + 1
            End If
            ' PropertyCount counts lines, not distinct keys: any five recognized lines make a
            ' record, using the latest value of each field. Each package writes all five lines or
            ' none, so the groups stay aligned.
            If PropertyCount = 5 Then

                ' TotalCount becomes SrNo, so rows are numbered 1, 2, 3 in file order.
                TotalCount = TotalCount + 1
                InsertRecordInDB(TotalCount, ExamName, ExamPath, ExamAuthor, ExamDate, ExamVersion)
                PropertyCount = 0
            End If
        End While
        FileStrm1.Close()
    End Sub

    ''' <summary>
    ''' The seven positional ? markers are bound in the order the parameters are added, not by their
    ''' names. The AddWithValue order must therefore follow the ExamInfo column order: serial, name
    ''' twice, path, date, author, version.
    ''' </summary>
    Private Sub InsertRecordInDB(Sr As Integer, ExName As String, ExPath As String, ExAuthor As String, ExDate As String, Ver As String)

        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim strSelect As String
        strSelect = "Insert Into ExamInfo Values(?,?,?,?,?,?,?)"
        Dim dbcmd As New OleDbCommand(strSelect, DB)
        dbcmd.Parameters.AddWithValue("@SrNo", CStr(Sr))
        ' Name and path are trimmed to drop the space left after '#'; date, author and version
        ' keep it.
        dbcmd.Parameters.AddWithValue("@Name1", ExName.Trim)
        dbcmd.Parameters.AddWithValue("@Name2", ExName.Trim)
        dbcmd.Parameters.AddWithValue("@Path", ExPath.Trim)
        dbcmd.Parameters.AddWithValue("@Date", ExDate)
        dbcmd.Parameters.AddWithValue("@Author", ExAuthor)
        dbcmd.Parameters.AddWithValue("@Version", Ver)
        dbcmd.ExecuteNonQuery()
        DB.Close()
    End Sub
    ''' <summary>
    ''' Builds the exam grid from ExamInfo and then selects a row. Each row uses cnt for its grid
    ''' row and CurrentExamNumber for control names and array slots; the two stay equal only while
    ''' CurrentExamNumber starts at 0.
    ''' </summary>
    Private Sub CreateControls()

        'Values form DB
        Dim strSRNO, strName, strPath, strAuthor, strDate, strVersion As String


        strSRNO = ""
        strName = ""
        strPath = ""
        strAuthor = ""
        strDate = ""
        strVersion = ""
        Dim cnt As Integer = 0

        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim strSelect As String
        strSelect = "Select * from ExamInfo"

        Dim dbcmd As New OleDbCommand(strSelect, DB)
        Dim strReader As OleDbDataReader = dbcmd.ExecuteReader()
        While strReader.Read

            ' Column 1 is skipped. Columns 2 to 6 follow the insert order in InsertRecordInDB, so
            ' the date is read from column 4 and the author from column 5.
            strSRNO = strReader(0)
            strName = strReader(2)
            strPath = strReader(3)
            strDate = strReader(4)
            strAuthor = strReader(5)
            strVersion = strReader(6)
            CreateRadioButton(strSRNO, cnt)
            ' Each CreateLabel call reuses slot CurrentExamNumber of LblExam. The array keeps only
            ' the row's last label, while the table holds all four, each named "Lb." plus the row
            ' suffix.
            CreateLabel(strName, cnt, 1)
            CreateLabel(strVersion, cnt, 2)
            CreateLabel(strAuthor, cnt, 3)
            CreateLabel(strDate, cnt, 4)
            CreateButton(strPath, cnt)
            CreateButtonRemove(strPath, cnt)
            ' Incremented only after all of the row's controls are created, so they share one
            ' suffix.
            CurrentExamNumber += 1
            cnt += 1

        End While
        'Find Index form database
        Dim strSelectIndex As String
        ' Looks up the SrNo of the exam whose folder equals addName; the last matching row read
        ' wins.
        strSelectIndex = "Select SrNo From ExamInfo where ExamPath = ?"
        Dim Index As Integer
        Dim dbcmdIndex As New OleDbCommand(strSelectIndex, DB)
        dbcmdIndex.Parameters.AddWithValue("@ExamPath", addName.Trim.Replace("\", Path.DirectorySeparatorChar))
        Dim strReaderIndex As OleDbDataReader = dbcmdIndex.ExecuteReader()
        While strReaderIndex.Read
            Index = strReaderIndex(0)
        End While
        DB.Close()
        ' With no exams there are no radio buttons to select, so it stops after closing the
        ' connection.
        If cnt = 0 Then Exit Sub

        If addName = "" Then
            radioSelectExam = 0
            rdoExam(radioSelectExam).Checked = True
            ' Setting Checked from code raises no Click event, so rdo_Clicked does not run and
            ' updateRadio applies the button highlight instead.
            updateRadio()
        Else
            ' SrNo starts at 1 and radio suffixes at 0, so SrNo 3 selects rdoExam(2).
            radioSelectExam = Index - 1
            rdoExam(radioSelectExam).Checked = True
            updateRadio()
        End If
    End Sub

    ''' <summary>
    ''' Grows rdoExam by one slot and places the radio in column 0. str is the serial number, and VB
    ''' compares it numerically with 1, so the first row starts checked.
    ''' </summary>
    Private Sub CreateRadioButton(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve rdoExam(CurrentExamNumber)
        rdoExam(CurrentExamNumber) =
            New System.Windows.Forms.RadioButton()
        rdoExam(CurrentExamNumber).Size = New System.Drawing.Size(200, 30)
        rdoExam(CurrentExamNumber).Font = New System.Drawing.Font("Segoe UI", 11.25!,
            System.Drawing.FontStyle.Regular,
            System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        rdoExam(CurrentExamNumber).Name = "Rd." & CurrentExamNumber
        rdoExam(CurrentExamNumber).Anchor = AnchorStyles.Top
        If str = 1 Then
            rdoExam(CurrentExamNumber).Checked = True
        End If
        ' The radios share the table as their parent, so WinForms unchecks the others
        ' automatically; the Click handler only updates the highlight.
        AddHandler rdoExam(CurrentExamNumber).Click, AddressOf rdo_Clicked
        dynamicTable.Controls.Add(rdoExam(CurrentExamNumber), 0, rownum)
    End Sub

    ''' <summary>
    ''' Lesson counterpart of CreateLabel, using CurrentLessonNumber and dynamicTableLesson.
    ''' </summary>
    Private Sub CreateLabelLesson(ByVal str As String, ByVal rownum As Integer, ByVal columnnum As Integer)
        ReDim Preserve LblLesson(CurrentLessonNumber)
        LblLesson(CurrentLessonNumber) =
            New System.Windows.Forms.Label()
        LblLesson(CurrentLessonNumber).Size = New System.Drawing.Size(300, 30)
        LblLesson(CurrentLessonNumber).AutoSize = False
        LblLesson(CurrentLessonNumber).TextAlign = ContentAlignment.BottomLeft
        LblLesson(CurrentLessonNumber).Text = str
        LblLesson(CurrentLessonNumber).Name = "Lb." & CurrentLessonNumber
        LblLesson(CurrentLessonNumber).Font = New System.Drawing.Font("Segoe UI", 11.25!,
            System.Drawing.FontStyle.Regular,
            System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dynamicTableLesson.Controls.Add(LblLesson(CurrentLessonNumber), columnnum, rownum)
    End Sub

    ''' <summary>
    ''' Lesson counterpart of CreateRadioButton: the radio with serial 1 starts checked, and clicks
    ''' go to rdoLesson_Clicked.
    ''' </summary>
    Private Sub CreateRadioButtonLesson(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve rdoLesson(CurrentLessonNumber)
        rdoLesson(CurrentLessonNumber) =
            New System.Windows.Forms.RadioButton()
        rdoLesson(CurrentLessonNumber).Size = New System.Drawing.Size(200, 30)
        rdoLesson(CurrentLessonNumber).Font = New System.Drawing.Font("Microsoft Sans Serif", 10!,
            System.Drawing.FontStyle.Regular,
            System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        rdoLesson(CurrentLessonNumber).Name = "Rd." & CurrentLessonNumber
        rdoLesson(CurrentLessonNumber).Anchor = AnchorStyles.Top
        If str = 1 Then
            rdoLesson(CurrentLessonNumber).Checked = True
        End If
        AddHandler rdoLesson(CurrentLessonNumber).Click, AddressOf rdoLesson_Clicked
        dynamicTableLesson.Controls.Add(rdoLesson(CurrentLessonNumber), 0, rownum)
    End Sub

    ''' <summary>
    ''' Lesson version of rdo_Clicked, acting on dynamicTableLesson and radioSelectLesson.
    ''' </summary>
    Private Sub rdoLesson_Clicked(sender As Object, e As EventArgs)
        Dim Selected As String = ""
        Selected = sender.name
        Dim strTextArray() As String = Split(Trim(Selected), ".")
        radioSelectLesson = strTextArray(1)
        For Each ctrl As Control In dynamicTableLesson.Controls
            If TypeOf ctrl Is Button Then
                If ctrl.Name = "In." & radioSelectLesson Then
                    ctrl.BackColor = Color.Orange

                Else
                    ctrl.BackColor = System.Drawing.SystemColors.Control

                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Recovers the row from the radio's name: "Rd.3" splits on '.' to give "3", so radioSelectExam
    ''' becomes 3. The button named "In.3" then turns orange, and every other button in the table is
    ''' reset to the default control color.
    ''' </summary>
    Private Sub rdo_Clicked(sender As Object, e As EventArgs)
        Dim Selected As String = ""
        Selected = sender.name
        Dim strTextArray() As String = Split(Trim(Selected), ".")
        radioSelectExam = strTextArray(1)
        For Each ctrl As Control In dynamicTable.Controls
            If TypeOf ctrl Is Button Then
                If ctrl.Name = "In." & radioSelectExam Then
                    ctrl.BackColor = Color.Orange
                Else
                    ctrl.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as rdo_Clicked, for the PPE table and radioSelectExamppe.
    ''' </summary>
    Private Sub rdo_ppe_Clicked(sender As Object, e As EventArgs)
        Dim Selected As String = ""
        Selected = sender.name
        Dim strTextArray() As String = Split(Trim(Selected), ".")
        radioSelectExamppe = strTextArray(1)
        For Each ctrl As Control In dynamicTablePPE.Controls
            If TypeOf ctrl Is Button Then
                If ctrl.Name = "In." & radioSelectExamppe Then
                    ctrl.BackColor = Color.Orange
                Else
                    ctrl.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Enables or disables the exam configuration menu item based on the selected exam's own author
    ''' database. ExamSelected is a SrNo, and CInt ensures that only a number goes into the
    ''' concatenated query.
    ''' </summary>
    Private Sub EnableDisableExamConfig(ExamSelected)
        Dim Index = CInt(ExamSelected)
        Dim ExamPath As String = ""
        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim strSelect As String
        strSelect = "Select ExamPath From ExamInfo where SrNo =" & Index
        Dim dbcmd As New OleDbCommand(strSelect, DB)
        Dim strReader As OleDbDataReader = dbcmd.ExecuteReader()
        ' With several rows the last one read wins; with none, ExamPath stays empty.
        While strReader.Read
            ExamPath = strReader(0)
        End While
        DB.Close()
        Dim DB1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExamPath & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=AUTHOR_DB_PASSWORD")
        DB1.Open()
        Dim strSelect1 As String
        ' [Index] is bracketed because INDEX is a reserved word in Jet SQL.
        strSelect1 = "Select EnableLogin From AdminConfig where [Index] =1"
        ' Stays False if AdminConfig has no row with Index 1, which disables the menu item.
        Dim ControlEnable As Boolean
        Dim dbcmd1 As New OleDbCommand(strSelect1, DB1)
        Dim strReader1 As OleDbDataReader = dbcmd1.ExecuteReader()
        While strReader1.Read
            ControlEnable = strReader1(0)
        End While
        DB1.Close()
        If ControlEnable Then
            OptionsToolStripMenuItem1.Enabled = True
            OptionsToolStripMenuItem1.ToolTipText = "View Exam Configuration."
        Else
            OptionsToolStripMenuItem1.Enabled = False
            OptionsToolStripMenuItem1.ToolTipText = "Viewing Exam Configuration by candidates is disabled by exam author."
        End If
    End Sub
    ''' <summary>
    ''' Reapplies the orange highlight for the current radioSelectExam without a click.
    ''' CreateControls calls it after checking a radio in code.
    ''' </summary>
    Private Sub updateRadio()
        For Each ctrl As Control In dynamicTable.Controls
            If TypeOf ctrl Is Button Then
                If ctrl.Name = "In." & radioSelectExam Then

                    ctrl.BackColor = Color.Orange

                Else
                    ctrl.BackColor = System.Drawing.SystemColors.Control

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Grows LblExam to CurrentExamNumber and places a fixed-size, bottom-left aligned label at the
    ''' given column and row.
    ''' </summary>
    Private Sub CreateLabel(ByVal str As String, ByVal rownum As Integer, ByVal columnnum As Integer)
        ReDim Preserve LblExam(CurrentExamNumber)
        LblExam(CurrentExamNumber) =
            New System.Windows.Forms.Label()
        LblExam(CurrentExamNumber).Size = New System.Drawing.Size(300, 30)
        LblExam(CurrentExamNumber).AutoSize = False
        LblExam(CurrentExamNumber).TextAlign = ContentAlignment.BottomLeft
        LblExam(CurrentExamNumber).Text = str
        LblExam(CurrentExamNumber).Name = "Lb." & CurrentExamNumber
        LblExam(CurrentExamNumber).Font = New System.Drawing.Font("Segoe UI", 11.25!,
            System.Drawing.FontStyle.Regular,
            System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dynamicTable.Controls.Add(LblExam(CurrentExamNumber), columnnum, rownum)
    End Sub


    ''' <summary>
    ''' Adds the row's View Lesson button at column 5. Its name, "In." plus CurrentLessonNumber, is
    ''' the suffix that rdoLesson_Clicked matches to highlight it.
    ''' </summary>
    Private Sub CreateButtonLesson(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve ButtonStartLesson(CurrentLessonNumber)
        ButtonStartLesson(CurrentLessonNumber) =
            New System.Windows.Forms.Button()
        ButtonStartLesson(CurrentLessonNumber).Size = New System.Drawing.Size(200, 30)
        ButtonStartLesson(CurrentLessonNumber).BackColor = System.Drawing.SystemColors.Control
        ButtonStartLesson(CurrentLessonNumber).Text = "View Lesson"
        ButtonStartLesson(CurrentLessonNumber).TextAlign = ContentAlignment.MiddleCenter
        ButtonStartLesson(CurrentLessonNumber).Name = "In." & CurrentLessonNumber
        ButtonStartLesson(CurrentLessonNumber).Font = New System.Drawing.Font("Segoe UI", 11.25!,
            System.Drawing.FontStyle.Regular,
            System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ButtonStartLesson(CurrentLessonNumber).Anchor = AnchorStyles.Top Or AnchorStyles.Left
        dynamicTableLesson.Controls.Add(ButtonStartLesson(CurrentLessonNumber), 5, rownum)
        AddHandler ButtonStartLesson(CurrentLessonNumber).Click, AddressOf Button_Start_Lesson_Click

        ' A new ToolTip is created for each button, in balloon style, with delays in milliseconds:
        ' it shows after 500 and hides after 5000.
        Dim toolTip1 As New ToolTip()
        toolTip1.UseFading = True
        toolTip1.UseAnimation = True
        toolTip1.IsBalloon = True
        toolTip1.ShowAlways = True

        ' Set up the delays for the ToolTip.
        toolTip1.AutoPopDelay = 5000
        toolTip1.InitialDelay = 500
        toolTip1.ReshowDelay = 500
        toolTip1.IsBalloon = True
        toolTip1.SetToolTip(Me.ButtonStartLesson(CurrentLessonNumber), "Click to view the lesson.")

    End Sub


End Class
