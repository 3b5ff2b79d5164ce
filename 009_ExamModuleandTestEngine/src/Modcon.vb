' Holds the shared state and helpers of the exam authoring tool. The state is one module-level
' OleDb connection to the current exam folder's Jet database, plus global strings that identify
' the exam, the user and the server. The database helpers need procto_accdatabase to have opened
' con against App_path\gfoldername first; they then renumber, read or empty the question tables
' through that single connection, while the schema upkeep opens its own short-lived connections
' from a connection string. The server counters each POST an op code to a PHP script under
' gserverurl, which procto_setdefaultserver fills from a local file. They then either count the
' '#'-separated entries in the reply, or download a per-user XML file through GetFile and count
' its nodes. The remaining helpers build a machine product id, generate random passwords, turn
' numbers into Roman numerals and check file names and sizes.
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Xml
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.ComponentModel
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32.Registry
Imports System.Management

Module Modcon
    ''' <summary>
    ''' Shared connection opened by procto_accdatabase and closed by Close_DB_Con. The renumbering
    ''' subs, fetch_categoryname and delete_table_entries all run their commands on it, so it must
    ''' be open before any of them is called.
    ''' </summary>
    Public con As OleDbConnection
    Public gstrevent, gstrqtype As String
    ''' <summary>
    ''' Question position that updatetableafterinsert and updatetableafterdelete pivot on; set it
    ''' before calling either of them.
    ''' </summary>
    Public gintqid As Integer
    Public gstrdatabasename As String
    ''' <summary>
    ''' Exam subfolder under the executable's folder that holds author_db.mdb. It is also posted to
    ''' the server as the exam name by functoret_catcount and functoret_subcatcount.
    ''' </summary>
    Public gfoldername As String
    Public blnexppass As Boolean
    Public exportpass As String
    Public expversnum As String
    Public gstremailid As String
    Public gstrcandid As String
    Public gintExTotQues As Int16
    Public gintmaxscore As Int16
    Public gblnpreview As Boolean
    Public gstrqids() As String
    Public lblmcsaques As Label
    Public lblmcsaans() As Label
    Public rdomcsa() As RadioButton
    Public chkmcma() As CheckBox
    Public lblfilltypeques() As Label
    Public txtfillans() As TextBox
    Public lbldragtype2qus() As Label
    Public lbldragtype2ans() As Label
    Public gstrexamfoldername As String
    Public gstrexamnumber As String
    ''' <summary>
    ''' Compared with "1" and "2" to decide whether gstrcandid or gstradminid identifies the user to
    ''' the server. Several counters also force gstradminid to "0" when it is "1".
    ''' </summary>
    Public gstrmode As String
    Public gstradminid As String
    Public gstradminname As String
    Public gstrsubtest As String
    ''' <summary>
    ''' Base URL for every server POST and XML download. procto_setdefaultserver fills it from the
    ''' first line of the default login file.
    ''' </summary>
    Public gserverurl As String
    Public gstrserusername As String
    Public gstrserpasswd As String
    Public gstrauthid As String
    Public gstrauthemailid As String
    ''' <summary>
    ''' Written by GetProdID while it builds the product id; they hold the last drive serial and the
    ''' full id.
    ''' </summary>
    Dim strSerial As String
    Dim prodId As String
    Public gintemailcnt As Integer
    Public gstrorderid As String
    Public DwLink As String = ""
    ''' <summary>
    ''' Registers the Syncfusion license key. Syncfusion needs this before any of its controls is
    ''' constructed, so it has to run before the first form that uses them is created.
    ''' </summary>
    Sub main()
        Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR_SYNCFUSION_LICENSE_KEY")
    End Sub
    ' To find the path to exe file   
    Function App_path()
        ' Every call also resets gstrdatabasename to the database file name, so callers that only
        ' want the folder still refresh that global as a side effect.
        gstrdatabasename = "author_db.mdb"
        Return My.Application.Info.DirectoryPath
    End Function
    ''' <summary>
    ''' Shared application data folder (CommonApplicationData) plus a fixed subfolder;
    ''' procto_setdefaultserver reads its login file from here.
    ''' </summary>
    Function App_programdatapath()
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) _
              & "\" & "BravavioEnterprise"
    End Function
    Sub procto_accdatabase()
        Try
            ' The database is author_db.mdb inside the exam folder gfoldername, under the
            ' executable's folder, opened with the Jet 4.0 provider and its database password;
            ' gfoldername must be set before this runs.
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & gfoldername + "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            ' Any failure only shows a message box and nothing is raised, so callers cannot tell
            ' from here whether con is open; commands run on it later will raise if it is not.
            MsgBox("Connection failed")
        End Try

    End Sub
    ''' <summary>
    ''' Opens a gap at position gintqid so a question can be inserted there: every row whose QId is
    ''' gintqid or higher moves up by one in each question-related table. Call it before writing the
    ''' new rows, or they would be shifted as well. Example: with questions 1..5 and gintqid = 3,
    ''' the old 3, 4, 5 become 4, 5, 6 and QId 3 is free.
    ''' </summary>
    Sub updatetableafterinsert()
        'only when an insert is done in the middle.
        Dim cmd1 As New OleDbCommand("UPDATE Questions set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Answers set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE DragNDrop set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE DragNDrop1 set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE DragDropType1 set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Coordinates set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Type1ImagePath set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE QuestIds set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Testlet_ScsubQus set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Testlet_ScmQus set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Testlet_ScAns set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE tblhtmlfilepath set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE HSIconCoord set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE HSImgCoord set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE FillNBlankType1 set QId = QId+1 where QId >= " & gintqid, con)
        cmd1.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Closes the gap left after the rows of question gintqid were deleted. QIds strictly above
    ''' gintqid move down by one, and gintqid itself is not touched. Example: deleting question 3 of
    ''' 1..5 renumbers 4 and 5 to 3 and 4.
    ''' </summary>
    Sub updatetableafterdelete()
        'only when a deletion is done int he middle numbers are to be brought down
        Dim cmd1 As New OleDbCommand("UPDATE Questions set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Answers set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE DragNDrop set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE DragNDrop1 set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE DragDropType1 set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Coordinates set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Type1ImagePath set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE QuestIds set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Testlet_ScmQus set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Testlet_ScsubQus set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE Testlet_ScAns set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("update tblhtmlfilepath set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE HSIconCoord set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE HSImgCoord set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("UPDATE FillNBlankType1 set QId = QId-1 where QId > " & gintqid, con)
        cmd1.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Looks up a category by its Index on the shared con. It returns the second column (ordinal 1)
    ''' of the first matching row, or an empty string when no row matches.
    ''' </summary>
    Function fetch_categoryname(ByVal intcaind As Integer) As String
        Dim cmd1 As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim strfilname As String = ""
        cmd1 = New OleDbCommand("select * from Categories where [Index]=" & intcaind, con)
        dr1 = cmd1.ExecuteReader
        If dr1.HasRows Then
            dr1.Read()
            ' Assigning the field to a String converts it, and a DBNull value in that column would
            ' raise an InvalidCastException here.
            strfilname = dr1(1)
        End If
        ' The reader is closed before returning because an OleDb connection allows only one open
        ' data reader at a time; later commands on con would otherwise fail.
        dr1.Close()
        Return strfilname
    End Function

    ''' <summary>
    ''' Empties the exam content tables on the shared con so the database holds a blank exam.
    ''' tbl_temppreview is the one table kept; only its statusof_preview flag is reset to No.
    ''' </summary>
    Private Sub delete_table_entries()
        Dim cmd1 As OleDbCommand
        cmd1 = New OleDbCommand("delete * from AdminConfig", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from AdminDef", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from AdminDef", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from AnsIds", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from AnsSelected", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Answers", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from BookMark", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from BookMarkExam", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Categories", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Coordinates", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Cust_Ques", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DemoQuest", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DragDropType1", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DragNDrop", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DragNDrop1", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from HsIconCoord", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from HSImgCoord", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from QuestIds", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Questions", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from ResultsBrief", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from tblhtmlfilepath", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("update tbl_temppreview set statusof_preview = No", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScAns", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScmQus", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScsubQus", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Type1ImagePath", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from FillNBlankType1", con)
        cmd1.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Copies the exam content tables from the database at the fixed path held in deststrfilename
    ''' into imagefiles\author_db.mdb beside the executable. The target is emptied first through
    ''' con_dest. Each table is then copied with Jet's INSERT INTO [file;PWD=...].Table ... SELECT
    ''' form, which runs on the source connection and writes straight into the other file.
    ''' </summary>
    Private Sub copy_datafrom_onedatabase_toanother()
        Dim cmd1 As OleDbCommand
        Dim deststrfilename As String = "F:\AuthorExamModule\bin\Debug\exam1\author_db.mdb"
        Dim con_dest As OleDbConnection
        Dim strfilename As String = App_path() & "\imagefiles\" & "author_db.mdb"
        ' This local con shadows the module-level connection, so the shared con is neither opened
        ' nor closed here.
        Dim con As OleDbConnection
        ' Despite its name, deststrfilename is the source side opened as con. strfilename, opened
        ' as con_dest, is the file that receives the rows.
        con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" + deststrfilename & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        con_dest = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" + strfilename & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        con_dest.Open()
        ' The target is cleared before any insert so that rows from an earlier copy do not remain
        ' alongside the new ones.
        delete_table_fromdestdatabase(con_dest)
        con.Open()
        'copy categories
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Categories([Index],CatName) SELECT [Index],CatName From Categories", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln) SELECT QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln From Questions", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Answers([Index],Answer,CorrectAns,QId) SELECT [Index],Answer,CorrectAns,QId From Answers", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Coordinates(CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) SELECT CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid From Coordinates", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].DragDropType1(AnsSrNo,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) SELECT AnsSrNo,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid From DragDropType1", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].DragNDrop(AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor) SELECT AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor From DragNDrop", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].DragNDrop1(AnsInd,Question,Answer,AnsSel,QId) SELECT AnsInd,Question,Answer,AnsSel,QId From DragNDrop1", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].examinfo(examid,examname,examnumber,companyname,authorname,examfoldername,examfilepath) SELECT examid,examname,examnumber,companyname,authorname,examfoldername,examfilepath From examinfo", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].group_details(groupid,groupname) SELECT groupid,groupname From group_details", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].HsIconCoord(Ctlname,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath,AnsCor) SELECT Ctlname,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath,AnsCor From HsIconCoord", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].HSImgCoord(CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,Qid,CtlPath) SELECT CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,Qid,CtlPath From HSImgCoord", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Tbl_Examgrouplink(typeid,candid,groupname,examname) SELECT typeid,candid,groupname,examname From Tbl_Examgrouplink", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid,AnsSel) SELECT AnsId,Answer,CorrectAns,SubQid,Qid,AnsSel From Testlet_ScAns", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Testlet_ScmQus(Qid,ScQname,NoofQus,Exp_Path) SELECT Qid,ScQname,NoofQus,Exp_Path From Testlet_ScmQus", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Testlet_ScsubQus(SubQid,SubQname,SubQtype,Qid,score) SELECT SubQid,SubQname,SubQtype,Qid,score From Testlet_ScsubQus", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].Type1ImagePath(ImgPathType1,QID,QName,conf_filepath) SELECT ImgPathType1,QID,QName,conf_filepath From Type1ImagePath", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].AdminConfig([Index],ExamNum,ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,TrailVersionQuests,BookmarkDef,Pausetimerdef,default_user) SELECT [Index],ExamNum,ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,TrailVersionQuests,BookmarkDef,Pausetimerdef,default_user From AdminConfig", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("Insert into [" & strfilename & ";PWD=" & "YOUR_DB_PASSWORD" & "].AdminDef([Index],ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,TrailVersionQuestsDef,ExamNum,BookmarkDef,Pausetimerdef,default_user) SELECT [Index],ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,TrailVersionQuestsDef,ExamNum,BookmarkDef,Pausetimerdef,default_user From AdminDef", con)
        cmd1.ExecuteNonQuery()
        ' Reached only after every insert has run without raising.
        MsgBox("Inserted ")
        con.Close()
        con_dest.Close()
    End Sub
    ''' <summary>
    ''' Clears, on the connection passed in, each table that copy_datafrom_onedatabase_toanother
    ''' fills. The caller must pass an already open connection.
    ''' </summary>
    Private Sub delete_table_fromdestdatabase(ByVal condest As OleDbConnection)
        Dim cmd1 As OleDbCommand
        cmd1 = New OleDbCommand("delete * from Questions", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Answers", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Categories", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Coordinates", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DragDropType1", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DragNDrop", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from DragNDrop1", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from examinfo", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from group_details", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from HsIconCoord", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from HSImgCoord", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Tbl_Examgrouplink", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScAns", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScmQus", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScsubQus", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Testlet_ScsubQus", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from Type1ImagePath", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from AdminConfig", condest)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("delete * from AdminDef", condest)
        cmd1.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Reports "Success" or "Fail" instead of raising; the exception text goes only to the debug
    ''' output. A con that was never created also ends up as "Fail" through the catch.
    ''' </summary>
    Function Close_DB_Con() As String
        Try
            con.Close()
            Return "Success"
        Catch ex As Exception
            Debug.Print(ex.Message & "in DBConnection_Module")
            Return "Fail"
        End Try
    End Function
    ' The function is used to remove extra blank spaces 
    Function RemoveXtraSpaces(ByVal strVal As String) As String
        Dim i As Integer = 1
        Dim strRet As String = ""
        Dim intLen As Integer

        ' Mid takes one character at a time, and String.Trim turns any whitespace character into
        ' an empty string. The result therefore has every whitespace character removed, not just
        ' the repeated ones: "A  B C" becomes "ABC". Nothing gives Len 0, and so an empty string.
        intLen = Len(strVal)
        For i = 1 To intLen
            'Loop through each character
            strRet += Mid(strVal, i, 1).Trim
        Next
        Return strRet
    End Function
    ''' <summary>
    ''' Brings the exam database in folder strfldname up to the expected schema. It creates five
    ''' tables when they are absent. When AdminConfig lacks FinalExam, it adds a block of columns to
    ''' AdminConfig and AdminDef and seeds them. The existence checks open their own connections
    ''' from constr, while the DDL runs on cnx.
    ''' </summary>
    Public Sub check_table_exists_indatabse(ByVal strfldname As String)
        Dim values(3) As String
        Dim cnx As OleDbConnection = Nothing
        Dim cmd As OleDbCommand
        Dim strtable1 As String = "FillNBlankType1"
        Dim strtable2 As String = "User_login"
        Dim strtable3 As String = "Cust_Ques_Exam"
        Dim strtable4 As String = "User_Cust_Exam"
        Dim strtable5 As String = "admin_login"
        Dim constr As String
        constr = "provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & strfldname & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Try
            cnx = New OleDbConnection(constr)
            cnx.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        Try
        ' Each table is created only when it is missing, so running this on every open of an exam
        ' leaves an up-to-date database unchanged.
        If DoesTableExist(strtable1, constr) = False Then
            ' Jet DDL types: Memo holds long text, YesNo is a boolean, and number maps to a
            ' numeric column.
            cmd = New OleDbCommand("CREATE TABLE " & strtable1 & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", cnx)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strtable2, constr) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strtable2 & "(user_emailid Text , User_pass Text)", cnx)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strtable3, constr) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strtable3 & "(Qid number , catind number, custexamind number)", cnx)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strtable4, constr) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strtable4 & "(custexamind number , custexamname Text)", cnx)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strtable5, constr) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strtable5 & "(useremailid Text , userpass Text, logged YESNO)", cnx)
            cmd.ExecuteNonQuery()
        End If
        ' Only FinalExam is checked; its presence is taken to mean that all six columns already
        ' exist on both AdminConfig and AdminDef.
        If DoesFieldExist("AdminConfig", "FinalExam", constr) = False Then
            ' Jet accepts several columns in one ADD COLUMN clause, so each table gets its whole
            ' block in a single statement.
            cmd = New OleDbCommand("Alter table AdminConfig ADD COLUMN FinalExam YESNO , BookmarkedQues YESNO , IncorrectQues YESNO , CustomiseExam YESNO , ExamsEnabled Text , EnableLogin YESNO", cnx)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("Alter table AdminDef ADD COLUMN FinalExamDef YESNO , BookmarkedQuesDef YESNO , IncorrectQuesDef YESNO , CustomiseExamDef YESNO , ExamsEnabled Text , EnableLogin YESNO", cnx)
            cmd.ExecuteNonQuery()
            ' The new columns start empty, so the existing configuration rows get defaults here:
            ' the four exam options on, login off and ExamsEnabled set to 1.
            cmd = New OleDbCommand("update AdminConfig set FinalExam=true , BookmarkedQues=true , IncorrectQues=true ,CustomiseExam=true , EnableLogin=false , ExamsEnabled=1 ", cnx)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminDef set FinalExamdef=true , BookmarkedQuesDef=true , IncorrectQuesDef=true ,CustomiseExamDef=true , EnableLogin=false , ExamsEnabled=1 ", cnx)
            cmd.ExecuteNonQuery()
        End If
        Finally
            ' The Finally releases the connection whether or not a CREATE or ALTER failed. Because
            ' there is no Catch, such a failure still reaches the caller.
            cnx.Close()
            cnx.Dispose()
            cnx.Close()
        End Try
    End Sub
    'Function to check for table
    Private Function DoesTableExist(ByVal tblName As String, ByVal cnnStr As String) As Boolean
        'By setting values to 3 elements, we can specify a table name
        Dim values(3) As String
        Dim names As DataTable
        Dim exist As Boolean
        Dim cnx As New OleDbConnection(cnnStr)
        Dim r As DataRow

        ' Uses its own connection built from the string, independent of the shared con. The OLE DB
        ' "Tables" schema takes restrictions in the order catalog, schema, table name, table type,
        ' so setting only index 2 filters by table name. A result with no rows means the table is
        ' absent.
        cnx.Open()
        values(2) = tblName
        names = cnx.GetSchema("Tables", values)
        If names.Rows.Count = 0 Then
            exist = False ' the table does not exist
        Else
            exist = True

        End If
        'Close free resources
        names.Dispose()
        cnx.Close()
        cnx.Dispose()
        Return exist
    End Function
    ' To check whether a field exists in a table or not 
    Public Function DoesFieldExist(ByVal tblName As String, ByVal fldName As String, ByVal cnnStr As String) As Boolean
        Dim cnx As OleDbConnection
        Dim fieldExists As Boolean
        Dim tbl As DataTable
        Dim idx As Integer
        Dim sql As String
        Dim adp As OleDbDataAdapter

        ' open the connection
        cnx = New OleDbConnection(cnnStr)
        ' Opens its own connection from cnnStr and does not catch errors. A table that does not
        ' exist makes Fill raise to the caller instead of returning False.
        cnx.Open()

        ' create a table instance
        tbl = New DataTable

        ' retrieve the structure of the desired table only
        sql = "Select TOP 1 * from " & tblName
        ' create the adapter object and open a reader, 
        ' Using schema can be very useful...
        adp = New OleDbDataAdapter(sql, cnx)
        ' TOP 1 keeps the read small. Fill still creates every column of the table even when the
        ' table has no rows, and the column list is all the check needs.
        adp.Fill(tbl)

        ' look for the requested field by name  
        idx = tbl.Columns.IndexOf(fldName)

        ' if idx = -1 the field is not in the table,
        ' otherwise the field is present in the table
        If idx = -1 Then
            fieldExists = False
        Else
            fieldExists = True
        End If

        tbl.Dispose()
        cnx.Close()
        cnx.Dispose()

        Return fieldExists
    End Function
    '  To Convert number in to category number 
    Function ToRoman(ByVal number As Integer) As String
        ' Works by greedy subtraction, emitting one symbol or subtractive pair per recursion: 1994
        ' → M + 994 → CM + 94 → XC + 4 → IV, giving MCMXCIV. Zero returns an empty string, and
        ' anything below 0 or above 3999 throws ArgumentOutOfRangeException.
        If number < 0 OrElse number > 3999 Then Throw New ArgumentOutOfRangeException("Value must be between 1 and 3999")
        If number < 1 Then Return String.Empty
        If number >= 1000 Then Return "M" & ToRoman(number - 1000)
        If number >= 900 Then Return "CM" & ToRoman(number - 900)
        If number >= 500 Then Return "D" & ToRoman(number - 500)
        If number >= 400 Then Return "CD" & ToRoman(number - 400)
        If number >= 100 Then Return "C" & ToRoman(number - 100)
        If number >= 90 Then Return "XC" & ToRoman(number - 90)
        If number >= 50 Then Return "L" & ToRoman(number - 50)
        If number >= 40 Then Return "XL" & ToRoman(number - 40)
        If number >= 10 Then Return "X" & ToRoman(number - 10)
        If number >= 9 Then Return "IX" & ToRoman(number - 9)
        If number >= 5 Then Return "V" & ToRoman(number - 5)
        If number >= 4 Then Return "IV" & ToRoman(number - 4)
        If number >= 1 Then Return "I" & ToRoman(number - 1)
        Throw New ArgumentOutOfRangeException("Value must be between 1 and 3999")
    End Function
    'Function to check for file size up on importing 
    Function checkfor_filesize(ByVal strfilename As String) As Boolean
        ' Returns False only for files larger than 20,000,000 bytes (decimal, just under 20 MB),
        ' and True otherwise. FileInfo.Length raises FileNotFoundException when the file does not
        ' exist.
        Dim fileSize As Boolean
        fileSize = True
        Dim foInfo As FileInfo = New FileInfo(strfilename)
        Dim FileBytes As Long
        Dim FileKbytes As Long
        Dim FileMBytes As Long
        FileBytes = foInfo.Length
        If FileBytes > 20000000 Then
            fileSize = False
        End If
        Return fileSize
    End Function
    ' Function to set IE footer to empty 
    Sub IESetupFooter()
        ' Writes an empty string to the "footer" value under the current user's Internet Explorer
        ' PageSetup key, so pages printed through IE get no footer.
        Const sPath As String = "Software\Microsoft\Internet Explorer\PageSetup"
        Const bWritePermission As Boolean = True
        Dim sFilter As String = "footer"
        Const value As String = ""
        Dim regkey As Microsoft.Win32.RegistryKey
        ' OpenSubKey returns Nothing when the key does not exist, and the SetValue call on it
        ' would then raise. The second argument requests write access.
        regkey = CurrentUser.OpenSubKey(sPath, bWritePermission)
        Console.Write(sPath)
        regkey.SetValue(sFilter, value)
        regkey.Close()
    End Sub
    ''' <summary>
    ''' Builds a six-character password from four lowercase letters followed by a two-digit number
    ''' from 10 to 98, for example "kqmz47".
    ''' </summary>
    Function RandomPassword(Optional ByVal size As Integer = 0) As String
        Dim builder As New StringBuilder
        builder.Append(RandomString(4, True))
        builder.Append(RandomNumber(10, 99))
        Return builder.ToString
    End Function
    'Returns a cryptographically strong random number in the range [0, 1)
    Private Function SecureRandomDouble() As Double
        ' Takes 64 random bits from the system RNG and keeps the top 53 by shifting right 11.
        ' Dividing by 2^53 (9007199254740992) then gives an exact double in [0, 1) that can never
        ' reach 1.
        Dim bytes(7) As Byte
        Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
            rng.GetBytes(bytes)
        End Using
        Return (BitConverter.ToUInt64(bytes, 0) >> 11) / 9007199254740992.0
    End Function
    Private Function RandomNumber(ByVal min As Integer, ByVal max As Integer) As Integer
        ' The result lies from min to max-1, because d < 1 keeps floor(d*(max-min)) at most
        ' max-min-1. RandomNumber(10, 99) therefore yields 10..98.
        Return min + CInt(Math.Floor(SecureRandomDouble() * (max - min)))
    End Function
    Private Function RandomString(ByVal size As Integer, _
                 ByVal lowerCase As Boolean) As String
        Dim builder As New StringBuilder()

        Dim ch As Char
        For i As Integer = 0 To size - 1
            ' floor(26*d + 65) is a code from 65 to 90, so each character is an uppercase A-Z;
            ' lowerCase converts the whole string once at the end.
            ch = Convert.ToChar(Convert.ToInt32(Math.Floor(26 * _
            SecureRandomDouble() + 65)))
            builder.Append(ch)
        Next
        If lowerCase Then _
            Return builder.ToString().ToLower()
        Return builder.ToString()
    End Function
    'Function to download email file from server
    Public Function GetEmailFile() As Boolean
        Dim strprodid As String = GetProdID()
        Dim strFileName As String = ProgramData_Path() & "\user\actinfo.txt"
        Dim strNewFile As String = "https://www.registration.example/EmailFiles/" & strprodid & ".txt"
        ' When no network is reported, this returns False without attempting the download;
        ' otherwise the result is simply GetFile's.
        If NetworkInterface.GetIsNetworkAvailable Then
            ' ServicePointManager.SecurityProtocol is process-wide, so forcing TLS 1.2 here also
            ' applies to every later web request in the program.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            If GetFile(strNewFile, strFileName) Then
                Return True

            Else
                Return False
            End If
        Else
            Return False

        End If
    End Function
    'Function to get the %programdata% path
    Private Function ProgramData_Path() As String
        ' Uses a different fixed subfolder from App_programdatapath, so files written here and the
        ' login file read by procto_setdefaultserver do not share a folder.
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) _
              & "\" & "BravavioStandard"
    End Function
    'Function to get the product id on the machine
    Public Function GetProdID() As String
        ' The product id is a constant prefix, then the drive volume serial, then up to four
        ' characters of the baseboard serial, with spaces stripped. Example: volume serial
        ' 123456789 and baseboard "AB12345678" give "131" & "123456789" & "5678". It also leaves
        ' strSerial and prodId set.
        Const strsysdefcode = "131"
        strSerial = GetDriveVolumeNumber()
        Dim strbios As String = GetBIOSSerialNumber()
        prodId = Trim(strsysdefcode) & Trim(strSerial) & RemoveAllSpaces(strbios)
        Return RemoveAllSpaces(prodId)

    End Function
    ''' <summary>
    ''' Uses the late-bound Scripting.FileSystemObject COM object. With no letter given, it reads
    ''' the drive that holds the running executable.
    ''' </summary>
    Private Function GetDriveVolumeNumber(Optional ByVal DriveLetter As String = "") As String
        Dim objFSO, objDrive
        objFSO = CreateObject("Scripting.FileSystemObject")

        If DriveLetter <> "" Then
            objDrive = objFSO.GetDrive(DriveLetter)
        Else
            objDrive = objFSO.GetDrive(objFSO.GetDriveName(System.Windows.Forms.Application.ExecutablePath))
        End If

        If objDrive.IsReady Then
            ' Math.Abs makes a serial reported as a negative signed number positive. A drive that
            ' is not ready gives -1 instead. Either number becomes the String result through the
            ' implicit conversion.
            GetDriveVolumeNumber = Math.Abs(objDrive.SerialNumber)
        Else
            GetDriveVolumeNumber = -1
        End If

        objDrive = Nothing
        objFSO = Nothing
    End Function
    'Function to download file from the server
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ' Downloads the URL in filename and writes the body to the local path newFile, replacing
        ' any existing file because of FileMode.Create. Any exception, from the request or from
        ' the file write, makes the result False.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        Dim strm As Stream = Nothing
        Dim Req As HttpWebRequest = HttpWebRequest.Create(filename)
        Dim Data As WebResponse = Nothing
        Dim NewFile2 As FileStream = Nothing

        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            Data = Req.GetResponse
            strm = Data.GetResponseStream()
            ' The body goes into a buffer that starts at 1,000,001 bytes and is doubled whenever
            ' it fills, so the whole response is kept.
            Dim Buffer(1000000) As Byte
            Dim Length As Integer = Buffer.Length
            Dim LngBuf As Integer = 0
            While Length > 0
                ' Read may return fewer bytes than were asked for. LngBuf counts the bytes
                ' received so far, Length is the free space left in the buffer, and a 0 from Read
                ' marks the end of the body.
                Dim y As Integer = strm.Read(Buffer, LngBuf, Length)
                If y = 0 Then
                    Exit While
                End If
                LngBuf += y
                Length -= y
                If Length = 0 Then
                    ' Example: once 1,000,001 bytes fill the buffer, it grows to 2,000,002 bytes
                    ' and Length becomes 1,000,001 again.
                    ReDim Preserve Buffer(Buffer.Length * 2 - 1)
                    Length = Buffer.Length - LngBuf
                End If
            End While
            NewFile2 = New FileStream(newFile, FileMode.Create, FileAccess.Write)
            ' Only the LngBuf bytes actually received are written, not the unused tail of the
            ' buffer.
            NewFile2.Write(Buffer, 0, LngBuf)

            strm.Close()
            NewFile2.Close()
            GetFile = True
        Catch ex As Exception
            GetFile = False
        Finally
            ' The Finally closes whatever was opened, on success and on failure alike.
            If NewFile2 IsNot Nothing Then NewFile2.Close()
            If strm IsNot Nothing Then strm.Close()
            If Data IsNot Nothing Then Data.Close()
        End Try
    End Function
    'Function to get the baseboard serial number on the machine
    Private Function GetBIOSSerialNumber() As String
        ' Reads SerialNumber from the first Win32_BaseBoard WMI instance, drops its first two
        ' characters and keeps the last four of the rest. "AB12345678" gives "5678", and "AB123"
        ' gives "123". "AAAA" is returned when there is no instance, when the serial is empty or
        ' missing, or when anything throws, which includes a one-character serial that
        ' Substring(2) cannot cut.
        Dim strcpuid As String = ""
        Try
            Dim mc As New ManagementClass("Win32_BaseBoard")
            Dim moc As ManagementObjectCollection = mc.GetInstances()
            If moc.Count > 0 Then
                strcpuid = CStr(moc.Cast(Of Object).ElementAtOrDefault(0)("SerialNumber"))
                If strcpuid.Length > 0 Then
                    strcpuid = strcpuid.Substring(2)
                    Dim intlen As Integer = strcpuid.Length
                    If intlen > 4 Then
                        strcpuid = strcpuid.Substring(strcpuid.Length - 4)
                    Else
                        strcpuid = strcpuid
                    End If
                Else
                    strcpuid = "AAAA"

                End If
            Else
                strcpuid = "AAAA"

            End If

        Catch ex As Exception
            strcpuid = "AAAA"
        End Try
        Return strcpuid
    End Function
    'Function to remove all the spaces in a string
    Private Function RemoveAllSpaces(ByVal InputString As String) As String
        ' Removes only the space character; tabs and other whitespace stay, unlike in
        ' RemoveXtraSpaces.
        Dim ReturnValue As String
        ReturnValue = Replace(InputString, " ", "")
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Asks AuthorOperations.php (op 2) about the current candidate. A reply of "1" gives 0, "2"
    ''' makes the count come from downloading and counting the author XML file, and any other reply
    ''' leaves 0. Without a network it shows a message and returns Nothing, since the function
    ''' declares no type. Exceptions are swallowed, and the count reached so far is returned.
    ''' </summary>
    Function functoret_noofauthors()
        Dim intcnt As Integer = 0
        Dim strops As String = "2"
        Dim response As WebResponse = Nothing
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri
                Dim httpreq As HttpWebRequest
                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorOperations.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                ' The form body has the shape &op=<code>&candidateid=<id>, and each counter below
                ' posts the same way with its own op code and extra fields.
                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                response = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim srvroutput As String
                srvroutput = reader.ReadToEnd

                ' The server's reply body is compared as a whole string, so "1" and "2" match only
                ' when nothing else, such as whitespace, is returned.
                If srvroutput = "1" Then
                    'file not found or empty
                    intcnt = 0
                ElseIf srvroutput = "2" Then
                    'file is found

                    intcnt = proctoread_authordetfrom_xmlfile()

                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Exit Function leaves before intcnt is returned, so the caller gets the default
                ' of the untyped return value rather than a count.
                Exit Function
            End If
        Catch ex As Exception
        Finally
            If response IsNot Nothing Then response.Close()
        End Try
        Return intcnt
    End Function
    ''' <summary>
    ''' Downloads User&lt;candidate id&gt;/AuthorDetails.xml from gserverurl into the application
    ''' folder and counts its Authors/AuthorDetails elements. Any earlier local copy is deleted
    ''' first, so a failed download leaves no old file behind. The result is 0 when the download
    ''' fails or no network is reported, because the function then ends with the Integer default.
    ''' </summary>
    Private Function proctoread_authordetfrom_xmlfile() As Integer
        Dim xmlclientfile As String = ""
        Dim strnewfile As String = ""
        Dim intcou As Integer = 0
        Dim i As Integer = 0
        Dim strfolder As String = ""
        Dim strUserid As String = "User" & gstrcandid

        xmlclientfile = gserverurl & "/" & strUserid & "/AuthorDetails.xml"

        strnewfile = App_path() & "\AuthorDetails.xml"

        If checkfor_fileexists(strnewfile) = True Then
            'To check for file exist 
            procto_delete_file(strnewfile)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            'Sub routine to download the file from server
            If GetFile(xmlclientfile, strnewfile) = True Then
                Dim myDoc As New XmlDocument()
                Dim nodes As XmlNodeList
                Dim node As XmlNode
                ' SelectNodes with a relative path from the document node matches only
                ' AuthorDetails elements directly under a root element named Authors.
                myDoc.Load(strnewfile)
                nodes = myDoc.SelectNodes("Authors/AuthorDetails")
                For Each node In nodes
                    intcou = intcou + 1
                Next
            End If
            Return intcou
        End If

    End Function
    ''' <summary>
    ''' Uses the same request pattern as functoret_noofauthors, but with op 13. The id sent depends
    ''' on gstrmode: the candidate id for "1", the admin id for "2", and empty otherwise. A reply of
    ''' "2" leads to counting SupDetails.xml.
    ''' </summary>
    Function functoret_numofsupervisors() As Integer
        Dim intsupervisorcnt As Integer
        Dim strops As String = "13"
        Dim intcnt As Integer
        Dim strcndid As String = ""
        If gstrmode = "1" Then
            strcndid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcndid = gstradminid
        End If
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri
                Dim httpreq As HttpWebRequest
                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorOperations.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & strcndid

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim srvroutput As String
                srvroutput = reader.ReadToEnd

                If srvroutput = "1" Then
                    'file not found or empty
                    intcnt = 0
                ElseIf srvroutput = "2" Then
                    'file is found

                    intcnt = proctoread_supdetfrom_xmlfile()

                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        Return intcnt
    End Function
    ''' <summary>
    ''' Counts the Authors/SupDetails elements in User&lt;id&gt;/SupDetails.xml. It chooses the id
    ''' from gstrmode exactly as functoret_numofsupervisors does, so both address the same user
    ''' folder.
    ''' </summary>
    Private Function proctoread_supdetfrom_xmlfile() As Integer
        Dim xmlclientfile As String = ""
        Dim strnewfile As String = ""
        Dim intcou As Integer = 0
        Dim i As Integer = 0
        Dim strfolder As String = ""
        Dim strcndid As String = ""
        If gstrmode = "1" Then
            strcndid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcndid = gstradminid
        End If
        Dim strUserid As String = "User" & strcndid

        xmlclientfile = gserverurl & "/" & strUserid & "/SupDetails.xml"

        strnewfile = App_path() & "\SupDetails.xml"

        If checkfor_fileexists(strnewfile) = True Then
            'To check for file exist 
            procto_delete_file(strnewfile)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            'Sub routine to download the file from server
            If GetFile(xmlclientfile, strnewfile) = True Then
                Dim myDoc As New XmlDocument()
                Dim nodes As XmlNodeList
                Dim node As XmlNode
                myDoc.Load(strnewfile)
                nodes = myDoc.SelectNodes("Authors/SupDetails")
                For Each node In nodes
                    intcou = intcou + 1
                Next
            End If
            Return intcou
        End If

    End Function

    'Function to check for file existence
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        ' Returns True when the file exists; otherwise the function ends with its default value
        ' False.
        If System.IO.File.Exists(strfname) Then
            checkfor_fileexists = True

            Return checkfor_fileexists
        End If
    End Function
    'to delete file 
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    'validate image file 
    Function validate_imagefile(ByVal strfilename As String) As Boolean
        ' Checks the whole string before the extension, so a path containing '\' or ':' fails and
        ' callers should pass a bare file name. Each character must be 0-9, A-Z, a-z, hyphen,
        ' space or underscore. "my pic_1.png" passes, while "pic.v2.png" fails because the
        ' remaining "pic.v2" contains a dot. An empty base name also fails because blnveri never
        ' becomes True.
        Dim strextnsn As String
        Dim strextnsnremoved As String
        strextnsn = Path.GetExtension(strfilename)
        strextnsnremoved = Left(strfilename, Len(strfilename) - Len(strextnsn))
        Dim i As Integer
        Dim strVal As String
        Dim strtmp As String

        Dim intcapp As Integer
        Dim blnveri As Boolean = False
        Dim stridtname As String = ""
        'check if the file name has any special characters apart from underscore/hyphen/space 
        validate_imagefile = False
        strVal = strextnsnremoved
        For i = 1 To Len(strextnsnremoved)
            'Check each character
            strtmp = Left(strVal, 1)
            intcapp = Asc(strtmp)
            If (intcapp >= 48 And intcapp <= 57) Or (intcapp >= 65 And intcapp <= 90) Or (intcapp >= 97 And intcapp <= 122) Or intcapp = 45 Or intcapp = 32 Or intcapp = 95 Then 'allowing 0-9, A-Z, a-z, hyphen, space and underscore
                blnveri = True
            Else
                blnveri = False
                Exit For
            End If
            strVal = Right(strVal, Len(strVal) - 1)
        Next
        validate_imagefile = False
        If blnveri = True Then
            validate_imagefile = True

        End If

    End Function
    ''' <summary>
    ''' Posts op 10 to AuthorCandOperations.php with the candidate id, mode and admin id, and counts
    ''' the '#'-separated group names in the reply. Replies "1" and "2" both count as 0.
    ''' </summary>
    Function functoret_groupcount() As Integer
        Dim strresult As String = ""
        ' Overwrites the shared gstradminid with "0" for mode "1"; the new value stays in effect
        ' for every later caller, not just this request.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim intcnt As Integer
        Dim strops As String = "10"
        'Modify for adding group Master Detail
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri

                Dim httpreq As HttpWebRequest

                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorCandOperations.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim strState As String
                Dim srvroutput As String
                Dim strtmpres As String() = Nothing
                Dim strtmp As String = ""
                srvroutput = reader.ReadToEnd
                strresult = srvroutput
                If srvroutput = "1" Then
                    'file not found or empty
                    strresult = ""
                ElseIf srvroutput = "2" Then
                    'file is found
                    strresult = ""

                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        ' Counting rule shared by the list counters: with at least one '#', the count equals the
        ' number of '#' characters (the UBound of the split), so "A#B#" gives 2 and "A#B" gives 1.
        ' A non-empty reply with no '#' counts as 1. An exception swallowed before the reply
        ' arrived leaves strresult empty and the count 0.
        If strresult = "" Then
            intcnt = 0
        Else
            Dim intcntval As Integer = 0
            Dim intcnt1 As Integer = 0
            If strresult <> "" Then
                Dim strtmpres1 As String()
                strtmpres1 = Strings.Split(strresult, "#")
                'code added for the directories being counted
                If UBound(strtmpres1) > 0 Then
                    For intcntval = 0 To UBound(strtmpres1) - 1
                        intcnt1 = intcnt1 + 1

                    Next
                ElseIf UBound(strtmpres1) = 0 Then
                    intcnt1 = 1
                End If
                intcnt = intcnt1
            End If
        End If

        Return intcnt
    End Function

    ''' <summary>
    ''' Works like functoret_groupcount but posts op 3 with the group name to AuthorOpScript.php to
    ''' count that group's sections. Only "1" means none, so any other reply, "2" included, is
    ''' counted by the '#' rule.
    ''' </summary>
    Function functoret_seccount(ByVal strgrpname As String) As Integer
        Dim strresult As String = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim intcnt As Integer
        Dim strops As String = "3"
        'Modify for adding group Master Detail

        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri

                Dim httpreq As HttpWebRequest

                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorOpScript.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strgrpname

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim strState As String
                Dim srvroutput As String
                Dim strtmpres As String() = Nothing
                Dim strtmp As String = ""
                srvroutput = reader.ReadToEnd
                strresult = srvroutput

                If srvroutput = "1" Then
                    'file not found or empty
                    strresult = ""


                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        If strresult = "" Then
            intcnt = 0
        Else
            Dim intcntval As Integer = 0
            Dim intcnt1 As Integer = 0
            If strresult <> "" Then
                Dim strtmpres1() As String
                strtmpres1 = Strings.Split(strresult, "#")
                'code added for the directories being counted
                If UBound(strtmpres1) > 0 Then
                    For intcntval = 0 To UBound(strtmpres1) - 1
                        intcnt1 = intcnt1 + 1

                    Next
                ElseIf UBound(strtmpres1) = 0 Then
                    intcnt1 = 1
                End If
                intcnt = intcnt1
            End If
        End If

        Return intcnt
    End Function
    ''' <summary>
    ''' Posts op 4 to AuthorOpScript.php with the group and section names and counts the reply by
    ''' the '#' rule. A reply of "1" means none, and a network or server error also gives 0.
    ''' </summary>
    Function functoret_subgroupcount(ByVal strclsname As String, ByVal strsecname As String) As Integer
        Dim strresult As String = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim intcnt As Integer
        Dim strops As String = "4"
        'Modify for adding group Master Detail

        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri

                Dim httpreq As HttpWebRequest

                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorOpScript.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclsname & "&sectionname=" & strsecname

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim strState As String
                Dim srvroutput As String
                Dim strtmpres As String() = Nothing
                Dim strtmp As String = ""
                srvroutput = reader.ReadToEnd
                strresult = srvroutput

                If srvroutput = "1" Then
                    'file not found or empty
                    strresult = ""


                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        If strresult = "" Then
            intcnt = 0
        Else
            Dim intcntval As Integer = 0
            Dim intcnt1 As Integer = 0
            If strresult <> "" Then
                Dim strtmpres1() As String
                strtmpres1 = Strings.Split(strresult, "#")
                'code added for the directories being counted
                If UBound(strtmpres1) > 0 Then
                    For intcntval = 0 To UBound(strtmpres1) - 1
                        intcnt1 = intcnt1 + 1

                    Next
                ElseIf UBound(strtmpres1) = 0 Then
                    intcnt1 = 1
                End If
                intcnt = intcnt1
            End If
        End If

        Return intcnt
    End Function
    ''' <summary>
    ''' Posts op 6 to AuthorCandOperations.php. A reply of "1" closes the streams and jumps straight
    ''' to the return with 0, "2" counts the candidates in the downloaded Candidates.xml, and any
    ''' other reply gives 0.
    ''' </summary>
    Function functoretcandidate_count() As Integer
        Dim intcnt As Integer
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim i As Integer = 0
        Dim strops As String = "6"
        'Modify for adding group Master Detail
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri

                Dim httpreq As HttpWebRequest

                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorCandOperations.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim srvroutput As String
                srvroutput = reader.ReadToEnd


                If srvroutput = "1" Then
                    'file not found or empty
                    i = 0
                    intcnt = i

                    reader.Close()
                    stream.Close()
                    response.Close()
                    ' The jump skips the second set of Close calls, since this branch has already
                    ' released the reader, stream and response.
                    GoTo cntinue
                ElseIf srvroutput = "2" Then
                    'file is found

                    i = proctoread_canddetfrom_xmlfile()

                End If

                intcnt = i
                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try

cntinue:
        Return intcnt
    End Function
    ''' <summary>
    ''' Downloads Candidates.xml from the User&lt;id&gt; folder, where the id comes from gstrmode
    ''' ("1" candidate, "2" admin, otherwise plain "User"). It counts the Candidates/CandDetails
    ''' elements and returns 0 when the download fails.
    ''' </summary>
    Private Function proctoread_canddetfrom_xmlfile() As Integer
        Dim xmlclientfile As String = ""
        Dim strnewfile As String = ""
        Dim intcou As Integer = 0
        Dim i As Integer = 0
        Dim strfolder As String = ""
        Dim strUserid As String = ""
        Dim strauthid As String = ""
        Dim strgrpname As String = ""
        Dim strsecname As String = ""

        If gstrmode = "1" Then
            strUserid = "User" & gstrcandid

        ElseIf gstrmode = "2" Then
            strUserid = "User" & gstradminid
        End If

        xmlclientfile = gserverurl & "/" & strUserid & "/Candidates.xml"

        strnewfile = App_path() & "\Candidates.xml"

        If checkfor_fileexists(strnewfile) = True Then
            'To check for file exist 
            procto_delete_file(strnewfile)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            'Sub routine to download the file from server
            If GetFile(xmlclientfile, strnewfile) = True Then
                Dim myDoc As New XmlDocument()
                Dim nodes As XmlNodeList
                Dim node As XmlNode
                myDoc.Load(strnewfile)
                nodes = myDoc.SelectNodes("Candidates/CandDetails")
                For Each node In nodes
                    intcou = intcou + 1
                Next
            End If
            Return intcou
        End If

    End Function

    ''' <summary>
    ''' Posts op 4 to AuthorExamOperations.php with the exam folder name as examname and counts the
    ''' categories by the '#' rule, so "Cat1#Cat2#" gives 2. A reply of "1" jumps to the return with
    ''' 0.
    ''' </summary>
    Function functoret_catcount() As Integer
        Dim strresult As String = ""
        Dim intcnt As Integer
        Dim i As Integer = 0
        Dim str() As String
        Dim strops As String = "4"
        'Modify for adding group Master Detail
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri

                Dim httpreq As HttpWebRequest

                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorExamOperations.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim strState As String
                Dim srvroutput As String
                Dim strtmpres As String() = Nothing
                Dim strtmp As String = ""
                srvroutput = reader.ReadToEnd
                strresult = srvroutput


                If srvroutput = "1" Then
                    'file not found or empty
                    i = 0
                    intcnt = i

                    reader.Close()
                    stream.Close()
                    response.Close()
                    GoTo cntinue

                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        If strresult <> "" Then
            str = Strings.Split(strresult, "#")
            'code added for the directories being counted
            If UBound(str) > 0 Then
                For intcnt1 As Integer = 0 To UBound(str) - 1
                    i = i + 1
                Next
            ElseIf UBound(str) = 0 Then
                i = 1
            End If
        Else
            i = 0

        End If


        intcnt = i


cntinue:
        Return intcnt
    End Function
    ''' <summary>
    ''' Works like functoret_catcount with op 20 and the category name added, counting the
    ''' subcategories of that category in the current exam.
    ''' </summary>
    Function functoret_subcatcount(ByVal strcname1 As String) As Integer
        Dim strresult As String = ""
        Dim intcnt As Integer
        Dim i As Integer = 0
        Dim str() As String
        Dim strops As String = "20"
        'Modify for adding group Master Detail
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim httpurl As Uri

                Dim httpreq As HttpWebRequest

                Dim streamer As Stream = Nothing

                httpurl = New Uri(gserverurl & "/AuthorExamOperations.php")

                httpreq = WebRequest.Create(httpurl)
                Dim finalResult As String = ""

                finalResult = "&op=" & strops & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strcname1

                Dim parameter() As Byte = UTF8Encoding.UTF8.GetBytes(finalResult)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"


                Dim stream As Stream = httpreq.GetRequestStream()
                stream.Write(parameter, 0, parameter.Length)
                ' Close stream
                stream.Close()
                Dim response As WebResponse = httpreq.GetResponse()
                ' Retrieve the contents of the page into a stream by using the GetResponseStream method:
                stream = response.GetResponseStream
                ' Open the stream using StreamReader for easy access.
                Dim reader As New StreamReader(stream)
                Dim strState As String
                Dim srvroutput As String
                Dim strtmpres As String() = Nothing
                Dim strtmp As String = ""
                srvroutput = reader.ReadToEnd
                strresult = srvroutput


                If srvroutput = "1" Then
                    'file not found or empty
                    i = 0
                    intcnt = i

                    reader.Close()
                    stream.Close()
                    response.Close()
                    GoTo cntinue

                End If

                ' Cleanup the streams and the response
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        If strresult <> "" Then
            str = Strings.Split(strresult, "#")
            'code added for the directories being counted
            If UBound(str) > 0 Then
                For intcnt1 As Integer = 0 To UBound(str) - 1
                    i = i + 1
                Next
            ElseIf UBound(str) = 0 Then
                i = 1
            End If
        Else
            i = 0

        End If


        intcnt = i


cntinue:
        Return intcnt
    End Function
    ''' <summary>
    ''' Loads the server URL, user name and password from deflogindemo.inc in the shared application
    ''' data folder. Each line is trimmed and Base64-decoded through modexportexam.base64Decode, in
    ''' the order URL, user name, password. Without the file, the globals keep their current values.
    ''' </summary>
    Public Sub procto_setdefaultserver()
        Dim fn As String = "deflogindemo.inc"
        Dim fullFN As String
        Dim srval(0) As String
        Dim strline As String
        fullFN = App_programdatapath() & "\" & fn
        If File.Exists(fullFN) Then
            Dim fs As New FileStream(fullFN, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fs)
            Do While sr.Peek <> -1
                strline = sr.ReadLine()
                strline = Trim(strline)
                strline = modexportexam.base64Decode(strline)
                srval(UBound(srval)) = strline
                ' The array grows by one slot after every line, so after n lines UBound is n and
                ' the last slot is empty; a three-line file gives UBound 3.
                ReDim Preserve srval(UBound(srval) + 1)
            Loop
            sr.Close()
            ' The file needs at least three lines for srval(1) and srval(2) to hold the user name
            ' and password.
            If UBound(srval) > 0 Then 'means there are 3 params if not there is no entry for the server texts 
                gstrserusername = srval(1)
                gstrserpasswd = srval(2)
                gserverurl = srval(0)
            End If

        End If

    End Sub
    Public Function encrypt_save_deflogin()

    End Function
    ''' <summary>
    ''' Returns one lowercase letter from a to f: floor(d*6) is 0..5, and adding 97 gives the letter
    ''' code.
    ''' </summary>
    Private Function AtoF() As String
        Dim i As Single
        i = CSng(Int(SecureRandomDouble() * 6) + 97)
        Return Chr(CInt(i))
    End Function
    ''' <summary>
    ''' Returns one digit character from 0 to 9, using codes 48 to 57.
    ''' </summary>
    Private Function zerotoNine() As String
        Dim i As Single
        i = CSng(Int(SecureRandomDouble() * 10) + 48)
        Return Chr(i)
    End Function


    ''' <summary>
    ''' Two rounds of letter, digit, letter give a six-character password such as "a3fc0b", with
    ''' letters limited to a-f.
    ''' </summary>
    Public Function random_password() As String
        Dim i As Integer
        Dim strval As String = ""

        Randomize()
        For i = 0 To 1
            strval = strval + AtoF() + zerotoNine() & AtoF()
        Next

        Return strval

    End Function
    ''' <summary>
    ''' A TextBox drawn as an underline. The border is removed and a 1-pixel black Label docked to
    ''' the bottom edge draws the line. AutoSize is off so the box takes whatever height its parent
    ''' gives it, and the line stays along the bottom.
    ''' </summary>
    Class derivedTextBox
        Inherits System.Windows.Forms.TextBox

        Public Sub New()
            Me.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.AutoSize = False
            Me.Controls.Add(New System.Windows.Forms.Label With _
               {.Height = 1, .Dock = System.Windows.Forms.DockStyle.Bottom, .BackColor = Color.Black})

        End Sub

    End Class
End Module
