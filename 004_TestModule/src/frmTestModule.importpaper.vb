Imports System.Net
Imports System.IO
Imports System.IO.Compression
Imports System.Data.OleDb
Imports System.Net.NetworkInformation
Imports System.Text

Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

#Region "Menu Bar"

#Region "File Menu"

#Region "Add Test Module"

#Region "Import Author File(.auth)"
    Private Sub ImportTestPPE()
        Dim oFD As New OpenFileDialog()
        oFD.Filter = "Author Files|*.auth"
        oFD.Title = "Select a author File"

        Try
            If oFD.ShowDialog() = DialogResult.OK Then
                If oFD.FileName <> "" Then

                    Dim td = ProgramData_Path() & "\Temp"

                    If IO.Directory.Exists(td) Then
                        Directory.Delete(td, True)
                    End If
                    IO.Directory.CreateDirectory(td)

                    Dim tempPath = ProgramData_Path() & "\Temp"

                    Dim lastindx As Integer = oFD.FileName.Trim().LastIndexOfAny({"\"c, "/"c})
                    Dim strFName As String = oFD.FileName.Substring(lastindx + 1, oFD.FileName.Length - lastindx - 1)

                    Dim strExName() As String = strFName.Split(".")
                    Dim strName As String = strExName(0)

                    Dim strStudExamName() As String = strName.Split("\")
                    Dim strExamName As String = strStudExamName(strStudExamName.Length - 1)

                    Dim sdestinationZipFileName As String = ProgramData_Path() & "\Temp" & "\" & strExamName & ".zip"

                    Dim strOrgZipFile As String = ProgramData_Path() & "\Temp" & "\" & strExamName & ".zip"
                    Dim sdestinationPath As String = ProgramData_Path() & "\Temp" & "\" & strExamName


                    File.Copy(oFD.FileName.Trim(), strOrgZipFile.Trim())

                    ZipFile.ExtractToDirectory(strOrgZipFile.Trim, sdestinationPath)

                    If File.Exists(sdestinationPath & "\ppe.enc") = True Then

                        Dim strVerDet As String = File.ReadAllText(tempPath + "\" + strExamName & "\ppe.enc")
                        strVerDet = strVerDet.Replace(vbCrLf, "")

                        Dim len1 As Integer = strVerDet.Trim.LastIndexOf("_")
                        Dim len2 As Integer = strVerDet.Trim.Length - len1 - 2

                        Dim sExamName As String = strVerDet.Trim().Substring(0, len1)
                        Dim sVerDet As String = strVerDet.Trim().Substring(len1 + 2, len2)
                        If sVerDet.Contains(".") = True Then
                        Else
                            sVerDet = sVerDet & ".0"
                        End If
                        Dim strexampath As String = ProgramData_Path() & "\" & sExamName.Trim()
                        addNameppe = strexampath
                        If Directory.Exists(strexampath) = True Then

                            Dim strVerDetApp As String = File.ReadAllText(strexampath & "\" & "ppe.enc")
                            strVerDetApp = strVerDetApp.Replace(vbCrLf, "")

                            Dim len1app As Integer = strVerDetApp.Trim.LastIndexOf("_")
                            Dim len2app As Integer = strVerDetApp.Trim.Length - len1app - 2

                            Dim sExamNameapp As String = strVerDetApp.Trim().Substring(0, len1app)
                            Dim sVerDetapp As String = strVerDetApp.Trim().Substring(len1app + 2, len2app)
                            If sVerDetapp.Contains(".") = True Then
                            Else
                                sVerDetapp = sVerDetapp & ".0"

                            End If

                            Dim versionapp As Version = New Version(sVerDetapp)
                            Dim sversion As Version = New Version(sVerDet)


                            If versionapp > sversion Then
                                Dim msgresult As MsgBoxResult = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                If msgresult = MsgBoxResult.Ok Then
                                    Try
                                        If Directory.Exists(strexampath & "\" & "Reports") Then Directory.Delete(strexampath & "\" & "Reports", True)
                                        If Directory.Exists(strexampath & "\" & "results") Then Directory.Delete(strexampath & "\" & "results", True)
                                        Directory.Delete(strexampath, True)
                                        Directory.CreateDirectory(strexampath)
                                        Dim diSourceDir As New DirectoryInfo(sdestinationPath)
                                        Dim sourcefiles As FileInfo() = diSourceDir.GetFiles
                                        For Each sf As FileInfo In sourcefiles
                                            sf.CopyTo(strexampath & "\" & sf.Name)
                                        Next

                                        Directory.CreateDirectory(strexampath & "\" & "Reports")
                                        Directory.CreateDirectory(strexampath & "\" & "results")
                                    Catch ex As Exception
                                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                        If File.Exists(sdestinationZipFileName.Trim()) = True Then
                                            File.Delete(sdestinationZipFileName)
                                        End If
                                        If Directory.Exists(tempPath) = True Then
                                            Directory.Delete(tempPath, True)
                                        End If
                                        Exit Sub
                                    End Try

                                Else
                                    MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                    If File.Exists(sdestinationZipFileName.Trim()) = True Then
                                        File.Delete(sdestinationZipFileName)
                                    End If
                                    If Directory.Exists(tempPath) = True Then
                                        Directory.Delete(tempPath, True)
                                    End If
                                    Exit Sub
                                End If
                            ElseIf versionapp < sversion Then
                                Dim msgresult As MsgBoxResult = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                If msgresult = MsgBoxResult.Ok Then
                                    Try
                                        If Directory.Exists(strexampath & "\" & "Reports") Then Directory.Delete(strexampath & "\" & "Reports", True)
                                        If Directory.Exists(strexampath & "\" & "results") Then Directory.Delete(strexampath & "\" & "results", True)
                                        Directory.Delete(strexampath, True)
                                        Directory.CreateDirectory(strexampath)
                                        Dim diSourceDir As New DirectoryInfo(sdestinationPath)
                                        Dim sourcefiles As FileInfo() = diSourceDir.GetFiles
                                        For Each sf As FileInfo In sourcefiles
                                            sf.CopyTo(strexampath & "\" & sf.Name)
                                        Next

                                        Directory.CreateDirectory(strexampath & "\" & "Reports")
                                        Directory.CreateDirectory(strexampath & "\" & "results")
                                    Catch ex As Exception
                                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                        If File.Exists(sdestinationZipFileName.Trim()) = True Then
                                            File.Delete(sdestinationZipFileName)
                                        End If
                                        If Directory.Exists(tempPath) = True Then
                                            Directory.Delete(tempPath, True)
                                        End If
                                        Exit Sub
                                    End Try

                                Else
                                    MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                    If File.Exists(sdestinationZipFileName.Trim()) = True Then
                                        File.Delete(sdestinationZipFileName)
                                    End If
                                    If Directory.Exists(tempPath) = True Then
                                        Directory.Delete(tempPath, True)
                                    End If
                                    Exit Sub
                                End If
                            Else

                                Dim msgresult As MsgBoxResult = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                If msgresult = MsgBoxResult.Ok Then
                                    Try
                                        If Directory.Exists(strexampath & "\" & "Reports") Then Directory.Delete(strexampath & "\" & "Reports", True)
                                        If Directory.Exists(strexampath & "\" & "results") Then Directory.Delete(strexampath & "\" & "results", True)
                                        Directory.Delete(strexampath, True)
                                        Directory.CreateDirectory(strexampath)
                                        Dim diSourceDir As New DirectoryInfo(sdestinationPath)
                                        Dim sourcefiles As FileInfo() = diSourceDir.GetFiles
                                        For Each sf As FileInfo In sourcefiles
                                            sf.CopyTo(strexampath & "\" & sf.Name)
                                        Next

                                        Directory.CreateDirectory(strexampath & "\" & "Reports")
                                        Directory.CreateDirectory(strexampath & "\" & "results")
                                    Catch ex As Exception
                                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                        If File.Exists(sdestinationZipFileName.Trim()) = True Then
                                            File.Delete(sdestinationZipFileName)
                                        End If
                                        If Directory.Exists(tempPath) = True Then
                                            Directory.Delete(tempPath, True)
                                        End If
                                        Exit Sub
                                    End Try

                                Else
                                    MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                    If File.Exists(sdestinationZipFileName.Trim()) = True Then
                                        File.Delete(sdestinationZipFileName)
                                    End If
                                    If Directory.Exists(tempPath) = True Then
                                        Directory.Delete(tempPath, True)
                                    End If
                                    Exit Sub
                                End If
                            End If
                        Else
                            Dim wsstPath As DirectoryInfo

                            wsstPath = Directory.CreateDirectory(strexampath)
                            Dim diSourceDir As New DirectoryInfo(sdestinationPath)
                            Dim sourcefiles As FileInfo() = diSourceDir.GetFiles
                            For Each sf As FileInfo In sourcefiles
                                sf.CopyTo(strexampath & "\" & sf.Name)
                            Next

                            Directory.CreateDirectory(strexampath & "\" & "Reports")
                            Directory.CreateDirectory(strexampath & "\" & "results")


                        End If

                        If File.Exists(sdestinationZipFileName.Trim()) = True Then
                            File.Delete(sdestinationZipFileName)
                        End If

                        If Directory.Exists(tempPath) = True Then
                            Directory.Delete(tempPath, True)
                        End If

                        MsgBox("Test module added successfully.", MsgBoxStyle.Information, "Add Test Module")
                        RemoveControlsPPE()
                        LoadFormControlsPPE()
                    Else
                        MsgBox("Please select .auth file for test module.", MsgBoxStyle.Information, "Add Test Module")
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("Add test module operation cancelled.", MsgBoxStyle.Information, "Add Test Module")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Add test module failed: " & ex.Message, MsgBoxStyle.Information, "Add Test Module")
            Try
                If Directory.Exists(ProgramData_Path() & "\Temp") Then
                    Directory.Delete(ProgramData_Path() & "\Temp", True)
                End If
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "Exam Icon"
    Function GetImageFilter() As String
        ' Return a string that will let the user browse for
        ' a file with any extension recognized by GDI+.
        Dim builder As New StringBuilder()
        Dim semicolon As String = ""
        Dim imageCodecs() As Imaging.ImageCodecInfo =
            Imaging.ImageCodecInfo.GetImageEncoders()

        Dim fmtsSingle As New Dictionary(Of String, String)
        For Each codec As Imaging.ImageCodecInfo In imageCodecs
            builder.Append(semicolon)
            builder.Append(codec.FilenameExtension)
            semicolon = ";"
            fmtsSingle.Add(
                String.Format("{0} Files: ({1})",
                codec.FormatDescription, codec.FilenameExtension),
                codec.FilenameExtension)

        Next

        Dim builders As New StringBuilder

        If builder.Length > 0 Then
            builders.AppendFormat("{0}|{1}", "All Images", builder.ToString())
        End If
        fmtsSingle.Add("All Files", "*.*")

        For Each kvp As KeyValuePair(Of String, String) In fmtsSingle
            builders.AppendFormat("|{0}|{1}", kvp.Key, kvp.Value)
        Next

        Return builders.ToString()

    End Function

    Public Shared Function ResizeImage(image As Image, size As Size) As Image
        Dim newWidth = size.Width
        Dim newHeight = size.Height
        Dim thumbnail As Image = New Bitmap(newWidth, newHeight)
        Using graphic = Graphics.FromImage(thumbnail)
            graphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphic.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return New Bitmap(thumbnail)
    End Function

#End Region

#End Region

#End Region

#Region "Help Menu"

#Region "View Help"
    Private Sub ViewHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewHelpToolStripMenuItem.Click
        BackToNormal()
        Dim url As String
        If CheckForInternetConnection() = True Then
            url = "https://www.vendor.example/BRAVAVIO/Help/bravavio-help-index.html"
            Process.Start("xdg-open", url)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If
    End Sub
#End Region

#Region "About Menu"
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        BackToNormal()
        Dim objAbout = New About
        objAbout.ShowDialog()
    End Sub
#End Region

#Region "Check for Updates"

    Public Function GetFile(filename As String, newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        Dim request As HttpWebRequest = HttpWebRequest.Create(filename)
        Dim response As HttpWebResponse = Nothing
        Dim newStream As System.IO.FileStream = Nothing
        Try
            response = request.GetResponse
            Dim stream As Stream = response.GetResponseStream
            Dim buf(1000000) As Byte
            Dim toRead As Integer = buf.Length
            Dim totalread As Integer = 0
            Do While toRead > 0
                Dim read As Integer = stream.Read(buf, totalread, toRead)
                If read = 0 Then
                    Exit Do
                End If
                totalread += read
                toRead -= read
            Loop
            newStream = New System.IO.FileStream(newFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            newStream.Write(buf, 0, totalread)
            stream.Close()
            newStream.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If newStream IsNot Nothing Then newStream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function

    Private Function CheckExamEngineUpdates() As Boolean

        Dim engineDilePath As String = ProgramData_Path() & "\Engine.xml"
        If File.Exists(engineDilePath) = True Then
            File.Delete(engineDilePath)
        End If

        Dim url As String = "https://updates.vendor.example/BravavioUpdates/Engine.xml"
        Dim dbver As String = ""
        Dim dbmsg As String = ""

        Dim fullStrExamEngineVer As String = My.Application.Info.Version.ToString()

        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim svr As Boolean = GetFile(url, engineDilePath)

                If svr = True Then
                    Dim doc As New Xml.XmlDocument
                    doc.XmlResolver = Nothing
                    doc.Load(engineDilePath)

                    Dim NodeList As System.Xml.XmlNodeList = doc.SelectNodes("Engine")
                    For Each Node As Xml.XmlNode In NodeList
                        dbver = Node.ChildNodes.Item(0).InnerText
                        dbmsg = Node.ChildNodes.Item(1).InnerText
                        DwLink = Node.ChildNodes.Item(2).InnerText
                    Next
                    If File.Exists(engineDilePath) = True Then
                        File.Delete(engineDilePath)
                    End If
                End If

                ' Versions compare part by part as numbers, so 2.0.10.0 is newer than 2.0.9.0. No
                ' version information from the server means no update.
                If dbver <> "" AndAlso New Version(Trim(dbver)) > New Version(fullStrExamEngineVer) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Sub CheckForUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        BackToNormal()
        Dim bResult As Boolean = False
        bResult = CheckExamEngineUpdates()
        If bResult = True Then
            Dim res As MsgBoxResult = MsgBox("New version of BRAVAVIO Software is available.Do you want to update now?", MsgBoxStyle.YesNo, "Updates Available")
            If res = MsgBoxResult.Yes Then
                ' Goto Download File and start updating
                frmDownload.url = Trim(DwLink)
                frmDownload.ShowDialog()
                Me.Hide()
                If frmDownload.DwCancel = True Then
                    MsgBox("Download cancelled by user", MsgBoxStyle.Information, "Download Updates Cancelled")
                    Me.Show()
                Else
                    MsgBox("Closing the application for updation" + DownloadedFileLink, MsgBoxStyle.Information, "Closing Application")
                    ShellandWait(Trim(DownloadedFileLink))

                    End
                End If
            End If
        Else
            MsgBox("You have latest version of BRAVAVIO Software", MsgBoxStyle.Information, "Check For Updates")
        End If
    End Sub
    Sub ShellandWait(ProcessPath As String)
        Try
            ' Make a process object and set its file name...
            Dim myProcess As New System.Diagnostics.Process()
            myProcess.StartInfo.FileName = ProcessPath

            ' Run the external process & wait for it to finish
            myProcess.Start()
            myProcess.WaitForExit()

            myProcess.Close()
        Catch
            MessageBox.Show("Could not start process ", "Error")
        End Try
    End Sub

#End Region

#Region "Tutorials Menu"

#Region "FlowChart"
    Private Sub FlowChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FlowChartToolStripMenuItem.Click
        BackToNormal()
        Dim url As String
        If CheckForInternetConnection() = True Then
            url = "https://www.vendor.example/BRAVAVIO/bravavio-flowchart.html"

            Process.Start("xdg-open", url)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If
    End Sub
#End Region

#End Region

#Region "License Menu"

    Private Sub DisclaimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisclaimerToolStripMenuItem.Click
        BackToNormal()
        Dim objEula = New EULA
        objEula.ShowDialog()
    End Sub
#End Region

#Region "Version Updates Menu"
    Private Sub VersionHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionHistoryToolStripMenuItem.Click
        BackToNormal()
        Dim url As String
        If CheckForInternetConnection() = True Then
            url = "https://www.vendor.example/BRAVAVIO/bravavio-version-updates.html"
            Process.Start("xdg-open", url)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If
    End Sub
#End Region

#Region "Options Menu"
    Private Sub OptionsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem1.Click
        BackToNormal()
        Dim look As Integer = radioSelectExam + 1
        Dim examPath As String = ""
        Dim DBconnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
        DBconnection.Open()
        Dim DBQuery As String = "Select ExamPath From ExamInfo where SrNo = ?"
        Dim objDBCmd As New OleDbCommand(DBQuery, DBconnection)
        objDBCmd.Parameters.AddWithValue("?", look)
        Dim objDBDReader As OleDbDataReader = objDBCmd.ExecuteReader()
        While objDBDReader.Read()
            examPath = objDBDReader(0)
        End While
        DBconnection.Close()

        Dim ExamFolderName As String = ""

        Dim starr() As String = examPath.Split("\")
        ExamFolderName = starr(starr.Length - 1)

        Dim StrPath As String = ""
        Dim bFullVersion = GetPassFileInfo()
        If bFullVersion = True Then
            StrPath = My.Application.Info.DirectoryPath + "\" + "ExamSimulator.exe"
        Else
            StrPath = My.Application.Info.DirectoryPath + "\" + "ExamSimulator-Demo.exe"
        End If

        Me.Hide()
        ShellandWaitMenu(StrPath, ExamFolderName, "examconf")
        Me.Show()
    End Sub
#End Region

#End Region

#Region "Toolstrip Menu"

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ImportTest()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If fullver = True Then
            Application.Exit()
        Else
            Dim objReg = New Reg
            objReg.Show()
            Me.Dispose()
        End If
    End Sub
#End Region

#Region "Properties PPE"

    Private Sub PropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripMenuItem.Click

        BackToNormal()
        Dim look As Integer = radioSelectExam + 1
        Dim examPath As String = ""
        Dim DBconnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
        DBconnection.Open()
        Dim DBQuery As String = "Select ExamPath From ExamInfo where SrNo = ?"
        Dim objDBCmd As New OleDbCommand(DBQuery, DBconnection)
        objDBCmd.Parameters.AddWithValue("?", look)
        Dim objDBDReader As OleDbDataReader = objDBCmd.ExecuteReader()
        While objDBDReader.Read()
            examPath = objDBDReader(0)
        End While
        DBconnection.Close()

        Dim ExamFolderName As String = ""

        Dim starr() As String = examPath.Split("\")
        ExamFolderName = starr(starr.Length - 1)

        Dim StrPath As String = ""
        Dim bFullVersion = GetPassFileInfo()
        If bFullVersion = True Then
            StrPath = My.Application.Info.DirectoryPath + "\" + "ExamSimulator.exe"
        Else
            StrPath = My.Application.Info.DirectoryPath + "\" + "ExamSimulator-Demo.exe"
        End If

        Me.Hide()
        ShellandWaitMenu(StrPath, ExamFolderName, "examprop")
        Me.Show()


    End Sub

#End Region

#End Region

End Class
