' Builds and shows the exam paper lists on this form and handles its start-up, tab switching,
' embedded meeting browser and exit. CreateExamListTextFilePPE scans each subfolder of the program
' data folder for a ppe.enc file and writes five "Key# value" lines per exam into DataFilePPE.txt.
' ReadExamListTextFilePPE reads that file back and passes each complete group of five lines to
' InsertRecordInDBPPE, which adds a row to the ExamInfoPPE table. The text file is the hand-off
' between these two methods, so the scan has to run before the reader, which opens the file with
' FileMode.Open and fails if it is missing. The grid builders and the two header builders share
' the same seven column proportions, so the header labels line up over the list columns.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Compression
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Dns
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header table currently shown in Panel7; AdjustTablepanel2 keeps it so that the next call can
    ''' remove and dispose it instead of stacking a second header.
    ''' </summary>
    Private examHeaderTable As TableLayoutPanel
    ''' <summary>
    ''' Header table currently shown in PanelQPaperTitle; AdjustTablepanel3 replaces and disposes it
    ''' the same way.
    ''' </summary>
    Private paperHeaderTable As TableLayoutPanel

#Region "Option for listing PPE Files"
    ''' <summary>
    ''' Streams DataFilePPE.txt line by line and keeps the latest Name, Path, Author, Date and
    ''' Version values. Each key match adds one to tot, and every fifth match flushes one database
    ''' record with a running serial number starting at 1. Values are not cleared after a flush, so
    ''' any key missing from the next group keeps the previous exam's value.
    ''' </summary>
    Private Sub ReadExamListTextFilePPE()
        Dim fs As New FileStream(ProgramData_Path() & "\DataFilePPE.txt", FileMode.Open, FileAccess.Read)
        Dim sr1 As New StreamReader(fs)
        sr1.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim fstring As String
        Dim cnt As Integer
        Dim tot As Integer
        Dim ExcPath As String
        Dim ExcName As String
        Dim ExcVer As String
        Dim ExcDate As String
        Dim ExcAuth As String
        cnt = 0
        tot = 0
        ExcName = ""
        ExcPath = ""
        ExcAuth = ""
        ExcDate = ""
        ExcVer = ""
        Do While sr1.Peek() <> -1
            fstring = sr1.ReadLine()
            Dim Valu As String = ProcessLine(fstring)
            ' InStr returns a position, so any nonzero result counts as a match; a single line can
            ' match more than one key if ProcessLine's result contains several of the words.
            If InStr(Valu, "Name") Then
                ' Only the text between the first and second "#" is kept, so a "#" inside a path
                ' or name cuts the value short. The writer puts a space after "#", so every value
                ' starts with a space.
                Dim split As String() = fstring.Split("#")
                ExcName = split(1)
                tot += 1
            End If
            If InStr(Valu, "Path") Then
                Dim split As String() = fstring.Split("#")
                ExcPath = split(1)
                tot += 1
            End If
            If InStr(Valu, "Author") Then
                Dim split As String() = fstring.Split("#")
                ExcAuth = split(1)
                tot += 1
            End If
            If InStr(Valu, "Date") Then
                Dim split As String() = fstring.Split("#")
                ExcDate = split(1)
                tot += 1
            End If
            If InStr(Valu, "Version") Then
                Dim split As String() = fstring.Split("#")
                ExcVer = split(1)
                tot += 1
            End If
            ' tot counts key matches, not distinct keys. A group is recognised by reaching five
            ' matches, so the writer's five-lines-per-folder layout is what keeps records aligned.
            If tot = 5 Then
                cnt += 1
                InsertRecordInDBPPE(cnt, ExcName, ExcPath, ExcAuth, ExcDate, ExcVer)
                tot = 0
            End If
        Loop
        sr1.Close()
    End Sub
    ''' <summary>
    ''' Opens a new connection for each record and inserts one row. Only the name and path are
    ''' trimmed; author, date and version keep the leading space left by the "# " separator.
    ''' </summary>
    Private Sub InsertRecordInDBPPE(ByVal Sr As Integer, ByVal ExName As String, ByVal ExPath As String, ByVal ExAuthor As String, ByVal ExDate As String, ByVal ExVer As String)
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        cn.Open()
        ' OLE DB binds "?" placeholders by position, not by the parameter names below, so the Add
        ' order must match the table's column order exactly.
        Dim str As String = "Insert Into ExamInfoPPE Values(?,?,?,?,?,?,?)"
        Dim cmd As New OleDbCommand(str, cn)
        cmd.Parameters.AddWithValue("@Sr", CType(Sr, String))
        cmd.Parameters.AddWithValue("@ExName", ExName.Trim)
        ' The exam name fills both the second and the third column.
        cmd.Parameters.AddWithValue("@ExName2", ExName.Trim)
        cmd.Parameters.AddWithValue("@ExPath", ExPath.Trim)
        ' If(x, "") swaps Nothing for an empty string, so a missing value is stored as empty text
        ' instead of failing the insert.
        cmd.Parameters.AddWithValue("@ExDate", If(ExDate, ""))
        cmd.Parameters.AddWithValue("@ExAuthor", If(ExAuthor, ""))
        cmd.Parameters.AddWithValue("@ExVer", If(ExVer, ""))
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub
    ''' <summary>
    ''' Reconfigures the shared dynamicTablePPE for a list of ExNum exams and places it in
    ''' PanelQuestionPaper. ExNum arrives as a string and is converted implicitly wherever it is
    ''' used as a number, so non-numeric text throws.
    ''' </summary>
    Private Sub CreateDynamicTablePPE(ByVal ExNum As String)
        dynamicTablePPE.Location = New System.Drawing.Point(30, 150)
        dynamicTablePPE.Name = "TableControls"
        dynamicTablePPE.AutoScroll = True
        dynamicTablePPE.ColumnCount = 7
        dynamicTablePPE.RowCount = ExNum
        dynamicTablePPE.Dock = System.Windows.Forms.DockStyle.Fill
        ' The table is reused on each reload: styles of the last list are dropped first.
        dynamicTablePPE.ColumnStyles.Clear()
        dynamicTablePPE.RowStyles.Clear()
        ' Percent styles are shared out in proportion to their total, here 220
        ' (6+65+30+35+28+28+28). The name column therefore gets 65/220, about 29.5% of the width,
        ' and the narrow first column about 2.7%.
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 6))
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTablePPE.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        Dim a As Integer = 0
        Dim b As Double
        If ExNum = 0 Then
            b = 1
        Else
            b = 100 / ExNum
        End If
        ' The loop runs from 0 to ExNum inclusive, so ExNum "3" adds four 40-pixel rows, one more
        ' than RowCount. ExNum "0" still adds one row.
        For a = 0 To ExNum
            dynamicTablePPE.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        Next
        PanelQuestionPaper.Controls.Add(dynamicTablePPE)
    End Sub
    ''' <summary>
    ''' Builds a fresh one-row header for the question-paper list using the same seven column
    ''' proportions as dynamicTablePPE. The four bold titles sit in columns 1 to 4, leaving column 0
    ''' and the last two columns empty to match the list layout.
    ''' </summary>
    Private Sub AdjustTablepanel3()
        Dim tl As System.Windows.Forms.TableLayoutPanel
        tl = New System.Windows.Forms.TableLayoutPanel
        tl.Location = New System.Drawing.Point(30, 150)
        tl.Name = "TableControls1"
        tl.ColumnCount = 7
        tl.RowCount = 1
        tl.Dock = System.Windows.Forms.DockStyle.Fill
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 6))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        tl.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        Dim Label1 As New Label
        Label1.Text = "Exam Name"
        Label1.AutoSize = True
        Label1.Anchor = AnchorStyles.Left
        Label1.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label1, 1, 0)
        Dim Label2 As New Label
        Label2.Text = "Version"
        Label2.AutoSize = True
        Label2.Anchor = AnchorStyles.Left
        Label2.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label2, 2, 0)
        Dim Label3 As New Label
        Label3.Text = "Exam Author"
        Label3.AutoSize = True
        Label3.Anchor = AnchorStyles.Left
        Label3.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label3, 3, 0)
        Dim Label4 As New Label
        Label4.Text = "Date Created"
        Label4.AutoSize = True
        Label4.Anchor = AnchorStyles.Left
        Label4.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label4, 4, 0)
        ' The previous header is removed and disposed first, so repeated reloads leave exactly one
        ' header in PanelQPaperTitle.
        If paperHeaderTable IsNot Nothing Then
            PanelQPaperTitle.Controls.Remove(paperHeaderTable)
            paperHeaderTable.Dispose()
        End If
        paperHeaderTable = tl
        PanelQPaperTitle.Controls.Add(tl)
    End Sub
    ''' <summary>
    ''' Rebuilds DataFilePPE.txt from scratch and returns the number of subfolders that contain
    ''' ppe.enc.
    ''' </summary>
    Private Function CreateExamListTextFilePPE() As Integer
        If File.Exists(ProgramData_Path() & "\DataFilePPE.txt") Then
            File.Delete(ProgramData_Path() & "\DataFilePPE.txt")
        End If
        Dim di As New DirectoryInfo(ProgramData_Path())
        Dim aryFi As FileInfo() = di.GetFiles("*.exe")
        Dim dirs As DirectoryInfo() = di.GetDirectories("*.*")
        Dim cnt As Integer
        Dim dii As DirectoryInfo
        ' FileMode.Create truncates any existing file, so the list always reflects only the
        ' current scan.
        Dim fs As New FileStream(ProgramData_Path() & "\DataFilePPE.txt", FileMode.Create, FileAccess.Write)
        Dim sr1 As New StreamWriter(fs)
        cnt = 0
        For Each dii In dirs
            Dim ff As String = ""
            ff = dii.FullName & "\ppe.enc"
            If File.Exists(ff) Then
                ' The count goes up before parsing, so a folder whose parse throws is still
                ' counted even though none of its lines are written.
                cnt += 1
                Try
                    Dim currentDir As New DirectoryInfo(dii.FullName)
                    Dim txt As String = File.ReadAllText(ff)
                    txt = txt.Replace(vbCrLf, "")
                    ' Example: trimmed text "Exam_v3" has length 7 and its last "_" at index 4, so
                    ' lcount is 7-4-2 = 1 and ver is the single character at index 6, "3". The one
                    ' character after "_" is skipped. Text with no "_" gives lastLoc -1, and
                    ' Substring(0, -1) throws into the Catch.
                    Dim lastLoc As Integer = txt.Trim.LastIndexOf("_")
                    Dim lcount As Integer = txt.Trim.Length - lastLoc - 2
                    Dim examname As String = txt.Trim.Substring(0, lastLoc)
                    Dim ver As String = txt.Trim.Substring(lastLoc + 2, lcount)
                    ' A version with no dot gets ".0" appended, so "3" is stored as "3.0" and
                    ' "2.1" stays as it is.
                    If ver.Contains(".") Then
                    Else
                        ver = ver + ".0"
                    End If
                    ' The folder name must have at least three "_"-separated parts, read as name,
                    ' author and date; with fewer, the Date line throws before any line is written.
                    Dim spl As String() = dii.Name.Split("_")
                    ' Lines are written as "Key# value", which is the form the reader splits on
                    ' "#". The name, author and date come from the folder name, not from ppe.enc.
                    sr1.WriteLine("Date" & "# " & spl(2))
                    sr1.WriteLine("Path" & "# " & dii.FullName)
                    sr1.WriteLine("Name" & "# " & spl(0))
                    sr1.WriteLine("Author" & "# " & spl(1))
                    sr1.WriteLine("Version" & "# " & ver)
                Catch ex As Exception
                    Console.WriteLine("Error accessing")
                End Try
            End If
        Next
        sr1.Close()
        Return cnt
    End Function
