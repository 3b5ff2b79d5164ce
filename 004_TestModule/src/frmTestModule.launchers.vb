Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The row buttons of the three lists and the launches of the other programs of the suite, which
''' sit side by side with this program in its folder.
''' </summary>
Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only when the licence pass file is there and the registration library accepts it:
    ''' then the full programs start, else the demo ones.
    ''' </summary>
    Public Shared Function GetPassFileInfo() As Boolean
        Dim PD As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
        If Not File.Exists(PD & "\user\PassFile.enc") Then Return False
        Dim DriveName As String = My.Application.Info.DirectoryPath.Substring(0, 1)
        Dim regSwitch As New clsRegistration.RegistrationClass
        Return regSwitch.IsMainValid(Reg.GetPID(), PD, DriveName)
    End Function

    ''' <summary>
    ''' Starts an engine with "&lt;folder&gt; &lt;keyword&gt;", the command line the engines parse,
    ''' and waits for it. Only the last segment of the folder path is passed.
    ''' </summary>
    Sub ShellandWaitMenu(ProcessPath As String, ExamFolder As String, Keyword As String)
        Dim FolderName As String = Path.GetFileName(ExamFolder.Replace("\", "/").TrimEnd("/"c))
        StartAndWait(ProcessPath, Trim(FolderName & " " & Keyword))
    End Sub

    Sub ShellandWaitAuth(ProcessPath As String)
        StartAndWait(ProcessPath, "")
    End Sub

    ''' <summary>
    ''' A .NET program is started directly on Windows and through the mono runtime elsewhere.
    ''' </summary>
    Private Sub StartAndWait(ProcessPath As String, Arguments As String)
        Try
            If Not File.Exists(ProcessPath) Then Throw New FileNotFoundException(ProcessPath)
            Dim myProcess As New Process()
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                ' The runtime finds the program's folder, its .config and its libraries only from
                ' a path in the local form.
                myProcess.StartInfo.FileName = "mono"
                myProcess.StartInfo.Arguments = """" & Path.GetFullPath(ProcessPath) & """ " & Arguments
            Else
                myProcess.StartInfo.FileName = ProcessPath
                myProcess.StartInfo.Arguments = Arguments
            End If
            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
            myProcess.Start()
            ' Lets the window finish hiding before this thread waits.
            Application.DoEvents()
            myProcess.WaitForExit()
            myProcess.Close()
        Catch
            MessageBox.Show("Could not start process ", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Row index N from a row control named "Rd.N", "In.N" or "Del.N".
    ''' </summary>
    Private Function RowOf(sender As Object) As Integer
        Return CInt(Split(Trim(sender.Name), ".")(1))
    End Function

    ''' <summary>
    ''' The folder of list row N (SrNo N + 1) of ExamInfo, ExamInfoPPE or NotesInfo.
    ''' </summary>
    Private Function RowPath(Table As String, PathColumn As String, Row As Integer) As String
        Dim RowFolder As String = ""
        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim dbcmd As New OleDbCommand("Select " & PathColumn & " From " & Table & " where SrNo = ?", DB)
        dbcmd.Parameters.AddWithValue("@SrNo", Row + 1)
        Dim dr As OleDbDataReader = dbcmd.ExecuteReader()
        While dr.Read()
            RowFolder = dr(0)
        End While
        DB.Close()
        Return RowFolder
    End Function

    Private Sub CreateButton(ByVal str As String, ByVal rownum As Integer)
        ReDim Preserve ButtonInstall(CurrentExamNumber)
        ButtonInstall(CurrentExamNumber) = New Button
        ButtonInstall(CurrentExamNumber).Size = New Size(200, 30)
        ButtonInstall(CurrentExamNumber).BackColor = SystemColors.Control
        ButtonInstall(CurrentExamNumber).Text = "Start Test"
        ButtonInstall(CurrentExamNumber).TextAlign = ContentAlignment.MiddleCenter
        ButtonInstall(CurrentExamNumber).Name = "In." & CurrentExamNumber
        ButtonInstall(CurrentExamNumber).Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ButtonInstall(CurrentExamNumber).Anchor = AnchorStyles.Top + AnchorStyles.Left
        dynamicTable.Controls.Add(ButtonInstall(CurrentExamNumber), 5, rownum)
        AddHandler ButtonInstall(CurrentExamNumber).Click, AddressOf Button_Install_Click
        Dim ToolTip1 As New ToolTip
        ToolTip1.SetToolTip(ButtonInstall(CurrentExamNumber), "Click to start the test.")
    End Sub

    Private Sub CreateButtonRemove(ByVal str As String, ByVal rownum As Integer)
        Dim ButtonRemove As New Button
        ButtonRemove.Size = New Size(200, 30)
        ButtonRemove.BackColor = SystemColors.Control
        ButtonRemove.Text = "Remove Test"
        ButtonRemove.TextAlign = ContentAlignment.MiddleCenter
        ButtonRemove.Name = "Del." & CurrentExamNumber
        ButtonRemove.Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ButtonRemove.Anchor = AnchorStyles.Top + AnchorStyles.Left
        If str.Contains("Demo_Ellerix_06-04-21") Then
            ButtonRemove.Enabled = False
        End If
        dynamicTable.Controls.Add(ButtonRemove, 6, rownum)
        AddHandler ButtonRemove.Click, AddressOf Button_Remove_Click
        Dim ToolTip1 As New ToolTip
        ToolTip1.SetToolTip(ButtonRemove, "Click to remove the test module.")
    End Sub

    Private Sub CreateButtonRemoveLesson(ByVal str As String, ByVal rownum As Integer)
        Dim ButtonRemove As New Button
        ButtonRemove.Size = New Size(200, 30)
        ButtonRemove.BackColor = SystemColors.Control
        ButtonRemove.Text = "Remove Lesson"
        ButtonRemove.TextAlign = ContentAlignment.MiddleCenter
        ButtonRemove.Name = "Del." & CurrentLessonNumber
        ButtonRemove.Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ButtonRemove.Anchor = AnchorStyles.Top + AnchorStyles.Left
        If str.Contains("Demo_Ellerix_27-09-21") Then
            ButtonRemove.Enabled = False
        End If
        dynamicTableLesson.Controls.Add(ButtonRemove, 6, rownum)
        AddHandler ButtonRemove.Click, AddressOf Button_Remove_Lesson_Click
        Dim ToolTip1 As New ToolTip
        ToolTip1.SetToolTip(ButtonRemove, "Click to remove the lesson.")
    End Sub

    ''' <summary>
    ''' Take a test: the exam engine with the exam folder alone.
    ''' </summary>
    Private Sub Button_Install_Click(sender As Object, e As EventArgs)
        radioSelectExam = RowOf(sender)
        rdoExam(radioSelectExam).Checked = True
        updateRadio()
        Dim ExamEngine As String
        If GetPassFileInfo() Then
            ExamEngine = My.Application.Info.DirectoryPath & "\ExamSimulator.exe"
        Else
            ExamEngine = My.Application.Info.DirectoryPath & "\ExamSimulator-Demo.exe"
        End If
        Dim ExamFolder As String = RowPath("ExamInfo", "ExamPath", radioSelectExam)
        Me.Hide()
        ShellandWaitMenu(ExamEngine, ExamFolder, "")
        Me.Show()
    End Sub

    Private Sub Button_Remove_Click(sender As Object, e As EventArgs)
        radioSelectExam = RowOf(sender)
        rdoExam(radioSelectExam).Checked = True
        updateRadio()
        RemoveTestModuleToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' View a lesson: the content engine with the lesson folder.
    ''' </summary>
    Private Sub Button_Start_Lesson_Click(sender As Object, e As EventArgs)
        radioSelectLesson = RowOf(sender)
        rdoLesson(radioSelectLesson).Checked = True
        updateRadioLesson()
        Dim LessonFolder As String = RowPath("NotesInfo", "NotesPath", radioSelectLesson)
        Me.Hide()
        ShellandWaitMenu(My.Application.Info.DirectoryPath & "\CBTBravavio.exe", LessonFolder, "")
        Me.Show()
    End Sub

    ''' <summary>
    ''' Start a paper: the paper engine with the paper folder alone.
    ''' </summary>
    Private Sub Button_Install_PPE_Click(sender As Object, e As EventArgs)
        radioSelectExamppe = RowOf(sender)
        rdoExamPPE(radioSelectExamppe).Checked = True
        updateRadioppe()
        Dim engineLoc As String
        If GetPassFileInfo() Then
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo.exe"
        Else
            engineLoc = My.Application.Info.DirectoryPath & "\IxlaNo-Demo.exe"
        End If
        Dim PaperFolder As String = RowPath("ExamInfoPPE", "ExamPath", radioSelectExamppe)
        Me.Hide()
        ShellandWaitMenu(engineLoc, PaperFolder, "")
        Me.Show()
    End Sub

    Private Sub Button_Remove_PPE_Click(sender As Object, e As EventArgs)
        RemovePaperToolStripMenuItem_Click(sender, e)
    End Sub
End Class
