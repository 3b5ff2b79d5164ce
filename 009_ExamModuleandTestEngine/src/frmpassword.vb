Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression

Public Class frmpassword

    ''' <summary>
    ''' Mode string that decides what validate_password does once a password is entered: "exp" and
    ''' "exp1" check against the stored login and then export, "imp" compares with exportpass and
    ''' then imports. The same value is handed to frmforgotpass.
    ''' </summary>
    Dim tval As String = ""
    ''' <summary>
    ''' Full path of the .auth file that procto_importexamfiles and procto_extract_database rename
    ''' to .zip and unpack.
    ''' </summary>
    Dim tmpstrfname As String = ""
    ''' <summary>
    ''' Exam folder name set by procto_extract_database. check_forzipfile turns it into
    ''' c:\&lt;name&gt;.zip and deletes that file.
    ''' </summary>
    Dim strzipfoldername As String = ""
    ''' <summary>
    ''' A non-empty entry must pass validate_pass before it is kept. An empty box skips the check,
    ''' so an empty password is stored.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click

        'populate passowrd
        If txtpassword.Text <> "" Then
            ' For example, "abc12" fails on length (5) and "exam#01" passes (7 allowed
            ' characters). On failure the box is cleared and the form stays open.
            If validate_pass(txtpassword.Text) = False Then
                MsgBox("Enter valid password,minimum 6 characters,alphanumeric characters allowed")
                txtpassword.Text = ""
                txtpassword.Focus()
                Exit Sub
            End If

        End If
        exportpass = txtpassword.Text
        ' Clears the TopMost flag that frmpassword_Load set, then closes the form.
        Me.TopMost = False
        Me.Close()

    End Sub
    ''' <summary>
    ''' Collapses runs of spaces to one. "a  b   c" splits into "a","","b","","","c" and rebuilds as
    ''' "a b c". Trailing spaces vanish, and one leading space survives because piece 0 is kept as
    ''' is. An empty query leaves the result unassigned, so Nothing is returned.
    ''' </summary>
    Function Trim_spaces(ByVal query As String) As String
        Dim varSplit(), varAns As String
        Dim i As Integer
        If query <> "" Then
            varSplit = Split(query, " ")
            varAns = varSplit(0)
            ' Starts at 1 because piece 0 already seeded varAns. Empty pieces come from
            ' consecutive spaces and are skipped.
            For i = 1 To UBound(varSplit)
                If varSplit(i) <> "" Then
                    varAns = varAns & " " & varSplit(i)
                End If
            Next
            Trim_spaces = varAns
        End If
    End Function
    ''' <summary>
    ''' Accepts 6 to 15 characters, each an ASCII digit, an ASCII letter, or one of - _ $ #.
    ''' "pass#12" passes. "pass word" stops at the space, and a 16-letter string is rejected on
    ''' length even though every character is allowed.
    ''' </summary>
    Private Function validate_pass(ByVal strtmpvalue As String) As Boolean
        Dim result As Boolean = False
        Dim plen As Integer
        Dim tstr As String
        Dim tchar As String
        Dim checkval As Integer
        Dim strvalid As Boolean
        tstr = strtmpvalue
        For plen = 1 To Len(strtmpvalue)
            tchar = Microsoft.VisualBasic.Left(tstr, 1)
            checkval = Asc(tchar)
            ' Compares Asc codes against the code ranges of '0'-'9', 'A'-'Z' and 'a'-'z', plus
            ' four single symbols.
            If (checkval >= Asc("0") And checkval <= Asc("9")) Or (checkval >= Asc("A") And checkval <= Asc("Z")) Or (checkval >= Asc("a") And checkval <= Asc("z")) Or checkval = Asc("-") Or checkval = Asc("_") Or checkval = Asc("$") Or checkval = Asc("#") Then
                strvalid = True
            Else
                strvalid = False
                ' Leaving the loop with strvalid False makes the final test fail whatever the
                ' length.
                Exit For
            End If
            tstr = Microsoft.VisualBasic.Right(tstr, Len(tstr) - 1)
        Next
        result = False
        ' The length bounds are checked only after the character scan. Both conditions must hold
        ' for a True result.
        If Len(strtmpvalue) >= 6 And Len(strtmpvalue) <= 15 And strvalid = True Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Runs when Enter is pressed in the password box. It returns False and keeps the form open on
    ''' an empty or wrong password. Otherwise it starts the export or import for the current mode
    ''' and closes the form.
    ''' </summary>
    Private Function validate_password() As Boolean

        validate_password = True
        'check exist
        If txtpassword.Text = "" Then
            MsgBox("Please enter the password")
            txtpassword.Focus()
            validate_password = False
            Exit Function
        Else
            ' Export modes check the first User_login row through checkpassword, which needs the
            ' shared con to be open. Import compares with the exportpass value already held in
            ' memory.
            If tval = "exp" Or tval = "exp1" Then
                If checkpassword(txtpassword.Text) = False Then
                    MsgBox("Please enter the correct password")
                    txtpassword.Text = ""
                    txtpassword.Focus()
                    validate_password = False
                    Exit Function
                End If
            ElseIf tval = "imp" Then
                If txtpassword.Text <> exportpass Then
                    MsgBox("Please enter the correct password")
                    txtpassword.Text = ""
                    txtpassword.Focus()
                    validate_password = False
                    Exit Function
                End If
            End If
            ' "exp" and "exp1" take the same steps here.
            If tval = "exp" Then

                ' The entered password is stored in exportpass and blnexppass is cleared before
                ' the export starts.
                exportpass = txtpassword.Text
                blnexppass = False
                procto_exportexam()
                Me.Close()
            ElseIf tval = "imp" Then
                ' Closes con and deletes c:\<strzipfoldername>.zip before the import reads
                ' tmpstrfname.
                check_forzipfile()
                blnexppass = False
                procto_importexamfiles()
                Me.Close()

            ElseIf tval = "exp1" Then
                exportpass = txtpassword.Text
                blnexppass = False

                procto_exportexam()
                Me.Close()

            End If
        End If

    End Function
    ''' <summary>
    ''' The shared con is closed and set to Nothing first, so any later caller must open a new
    ''' connection. For example, strzipfoldername "Maths" targets c:\Maths.zip.
    ''' </summary>
    Private Sub check_forzipfile()
        Dim tstrzipfoldername As String
        tstrzipfoldername = strzipfoldername
        If con IsNot Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If
        tstrzipfoldername = "c:\" & tstrzipfoldername & ".zip"
        If File.Exists(tstrzipfoldername) Then
            File.Delete(tstrzipfoldername)
        End If
    End Sub
    ''' <summary>
    ''' Imports the .auth file named in tmpstrfname. For example, D:\exports\Maths.auth is renamed
    ''' to D:\exports\Maths.zip, the file name "Maths.auth" gives the folder name "Maths", and the
    ''' archive unpacks into App_path()\Maths. The archive is then renamed back to .auth.
    ''' </summary>
    Private Sub procto_importexamfiles()

        Dim strolddirectory, strnewdirectory As String
        Dim strsplit As String
        Dim strexamfoldername As String = ""
        Dim k As Integer
        Dim strfilename1 As String
        Dim strzippedfilename As String
        strolddirectory = tmpstrfname
        strnewdirectory = strolddirectory
        strzippedfilename = strolddirectory
        Me.Cursor = Cursors.WaitCursor

        'rename filename from auth to zip files             
        strnewdirectory = strolddirectory.Replace(".auth", ".zip")
        ' The file is moved, not copied, so the .auth name exists again only after
        ' rename_zippedfile runs.
        File.Move(strolddirectory, strnewdirectory)
        'remove filename from path
        strfilename1 = strolddirectory
        ' InStrRev gives the 1-based position of the last backslash, and Mid from k+1 keeps just
        ' the file name. With no backslash, k is 0 and the whole string is kept.
        k = InStrRev(strfilename1, "\")
        strsplit = Mid(strfilename1, k + 1)
        'extract only filename from strsplit
        strfilename1 = functo_retfoldername(strsplit)
        'assign same for database nameq
        strexamfoldername = strfilename1
        'check if folder exists in the application path
        strfilename1 = App_path() & "\" & strfilename1
        ' A new folder is extracted directly. An existing one needs the user's consent before it
        ' is replaced.
        If check_folderexists(strfilename1) = False Then
            System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)
            check_table_exists_indatabse(strexamfoldername)
            rename_zippedfile(strnewdirectory)
            MsgBox("Imported successfully")
        Else
            ' The existing folder is deleted first because ExtractToDirectory throws an
            ' IOException when a file it would write already exists.
            If MsgBox("Exam is already exist , Do you want to replace? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                procto_delete_folder(strfilename1)
                System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)
                check_table_exists_indatabse(strexamfoldername)
                rename_zippedfile(strnewdirectory)
                MsgBox("Imported successfully")
            Else
                ' When the user declines, nothing is extracted, but the archive is still renamed
                ' back so the original .auth file is restored.
                rename_zippedfile(strnewdirectory)
            End If
        End If


        ' The cursor goes back to the default only if every step above finished without an
        ' exception.
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same rename as the import, but it unpacks into c:\&lt;name&gt; instead of the application
    ''' folder. It then points the shared con at that copy's author_db.mdb and records the name for
    ''' check_forzipfile. The .zip is left under its zip name.
    ''' </summary>
    Private Sub procto_extract_database()
        Dim strolddirectory, strnewdirectory As String
        Dim strsplit As String
        Dim strexamfoldername As String = ""
        Dim k As Integer
        Dim strfilename1 As String
        Dim strzippedfilename As String
        strolddirectory = tmpstrfname
        strnewdirectory = strolddirectory
        strzippedfilename = strolddirectory
        Me.Cursor = Cursors.WaitCursor

        'rename filename from auth to zip files             
        strnewdirectory = strolddirectory.Replace(".auth", ".zip")
        File.Move(strolddirectory, strnewdirectory)
        'remove filename from path
        strfilename1 = strolddirectory
        k = InStrRev(strfilename1, "\")
        strsplit = Mid(strfilename1, k + 1)
        'extract only filename from strsplit
        strfilename1 = functo_retfoldername(strsplit)
        'assign same for database nameq
        strexamfoldername = strfilename1
        ' The extraction target is a folder at the root of drive C, named after the archive.
        strfilename1 = "c:\" & strfilename1
        System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)
        procto_accdatabase1(strexamfoldername)
        ' check_forzipfile reads this value later to find c:\<name>.zip.
        strzipfoldername = strexamfoldername

    End Sub
    ''' <summary>
    ''' Reads only the first User_login row through the shared con and takes column index 1 as the
    ''' stored password. The comparison ignores case: "Secret1" matches "SECRET1". An empty table
    ''' leaves "" to compare against, which a non-empty entry never matches.
    ''' </summary>
    Private Function checkpassword(ByVal strupass As String) As Boolean
        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader
        Dim tstrupass As String = ""
        ocmd = New OleDbCommand("select * from User_login", con)
        ordr = ocmd.ExecuteReader
        If ordr.HasRows Then
            ordr.Read()
            tstrupass = ordr(1)
        End If
        ordr.Close()

        If UCase(tstrupass) <> UCase(strupass) Then
            checkpassword = False
        ElseIf UCase(tstrupass) = UCase(strupass) Then
            checkpassword = True
        End If
    End Function
    ''' <summary>
    ''' Same flow as procto_importexamfiles, but it takes the .auth path as an argument and does not
    ''' change the cursor.
    ''' </summary>
    Private Sub procto_importexam1(ByVal strfilename As String)
        Dim strolddirectory, strnewdirectory As String
        Dim strsplit As String
        Dim strexamfoldername As String
        Dim k As Integer
        Dim strfilename1 As String
        Dim strzippedfilename As String
        strolddirectory = strfilename
        strzippedfilename = strfilename

        'rename filename from auth to zip files             
        strnewdirectory = strolddirectory.Replace(".auth", ".zip")
        File.Move(strolddirectory, strnewdirectory)
        'remove filename from path
        strfilename1 = strolddirectory
        k = InStrRev(strfilename1, "\")
        strsplit = Mid(strfilename1, k + 1)
        'extract only filename from strsplit
        strfilename1 = functo_retfoldername(strsplit)
        'assign same for database nameq
        strexamfoldername = strfilename1
        'check if folder exists in the application path
        strfilename1 = App_path() & "\" & strfilename1
        If check_folderexists(strfilename1) = False Then
            System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)
            check_table_exists_indatabse(strexamfoldername)
            rename_zippedfile(strnewdirectory)
            MsgBox("Imported successfully")
        Else
            If MsgBox("Exam is already exist , Do you want to replace? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                procto_delete_folder(strfilename1)
                System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)
                check_table_exists_indatabse(strexamfoldername)
                rename_zippedfile(strnewdirectory)
                MsgBox("Imported successfully")
            Else
                rename_zippedfile(strnewdirectory)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The user picks an .auth file in a dialog that opens in App_path(). It is then renamed,
    ''' unpacked into App_path()\&lt;name before the first dot&gt; and renamed back. Cancelling
    ''' touches no file.
    ''' </summary>
    Private Sub procto_importexam()
        Dim strolddirectory, strnewdirectory As String
        Dim strsplit As String
        Dim strexamfoldername As String
        Dim k As Integer
        Dim strfilename As String = ""
        Dim obfld As New OpenFileDialog
        Dim strfilename1 As String = ""
        With obfld

            .Title = "Load Author Files"
            .Filter = "Auth files (*.auth)|*.auth"
            .DefaultExt = ".auth"
            .InitialDirectory = App_path()
            ' Only an OK result proceeds. The chosen file must still exist, because File.Move
            ' throws if the source is missing.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                strfilename = obfld.FileName
                'rename filename from auth to zip files
                strolddirectory = strfilename
                strnewdirectory = strolddirectory
                strnewdirectory = strnewdirectory.Replace(".auth", ".zip")
                File.Move(strolddirectory, strnewdirectory)
                'remove filename from path
                strfilename1 = strolddirectory
                k = InStrRev(strfilename1, "\")
                strsplit = Mid(strfilename1, k + 1)
                'extract only filename from strsplit
                strfilename1 = functo_retfoldername(strsplit)
                'assign same for database nameq
                strexamfoldername = strfilename1
                'check if folder exists in the application path
                strfilename1 = App_path() & "\" & strfilename1
                If check_folderexists(strfilename1) = False Then
                    System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)

                    check_table_exists_indatabse(strexamfoldername)
                    rename_zippedfile(strnewdirectory)
                    MsgBox("Imported successfully")
                Else
                    If MsgBox("Exam is already exist , Do you want to replace? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        procto_delete_folder(strfilename1)
                        System.IO.Compression.ZipFile.ExtractToDirectory(strnewdirectory, strfilename1)
                        check_table_exists_indatabse(strexamfoldername)
                        rename_zippedfile(strnewdirectory)
                        MsgBox("Imported successfully")
                    Else
                        rename_zippedfile(strnewdirectory)
                    End If
                End If

            Else
                MsgBox("Operation cancelled")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Closes the shared con before deleting. Delete(True) removes the folder with all its files
    ''' and subfolders. A missing folder is skipped without error.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)
        If con IsNot Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If
        Dim deletedir As New DirectoryInfo(strfoldername)
        If deletedir.Exists Then
            deletedir.Delete(True)
        End If
    End Sub
    ''' <summary>
    ''' Maps a .zip path back to .auth. Any existing .auth file is deleted first because File.Move
    ''' throws when the destination exists.
    ''' </summary>
    Private Sub rename_zippedfile(ByVal newfilepath As String)
        Dim strnewfilepath As String
        strnewfilepath = newfilepath
        strnewfilepath = strnewfilepath.Replace(".zip", ".auth")
        If File.Exists(strnewfilepath) Then
            File.Delete(strnewfilepath)
        End If
        File.Move(newfilepath, strnewfilepath)
    End Sub
    ''' <summary>
    ''' Opens App_path()\&lt;folder&gt;\author_db.mdb and creates the FillNBlankType1 and User_login
    ''' tables if they are missing. When User_login already exists, it sets the password of the
    ''' gstremailid row to exportpass.
    ''' </summary>
    Private Sub check_table_exists_indatabse1(ByVal strfldname As String)
        ' restrictions(3) has four slots (catalog, schema, table name, table type). Only the
        ' table-name slot is filled, so any table type matches.
        Dim restrictions(3) As String

        Dim connnew As OleDbConnection = Nothing
        Dim tabletouse As String = "FillNBlankType1"
        Dim tabletouse1 As String = "User_login"
        Dim strxcmd As OleDbCommand
        Dim resschema, resschema1 As DataTable
        Try
            connnew = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & strfldname & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")

            connnew.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try

        'check whether table is available in authors database or not
        'restrctions are(catalog,schema,tablename,tabletype(we are using table as table type,for view you can specify "view)
        restrictions(2) = "FillNBlankType1"
        ' GetSchema returns one row per matching table, so zero rows means the table is absent.
        resschema = connnew.GetSchema("Tables", restrictions)
        If resschema.Rows.Count = 0 Then
            strxcmd = New OleDbCommand("CREATE TABLE " & tabletouse & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", connnew)
            strxcmd.ExecuteNonQuery()
        Else

        End If

        restrictions(2) = "User_login"
        resschema1 = connnew.GetSchema("Tables", restrictions)
        If resschema1.Rows.Count = 0 Then
            strxcmd = New OleDbCommand("CREATE TABLE " & tabletouse1 & "(user_emailid Text , User_pass Text)", connnew)
            strxcmd.ExecuteNonQuery()
        Else
            ' OleDb binds "?" placeholders by position, not by name, so the two AddWithValue calls
            ' must stay in this order.
            strxcmd = New OleDbCommand("update User_login set User_pass=? where user_emailid=?", connnew)
            ' If(x, "") sends an empty string instead of Nothing when the variable is unset.
            strxcmd.Parameters.AddWithValue("@User_pass", If(exportpass, ""))
            strxcmd.Parameters.AddWithValue("@user_emailid", If(gstremailid, ""))
            strxcmd.ExecuteNonQuery()
        End If

        resschema.Dispose()
        resschema1.Dispose()
        connnew.Close()
        connnew.Dispose()
        connnew.Close()
    End Sub
    ''' <summary>
    ''' DirectoryInfo.Exists is also False when the path names a file rather than a folder.
    ''' </summary>
    Private Function check_folderexists(ByVal strpath As String) As Boolean
        Dim objdirinfo As DirectoryInfo
        objdirinfo = New DirectoryInfo(strpath)

        If objdirinfo.Exists = True Then
            check_folderexists = True
        Else
            check_folderexists = False
        End If
    End Function
    ''' <summary>
    ''' Keeps the text before the first dot. "Maths.auth" gives "Maths" and "Maths.v2.auth" also
    ''' gives "Maths". A name without a dot is returned unchanged.
    ''' </summary>
    Private Function functo_retfoldername(ByVal extractPath As String) As String
        Dim varsplit() As String
        varsplit = Split(extractPath, ".")
        If UBound(varsplit) > 0 Then
            extractPath = varsplit(0)
        End If
        functo_retfoldername = extractPath
    End Function
    Private Sub frmpassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim reason As CloseReason = e.CloseReason
        ' Only a close with reason UserClosing disposes the form here. Other close reasons leave
        ' disposal to the default handling.
        If reason = CloseReason.UserClosing Then

            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only the Enter key triggers validation. The returned flag just decides whether to leave the
    ''' sub early.
    ''' </summary>
    Private Sub txtpassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validate_password() = False Then
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares candidate data in the shared con database before zipping. If the imagefiles
    ''' database has no candidates, the candidate, group and link tables are emptied. If it has
    ''' candidates but no groups, the candidates are copied over. If both exist and con holds no
    ''' candidates, the user may link the exam to groups.
    ''' </summary>
    Private Sub procto_exportexam()

        'check candidate details exists,if it is assign the groups,appended the candidates details automatically to the groups
        If check_candidatedetails_exists() = True Then

            If check_groupexists() = True Then
                If check_candidatedetails_added() = False Then
                    ' Answering No skips the group link and still continues to update_admintable
                    ' and the export.
                    If MsgBox("Exam is not assigned to groups, do you want to assign it ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        If check_candassignto_group() = False Then
                            MsgBox("Candidates are not assigned to any group ,please add it before selecting the groups")
                            ' Leaving here skips update_admintable and the zip, so no export file
                            ' is produced.
                            Exit Sub
                        End If
                        ' The shared con is closed before the group dialog opens.
                        ' update_admintable reopens it when it finds it closed.
                        con.Close()
                        Dim objfrmexamgroup As New frmexamgrouplink1("eg")
                        objfrmexamgroup.ShowDialog()
                    End If
                End If
            Else
                populate_canddetails()

            End If
        Else
            delete_canddetails()

        End If

        ' The admin tables are updated before proctozipfilesandfolders runs, so these updates come
        ' before the zip step.
        update_admintable()
        proctozipfilesandfolders()
    End Sub
    ''' <summary>
    ''' Asks for a destination folder and saves it in examinfo. It then shows the version dialog and
    ''' writes exam.enc, and converts the exam database. The exam folder is copied to
    ''' C:\&lt;gfoldername&gt;, zipped from there and the copy deleted. For example, destination
    ''' E:\out with gfoldername "Maths" ends as E:\out\Maths.auth.
    ''' </summary>
    Private Sub proctozipfilesandfolders()
        Dim sourceFolder As String
        Dim fbd As New FolderBrowserDialog
        Dim strapppath As String = App_path()
        Dim strexamfolderpath As String = App_path() & "\" & gfoldername
        Dim path As String
        Dim startpath As String
        Dim zippath As String
        sourceFolder = ""

        With fbd

            .SelectedPath = App_path()
            .Description = "Select the source directory"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                sourceFolder = .SelectedPath
                ' This is an exact string match, so the application folder itself is refused but
                ' any of its subfolders is accepted.
                If sourceFolder = strapppath Then
                    MsgBox("select a any folder or drive to export")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

            Else
                MsgBox("Operation cancelled")
                Me.Cursor = Cursors.Default

                Exit Sub
            End If
        End With
        path = sourceFolder & "\" & gfoldername & ".zip"
        ' ZipFile.CreateFromDirectory throws if the target file exists, so a stale zip is removed
        ' first.
        If File.Exists(path) Then
            File.Delete(path)

        End If

        If sourceFolder <> "" Then

            ' proctosavethefilepath closes the shared con after its update.
            proctosavethefilepath(gfoldername, sourceFolder)
        End If

        ' The dialog is modal, so create_textfile, which writes expversnum, runs only after it
        ' closes.
        Dim objfrmveresnum As New frmexpversnum
        objfrmveresnum.ShowDialog()
        Me.Cursor = Cursors.WaitCursor

        create_textfile()

        Dim objdb As New dllConvertDB.DatabaseConverter
        objdb.ConvertDatabase(strexamfolderpath)
        ' Overwrite is True, so files left in C:\<gfoldername> by an earlier run are replaced. The
        ' zip is built from this copy.
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & gfoldername, "C:\" & gfoldername, True)

        startpath = "C:\" & gfoldername
        zippath = path
        If System.IO.Directory.Exists(startpath) Then
            ' CreateFromDirectory with two arguments stores the folder's contents at the archive
            ' root, without the folder itself. That is why the import unpacks into a folder named
            ' after the file.
            System.IO.Compression.ZipFile.CreateFromDirectory(startpath, zippath)
        Else
            MsgBox("Exam folder doesn't exist")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim deletedir As New DirectoryInfo("C:\" & gfoldername)

        ' Removes the temporary copy on drive C once the zip exists.
        If deletedir.Exists Then
            deletedir.Delete(True)
        End If
        'rename the zipped file as auth
        Dim strnewfilepath As String
        Dim strfilepath1 As String
        strnewfilepath = zippath
        strfilepath1 = zippath
        strnewfilepath = strfilepath1.Replace(".zip", ".auth")

        ' An older .auth export at the destination is deleted because File.Move will not overwrite
        ' it.
        If File.Exists(strnewfilepath) Then
            File.Delete(strnewfilepath)
        End If
        File.Move(strfilepath1, strnewfilepath)
        MsgBox("Exported successfully")
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Leaves exampass.enc in the exam folder holding exportpass as its only line.
    ''' </summary>
    Private Sub create_textfile_forpass()
        Dim strtpath As String
        Dim objstream As StreamWriter
        strtpath = App_path() & "\" & gfoldername

        strtpath = strtpath & "\exampass.enc"
        If File.Exists(strtpath) = False Then
            ' File.Create returns an open FileStream. Disposing it releases the file so the
            ' StreamWriter below can open it.
            File.Create(strtpath).Dispose()
        Else
            File.WriteAllText(strtpath, "")
        End If
        ' Append mode adds to a file that was just created or emptied, so the password is the only
        ' line.
        objstream = New StreamWriter(strtpath, True)
        objstream.WriteLine(exportpass)
        objstream.Close()
    End Sub
    ''' <summary>
    ''' Writes exam.enc as one line in the form &lt;name&gt;_v&lt;expversnum&gt;. For a new file,
    ''' "Maths" with expversnum 3 gives "Maths_v3".
    ''' </summary>
    Private Sub create_textfile()
        Dim strtvname As String = ""
        Dim strexicttvname As String
        Dim strtpath As String
        Dim objtfile As StreamWriter
        Dim strsplit() As String
        ' The earlier name must be read here, before WriteAllText below empties the file.
        strexicttvname = proctoreadfromfile()
        strtpath = App_path() & "\" & gfoldername
        strtpath = strtpath & "\exam.enc"
        If File.Exists(strtpath) = False Then
            File.Create(strtpath).Dispose()
            objtfile = New StreamWriter(strtpath, True)
            strtvname = gfoldername & "_v" & expversnum
            objtfile.WriteLine(strtvname)
            objtfile.Close()
        Else
            File.WriteAllText(strtpath, "")

            'Write some text the newly created file.
            objtfile = New StreamWriter(strtpath, True)

            'check exam file name contains version number
            strsplit = Split(strexicttvname, "_")
            'for backwards compat
            If UBound(strsplit) >= 2 Then
                strtvname = strsplit(0) & "_" & strsplit(1) & "_" & strsplit(2) & "_v" & expversnum
            Else
                strtvname = gfoldername & "_v" & expversnum
            End If
            objtfile.WriteLine(strtvname)
            objtfile.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns the contents of exam.enc with carriage returns and all spaces removed. Line feeds
    ''' are kept, so a line written by WriteLine still ends in one. A missing or empty file leaves
    ''' the result unassigned, so Nothing is returned.
    ''' </summary>
    Private Function proctoreadfromfile() As String

        Dim strtext As String = ""
        Dim strtfolder As String
        Dim strtpath As String
        strtfolder = App_path() & "\" & gfoldername
        strtpath = strtfolder & "\exam.enc"
        ' Path.Combine of the folder and the bare file name produces the same path as strtpath.
        Dim targetFile = System.IO.Path.Combine(strtfolder, System.IO.Path.GetFileName(strtpath))
        If File.Exists(targetFile) Then

            strtext = File.ReadAllText(targetFile)
        End If
        If strtext <> "" Then
            strtext = Replace(strtext, vbCr, "")
            strtext = strtext.Replace(" ", "")
            ' Every space is already gone at this point, so Trim_spaces finds no runs to collapse.
            strtext = Trim_spaces(strtext)
            proctoreadfromfile = strtext
        End If

    End Function
    ''' <summary>
    ''' Stores the chosen export folder on the examinfo row whose examfoldername matches. The shared
    ''' con is closed afterwards.
    ''' </summary>
    Private Sub proctosavethefilepath(ByVal strfoldername As String, ByVal strfilepath As String)
        Dim ocmd As OleDbCommand

        ' The placeholders are positional, so the path parameter must be added before the folder
        ' name.
        ocmd = New OleDbCommand("update examinfo set examfilepath=? where examfoldername=?", con)
        ocmd.Parameters.AddWithValue("@examfilepath", If(strfilepath, ""))
        ocmd.Parameters.AddWithValue("@examfoldername", If(strfoldername, ""))
        ocmd.ExecuteNonQuery()
        If con.State = ConnectionState.Open Then
            con.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns column index 1 of the first examinfo row for gfoldername, or "" when no row matches.
    ''' The shared con must be open.
    ''' </summary>
    Private Function fetchexamname() As String
        Dim ocmd As OleDbCommand
        Dim strexmname As String = ""

        Dim ordr As OleDbDataReader
        ocmd = New OleDbCommand("select * from examinfo where examfoldername=?", con)
        ocmd.Parameters.AddWithValue("@examfoldername", If(gfoldername, ""))
        ordr = ocmd.ExecuteReader
        If ordr.HasRows Then
            ordr.Read()
            strexmname = ordr(1)
        End If
        ordr.Close()
        fetchexamname = strexmname
    End Function
    ''' <summary>
    ''' Counts the rows in questions. When an exam name was found and the count is nonzero, it
    ''' writes the count, an exam count of 1 and the name into AdminDef and AdminConfig.
    ''' </summary>
    Private Sub update_admintable()
        Dim ocmd As OleDbCommand
        Dim intexamcount As Integer = 1
        Dim sex As Short
        Dim ordr As OleDbDataReader

        ' Reopens the shared con, which procto_exportexam or proctosavethefilepath may have
        ' closed.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        Dim strexmname As String
        strexmname = fetchexamname()
        ocmd = New OleDbCommand("select count(*) from questions", con)
        ordr = ocmd.ExecuteReader
        ordr.Read()

        sex = ordr(0)
        ordr.Close()
        Dim intnoofques As Short = 0

        intnoofques = sex

        If strexmname <> "" And sex <> 0 Then
            ' The numbers are joined into the SQL text and only the name is a parameter. With no
            ' WHERE clause, every row of each table is updated.
            ocmd = New OleDbCommand("update AdminDef set NofQuesDef=" & intnoofques & ", ExamsDef=" & intexamcount & ",ExamNameDef=?", con)
            ocmd.Parameters.AddWithValue("@ExamNameDef", strexmname)
            ocmd.ExecuteNonQuery()

            ocmd = New OleDbCommand("update AdminConfig set NofQues=" & intnoofques & ", Exams=" & intexamcount & ",ExamName=?", con)
            ocmd.Parameters.AddWithValue("@ExamName", strexmname)

            ocmd.ExecuteNonQuery()

        End If

    End Sub
    ''' <summary>
    ''' Empties the candidate, group and exam-group link tables in the shared con database.
    ''' </summary>
    Private Sub delete_canddetails()

        Dim ocmd As OleDbCommand

        ocmd = New OleDbCommand("delete * from Cand_Details", con)

        ocmd.ExecuteNonQuery()
        ocmd = New OleDbCommand("delete * from group_details", con)

        ocmd.ExecuteNonQuery()
        ocmd = New OleDbCommand("delete * from Tbl_Examgrouplink ", con)

        ocmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Reads Cand_Details from imagefiles\author_db.mdb into the grid dgaddcandgroup. It then
    ''' clears Cand_Details in the shared con database and writes each grid row back through
    ''' insert_canddetails.
    ''' </summary>
    Private Sub populate_canddetails()
        Dim ocon As OleDbConnection = Nothing

        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader
        Dim intcandid As Integer
        Dim strcandname, strcandemailid, strpass As String


        Try
            'initise to enable open and close (transactional processing) of different recordsets

            ocon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")

            ocon.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try

        ocmd = New OleDbCommand("SELECT * from Cand_Details order by candid", ocon)


        ordr = ocmd.ExecuteReader

        Dim i As Integer = 0
        Do While ordr.Read

            intcandid = ordr(0)
            strcandname = ordr(1)
            strcandemailid = ordr(2)
            strpass = ordr(3)
            'load and reload

            dgaddcandgroup.Rows.Add()

            ' Column 0 shows a 1-based serial number. The real candid is kept in its Tag, and the
            ' password is kept in the Tag of column 1.
            dgaddcandgroup.Rows(i).Cells(0).Value = i + 1
            dgaddcandgroup.Rows(i).Cells(0).Tag = intcandid
            'text edit
            dgaddcandgroup.Rows(i).Cells(1).Value = strcandname
            dgaddcandgroup.Rows(i).Cells(1).Tag = strpass
            'select
            dgaddcandgroup.Rows(i).Cells(2).Value = strcandemailid

            i = i + 1
        Loop
        ' The reader is closed before its connection, and the source connection is closed before
        ' the write phase begins.
        ordr.Close()
        If ocon.State = ConnectionState.Open Then
            ocon.Close()
        End If
        ' The target table is emptied first, so insert_canddetails adds every row except repeated
        ' candid values from the source.
        ocmd = New OleDbCommand("delete * from Cand_Details", con)
        ocmd.ExecuteNonQuery()
        For intuserrow As Integer = 0 To dgaddcandgroup.Rows.Count - 1
            intcandid = dgaddcandgroup.Rows(intuserrow).Cells(0).Tag
            strcandname = dgaddcandgroup.Rows(intuserrow).Cells(1).Value
            strcandemailid = dgaddcandgroup.Rows(intuserrow).Cells(2).Value
            strpass = dgaddcandgroup.Rows(intuserrow).Cells(1).Tag
            insert_canddetails(intcandid, strcandname, strcandemailid, strpass)
        Next
    End Sub
    ''' <summary>
    ''' Inserts a candidate only when no row with that candid exists, so a repeated id is skipped.
    ''' The integer id is written directly into the SQL text.
    ''' </summary>
    Private Sub insert_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String, ByVal strpass As String)
        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader


        ocmd = New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)

        ordr = ocmd.ExecuteReader

        If Not ordr.HasRows Then

            ' The three "?" placeholders are filled in the order of the AddWithValue calls: name,
            ' email, password.
            ocmd = New OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword) values(" & intcandid & ",?,?,?)", con)
            ocmd.Parameters.AddWithValue("@candname", If(strcandname, ""))
            ocmd.Parameters.AddWithValue("@candemailid", If(stremailid, ""))
            ocmd.Parameters.AddWithValue("@candpassword", If(strpass, ""))
            ocmd.ExecuteNonQuery()
        End If

        ordr.Close()

    End Sub
    ''' <summary>
    ''' Returns True when Tbl_Examgrouplink in imagefiles\author_db.mdb has at least one row with
    ''' typeid 'cg'.
    ''' </summary>
    Private Function check_candassignto_group() As Boolean
        Dim ocon As OleDbConnection = Nothing
        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader


        Try
            'initise to enable open and close (transactional processing) of different recordsets

            ocon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")

            ocon.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        'check whether canidates and groups linked
        ocmd = New OleDbCommand("select * from Tbl_Examgrouplink where typeid='cg'", ocon)

        ordr = ocmd.ExecuteReader

        If ordr.HasRows Then
            ordr.Close()
            ocon.Close()
            ocon = Nothing


            check_candassignto_group = True
        Else
            check_candassignto_group = False
            ordr.Close()
            ocon.Close()
            ocon = Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns True when Cand_Details in imagefiles\author_db.mdb has any row. Its connection is
    ''' opened and closed inside this call.
    ''' </summary>
    Private Function check_candidatedetails_exists() As Boolean
        Dim ocon As OleDbConnection = Nothing

        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader

        Try
            'initise to enable open and close (transactional processing) of different recordsets

            ocon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")

            ocon.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        'check whether canidates exist
        ocmd = New OleDbCommand("select * from Cand_Details", ocon)

        ordr = ocmd.ExecuteReader

        If ordr.HasRows Then
            check_candidatedetails_exists = True
            ordr.Close()
            ocon.Close()
            ocon = Nothing
        Else
            check_candidatedetails_exists = False
            ordr.Close()
            ocon.Close()
            ocon = Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns True when group_details in imagefiles\author_db.mdb has any row. A failed connection
    ''' returns False.
    ''' </summary>
    Private Function check_groupexists() As Boolean
        Dim ocon As OleDbConnection = Nothing
        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader

        Try
            'initise to enable open and close (transactional processing) of different recordsets

            ocon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")

            ocon.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Return False
        End Try
        'check whether groups exist
        ocmd = New OleDbCommand("select * from group_details", ocon)

        ordr = ocmd.ExecuteReader

        If ordr.HasRows Then
            check_groupexists = True
            ordr.Close()
            ocon.Close()
            ocon = Nothing
        Else
            check_groupexists = False
            ordr.Close()
            ocon.Close()
            ocon = Nothing
        End If
    End Function
    ''' <summary>
    ''' Runs the same check as check_candidatedetails_exists, but on the shared con database rather
    ''' than the imagefiles one.
    ''' </summary>
    Private Function check_candidatedetails_added() As Boolean
        Dim ocmd As OleDbCommand
        Dim ordr As OleDbDataReader

        'check whether canidates exist
        ocmd = New OleDbCommand("select * from Cand_Details", con)

        ordr = ocmd.ExecuteReader

        If ordr.HasRows Then
            check_candidatedetails_added = True
            ordr.Close()
        Else
            check_candidatedetails_added = False
            ordr.Close()
        End If
    End Function

    Private Sub frmpassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Keeps this form above other windows while it is open. butenter_Click clears the flag
        ' before closing.
        Me.TopMost = True
    End Sub

    Private Sub butresetpass_Click(sender As Object, e As EventArgs) Handles butresetpass.Click

    End Sub

    Private Sub lblforgotpass_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        ' Shown modally with the current mode string.
        Dim objfrmforgotpass As New frmforgotpass(tval)
        objfrmforgotpass.ShowDialog()
    End Sub
    ''' <summary>
    ''' Replaces the shared con with a connection to c:\&lt;folder&gt;\author_db.mdb, the copy that
    ''' procto_extract_database unpacks. The previous con is not closed here.
    ''' </summary>
    Private Sub procto_accdatabase1(strfoldername1 As String)


        Try
            'initise to enable open and close (transactional processing) of different recordsets

            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=c:\" & strfoldername1 & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")


            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")

        End Try
    End Sub

End Class