#End Region

#Region "Form Load and Paint"
    ''' <summary>
    ''' Picks custombanner.png over banner.png when it exists, fills the three tab lists, starts the
    ''' embedded browser and sets fullver, which later decides how exit and close behave. The update
    ''' check only changes a menu caption when an update is reported.
    ''' </summary>
    Private Sub frmTestModule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png")
        Else
            picBanner.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png")
        End If
        lblVersion.Text = "Version : " & "2.0.0"
        lblcopyright.Text = "Copyright © 2023 Ellerix.com"
        LoadFormControls()
        LoadFormControlsPPE()
        LoadFormControlsLesson()
        initbrowser()
        fullver = GetPassFileInfo()
        Dim updtavail As Boolean = False
        updtavail = CheckExamEngineUpdates()
        Dim Objc As New DllManualSettings.ClsSettings
        Dim ch As Integer = Objc.ChangeSettings
        If updtavail = True Then
            CheckForUpdatesToolStripMenuItem.Text = "New Version Available!"
        End If
        Dim Objc1 As New DllManualSettings.ClsSettings
        Dim ch1 As Integer = Objc1.ChangeSettings1
    End Sub

    ''' <summary>
    ''' The fullscreen label, button and menu items are available only while tabCollab is active.
    ''' </summary>
    Private Sub tabLessons_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabLessons.Enter
        Label3.Visible = False
        cmdFullscreen.Visible = False
        FullSceenModeToolStripMenuItem.Enabled = False
        NormalScreenModeToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Tests tab: hides the fullscreen controls and disables the screen-mode menu items, the same
    ''' as the Lessons tab.
    ''' </summary>
    Private Sub tabTests_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTests.Enter
        Label3.Visible = False
        cmdFullscreen.Visible = False
        FullSceenModeToolStripMenuItem.Enabled = False
        NormalScreenModeToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Collaboration tab: shows the fullscreen controls and enables the screen-mode menu items.
    ''' </summary>
    Private Sub tabCollab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabCollab.Enter
        Label3.Visible = True
        cmdFullscreen.Visible = True
        FullSceenModeToolStripMenuItem.Enabled = True
        NormalScreenModeToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' Creates the meeting browser inside Panel11. Any failure, including CEF start-up, is reported
    ''' in a message box and the form still loads.
    ''' </summary>
    Private Sub initbrowser()
        Try
            Dim settings = New CefSharp.WinForms.CefSettings()
            settings.CefCommandLineArgs.Add("enable-media-stream", "1")
            settings.CefCommandLineArgs.Add("allow-running-insecure-content", "1")
            ' In Chromium, this flag grants camera and microphone requests without showing a
            ' permission prompt.
            settings.CefCommandLineArgs.Add("use-fake-ui-for-media-stream", "1")
            settings.CefCommandLineArgs.Add("enable-speech-input", "1")
            settings.CefCommandLineArgs.Add("enable-usermedia-screen-capturing", "1")
            ' CefSharp allows Cef.Initialize only once per process; InitDone guards against a
            ' second call when the form is opened again.
            If Not InitDone Then
                CefSharp.Cef.Initialize(settings)
                InitDone = True
            End If
            ' Each call creates a new browser control on the public meeting site and adds it to
            ' Panel11 filling the panel.
            browser = New CefSharp.WinForms.ChromiumWebBrowser("https://meet.jit.si/", Nothing)
            browser.BringToFront()
            Panel11.Controls.Add(browser)
            browser.Dock = DockStyle.Fill
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same header as AdjustTablepanel3, but for the main exam list in Panel7, tracked through
    ''' examHeaderTable.
    ''' </summary>
    Private Sub AdjustTablepanel2()
        Dim tl As System.Windows.Forms.TableLayoutPanel
        tl = New System.Windows.Forms.TableLayoutPanel
        tl.Location = New System.Drawing.Point(30, 150)
        tl.Name = "TableControls1"
        tl.ColumnCount = 7
        tl.RowCount = 1
        tl.Dock = System.Windows.Forms.DockStyle.Fill
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 6))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        tl.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))

        Dim Label1 As New Label
        Label1.Text = "Exam Name"
        Label1.AutoSize = True
        Label1.Anchor = AnchorStyles.Left
        Label1.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label1, 1, 0)
        Dim Label2 As New Label
        Label2.Text = "Version"
        Label2.AutoSize = True
        Label2.Anchor = AnchorStyles.Left
        Label2.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label2, 2, 0)
        Dim Label3 As New Label
        Label3.Text = "Exam Author"
        Label3.AutoSize = True
        Label3.Anchor = AnchorStyles.Left
        Label3.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label3, 3, 0)
        Dim Label4 As New Label
        Label4.Text = "Date Created"
        Label4.AutoSize = True
        Label4.Anchor = AnchorStyles.Left
        Label4.Font = New Font("Segoe UI", 11.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tl.Controls.Add(Label4, 4, 0)
        ' The old header is removed and disposed before the new one is added, so only one header
        ' remains.
        If examHeaderTable IsNot Nothing Then
            Panel7.Controls.Remove(examHeaderTable)
            examHeaderTable.Dispose()
        End If
        examHeaderTable = tl
        Panel7.Controls.Add(tl)
    End Sub
    ''' <summary>
    ''' Same layout as CreateDynamicTablePPE, applied to the shared dynamicTable and placed in
    ''' PanelMain; it also adds ExNum + 1 row styles.
    ''' </summary>
    Private Sub CreateDynamicTable(ByVal ExNum As String)
        dynamicTable.Location = New System.Drawing.Point(30, 150)
        dynamicTable.Name = "TableControls"
        dynamicTable.AutoScroll = True
        dynamicTable.ColumnCount = 7
        dynamicTable.RowCount = ExNum
        dynamicTable.Dock = System.Windows.Forms.DockStyle.Fill
        ' The table is reused on each reload: styles of the last list are dropped first.
        dynamicTable.ColumnStyles.Clear()
        dynamicTable.RowStyles.Clear()
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 6))
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        dynamicTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28))
        Dim a As Integer = 0
        Dim b As Double
        If ExNum = 0 Then
            b = 1
        Else
            b = 100 / ExNum
        End If
        For a = 0 To ExNum
            dynamicTable.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        Next
        PanelMain.Controls.Add(dynamicTable)
    End Sub
#End Region

#Region "Exit Command Button"
    ''' <summary>
    ''' In the full version this ends the application. Otherwise it opens a Reg form and disposes
    ''' only this form, so the application keeps running with Reg shown.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        If fullver = True Then
            Application.Exit()
        Else
            Dim rg As New Reg
            rg.Show()
            Me.Dispose()
        End If
    End Sub
#End Region

#Region "Import Command Button"
    Private Sub cmdImportTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImportTest.Click
        ImportTest()
    End Sub
#End Region


    ''' <summary>
    ''' When Browse is True the form is only disposed, whatever fullver is. Otherwise the full
    ''' version exits the application, and the other case opens Reg before disposing this form, the
    ''' same as cmdExit_Click.
    ''' </summary>
    Private Sub frmTestModule_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If fullver = True Then
            If Browse = True Then
                Me.Dispose()
            Else
                Application.Exit()
            End If
        Else
            If Browse = True Then
                Me.Dispose()
            Else
                Dim rg As New Reg
                rg.Show()
                Me.Dispose()
            End If
        End If
    End Sub

End Class
