' Installs an exam package (an .auth file that is a zip archive) into its own folder under
' ProgramData_Path(). ImportTest copies the picked file into a Temp folder as a .zip and extracts
' it there. It reads the exam name and version from exam.enc, and uses IsInsideFolder to check
' that the target folder stays inside ProgramData_Path(). It then installs a new exam, or, after
' the user confirms, replaces an installed copy that is older, newer or the same version. Rejected
' names, cancelled replacements and failed copies remove the copied zip and Temp; a successful
' import also rebuilds the form through RemoveControls and LoadFormControls.
Imports System.IO
Imports clsRegistration
Imports System.Management
Imports CefSharp
Imports DllManualSettings
Imports System.Security
Imports System.IO.Compression

Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Installs the picked .auth package under ProgramData_Path(), using the exam name stored
    ''' inside the package. The user must confirm before an installed copy is replaced. Any
    ''' exception not caught by an inner Try ends the import through the outer Catch, which shows
    ''' the error and removes the Temp folder.
    ''' </summary>
    Private Sub ImportTest()
        Dim fdQ As New OpenFileDialog
        ' The filter limits the dialog to .auth files, but nothing checks the content until
        ' exam.enc is looked for after extraction.
        fdQ.Filter = "Author Files|*.auth"
        fdQ.Title = "Select a author File"
        Try
            If fdQ.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If fdQ.FileName <> "" Then
                    ' Temp is wiped and recreated on every import so that File.Copy, which does
                    ' not overwrite here, and ZipFile.ExtractToDirectory, which throws when a
                    ' destination file exists, do not fail on leftovers from an earlier run.
                    Dim Temp = ProgramData_Path() & "\Temp"
                    If Directory.Exists(Temp) Then
                        Directory.Delete(Temp, True)
                    End If

                    Directory.CreateDirectory(Temp)
                    Dim TempFolderPath As String = ProgramData_Path() & "\Temp"
                    Dim LastIndex = fdQ.FileName.Trim().LastIndexOfAny({"\"c, "/"c})
                    ' Keeps only the part after the last backslash or slash, e.g.
                    ' "C:\Packs\Algebra.v2.auth" gives "Algebra.v2.auth".
                    Dim AuthFileName = fdQ.FileName.Substring(LastIndex + 1, fdQ.FileName.Length - LastIndex - 1)
                    ' Only the text before the first dot is kept, so "Algebra.v2.auth" yields
                    ' "Algebra" and any later dotted parts are dropped.
                    Dim ar_AuthFileName = AuthFileName.Split(".")
                    Dim AuthFileNameWithoutExtension = ar_AuthFileName(0)

                    Dim ar_AuthFileNameWithoutExtension = AuthFileNameWithoutExtension.Split("\")
                    ' Takes the last backslash-separated segment; the name has already lost its
                    ' directory part, so "Algebra" stays "Algebra".
                    Dim TestModuleName = ar_AuthFileNameWithoutExtension(ar_AuthFileNameWithoutExtension.Length - 1)

                    ' path and dir hold the same string; dir is used for the copy and extraction,
                    ' and path for deleting the zip afterwards.
                    Dim path As String = ProgramData_Path() & "\Temp" & "\" & TestModuleName & ".zip"

                    Dim dir As String = ProgramData_Path() & "\Temp" & "\" & TestModuleName + ".zip"

                    ' The archive is extracted into a Temp subfolder named after the package, e.g.
                    ' ProgramData_Path()\Temp\Algebra.
                    Dim Exam As String = ProgramData_Path() & "\Temp" & "\" & TestModuleName


                    'Extracting package
                    File.Copy(fdQ.FileName().Trim, dir.Trim)
                    ' A file that is not a valid zip throws here and is reported by the outer
                    ' Catch, which removes Temp.
                    ZipFile.ExtractToDirectory(dir.Trim, Exam)


                    'Compared version
                    If File.Exists(Exam & "\exam.enc") Then

                        ' exam.enc is read as plain text; line breaks are stripped so that the
                        ' trailing version is parsed from one continuous string.
                        Dim ive As String = File.ReadAllText(TempFolderPath & "\" & TestModuleName & "\exam.enc")
                        ive = ive.Replace(vbCrLf, "")

                        ' The exam name is everything before the last underscore, and the version
                        ' starts two characters after it, skipping the underscore and one more
                        ' character. For "Algebra_v2", versionIndex is 7 and the length is 10 - 7
                        ' - 2 = 1, which gives name "Algebra" and version "2". Text with no
                        ' underscore makes Substring throw, and the outer Catch handles it.
                        Dim versionIndex As Integer = ive.Trim().LastIndexOf("_")
                        Dim versionStringLength As Integer = ive.Trim().Length - versionIndex - 2
                        Dim sourceExamName As String
                        Dim sourceVersion As String
                        sourceExamName = ive.Trim().Substring(0, versionIndex)
                        sourceVersion = ive.Trim().Substring(versionIndex + 2, versionStringLength)

                        If sourceVersion.Contains(".") Then

                        Else
                            ' System.Version needs at least major and minor parts, so a bare "2"
                            ' becomes "2.0" before it is compared.
                            sourceVersion = sourceVersion & ".0"
                        End If

                        ' The install folder is named from exam.enc, not from the file name, so
                        ' renaming the .auth file does not change where the exam goes.
                        Dim ExamreName = ProgramData_Path() & "\" & sourceExamName.Trim()
                        ' Rejects names that resolve outside ProgramData_Path(), such as one
                        ' containing "..\", as well as an empty name that resolves to
                        ' ProgramData_Path() itself. The copied zip and Temp are cleared before
                        ' leaving.
                        If Not IsInsideFolder(ProgramData_Path(), ExamreName) Then
                            MsgBox("Please select .auth file for test module.", MsgBoxStyle.Information, "Add Test Module")
                            If File.Exists(path.Trim()) Then
                                File.Delete(path)
                            End If
                            If Directory.Exists(TempFolderPath) Then
                                Directory.Delete(TempFolderPath, True)
                            End If
                            Exit Sub
                        End If
                        ' addName receives the install folder before any files are copied,
                        ' including on paths that later cancel.
                        addName = ExamreName

                        If Directory.Exists(ExamreName) Then

                            ' The installed copy must contain exam.enc; if it is missing,
                            ' ReadAllText throws and the outer Catch ends the import.
                            Dim ive1 As String = File.ReadAllText(ExamreName & "\exam.enc")
                            ive1 = ive1.Replace(vbCrLf, "")

                            ' The installed version string is parsed with the same
                            ' underscore-plus-two rule as the package's, so both sides compare on
                            ' equal terms.
                            Dim versionIndex1 As Integer = ive1.Trim().LastIndexOf("_")
                            Dim versionStringLength1 As Integer = ive1.Trim().Length - versionIndex1 - 2
                            Dim destinationExamName As String
                            Dim destinationVersion As String
                            destinationExamName = ive1.Trim().Substring(0, versionIndex1)
                            destinationVersion = ive1.Trim().Substring(versionIndex1 + 2, versionStringLength1)

                            If destinationVersion.Contains(".") Then

                            Else
                                destinationVersion = destinationVersion & ".0"
                            End If
                            Dim d As New Version(destinationVersion)
                            Dim s As New Version(sourceVersion)
                            ' Version comparison is by number, not text: "10.0" is greater than
                            ' "9.0", although a string comparison would order them the other way.
                            If (d > s) Then   'same exam with older version of source exam then do export add

                                Dim dialogResult = MsgBox("You have a newer version of the test module already installed. Do you want to replace the exam with an older version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                If dialogResult = MsgBoxResult.Ok Then
                                    'Continue add
                                    Try
                                        ' Reports and results are deleted before the folder
                                        ' itself; an absent one is skipped. If one is locked,
                                        ' Directory.Delete throws and the Catch shows the
                                        ' locked-files message.
                                        If Directory.Exists(ExamreName & "\Reports") Then Directory.Delete(ExamreName & "\Reports", True)
                                        If Directory.Exists(ExamreName & "\results") Then Directory.Delete(ExamreName & "\results", True)
                                        ' The old folder is removed completely and then recreated,
                                        ' so files that exist only in the old install do not
                                        ' survive the replacement.
                                        Directory.Delete(ExamreName, True)

                                        Directory.CreateDirectory(ExamreName)
                                        Dim DirectoryInfo As New DirectoryInfo(Exam)
                                        ' GetFiles lists only the top level of the extracted
                                        ' folder, so subfolders inside the package are not copied.
                                        Dim ar_fileInfo As FileInfo() = DirectoryInfo.GetFiles()
                                        For Each FileInfo As FileInfo In ar_fileInfo
                                            FileInfo.CopyTo(ExamreName & "\" & FileInfo.Name)
                                        Next

                                        ' Reports and results are recreated empty, which is why
                                        ' the prompt warns that previous results will be lost.
                                        Directory.CreateDirectory(ExamreName & "\Reports")
                                        Directory.CreateDirectory(ExamreName & "\results")
                                    Catch ex As Exception
                                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                        If File.Exists(path.Trim()) Then
                                            File.Delete(path)
                                        End If
                                        If Directory.Exists(TempFolderPath) Then
                                            Directory.Delete(TempFolderPath, True)
                                        End If
                                        ' Return skips the success message and the control reload,
                                        ' leaving the old folder either partly deleted or
                                        ' untouched, depending on where the exception was thrown.
                                        Return
                                    End Try

                                Else
                                    'Cancel
                                    MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                    ' Cancelling leaves the installed exam unchanged and only
                                    ' discards the extracted package.
                                    If IO.File.Exists(path.Trim()) Then
                                        File.Delete(path)
                                    End If
                                    If Directory.Exists(TempFolderPath) Then
                                        Directory.Delete(TempFolderPath, True)
                                    End If
                                    Return
                                End If

                            ElseIf (d < s) Then
                                ' This branch is taken when the package is newer, e.g. installed
                                ' "1.0" against package "2.0".
                                Dim dialogResult = MsgBox("You have an older version of the test module already installed. Do you want to replace the exam with a new version? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                If dialogResult = MsgBoxResult.Ok Then
                                    'Continue add
                                    Try
                                        If Directory.Exists(ExamreName & "\Reports") Then Directory.Delete(ExamreName & "\Reports", True)
                                        If Directory.Exists(ExamreName & "\results") Then Directory.Delete(ExamreName & "\results", True)
                                        ' The steps below repeat the replacement sequence of the
                                        ' previous branch, so a change to one branch should be
                                        ' made in all three.
                                        Directory.Delete(ExamreName, True)

                                        Directory.CreateDirectory(ExamreName)
                                        Dim DirectoryInfo As New DirectoryInfo(Exam)
                                        Dim ar_fileInfo As FileInfo() = DirectoryInfo.GetFiles()
                                        For Each FileInfo As FileInfo In ar_fileInfo
                                            FileInfo.CopyTo(ExamreName & "\" & FileInfo.Name)
                                        Next

                                        Directory.CreateDirectory(ExamreName & "\Reports")
                                        Directory.CreateDirectory(ExamreName & "\results")
                                    Catch ex As Exception
                                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                        If File.Exists(path.Trim()) Then
                                            File.Delete(path)
                                        End If
                                        If Directory.Exists(TempFolderPath) Then
                                            Directory.Delete(TempFolderPath, True)
                                        End If
                                        Return
                                    End Try

                                Else
                                    'Cancel
                                    MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                    If IO.File.Exists(path.Trim()) Then
                                        File.Delete(path)
                                    End If
                                    If Directory.Exists(TempFolderPath) Then
                                        Directory.Delete(TempFolderPath, True)
                                    End If
                                    Return
                                End If
                            Else                'same exam with same version then do export add
                                ' Equal versions, e.g. "2" and "2.0" after ".0" is appended, still
                                ' ask for confirmation because results are cleared.
                                Dim dialogResult = MsgBox("You already have this version of the test module installed. Do you want to replace the exam? All previous results will be lost.", MsgBoxStyle.OkCancel, "Replace Exam")
                                If dialogResult = MsgBoxResult.Ok Then
                                    'Continue add

                                    Try
                                        If Directory.Exists(ExamreName & "\Reports") Then Directory.Delete(ExamreName & "\Reports", True)
                                        If Directory.Exists(ExamreName & "\results") Then Directory.Delete(ExamreName & "\results", True)
                                        ' Same delete-recreate-copy sequence as in the other
                                        ' replacement branches.
                                        Directory.Delete(ExamreName, True)

                                        Directory.CreateDirectory(ExamreName)
                                        Dim DirectoryInfo As New DirectoryInfo(Exam)
                                        Dim ar_fileInfo As FileInfo() = DirectoryInfo.GetFiles()
                                        For Each FileInfo As FileInfo In ar_fileInfo
                                            FileInfo.CopyTo(ExamreName & "\" & FileInfo.Name)
                                        Next

                                        Directory.CreateDirectory(ExamreName & "\Reports")
                                        Directory.CreateDirectory(ExamreName & "\results")
                                    Catch ex As Exception
                                        MsgBox("Some Files of the test modules are locked, please restart Exam Engine to replace the Test Module.")
                                        If File.Exists(path.Trim()) Then
                                            File.Delete(path)
                                        End If
                                        If Directory.Exists(TempFolderPath) Then
                                            Directory.Delete(TempFolderPath, True)
                                        End If
                                        Return
                                    End Try

                                Else
                                    'Cancel
                                    MsgBox("Exam replacing cancelled", MsgBoxStyle.Information, "Exam Already Exists")
                                    If IO.File.Exists(path.Trim()) Then
                                        File.Delete(path)
                                    End If
                                    If Directory.Exists(TempFolderPath) Then
                                        Directory.Delete(TempFolderPath, True)
                                    End If
                                    Return
                                End If
                            End If
                        Else   'add new exam

                            ' A new install gets the same layout as a replacement: the top-level
                            ' package files plus empty Reports and results folders.
                            Directory.CreateDirectory(ExamreName)
                            Dim DirectoryInfo As New DirectoryInfo(Exam)
                            Dim ar_fileInfo As FileInfo() = DirectoryInfo.GetFiles()
                            For Each FileInfo As FileInfo In ar_fileInfo
                                ' No inner Try guards this copy; a failure here goes to the outer
                                ' Catch, which removes Temp but can leave a partly filled install
                                ' folder.
                                FileInfo.CopyTo(ExamreName & "\" & FileInfo.Name)
                            Next

                            Directory.CreateDirectory(ExamreName & "\Reports")
                            Directory.CreateDirectory(ExamreName & "\results")

                        End If
                        ' Temp cleanup happens before the success message so that the next import
                        ' starts from an empty folder, even if the control reload throws.
                        If File.Exists(path.Trim()) Then
                            File.Delete(path)
                        End If
                        If Directory.Exists(TempFolderPath) Then
                            Directory.Delete(TempFolderPath, True)
                        End If

                        MsgBox("Test module added successfully.", MsgBoxStyle.Information, "Add Test Module")
                        ' The controls are rebuilt so the new or replaced exam appears without
                        ' restarting the form.
                        RemoveControls()
                        LoadFormControls()
                    Else
                        ' A package without exam.enc leaves the copied zip and the extracted
                        ' folder in Temp until the next import clears Temp at its start.
                        MsgBox("Please select .auth file for test module.", MsgBoxStyle.Information, "Add Test Module")
                        Exit Sub
                    End If
                End If
            Else
                ' Closing or cancelling the file dialog creates nothing, so there is nothing to
                ' clean up.
                MsgBox("Add test module operation cancelled.", MsgBoxStyle.Information, "Add Test Module")
                Exit Sub
            End If

        Catch ex As Exception
            ' The inner Try with an empty Catch keeps a failed Temp deletion from hiding the
            ' original error, which is the only message shown.
            MsgBox("Add test module failed: " & ex.Message, MsgBoxStyle.Information, "Add Test Module")
            Try
                If Directory.Exists(ProgramData_Path() & "\Temp") Then
                    Directory.Delete(ProgramData_Path() & "\Temp", True)
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Both paths are normalised with GetFullPath, so ".." segments are resolved before the
    ''' comparison. A separator is added to the base, so "C:\PD" does not match "C:\PDX". The check
    ''' ignores case, and a candidate equal to the base returns False. Example: base "C:\PD" and
    ''' candidate "C:\PD\..\Other" become "C:\PD\" and "C:\Other", which returns False.
    ''' </summary>
    Private Shared Function IsInsideFolder(baseFolder As String, candidate As String) As Boolean
        Dim baseFull As String = System.IO.Path.GetFullPath(baseFolder).TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
        Dim candidateFull As String = System.IO.Path.GetFullPath(candidate).TrimEnd("\"c, "/"c)
        Return candidateFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
