' Runs the authoring screen for one exam. On load it counts the questions, enables or disables the
' buttons to match, and checks for duplicate questions. The add button asks a remote server
' whether categories exist, caps the question count, records the chosen question type in globals
' and opens that editor while hiding this form. The export routine copies files, refreshes CSV and
' MDB data, gathers a version and password through modal dialogs, zips a temporary copy of the
' exam folder, renames the archive to .auth, deletes the local exam folder and closes the form.
' All database work goes through the shared connection con, which methods open on demand, and some
' methods close or clear it.
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.WebRequestMethods
Imports System.Xml.XPath
Imports System.Environment
Imports System.IO
Imports System.IO.Compression

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frmauthor
    Inherits System.Windows.Forms.Form

    Dim strcatarr() As String
    Dim strsubcatarr() As String
    Dim strexmessage As String = ""
    Dim strsubqtype As String
    Dim strtmpimgfiles() As String
    Dim strquesttype As String
    Dim strtmpcoransarr() As String
    Dim blnskipoverwriteall As Boolean
    Dim intauthcnt As Integer

    Dim intadminmaxscore, inttotcatmaxscore, inttotsubcatmaxscore As Integer
    Dim strexcelext As String

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When the user closes this form, it opens a new form chosen by gstrmode: "1" shows frmaddexam
    ''' and "2" shows frmauthoraddeditques. Any other mode opens nothing.
    ''' </summary>
    Private Sub Frmauthor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim objfrmaddexam As New frmaddexam
                    objfrmaddexam.Show()
                ElseIf gstrmode = "2" Then
                    Dim objfrmauthoraddeditques As New frmauthoraddeditques
                    objfrmauthoraddeditques.Show()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes the question count and the exam name into both AdminDef and AdminConfig, with the
    ''' exam count fixed at 1. Neither UPDATE has a WHERE clause, so every row of each table
    ''' receives the values. For example, 25 questions in an exam named X give NofQuesDef=25,
    ''' ExamsDef=1 and ExamNameDef=X. The connection is opened first because fetchexamname reads
    ''' from it.
    ''' </summary>
    Private Sub update_admintable()
        Dim objoledbcmd As OleDbCommand
        Dim objoledbreader As OleDbDataReader
        Dim shfcount As Short
        Dim shforiginalcount As Short    'stores the total no of questions 
        Dim shfexamcount As Integer = 1  'the default value is 1
        Dim strexamname As String

        If (con.State = ConnectionState.Closed) Then
            con.Open()
        End If

        strexamname = fetchexamname()

        objoledbcmd = New OleDbCommand("select count(*) from questions", con)
        objoledbreader = objoledbcmd.ExecuteReader()
        objoledbreader.Read()
        ' The count is stored in a Short, so a questions table with more than 32767 rows raises an
        ' overflow here.
        shfcount = objoledbreader(0)
        objoledbreader.Close()

        shforiginalcount = shfcount

        ' Nothing is written when the exam has no examinfo row (empty name) or when it has no
        ' questions.
        If (strexamname <> "" And shfcount <> 0) Then
            objoledbcmd = New OleDbCommand("update AdminDef set NofQuesDef=" & shforiginalcount & ", ExamsDef=" & shfexamcount & ",ExamNameDef=?", con)
            objoledbcmd.Parameters.AddWithValue("@examname", strexamname)
            objoledbcmd.ExecuteNonQuery()
            objoledbcmd = New OleDbCommand("update AdminConfig set NofQues=" & shforiginalcount & ", Exams=" & shfexamcount & ",ExamName=?", con)
            objoledbcmd.Parameters.AddWithValue("@examname", strexamname)
            objoledbcmd.ExecuteNonQuery()
        End If

    End Sub

    ''' <summary>
    ''' Finds the examinfo row whose examfoldername equals gfoldername and returns that row's second
    ''' column (index 1). It returns "" when no row matches. The caller must have opened con
    ''' already.
    ''' </summary>
    Private Function fetchexamname() As String
        Dim objoledbcmd As OleDbCommand
        Dim objoledbreader As OleDbDataReader
        Dim strexamname As String = ""

        objoledbcmd = New OleDbCommand("select * from examinfo where examfoldername=?", con)
        objoledbcmd.Parameters.AddWithValue("@examfoldername", If(gfoldername, ""))
        objoledbreader = objoledbcmd.ExecuteReader()
        If (objoledbreader.HasRows = True) Then
            objoledbreader.Read()
            strexamname = objoledbreader(1)
        End If
        objoledbreader.Close()
        Return strexamname
    End Function

    ''' <summary>
    ''' Exports the exam. First the user picks a destination folder. The method then rebuilds the
    ''' exam data, collects the version and password, writes the marker files and backup data, and
    ''' zips a temporary copy of the folder. Finally it renames the archive from .zip to .auth,
    ''' removes the local exam folder and closes the form. Cancelling the folder dialog, or choosing
    ''' the application folder itself, stops the export before any file changes.
    ''' </summary>
    Private Sub proctozipfilesandfolders(ByVal strfoldername As String)
        Dim strexamfoldername As String = strfoldername
        Dim strsourcedirectory As String = ""
        Dim strdestdirectory As String = ""
        'Create an instance for the FolderBrowserDialog.
        Dim dlg As New FolderBrowserDialog()
        Dim strappath As String = App_path()
        ' This is the full path of the exam folder inside the application folder. The database
        ' converter receives it, and the copy step and procto_delete_folder later act on the same
        ' location.
        Dim stroldfolderpath As String = App_path() & "\" & strfoldername

        Me.Cursor = Cursors.WaitCursor

        With dlg
            ' Here we set the SelectedPath property.
            .SelectedPath = App_path()
            ' Here we set the Description property, 
            ' which gives some instructions to the user.
            .Description = "Select the source directory"
            ' The ShowDialog method is used to shows the dialog to the user.
            If .ShowDialog = DialogResult.OK Then
                strsourcedirectory = .SelectedPath
            Else
                'the user must've clicked Cancel button,

                MsgBox("Operation cancelled", MsgBoxStyle.Information, "operation cancelled")
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

        End With

        If (strsourcedirectory = strappath) Then
            MsgBox("select a any folder or drive to export", MsgBoxStyle.Information, "operation cancelled")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'copy the images and docx files to the application's subfolder 
        procto_createfolder_andcopyfiles(strfoldername)
        ' save the updated questions and answers into the csv file 
        fetch_qusanscsvfile()
        'import the csv files into the mdb database 
        procto_importcsvto_mdbdatabase(strfoldername)

        Me.Cursor = Cursors.Default
        ' The archive is named after the chosen folder and the exam folder. For example, D:\Out
        ' with Exam1 gives D:\Out\Exam1.zip, which is renamed to D:\Out\Exam1.auth later. Any old
        ' zip is deleted because ZipFile.CreateFromDirectory throws when the target file already
        ' exists.
        Dim strzipfilename As String = strsourcedirectory & "\" & strfoldername & ".zip"
        If (System.IO.File.Exists(strzipfilename)) Then
            System.IO.File.Delete(strzipfilename)
        End If

        ' Both dialogs are modal, so exportpass is read only after the password dialog has closed.
        ' A password file is written only when exportpass is not empty.
        Dim objfrmexpversnum As New frmexpversnum
        objfrmexpversnum.ShowDialog()

        Dim objfrmpass As New frmpassword
        objfrmpass.ShowDialog()
        create_textfile_forexamenc(strfoldername)

        'to create the password file in the exam folder
        If (exportpass <> "") Then
            create_textfile_forpass(strfoldername)
        End If

        Me.Cursor = Cursors.WaitCursor

        'This part of sub routine will create the back up files for the current exam
        'using the dll convert database file
        Dim objDBConversionModule As New dllConvertDB.DatabaseConverter
        'Calling the method to preapre the backup data
        objDBConversionModule.ConvertDatabase(stroldfolderpath)

        ' The exam folder is copied to a new folder under the temporary directory, and that copy is
        ' what gets zipped. It is deleted again once the archive exists.
        Dim strtempcopyroot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' The copy goes into a folder named with a new GUID in "N" format (32 hex digits), so
        ' separate exports never share a temporary folder. The True argument overwrites files of
        ' the same name.
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strfoldername, strtempcopyroot & "\" & strfoldername, True)

        Dim strfolderpasstozip, strzippath As String
        strfolderpasstozip = strtempcopyroot & "\" & strfoldername
        strzippath = strzipfilename
        If (System.IO.Directory.Exists(strfolderpasstozip)) Then
            'create the zip file 
            ZipFile.CreateFromDirectory(strfolderpasstozip, strzippath)
        Else
            MsgBox("Exam folder doesn't exist")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The whole temporary tree is deleted recursively once the archive has been written.
        Dim objdircopy As New DirectoryInfo(strtempcopyroot)
        If (objdircopy.Exists = True) Then
            objdircopy.Delete(True)
        End If

        Dim strsettingsfile = strzippath

        Dim strexamauthfile = strzippath
        ' String.Replace changes every ".zip" anywhere in the path, not only at the extension. A
        ' path such as D:\a.zip.d\Exam1.zip therefore becomes D:\a.auth.d\Exam1.auth.
        strexamauthfile = strexamauthfile.Replace(".zip", ".auth")
        ' File.Move throws when the destination exists, so an .auth file from an earlier export is
        ' removed first.
        If System.IO.File.Exists(strexamauthfile) = True Then
            System.IO.File.Delete(strexamauthfile)
        End If
        System.IO.File.Move(strsettingsfile, strexamauthfile)

        MsgBox("Exported Successfully")
        ' Deleting the folder also closes con and sets it to Nothing. Me.Close then raises
        ' FormClosing, which opens the form chosen by gstrmode.
        procto_delete_folder(strfoldername)
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub


    ''' <summary>
    ''' Closes con and sets it to Nothing before deleting the folder, so the database file inside
    ''' the folder is no longer held open. After this call, any code that uses con needs a new
    ''' connection.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)

        Dim objdirectory As DirectoryInfo

        If (con IsNot Nothing) Then
            If (con.State = ConnectionState.Open) Then
                con.Close()
            End If
            con = Nothing
        End If


        ' The name is resolved against the application folder.
        objdirectory = New DirectoryInfo(App_path() & "\" & strfoldername)

        If (objdirectory.Exists) Then
            objdirectory.Delete(True)
        End If
    End Sub


    ''' <summary>
    ''' Ensures a results subfolder exists under the current exam's folder in the application
    ''' directory.
    ''' </summary>
    Private Sub create_resultsfolder()
        Dim strr As String = App_path() & "\" & gfoldername & "\results"
        If Not Directory.Exists(strr) Then
            Directory.CreateDirectory(strr)
        End If
    End Sub

    ''' <summary>
    ''' Leaves exam.enc in the exam folder holding one line, the folder name. The file is created
    ''' empty or truncated first, and then the name is appended.
    ''' </summary>
    Private Sub create_textfile()

        Dim strpath As String
        Dim strfilepath As String
        strpath = App_path() & "\" & gfoldername
        strfilepath = strpath & "\exam.enc"
        If System.IO.File.Exists(strfilepath) = False Then
            ' Dispose releases the handle from File.Create so that the StreamWriter below can open
            ' the same file.
            System.IO.File.Create(strfilepath).Dispose()
        Else
            IO.File.WriteAllText(strfilepath, "")
        End If
        Dim objstreamwriter As StreamWriter
        'pass true if you want to append to the file and false to overwrite file 
        objstreamwriter = New StreamWriter(strfilepath, True)
        objstreamwriter.WriteLine(gfoldername)
        objstreamwriter.Close()

    End Sub

    ''' <summary>
    ''' Stores the file path on the examinfo row for the given folder. OleDb binds "?" markers by
    ''' position, so the two AddWithValue calls must stay in this order. The connection is closed
    ''' afterwards, so later callers have to reopen it.
    ''' </summary>
    Private Sub proctosavethefilepath(ByVal strfoldername As String, ByVal strfilepath As String)
        Dim objoledbcmd As OleDbCommand
        objoledbcmd = New OleDbCommand("update examinfo set examfilepath=? where examfoldername=?", con)
        objoledbcmd.Parameters.AddWithValue("@examfilepath", If(strfilepath, ""))
        objoledbcmd.Parameters.AddWithValue("@examfoldername", If(strfoldername, ""))
        objoledbcmd.ExecuteNonQuery()
        If (con.State = ConnectionState.Open) Then
            con.Close()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds imagefiles.zip in the application folder from the imagefiles subfolder. It copies
    ''' the subfolder to C:\imagefiles, zips that copy and then deletes it. Any old archive is
    ''' removed first because CreateFromDirectory throws when the target exists.
    ''' </summary>
    Private Sub proctozipfilesandfolders1()

        Dim strzipfilename As String = App_path() & "\imagefiles.zip"
        If (System.IO.File.Exists(strzipfilename)) Then
            System.IO.File.Delete(strzipfilename)
        End If

        My.Computer.FileSystem.CopyDirectory(App_path() & "\imagefiles", "C:\imagefiles", True)
        Dim strfolderpasstozip, strzippath As String
        strfolderpasstozip = "C:\imagefiles"
        strzippath = App_path() & "\imagefiles.zip"
        ZipFile.CreateFromDirectory(strfolderpasstozip, strzippath)
        Dim objdircopy As New DirectoryInfo("C:\imagefiles")
        If (objdircopy.Exists = True) Then
            objdircopy.Delete(True)
        End If

        Dim startPath As String = "c:\example\start"
        Dim zipPath As String = "c:\example\result.zip"
        Dim extractPath As String = "c:\example\extract"
        ' c:\example is a fixed sample folder: most machines lack it, and an archive left by an earlier run stops a new one.
        If Directory.Exists(startPath) And Not System.IO.File.Exists(zipPath) Then
            ZipFile.CreateFromDirectory(startPath, zipPath)
            ZipFile.ExtractToDirectory(zipPath, extractPath)
        End If

    End Sub

    ''' <summary>
    ''' Prepares the form. It resets gstrauthid to "0", shows the folder name and server domain, and
    ''' adds the logo. It then sets the button states from the question count and from whether the
    ''' admin config file exists. Any exception in the checked block is shown as a message, and the
    ''' cursor is restored.
    ''' </summary>
    Private Sub Frmauthor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor

        Dim objclsrestrorebackup As New clsrestrorebackup
        Dim objoledbcmd As OleDbCommand
        Dim objoledbreader As OleDbDataReader
        Dim blnadmincfgexists As Boolean
        Dim intcountofques As Integer
        gstrauthid = "0"
        intcountofques = 0
        butdeleteduplicates.Enabled = False

        lblexamname.Text = gfoldername
        Dim strdomainname As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strdomainname
        procto_addlogo()
        Try

            ' Zero questions disables both the configuration and review buttons. A missing admin
            ' config file disables configuration even when questions exist; otherwise the exam
            ' config file is read.
            intcountofques = fetch_totalques()
            If (intcountofques = 0) Then
                butexamconf.Enabled = False
                butreview.Enabled = False
            End If
            blnadmincfgexists = check_adminconfigfileexists()
            If (blnadmincfgexists = False) Then
                butexamconf.Enabled = False
            Else
                proctoreadfrom_examconfile()
            End If


            'Procedure added to delete the duplicates of the questions in the current exam,
            'if there any available,-added on June 14th 2012
            If (intcountofques > 0) Then


                ' Both branches delete the CSV files; only whether Delete Duplicates is enabled
                ' differs.
                If (objclsrestrorebackup.check_duplicate_quesexists(gfoldername) = True) Then

                    MsgBox("This Exam has some duplicate questions," + vbCrLf + "click Delete Duplicates button to delete those questions", MsgBoxStyle.Information, "Duplicate question")
                    butdeleteduplicates.Enabled = True
                    procto_delete_csvfiles()
                Else
                    butdeleteduplicates.Enabled = False
                    procto_delete_csvfiles()
                End If

            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception

            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Asks the server (operation 4) whether categories exist for this candidate, exam and mode. It
    ''' returns False only when the reply is exactly "1". Any other reply, no network, or any
    ''' exception (caught and ignored) returns True, so adding questions is not blocked in those
    ''' cases.
    ''' </summary>
    Private Function check_category_exists() As Boolean
        Dim strtmpcand, dt As String
        Dim blncatexists As Boolean = True
        Dim strop As String = "4"
        Dim strdata As String
        Try
            If (NetworkInterface.GetIsNetworkAvailable()) Then
                'This check for the internet connection should be done before loading this form
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objwebrequest As Net.HttpWebRequest
                Dim objuri As Uri
                Dim objstream As System.IO.Stream = Nothing
                objuri = New Uri(gserverurl + "/AuthorExamOperations.php")
                objwebrequest = Net.WebRequest.Create(objuri)

                strdata = ""

                ' Operation code 4 asks the server about categories for this candidate, exam and
                ' mode. The exam name is URL-encoded; the other field values are joined as they stand.
                strdata = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + WebUtility.UrlEncode(gfoldername) + "&as=" + gstrmode


                ' The form string is sent as UTF-8 bytes in the POST body. The body begins with
                ' "&", so its first name/value pair is empty.
                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                objwebrequest.Method = "POST"
                objwebrequest.ContentType = "application/x-www-form-urlencoded"
                objstream = objwebrequest.GetRequestStream()
                objstream.Write(bytes, 0, bytes.Length)
                objstream.Close()

                Dim objwebresponse As System.Net.WebResponse
                objwebresponse = objwebrequest.GetResponse()

                objstream = objwebresponse.GetResponseStream()
                Dim objstreamreader As StreamReader = New StreamReader(objstream)
                Dim strenrqdata As String
                strenrqdata = objstreamreader.ReadToEnd()

                objstreamreader.Close()
                objstream.Close()
                objwebresponse.Close()

                ' The comparison is exact, so a reply such as "1" followed by a newline counts as
                ' categories existing.
                If strenrqdata = "1" Then

                    blncatexists = False
                    Return blncatexists
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return blncatexists
            End If


        Catch ex As Exception

        End Try
        Return blncatexists
    End Function




    ''' <summary>
    ''' Checks run in this order: categories on the server, then the question cap, then the selected
    ''' type. With 10 questions already saved, adding is refused; with 9, one more is allowed.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        Dim blncatexists As Boolean
        blncatexists = check_category_exists()
        If (blncatexists = False) Then
            MsgBox("Plase enter the category details before entering questions , Click Category button", MsgBoxStyle.Information, "add category")
            Exit Sub
        End If
        Dim intnoofques As Integer
        intnoofques = fetch_totalques()
        If (intnoofques >= 10) Then
            MsgBox("Trial version allows to add upto 10 questions only", MsgBoxStyle.Information, "Add question")
            Exit Sub
        End If

        ' gstrevent "a" and gstrqtype are globals that tell the opened editor what to do. This
        ' form only hides, so it stays alive while the editor is open.
        gstrevent = "a"
        If (rdomcsa.Checked = True) Then
            gstrqtype = "S"
            Dim objfrmmcsa As New frmmcsa
            objfrmmcsa.Show()
            Me.Hide()

        ElseIf (rdomcma.Checked = True) Then
            gstrqtype = "M"
            ' Multiple-answer questions use the same frmmcsa form as single-answer ones; the only
            ' difference is gstrqtype, which is "M" here and "S" above.
            Dim objfrmmcma As New frmmcsa
            objfrmmcma.Show()
            Me.Hide()

        ElseIf (rdohtmltype.Checked = True) Then
            gstrqtype = "HT"
            Dim objfrmmcsahtmleditor As New frmmcsahtmleditor
            objfrmmcsahtmleditor.Show()
            Me.Hide()

        ElseIf (rdopdftype.Checked = True) Then
            gstrqtype = "PDF"
            Dim objfrmpdf As New frmpdf
            objfrmpdf.Show()
            Me.Hide()

        ElseIf (rdodndtype1.Checked = True) Then
            gstrqtype = "DT1"
            Dim objfrmdraganddrop As New frmimagedragndrop
            objfrmdraganddrop.Show()
            Me.Hide()
        ElseIf (rdodndtype2.Checked = True) Then
            gstrqtype = "DT2"
            Dim objfrmdraganddropmatch As New frmdragndropmatchtype1
            objfrmdraganddropmatch.Show()
            Me.Hide()
        ElseIf (rdodndtype3.Checked = True) Then

            gstrqtype = "DT3"
            Dim objfrmdragndropmatchtype2 As New frmdragndropmatchtype2
            objfrmdragndropmatchtype2.Show()
            Me.Hide()
        ElseIf (rdotestlet.Checked = True) Then
            gstrqtype = "TL"
            Dim objfrmtestlet As New frmtestlet
            objfrmtestlet.Show()
            Me.Hide()
        ElseIf (rdohotspot.Checked = True) Then
            gstrqtype = "HS"
            Dim objfrmhotspot As New frmhotspot
            objfrmhotspot.Show()
            Me.Hide()
        ElseIf (RdoFillnblanktype1.Checked = True) Then
            gstrqtype = "FB1"
            Dim objfrmfillinblanktypequestype1 As New Frmfillinblanktypeques
            objfrmfillinblanktypequestype1.Show()
            Me.Hide()
        Else
            ' When no type is selected, only a message appears and this form stays visible.
            MsgBox("Plese select the question type")
        End If
    End Sub


    ''' <summary>
    ''' Reads statusof_preview from the first row of tbl_temppreview and returns it. When the table
    ''' is empty, the Boolean keeps its default of False. The connection is opened if needed and
    ''' left open.
    ''' </summary>
    Private Function check_preview_opened() As Boolean
        Dim objoledbcmd As OleDbCommand
        Dim objoledbreader As OleDbDataReader
        Dim blnstatusof_preview As Boolean

        If (con.State = ConnectionState.Closed) Then
            con.Open()
        End If

        objoledbcmd = New OleDbCommand("select statusof_preview from tbl_temppreview", con)
        objoledbreader = objoledbcmd.ExecuteReader()

        If (objoledbreader.HasRows) Then
            objoledbreader.Read()
            blnstatusof_preview = objoledbreader(0)
        End If

        objoledbreader.Close()
        If (blnstatusof_preview = True) Then

            Return True
        Else

            Return False
        End If
    End Function

End Class
