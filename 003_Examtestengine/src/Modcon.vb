Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Globalization.CultureInfo
Imports System.Data.SqlClient
Imports System.Net
Imports System.Linq
Imports System.Xml
Imports System.Xml.XPath
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Text.RegularExpressions
Imports Syncfusion.Licensing

''' <summary>
''' Holds the exam engine's shared state and database helpers: the OleDb connection in con, user and
''' exam settings in g-prefixed fields, and public control fields and arrays. Question and answer
''' selection write QuestIds and AnsIds in a fixed order (questions first, then RandAns), the
''' scoring functions read AnsSelected and related tables, and the status routines copy user tables
''' to and from a server. Most methods use con without opening it, so procto_accdatabase must run
''' first; only the three question-fetch routines reopen a closed connection.
''' </summary>
Module modcon
    'Database connection
    Public con As OleDbConnection
    ''' <summary>
    ''' Shared command used only by proctoadd_dataset; save_user_examstatustoserver sets its
    ''' Connection before the first table is added, and each call overwrites CommandText.
    ''' </summary>
    Dim cmdsel As New OleDbCommand
    ''' <summary>
    ''' Collects the tables for one status upload. save_user_examstatustoserver clears it after
    ''' writing, because adding a table whose name is already in the set throws.
    ''' update_tablefor_userstatus declares its own local DataSet and does not touch this one.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Source of the status file name: getuniquefilenamr strips dots, at signs and hyphens from it.
    ''' </summary>
    Public gstremailid As String
    Public gstrcname As String
    Public gintcid As Integer
    Public gblnmuser As Boolean
    ''' <summary>
    ''' User key for the Question_status.uemailid, Cand_Details.candemailid and
    ''' ResultsBrief.UserName lookups; those queries pass If(gstrsuser, "") so an unset value
    ''' becomes an empty-string parameter.
    ''' </summary>
    Public gstrsuser As String
    Public gblncandres1 As Boolean
    Public gblncandres As Boolean
    Public gblnrevbutclk As Boolean
    Public gblnResOpen As Boolean
    Public gintqid As Int16
    Public lblmcsaques As System.Windows.Forms.Label
    Public lblmcsaans() As System.Windows.Forms.Label
    Public lbltestletques As System.Windows.Forms.Label
    Public lbltestletquesdes As System.Windows.Forms.Label
    Public lbltestsimsubques As System.Windows.Forms.Label
    Public rdomcsa() As System.Windows.Forms.RadioButton
    Public chkmcma() As System.Windows.Forms.CheckBox
    Public rdotestsim() As System.Windows.Forms.RadioButton
    Public chktestsim() As System.Windows.Forms.CheckBox
    Public buttestsimques() As Button
    Public lbldragtype2qus() As System.Windows.Forms.Label
    Public lbldragtype2ans() As System.Windows.Forms.Label
    Public lbldragtype2qusrev() As System.Windows.Forms.Label
    Public lbldragtype2ansrev() As System.Windows.Forms.Label
    Public lblexplnrev As System.Windows.Forms.Label
    Public gblnreviewclk As Boolean
    Public lblcoransrev As System.Windows.Forms.Label
    Public gstrscreenmode As String
    Public gintfontsize As Integer = 0
    Public gstrExamName As String
    Public gblndisreview As Boolean
    Public gblnrevincorrectques As Boolean
    Public mywindowstate As String = ""
    Public StrPid As String = ""
    Public gstrfontcolor As String
    Public gintExTotQues As Int16
    Public gstrExamDate As String
    Public gstrExamTime As String
    Public gintDerMaxScore As Int16
    Public gintScoreObt As Int16
    Public gintExamTime As Int16
    Public gblnrevbookmarkques As Boolean
    Public gblnrevunans As Boolean
    Public gblnExamMode As Boolean
    Public gintcurqind As Int16
    Public gstrexamcode As String
    Public gblnFullExam As Boolean
    Public savedfile As String
    Public gstrexampath As String
    Public lblfilltypeques() As System.Windows.Forms.Label
    Public txtfillans() As System.Windows.Forms.TextBox
    Public lblfilltypeques1() As System.Windows.Forms.Label
    Public lblfillans1() As System.Windows.Forms.Label
    Public numqusbut() As Button


    'server Definition

    Public gserverurl As String
    ''' <summary>
    ''' procto_setdefaultserver fills this from the decoded second line of the server definition
    ''' file, and gserverurl above from the first line; the upload sends it as the FTP user name.
    ''' </summary>
    Public gstrserusername As String
    ''' <summary>
    ''' Decoded third line of the same file, sent with the user name as the FTP credentials.
    ''' </summary>
    Public gstrserpasswd As String

    Public gblnexamonline As Boolean
    Public gstruservidfoldename As String
    Public gstrwatermarktext As String
    Public gblnprint As Boolean
    Public gstrwatermarkimagepath As String
    Public gintexstarttime As Integer
    Public gblnsch As Boolean

    Public Sub main()
        ' Registers the Syncfusion license key with its license provider; nothing else is done at
        ' this entry point.
        Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR_SYNCFUSION_LICENSE_KEY")
    End Sub

    'Function for exam path
    Public Function App_path()

        ' Every exam file path derives from this: the common application data folder, a fixed
        ' subfolder, then gstrexampath, so gstrexampath must be set before the database is opened
        ' or any status file is touched. No return type is declared, so callers receive the path
        ' as Object.
        App_path = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise\" & gstrexampath

    End Function

    Public Function App_programdatapath()

        ' Parent of every exam folder, without gstrexampath; procto_setdefaultserver reads the
        ' server definition file from here, so that file does not depend on which exam is chosen.
        App_programdatapath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"

    End Function

    ''App_Path : Function to return application path.
    Public Function App_path_profile()
        ' Folder holding the executable; copyfilesfrom_imagefilesfolder reads its imagefiles
        ' subfolder.
        App_path_profile = My.Application.Info.DirectoryPath
    End Function

    'Procedure to connect  to Exam Database 
    Public Sub procto_accdatabase()
        Try
            ' Opens author_db.mdb inside the current exam folder through the Jet 4.0 provider and
            ' keeps the connection in con for the rest of the session; the password in the string
            ' must match the one set on the database file.
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            ' A failure only shows a message, so con can be a constructed but closed connection;
            ' methods that do not reopen it will throw on their first command.
            MsgBox(ex.Message, , "Databse missing error")
        End Try
    End Sub


    'Function to fetch questions
    '(QId is taken from database randomly and Qindex is provided automatically based on the number of questions are picked)

    Public Sub FetchQuest(ByVal strTblName As String, ByVal intMaxQuests As Int16, ByVal blnRandQuest As Boolean, ByVal blnRandAns As Boolean, ByVal intStartInd As Int16)
        Dim intindex As Int16
        Dim irand As Int16 'To hold the random number generated
        Dim intminrand As Int16 'To hold the minimum random number
        Dim intmaxrand As Int16 'To hold the maximum random number
        Dim cmd As OleDbCommand 'To access databases
        Dim dr, dr1, dr2 As OleDbDataReader 'To get the values read from the records
        Dim i As Int16 'To count the number of loops
        ' Only this group of fetch routines reopens a closed connection; the other methods rely on
        ' it staying open.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        If blnRandQuest = True Then
            ' Random draws are over QId, not QSno, so the lowest and highest QId in the window
            ' bound the draw; gaps in QId are absorbed by the existence check inside the loop.
            cmd = New OleDbCommand("SELECT min(QId),max(QId) FROM " & strTblName & " where QSno between " & intStartInd & " and " & intStartInd + intMaxQuests - 1, con)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                ' An empty window gives Null for both values, which become 0.
                intminrand = IIf(IsDBNull(dr(0)), 0, dr(0))
                intmaxrand = IIf(IsDBNull(dr(1)), 0, dr(1))
                dr.Close()
            End If
            'a set with fewer questions than asked for gives what it holds
            cmd = New OleDbCommand("SELECT count(*) FROM " & strTblName & " where QSno between " & intStartInd & " and " & intStartInd + intMaxQuests - 1, con)
            ' Example: a window holding 7 rows when 10 were asked lowers intMaxQuests to 7, so the
            ' loop below can reach its target.
            If CInt(cmd.ExecuteScalar()) < intMaxQuests Then intMaxQuests = CInt(cmd.ExecuteScalar())
            ' With nothing to pick, the sub returns before RandAns, leaving AnsIds untouched.
            If intMaxQuests = 0 Then Exit Sub
            Do
                Randomize()
                ' Rnd returns a value in [0,1), so the expression spans min to max inclusive.
                ' Example: min 5 and max 9 give 5*Rnd+5 in [5,10), and Int yields 5, 6, 7, 8 or 9.
                irand = Int((intmaxrand - intminrand + 1) * Rnd() + intminrand) ' Introduces new random number
                ' A drawn number only counts if a row with that QId exists in the table.
                cmd = New OleDbCommand("select * from " & strTblName & " where QId=" & irand, con)
                dr = cmd.ExecuteReader()
                If dr.HasRows Then
                    ' Rejects QIds already stored, so each question appears once in QuestIds.
                    cmd = New OleDbCommand("select * from QuestIds where QId = " & irand, con)
                    dr1 = cmd.ExecuteReader()
                    If dr1.HasRows = False Then
                        ' New rows get the highest nonzero Index plus one; with an empty table the
                        ' Null becomes 0 and the first row gets Index 1.
                        cmd = New OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        dr2 = cmd.ExecuteReader()
                        If dr2.HasRows Then
                            dr2.Read()
                            intindex = IIf(IsDBNull(dr2(0)), 0, dr2(0))
                        End If
                        dr2.Close()
                        intindex = intindex + 1
                        cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intindex & "," & irand & ")", con)
                        cmd.ExecuteNonQuery()
                        ' i counts only successful inserts, so repeats and misses cost an extra
                        ' draw but not a slot.
                        i = i + 1
                    End If
                    dr1.Close()
                End If
                ' The loop leaves once i reaches the target, which may have been lowered above.
                If i < intMaxQuests Then
                    dr.Close()
                Else
                    Exit Do
                End If
            Loop
        Else
            ' The non-random path delegates to proctodisp_quesinnormalorder, which numbers Index
            ' from 1.
            proctodisp_quesinnormalorder(strTblName, intMaxQuests, intStartInd)
        End If
        ' Runs last because RandAns reads the QuestIds rows just written.
        RandAns(blnRandAns)
    End Sub

    ''' <summary>
    ''' Same drawing scheme as FetchQuest, but over every row of strtbl with no QSno window and no
    ''' count check; drawn QIds are appended to QuestIds and RandAns then fills AnsIds.
    ''' </summary>
    Public Sub fetch_custquest(ByVal strtbl As String, ByVal intMaxQuests As Int16, ByVal blnRandQuest As Boolean, ByVal blnRandAns As Boolean)
        Dim intindex As Int16
        Dim irand As Int16 'To hold the random number generated
        Dim intminrand As Int16 'To hold the minimum random number
        Dim intmaxrand As Int16 'To hold the maximum random number
        Dim cmd As OleDbCommand 'To access databases
        Dim dr, dr1, dr2 As OleDbDataReader 'To get the values read from the records
        Dim i As Int16 'To count the number of loops
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        If blnRandQuest = True Then
            cmd = New OleDbCommand("select min(Qid),max(Qid) from " & strtbl, con)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                ' An empty table gives Null here, so the target drops to 0; the loop then makes
                ' one draw of 0, finds no row, sees that i (0) is not below 0 and exits.
                If IsDBNull(dr(0)) Then intMaxQuests = 0
                intminrand = IIf(IsDBNull(dr(0)), 0, dr(0))
                intmaxrand = IIf(IsDBNull(dr(1)), 0, dr(1))
            End If
            dr.Close()
            Do
                Randomize()
                irand = Int((intmaxrand - intminrand + 1) * Rnd() + intminrand) ' Introduces new random number
                cmd = New OleDbCommand("select * from " & strtbl & " where QId=" & irand, con)
                dr = cmd.ExecuteReader()
                If dr.HasRows Then
                    cmd = New OleDbCommand("select * from QuestIds where QId = " & irand, con)
                    dr1 = cmd.ExecuteReader()
                    If dr1.HasRows = False Then
                        cmd = New OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        dr2 = cmd.ExecuteReader()
                        If dr2.HasRows Then
                            dr2.Read()
                            intindex = IIf(IsDBNull(dr2(0)), 0, dr2(0))
                        End If
                        dr2.Close()
                        intindex = intindex + 1
                        cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intindex & "," & irand & ")", con)
                        cmd.ExecuteNonQuery()
                        i = i + 1
                    End If
                    dr1.Close()
                End If
                If i < intMaxQuests Then
                    dr.Close()
                Else
                    Exit Do
                End If
            Loop
        Else
            ' The ordered path copies every QId of strtbl and does not use intMaxQuests.
            procto_dispcustquesinnormalorder(strtbl)
        End If
        RandAns(blnRandAns)

    End Sub

    ''' <summary>
    ''' Inserts each QId of strtbl into QuestIds in ascending QId order, numbering Index from 1
    ''' regardless of rows already there.
    ''' </summary>
    Private Sub procto_dispcustquesinnormalorder(ByVal strtbl As String)
        Dim cmd As OleDbCommand
        Dim irand As Int16
        Dim dr As OleDbDataReader
        Dim intcnt As Int16
        Dim intindex As Int16
        cmd = New OleDbCommand("select Qid from " & strtbl & " order by Qid ", con)
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            ' Starts the counter at 1 before the first insert; with no rows nothing is inserted.
            intcnt = intcnt + 1
            Do While dr.Read()
                irand = dr(0)
                cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intcnt & "," & irand & ")", con)
                cmd.ExecuteNonQuery()
                intcnt = intcnt + 1
            Loop
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Copies QIDs from the QSno window into QuestIds in ascending QId order with Index 1, 2, 3 and
    ''' so on, stopping after intmaxques inserts.
    ''' </summary>
    Private Sub proctodisp_quesinnormalorder(ByVal strtbl As String, ByVal intmaxques As Int16, ByVal intstques As Int16)
        Dim cmd As OleDbCommand
        Dim irand As Int16
        Dim dr As OleDbDataReader
        Dim intcnt As Int16
        Dim intindex As Int16
        Dim intselques As Int16
        ' The BETWEEN bounds cover intmaxques + 1 serial numbers, so the counter below, not the
        ' query, limits how many rows are stored. Example: start 1 and max 10 read QSno 1 to 11
        ' and keep the first 10 rows by QId.
        cmd = New OleDbCommand("select QID from " & strtbl & " where QSno between " & intstques & " and " & intstques + intmaxques & " order by Qid ", con)
        dr = cmd.ExecuteReader()
        Do While dr.Read()
            irand = dr(0)
            intcnt = intcnt + 1
            cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intcnt & "," & irand & ")", con)
            cmd.ExecuteNonQuery()
            intselques = intselques + 1
            If intselques >= intmaxques Then
                Exit Do
            End If
        Loop
        dr.Close()
    End Sub


    'Function to randomly pick the answers from the database
    Public Sub RandAns(ByVal blnRandAns As Boolean)
        Dim intindex As Int16
        Dim irand As Int16 'To hold the random number generated
        Dim intminrand As Int16 'To hold the minimum random number
        Dim intmaxrand As Int16 'To hold the maximum random number
        Dim irow As Int16 'To hold the Qid
        Dim cmd As OleDbCommand 'To access databases
        Dim dr1, dr2, dr3, dr4 As OleDbDataReader 'To hold the values read from the records
        Dim i As Int16 'To count the number of loops
        Dim intansnum As Int16 'To hold the number of answers to be randonly picked
        If blnRandAns Then

            ''read from the QuestIds table and randomly pick up the answers from Answer table corresponding to Qid present in the QuestIds table

            cmd = New OleDbCommand("SELECT QId FROM QuestIds order by Index", con)
            dr1 = cmd.ExecuteReader()
            Do While dr1.Read()
                irow = dr1("QID")
                ' Min and max bound the draw; the count is how many answers to place, so every
                ' answer is used and only their order is random.
                cmd = New OleDbCommand("SELECT min([Index]),max([Index]),count([Index]) FROM Answers where QId = " & irow, con)
                dr2 = cmd.ExecuteReader()
                If dr2.HasRows Then
                    dr2.Read()
                    intminrand = IIf(IsDBNull(dr2(0)), 0, dr2(0))
                    intmaxrand = IIf(IsDBNull(dr2(1)), 0, dr2(1))
                    ' A question with no answers gives a count of 0, and the inner loop exits
                    ' after its first pass.
                    intansnum = dr2(2)
                    dr2.Close()
                End If
                ' Reset per question so the count is compared with this question's answers only.
                i = 0
                Do
                    Randomize()
                    irand = Int((intmaxrand - intminrand + 1) * Rnd() + intminrand)
                    ''to know how many no.of answers are their present in answer table for 
                    ''current Qid
                    cmd = New OleDbCommand("SELECT Count (*) FROM Answers where [Index] = " & irand & " and QId = " & irow, con)
                    dr2 = cmd.ExecuteReader()
                    If dr2.Read() AndAlso dr2(0) > 0 Then
                        ''to know whether current answer is already choosen
                        cmd = New OleDbCommand("SELECT * FROM AnsIds where AnsId = " & irand & " and QId = " & irow, con)
                        dr3 = cmd.ExecuteReader()

                        ''if current answer is already choosen then it will return the rows more than 0
                        ''if current answer is not choosen already then it will return 0 
                        ''so this condition will be successful if current answer is not choosen already.
                        ''and it will get entered into properitary inside this if condition

                        If dr3.HasRows = False Then
                            ' Reads every Index in ascending order; the last one read is the
                            ' highest, so intindex + 1 continues the sequence. With an empty
                            ' AnsIds, intindex keeps its starting 0 and the first row gets 1.
                            cmd = New OleDbCommand("SELECT Index FROM AnsIds order by Index ", con)
                            dr4 = cmd.ExecuteReader()

                            ''if Records are there in AnsIds then intindex variable will be initailized with Index 
                            If dr4.HasRows Then
                                Do While dr4.Read()
                                    intindex = dr4(0)
                                Loop
                                dr4.Close()
                            End If

                            ''if no records there then it will get incremented from 0 to 1
                            ''if any records are there then it will get incremented like below

                            intindex = intindex + 1

                            ''its insert units into AnsIds table based on the condition
                            ''to store the answers selected

                            cmd = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intindex & "," & irand & "," & irow & ")", con)
                            cmd.ExecuteNonQuery()
                            ' Only new inserts count toward intansnum, so a repeated draw just
                            ' loops again.
                            i = i + 1
                        End If
                        dr3.Close()
                        dr2.Close()
                    End If
                    ' Stops once every answer of this question has been placed.
                    If i >= intansnum Then
                        Exit Do
                    End If
                Loop
            Loop
            dr1.Close()
        Else
            procetodisp_ansinnormalorder()
        End If
    End Sub

    ''' <summary>
    ''' Writes answers in stored order: questions follow QuestIds.Index, answers follow
    ''' Answers.Index, and intcnt runs across all questions. Example: a first question with 4
    ''' answers and a second with 3 get AnsIds.Index 1 to 4 and 5 to 7.
    ''' </summary>
    Private Sub procetodisp_ansinnormalorder()
        Dim cmd As OleDbCommand
        Dim irand, irow As Int16
        Dim dr1, dr As OleDbDataReader
        Dim intcnt As Int16
        cmd = New OleDbCommand("SELECT QId FROM QuestIds order by Index ", con)
        dr1 = cmd.ExecuteReader()
        Do While dr1.Read()
            irow = dr1(0)
            cmd = New OleDbCommand("SELECT Index FROM Answers where QId = " & irow & " order by Index", con)
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                intcnt = intcnt + 1
                cmd = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intcnt & "," & dr(0) & "," & irow & ")", con)
                cmd.ExecuteNonQuery()
            Loop
            dr.Close()
        Loop
        dr1.Close()
    End Sub


    'Function to check if the question is attempted last time when the software is closed or exited.
    Public Function checkfor_lastattempted() As Boolean
        Dim strusername As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        strusername = ""
        checkfor_lastattempted = Nothing
        cmd = New OleDbCommand("select uemailid from Question_status where last_attempted=Yes", con)
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            strusername = dr(0)
        Else
            checkfor_lastattempted = False
        End If
        dr.Close()
        If strusername = gstrsuser Then
            checkfor_lastattempted = True
        Else
            checkfor_lastattempted = False
        End If
    End Function

    ''' <summary>
    ''' Formats a number of seconds for display, rounding minutes down with Int. Examples: 125 gives
    ''' "2 Mins 5 secs"; 60 gives "1Min" with no space, because the zero-seconds branch joins
    ''' without one; 45 gives "45 secs". "Mins" is used only above one minute.
    ''' </summary>
    Public Function converttime_tominandseconds(ByVal intnseconds As Integer) As String
        Dim intmins As Int16 = 0
        Dim strtimedesc As String = ""
        Dim strmindesc As String = ""
        intmins = Int(intnseconds / 60)
        If intmins > 1 Then
            strmindesc = "Mins"
        Else
            strmindesc = "Min"
        End If
        intnseconds = intnseconds Mod 60
        If intmins <> 0 Then
            If intnseconds <> 0 Then
                strtimedesc = intmins & " " & strmindesc & " " & intnseconds & " secs"
            Else
                strtimedesc = intmins & strmindesc
            End If
        Else
            strtimedesc = intnseconds & " secs"
        End If
        Return strtimedesc
    End Function
    ''' <summary>
    ''' Scores a single-answer question: 1 when the stored selection equals the index of the correct
    ''' answer, 0 when nothing is selected, 2 otherwise. Both lookups fall back to 0 when no row
    ''' exists, and equality is tested before the zero test.
    ''' </summary>
    Public Function functoret_ansselected_forS(ByVal inttmpqid As Integer) As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intansid As Integer
        Dim intcoran As Integer
        intcoran = fetchcoransid(inttmpqid)
        cmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & inttmpqid, con)
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            intansid = dr(0)
        End If
        dr.Close()
        If intansid = intcoran Then
            Return (1)
        ElseIf intansid = 0 Then
            Return (0)
        Else
            Return (2)
        End If
    End Function
    ''' <summary>
    ''' Returns the Answers.Index of the first answer flagged CorrectAns for the question, or 0 when
    ''' none is flagged.
    ''' </summary>
    Private Function fetchcoransid(ByVal inttmpqid As Integer) As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim ind As Integer
        cmd = New OleDbCommand("select [Index] from Answers where Qid=" & inttmpqid & " and CorrectAns=Yes", con)
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            ind = dr(0)
        End If
        dr.Close()
        Return (ind)
    End Function

    'Function to return Answer selected for multiple correct answer checkbox type question
    'that is for 'Multiple choice multiple answer'(MCMA) question type
    'i.e it will take question id as the input the the user answer option given as the output

    Public Function functoret_ansselected_forM(ByVal inttmpqid As Integer) As Integer
        Dim cmd, cmd1 As OleDbCommand
        Dim dr, dr1 As OleDbDataReader
        Dim blnresult As Boolean = True
        Dim intconum As Integer
        Dim intselnum As Integer
        cmd = New OleDbCommand("select count(*) from Answers where Qid=" & inttmpqid & " and CorrectAns=Yes", con)
        dr = cmd.ExecuteReader()
        ' count(*) always returns one row, so the reader is closed inside this branch.
        If dr.HasRows Then
            dr.Read()
            intconum = dr(0)
            dr.Close()
        End If
        cmd = New OleDbCommand("select count(*) from AnsSelected where Qid=" & inttmpqid, con)
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            intselnum = dr(0)
            dr.Close()
        End If
        ' A count mismatch settles the result without checking individual answers.
        If intconum <> intselnum Then
            blnresult = False
        Else 'means number of selected answers is same as number of correct answers
            cmd = New OleDbCommand("SELECT Index FROM Answers where QId = " & inttmpqid & " and CorrectAns = yes", con)
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                cmd = New OleDbCommand("SELECT count(*) FROM AnsSelected where QId =" & inttmpqid & " and Answer = " & dr(0), con)
                dr1 = cmd.ExecuteReader()
                dr1.Read()
                ' The first correct answer not found among the selections ends the scan.
                If dr1(0) = 0 Then
                    blnresult = False
                    dr1.Close()
                    Exit Do
                End If
                dr1.Close()
            Loop
            dr.Close()
        End If
        ' intselnum is never negative, so these three branches cover every outcome.
        If blnresult Then
            functoret_ansselected_forM = 1
        ElseIf blnresult = False And intselnum = 0 Then
            functoret_ansselected_forM = 0
        ElseIf blnresult = False And intselnum > 0 Then
            functoret_ansselected_forM = 2
        End If

    End Function

    ''' <summary>
    ''' Scores a fill-in-the-blank question by comparing each visible blank, in AnsSrNo order, with
    ''' the text entered; both sides are trimmed, stripped of CR and LF and compared
    ''' case-insensitively. Returns 1 when all blanks match, which includes a question with no
    ''' visible blanks; otherwise 2 or 0 depending on the first mismatching entry.
    ''' </summary>
    Public Function functoret_ansselected_forFB1(ByVal inttmpqid As Integer) As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim blnresult As Boolean
        Dim tmptxt As String
        Dim selanstxt As String
        selanstxt = ""
        blnresult = True
        cmd = New OleDbCommand("select * from FillNBlankType1 where qid=" & inttmpqid & " and AnsCtlVisible=true order by AnsSrNo", con)
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            Do While dr.Read()
                tmptxt = dr("Answer")
                tmptxt = Trim(tmptxt)
                tmptxt = tmptxt.Replace(vbCr, "").Replace(vbLf, "")
                ' A Null entry counts as empty.
                selanstxt = IIf(IsDBNull(dr("AnsSel")), "", dr("AnsSel"))
                selanstxt = Trim(selanstxt)
                selanstxt = selanstxt.Replace(vbCr, "").Replace(vbLf, "")
                If UCase(selanstxt) <> UCase(tmptxt) Then
                    blnresult = False
                    Exit Do
                End If
            Loop
        End If
        dr.Close()
        If blnresult Then
            functoret_ansselected_forFB1 = 1
        ElseIf selanstxt <> "" And selanstxt <> "NA" Then
            functoret_ansselected_forFB1 = 2
        Else
            functoret_ansselected_forFB1 = 0
        End If
    End Function

    'Function to return Answer selected for 'Drag and drop' type II question
    'i.e it will take the question id as input and the answer selected(true or false)
    Public Function functoret_ansselected_forDT2(ByVal inttmpqid As Integer) As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim blnresult As Boolean = True
        cmd = New OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=" & inttmpqid & " and AnsCor=yes", con)
        dr = cmd.ExecuteReader()
        Dim blnanswered As Boolean = False
        Do While dr.Read()
            ' Null and 0 both mean nothing was dropped on this slot.
            If IsDBNull(dr("AnsSel")) OrElse dr("AnsSel") = 0 Then
                blnresult = False
            Else
                blnanswered = True
                If dr("AnsSrno") <> dr("AnsSel") Then
                    blnresult = False
                End If
            End If
        Loop
        dr.Close()
        If blnanswered = False Then
            Return (0)
        End If

        If blnresult = True Then
            Return (1)
        Else
            Return (2)
        End If
    End Function


    'Function to update the Question Number(Srno) if any ques no is deleted manually from theQuestion table.
    Public Sub update_qussno()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intcnt As Integer = 0
        Dim iqid As Integer
        cmd = New OleDbCommand("select * from Questions", con)
        dr = cmd.ExecuteReader()
        Do While dr.Read
            iqid = dr(0)
            cmd = New OleDbCommand("update Questions set QSno=" & intcnt + 1 & " where Qid=" & iqid, con)
            cmd.ExecuteNonQuery()
            intcnt = intcnt + 1
        Loop
        dr.Close()
    End Sub

    'Function to convert the HTML code to plain text formt
    Public Function HTMLToText(ByVal HTMLCode As String) As String
        'Remove new lines since they are not visible in HTML
        HTMLCode = HTMLCode.Replace("""", "")
        HTMLCode = HTMLCode.Replace(vbLf, " ")

        'Replace \t with space
        HTMLCode = HTMLCode.Replace(vbTab, " ")

        'Remove multiple white spaces from HTML
        HTMLCode = Regex.Replace(HTMLCode, "\s+", "  ")

        'Remove HEAD tag
        HTMLCode = Regex.Replace(HTMLCode, "<head.*?</head>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        'Remove any JavaScript
        HTMLCode = Regex.Replace(HTMLCode, "<script.*?</script>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        Dim sBuilder As New System.Text.StringBuilder(HTMLCode)
        ''To add the line break to display it properly in the textbox
        sBuilder.Replace("<br>", vbCrLf & "<br>")
        sBuilder.Replace("<br ", vbCrLf & "<br ")
        sBuilder.Replace("<p ", vbCrLf & "<p ")
        sBuilder.Replace("<P>", "")
        sBuilder.Replace("</P>", "")
        ' Replacing the opening of an IMG tag removes its "<", so the tag regex below no longer
        ' matches it; the src value stays as text and the closing ">" becomes a space. Example:
        ' <IMG src=pic.png> ends up as " pic.png ".
        sBuilder.Replace("<IMG src=", " ")
        'Remove HTML tags, before the special characters below are put back
        sBuilder = New System.Text.StringBuilder(Regex.Replace(sBuilder.ToString, "<[^>]*>", " ").Replace(">", " "))
        'Replace special characters like &, <, >, " etc.
        Dim pairs = New String() {"&nbsp;", " ", "&amp;", "&", "&quot;", """", _
        "&lt;", "<", "&gt;", ">", _
        "&reg;", "Â®", "&copy;", "Â©", _
        "&bull;", "â€¢", "&trade;", "â„¢"}
        ' pairs alternates entity and replacement, so the loop steps by two and pairs(i + 1) stays
        ' in range for its even length.
        Dim i As Integer = 0
        While i < pairs.Length
            sBuilder.Replace(pairs(i), pairs(i + 1))
            i += 2
        End While
        HTMLToText = sBuilder.ToString
    End Function

    'Database migration procedure- this procedure should be called from load form of frmexam.

    Public Sub proc_to_datamigration()
        Dim strfname As String = App_path() & "\user_dbcnt.enc"
        If Not File.Exists(strfname) Then
            create_userdbfile()
            proc_to_addtables()
            proc_to_addfield_totable()
            copyfilesfrom_imagefilesfolder()
        End If

    End Sub

    ''' <summary>
    ''' Creates each listed table only if absent, so running it again leaves existing data alone.
    ''' Column types are Jet DDL names: Memo for long text, YesNo for booleans, counter for
    ''' autonumber.
    ''' </summary>
    Private Sub proc_to_addtables()
        Dim cmd As OleDbCommand
        Dim strhtmlfnames As String = "FillNBlankType1"

        Dim strcuestble As String = "Cust_Ques_Exam"
        Dim strcustexam As String = "User_Cust_Exam"
        Dim strloginadmin As String = "admin_login"
        Dim strquesstatus As String = "Question_status"
        Dim strsubcateg As String = "Subcategory"
        Dim strsecdetails As String = "section_details"
        Dim strsubsecdetails As String = "subsection_details"
        If DoesTableExist(strhtmlfnames) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strhtmlfnames & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strcuestble) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strcuestble & "(Qid number , catind number, custexamind number)", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strcustexam) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strcustexam & "(custexamind number , custexamname Text)", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strloginadmin) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strloginadmin & "(useremailid Text , userpass Text, logged YESNO)", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesTableExist(strquesstatus) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strquesstatus & "(Qind number , Qid number, timetakentoviewques number , last_attempted YESNO , time_remained Text ,  uemailid Text)", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strsubcateg) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strsubcateg & "(subcatid number , subcatname Text, maincatid number , subcatmaxscore number , subcatpassscore number , subcatmustpass YESNO , numofsubcatpass number)", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strsecdetails) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strsecdetails & "(sectionid counter , sectionname Text, groupid number)", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesTableExist(strsubsecdetails) = False Then
            cmd = New OleDbCommand("CREATE TABLE " & strsubsecdetails & "(subsectionid counter , subsectionname Text, sectionid number, groupid number)", con)
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' GetSchema("Tables") takes restrictions in the order catalog, schema, table name, table type,
    ''' so slot 2 filters by name and the empty slots match anything.
    ''' </summary>
    Private Function DoesTableExist(ByVal tblName As String) As Boolean
        Dim restriction(3) As String
        restriction(2) = tblName
        Dim dt As DataTable = con.GetSchema("Tables", restriction)
        If dt.Rows.Count = 0 Then
            DoesTableExist = False
        Else
            DoesTableExist = True
        End If
        dt.Dispose()
    End Function

    ''' <summary>
    ''' Each block probes one column and, when it is missing, adds a whole group of columns and
    ''' fills defaults; the probe stands for the group, so the columns in a block must only ever be
    ''' added together. Blocks that change AdminConfig also extend AdminDef under the same probe.
    ''' </summary>
    Private Sub proc_to_addfield_totable()
        Dim cmd As OleDbCommand
        If DoesFieldExist("AdminConfig", "FinalExam") = False Then
            cmd = New OleDbCommand("Alter table AdminConfig ADD COLUMN FinalExam YESNO , BookmarkedQues YESNO , IncorrectQues YESNO , CustomiseExam YESNO , ExamsEnabled Text , EnableLogin YESNO, MinTime Number", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("Alter table AdminDef ADD COLUMN FinalExamDef YESNO , BookmarkedQuesDef YESNO , IncorrectQuesDef YESNO , CustomiseExamDef YESNO , ExamsEnabled Text , EnableLogin YESNO, MinTime Number", con)
            cmd.ExecuteNonQuery()


            ' Defaults for the new AdminConfig group, applied to every existing row.
            cmd = New OleDbCommand("update AdminConfig set FinalExam=true , BookmarkedQues=true , IncorrectQues=true ,CustomiseExam=true , EnableLogin=false , ExamsEnabled=1 , MinTime=100", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminDef set FinalExamdef=true , BookmarkedQuesDef=true , IncorrectQuesDef=true ,CustomiseExamDef=true , EnableLogin=false , ExamsEnabled=1 , MinTime=100", con)
            cmd.ExecuteNonQuery()

        End If
        ''enable schedule exam timing option for newly added field
        If DoesFieldExist("AdminConfig", "Enablescheduletime") = False Then
            cmd = New OleDbCommand("Alter table AdminConfig ADD COLUMN Enablescheduletime YESNO , Starttime Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("Alter table AdminDef ADD COLUMN Enablescheduletime YESNO , Starttime Text", con)
            cmd.ExecuteNonQuery()
            ' 'UA' is the Starttime text stored while scheduled start is off.
            cmd = New OleDbCommand("update AdminConfig set Enablescheduletime=false, Starttime='UA'", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminDef set Enablescheduletime=false, Starttime='UA'", con)
            cmd.ExecuteNonQuery()
        End If
        ''add field to enable geolocation

        If DoesFieldExist("AdminConfig", "geolocation") = False Then
            cmd = New OleDbCommand("Alter table AdminConfig ADD COLUMN geolocation YESNO , otp YESNO , imagecasting YESNO , videocasting YESNO, examstatus YESNO", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("Alter table AdminDef ADD COLUMN geolocation YESNO , otp YESNO , imagecasting YESNO , videocasting YESNO, examstatus YESNO", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminConfig set geolocation=false, otp=false,imagecasting=false,videocasting=false,examstatus=true", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminDef set geolocation=false, otp=false,imagecasting=false,videocasting=false,examstatus=true", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Cand_Details", "adminid") = False Then
            cmd = New OleDbCommand("Alter table Cand_Details ADD COLUMN adminid Text , user_id Text , candprofpic Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Cand_Details set adminid='NA',user_id='NA',candprofpic='NA'", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Questions", "subcatind") = False Then
            cmd = New OleDbCommand("Alter table Questions ADD COLUMN subcatind Number", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Questions set subcatind=0", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Questions", "QSno") = False Then
            cmd = New OleDbCommand("Alter table Questions ADD COLUMN QSno Number", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Questions set QSno=0", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Questions", "Subqtype") = False Then
            cmd = New OleDbCommand("Alter table Questions ADD COLUMN Subqtype Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Questions set Subqtype='NA'", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Questions", "EnteredBy") = False Then
            cmd = New OleDbCommand("Alter table Questions ADD COLUMN EnteredBy Text,LastEditedBy Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Questions set EnteredBy='NA',LastEditedBy='NA'", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Tbl_Examgrouplink", "srno") = False Then
            cmd = New OleDbCommand("Alter table Tbl_Examgrouplink ADD COLUMN srno Counter", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Tbl_Examgrouplink", "subtestname") = False Then
            cmd = New OleDbCommand("Alter table Tbl_Examgrouplink ADD COLUMN subtestname Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Tbl_Examgrouplink set subtestname='NA'", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Tbl_Examgrouplink", "sectionname") = False Then
            cmd = New OleDbCommand("Alter table Tbl_Examgrouplink ADD COLUMN sectionname Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Tbl_Examgrouplink set sectionname='NA'", con)
            cmd.ExecuteNonQuery()
        End If

        If DoesFieldExist("Tbl_Examgrouplink", "subsectionname") = False Then
            cmd = New OleDbCommand("Alter table Tbl_Examgrouplink ADD COLUMN subsectionname Text", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update Tbl_Examgrouplink set subsectionname='NA'", con)
            cmd.ExecuteNonQuery()
        End If
        If DoesFieldExist("AdminConfig", "viewcatscore") = False Then
            cmd = New OleDbCommand("Alter table AdminConfig ADD COLUMN viewcatscore YESNO", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("Alter table AdminDef ADD COLUMN viewcatscore YESNO", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminConfig set viewcatscore=false", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminDef set viewcatscore=false", con)
            cmd.ExecuteNonQuery()
        End If

        ' These two blocks only add columns, so existing rows hold Null in them. A Subcategory
        ' table made by proc_to_addtables already has the probed column, so its block is skipped.
        If DoesFieldExist("Categories", "catmaxscore") = False Then
            cmd = New OleDbCommand("Alter table Categories ADD COLUMN catmaxscore Number,catpassscore Number,catmustpass YESNO,numofcatpass Number", con)
            cmd.ExecuteNonQuery()

        End If
        If DoesFieldExist("Subcategory", "subcatmaxscore") = False Then
            cmd = New OleDbCommand("Alter table Subcategory ADD COLUMN subcatmaxscore Number,subcatpassscore Number,subcatmustpass YESNO,numofsubcatpass Number", con)
            cmd.ExecuteNonQuery()

        End If

    End Sub

    ''' <summary>
    ''' Fills a DataTable from a TOP 1 query; the adapter builds columns from the result schema even
    ''' when the table has no rows, so looking up the column name tells whether the field exists.
    ''' </summary>
    Private Function DoesFieldExist(ByVal tblName As String, ByVal fldName As String) As Boolean
        Dim schemaTable As DataTable = New DataTable()
        Dim sSQL As String = "Select TOP 1 * from " & tblName
        Dim dad As OleDbDataAdapter = New OleDbDataAdapter(sSQL, con)
        dad.Fill(schemaTable)
        Dim Col As Integer = schemaTable.Columns.IndexOf(fldName)
        If Col = -1 Then
            DoesFieldExist = False
        Else
            DoesFieldExist = True
        End If
        schemaTable.Dispose()
    End Function

    ''' <summary>
    ''' Copies every file from the imagefiles folder beside the executable into the exam folder,
    ''' skipping .mdb files and never overwriting a file already there, then makes sure the results
    ''' and Reports subfolders exist. Directory.GetFiles throws if imagefiles is absent.
    ''' </summary>
    Private Function copyfilesfrom_imagefilesfolder()
        Dim sourceFolder As String = My.Application.Info.DirectoryPath & "\imagefiles\"
        Dim destinationFolder As String = App_path() & "\"
        Dim extension As String
        For Each sourceFile As String In Directory.GetFiles(sourceFolder)
            Dim destination As String = Path.Combine(destinationFolder, Path.GetFileName(sourceFile))
            extension = Path.GetExtension(sourceFile)
            If extension = ".mdb" Then
            ElseIf Not File.Exists(destination) Then
                File.Copy(sourceFile, destination)
            End If
        Next
        ' save_user_examstatustoserver writes into Reports and copy_thefilesfrom_resultsfolder
        ' reads results, so both must exist before those run.
        If Directory.Exists(App_path() & "\results") = False Then
            Directory.CreateDirectory(App_path() & "\results")
        End If
        If Directory.Exists(App_path() & "\Reports") = False Then
            Directory.CreateDirectory(App_path() & "\Reports")
        End If

    End Function

    ''' <summary>
    ''' Creates the empty marker that tells proc_to_datamigration the migration ran; the stream
    ''' File.Create returns is closed at once so no handle stays open on the file.
    ''' </summary>
    Private Sub create_userdbfile()
        Dim fn As String = App_path() & "\user_dbcnt.enc"
        Dim fs As FileStream = Nothing
        If Not File.Exists(fn) Then
            fs = File.Create(fn)
        End If
        fs.Close()
    End Sub

    ''' <summary>
    ''' Reads the server definition file from the shared program data folder: each line is trimmed
    ''' and passed through base64Decode, and the lines are kept in order as URL, user name,
    ''' password. The array grows by one slot after each line, so it always ends with an unused
    ''' empty slot.
    ''' </summary>
    Public Sub procto_setdefaultserver()
        Dim sfnamereq As String = "deflogindemo.inc"
        Dim strfline As String
        Dim filepath As String = App_programdatapath() & "\" & sfnamereq
        Dim strarer() As String
        ReDim strarer(0)
        If File.Exists(filepath) Then
            Dim fs As FileStream = New FileStream(filepath, FileMode.Open, FileAccess.Read)
            Dim sr As StreamReader = New StreamReader(fs)
            Do While sr.Peek() <> -1
                strfline = sr.ReadLine()
                strfline = Trim(strfline)
                strfline = base64Decode(strfline)
                strarer(UBound(strarer)) = strfline
                ReDim Preserve strarer(UBound(strarer) + 1)
            Loop
            sr.Close()
            ' UBound above 0 means at least one line was read.
            If UBound(strarer) > 0 Then
                gstrserusername = strarer(1)
                gstrserpasswd = strarer(2)
                gserverurl = strarer(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exports fourteen local user tables into one XML file in Reports, uploads it, then uploads
    ''' every file from results. The table names become the XML element names that
    ''' update_tablefor_userstatus looks up when the file comes back.
    ''' </summary>
    Public Sub save_user_examstatustoserver()
        Dim strxmlfilename As String = functoret_filename()
        ' The shared command needs a connection before proctoadd_dataset uses it.
        cmdsel.Connection = con
        proctoadd_dataset("User_Notes")
        proctoadd_dataset("user_font")
        proctoadd_dataset("User_Cust_Exam")
        proctoadd_dataset("tblhtmlfilepath")
        proctoadd_dataset("Resultsbrief")
        proctoadd_dataset("Question_status")
        proctoadd_dataset("incorrectquesexam")
        proctoadd_dataset("incorrectques_lmode")
        proctoadd_dataset("incorrectques")
        proctoadd_dataset("Cust_Ques_Exam")
        proctoadd_dataset("Cust_Ques")
        proctoadd_dataset("BookMark_lmode")
        proctoadd_dataset("BookMarkExam")
        proctoadd_dataset("AdminConfig")

        ' Reports must already exist; copyfilesfrom_imagefilesfolder creates it.
        ds.WriteXml(App_path() & "\Reports\" & strxmlfilename)
        ' Clearing the set lets the next call add the same table names again.
        ds.Tables.Clear()
        ds.Clear()
        ds.Dispose()
        Dim strfilepath As String = App_path() & "\Reports\" & strxmlfilename
        ' The file name matches the one update_user_status_fromserver_tolocal derives when
        ' downloading, so upload and download meet on the same server file.
        upload_status_xmlfileto_server(strxmlfilename, strfilepath)
        copy_thefilesfrom_resultsfolder()

    End Sub

    ''' <summary>
    ''' Reads a whole table through the shared command and adds it to ds under the source table's
    ''' name.
    ''' </summary>
    Private Sub proctoadd_dataset(ByVal strtblname As String)
        cmdsel.CommandText = "select * from " & strtblname
        Dim myAdapter As New OleDbDataAdapter(cmdsel)
        Dim myTable As New DataTable
        myAdapter.Fill(myTable)
        myTable.TableName = strtblname
        ds.Tables.Add(myTable)

    End Sub

    ''' <summary>
    ''' Builds the status file name from the user's e-mail and the exam name. When ExamName holds
    ''' "#", its first two parts are joined by "_". Example: an e-mail that reduces to "userhostcom"
    ''' and ExamName "AB#12#x" give "userhostcom_AB_12_status.xml".
    ''' </summary>
    Private Function functoret_filename() As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim arrstring() As String
        Dim strexamname As String
        Dim strexcd As String
        strexamname = ""
        strexcd = ""
        cmd = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            strexamname = dr(0)
        End If
        dr.Close()
        arrstring = Split(strexamname, "#")
        If UBound(arrstring) > 0 Then
            strexcd = arrstring(0) + "_" + arrstring(1)
        Else
            strexcd = strexamname
        End If
        Dim lagfilename As String = getuniquefilenamr()
        lagfilename = lagfilename & "_" & strexcd & "_status.xml"
        Return lagfilename
    End Function

    ''' <summary>
    ''' Removes dots, at signs and hyphens from gstremailid; the result depends only on that
    ''' address, so the same user always maps to the same file name on upload and download. The
    ''' Random instance does not affect the result.
    ''' </summary>
    Private Function getuniquefilenamr() As String
        Dim tmpfilename As String = gstremailid
        tmpfilename = Replace(tmpfilename, ".", "")
        tmpfilename = Replace(tmpfilename, "@", "")
        tmpfilename = Replace(tmpfilename, "-", "")
        Dim rand As New Random()
        Return tmpfilename
    End Function

    ''' <summary>
    ''' Returns ExamName up to the first "#", or the whole value when there is none; it names the
    ''' user's folder on the server. Example: "AB#12" gives "AB".
    ''' </summary>
    Private Function functo_ret_examname() As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim arrstring() As String
        Dim strexamname As String
        strexamname = ""
        cmd = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            strexamname = dr(0)
        End If
        dr.Close()
        arrstring = Split(strexamname, "#")
        If UBound(arrstring) > 0 Then
            strexamname = arrstring(0)
            Return strexamname
        Else
            Return strexamname
        End If
    End Function

    ''' <summary>
    ''' Uploads each file in results under its own name into the same server status folder as the
    ''' XML.
    ''' </summary>
    Private Sub copy_thefilesfrom_resultsfolder()
        Dim strresultsdir As String
        Dim strextension As String
        Dim strflname As String
        strresultsdir = App_path() & "\results\"
        For Each strFile As String In Directory.GetFiles(strresultsdir)
            strextension = Path.GetExtension(strFile)
            strflname = Path.GetFileName(strFile)
            upload_status_xmlfileto_server(strflname, strFile)
        Next
    End Sub
    Private Sub upload_status_xmlfileto_server(ByVal strxmlfilename As String, ByVal strfilepath As String)
        Dim statuscode As Integer
        Dim iserror As Boolean
        Dim strerrordesc As String
        Dim strbuildname As String
        statuscode = 0
        iserror = False
        strerrordesc = ""
        strbuildname = ""
        Dim strmessage As String
        checkfor_ftploginfile()
        Dim strremserver As String = functoretfinalftppath()
        Dim lagfilename As String = ""
        Dim strexamname As String = functo_ret_examname()
        Dim strfinserpath As String
        Dim strtosadmin As String = functo_ret_adminid()
        strfinserpath = "User" & strtosadmin & "_" & strexamname
        Dim strfilename As String = strfilepath

        Try

            ' SecurityProtocol is process-wide, so this setting also applies to the HTTP downloads
            ' in GetFile.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            ''Create an FTPWebRequest object and specify a URL.
            Dim request As FtpWebRequest = CType(FtpWebRequest.Create(strremserver & "/" & strfinserpath & "/status/" & strxmlfilename), FtpWebRequest)

            ''pass the server credentials username and password
            request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
            ' EnableSsl makes the FTP session use TLS for its control and data channels.
            request.EnableSsl = True


            ''Set the FtpWebRequest.Method property to one of the 'Upload' FTP action strings.
            request.Method = "STOR"

            ' The whole file is read into memory before the data stream opens.
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(strfilename)

            Dim requestStream As System.IO.Stream = request.GetRequestStream

            ''Uploads the file.
            requestStream.Write(bytes, 0, bytes.Length)
            ''Close the Stream object.
            requestStream.Close()

            requestStream.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the value at column ordinal 4 of the current user's Cand_Details row, or an empty
    ''' string when there is none; that value names the server folder, so the column order of
    ''' Cand_Details matters here.
    ''' </summary>
    Private Function functo_ret_adminid() As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim stradminid As String
        stradminid = ""
        Dim strsql As String = "select * from Cand_Details where candemailid=?"
        cmd = New OleDbCommand(strsql, con)
        cmd.Parameters.AddWithValue("@candemailid", If(gstrsuser, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            stradminid = dr(4)
        End If
        dr.Close()
        Return stradminid
    End Function
    ''procedure to get the user's exam status from the server if no records are there in local machine
    Public Sub update_user_status_fromserver_tolocal()
        Dim cmdrec As New OleDbCommand("select count(*) from Question_status where uemailid=?", con)
        cmdrec.Parameters.AddWithValue("@uemailid", If(gstrsuser, ""))
        ' Any local status row for the user means the local copy is kept and nothing is
        ' downloaded.
        If cmdrec.ExecuteScalar() <> 0 Then Exit Sub
        Dim strxmlfilename As String = functoret_filename()
        If procto_downloadfile(strxmlfilename) Then
            procto_delete_table_entries()
            update_tablefor_userstatus(strxmlfilename)
            procto_download_resultsfile()
        End If

    End Sub

    ''' <summary>
    ''' Empties eleven user tables before the restore. user_font and Resultsbrief are not cleared,
    ''' because their restore routines update in place or skip rows already present.
    ''' </summary>
    Private Sub procto_delete_table_entries()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from BookMarkExam", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from BookMark_lmode", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from incorrectquesexam", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from incorrectques_lmode", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from incorrectques", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Question_status", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Cust_Ques", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from Cust_Ques_Exam", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from User_Cust_Exam", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from User_Notes", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from tblhtmlfilepath", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Downloads the status XML over HTTP from gserverurl, using the same folder layout as the
    ''' upload, into Reports under the same name; returns True only when GetFile succeeds.
    ''' </summary>
    Private Function procto_downloadfile(ByVal strxmlfilename As String) As Boolean
        Dim strremfilename As String
        Dim strlocalfilepath As String
        Dim strremserver As String = functoretfinalftppath()
        Dim strexamname As String = functo_ret_examname()
        Dim strtosadmin As String = functo_ret_adminid()
        Dim strlocalpath As String = App_path() & "\Reports\" & strxmlfilename
        Dim strfinserpath As String

        strfinserpath = "User" & strtosadmin & "_" & strexamname
        strremfilename = gserverurl & "/" & strfinserpath & "/status/" & strxmlfilename

        strlocalfilepath = strlocalpath
        ' GetFile opens with OpenOrCreate, which does not truncate, so an older, longer file must
        ' be deleted first or its tail bytes would remain after the new content.
        If checkfor_fileexists(strlocalfilepath) Then
            procto_delete_filefromlocalpath(strlocalfilepath)
        End If
        ' Only checks that some network interface is up; an unreachable server still shows up as a
        ' False from GetFile.
        If NetworkInterface.GetIsNetworkAvailable Then
            If GetFile(strremfilename, strlocalfilepath) Then
                Return True
            Else
                Return False
            End If
        Else
            MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            Return False
        End If
    End Function

    Private Sub procto_delete_filefromlocalpath(ByVal strfilepath As String)
        If File.Exists(strfilepath) Then
            File.Delete(strfilepath)
        End If
    End Sub
    ''' <summary>
    ''' Tells whether strpath lies strictly inside strbase after both are made absolute, which
    ''' resolves ".." segments. The base gets exactly one trailing separator so a sibling such as
    ''' "results2" does not match "results", and the length test rejects the base itself. Any path
    ''' error gives False. Example: base "C:\e\results" and path "C:\e\results\..\x.xml" resolve to
    ''' "C:\e\x.xml", so False.
    ''' </summary>
    Private Function functo_isinsidefolder(ByVal strbase As String, ByVal strpath As String) As Boolean
        Try
            Dim strfullbase As String = Path.GetFullPath(strbase).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(strpath)
            Return strfull.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase) AndAlso strfull.Length > strfullbase.Length
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim blnexists As Boolean
        If File.Exists(strfname) Then
            blnexists = True
        End If
        Return blnexists
    End Function

    ''' <summary>
    ''' Fetches a URL into newFile and returns True on success; any failure, including an HTTP error
    ''' status thrown by GetResponse, returns False. The body is read into one fixed buffer until
    ''' the stream ends or the buffer is full, and only the bytes read are written.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim request As HttpWebRequest = CType(HttpWebRequest.Create(filename), HttpWebRequest)
        Dim response As HttpWebResponse = Nothing
        Dim fs As FileStream = Nothing
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
            Dim readStream As Stream = response.GetResponseStream()
            ' A Visual Basic array bound of 20000000 gives 20,000,001 bytes, the most this method
            ' keeps from one response.
            Dim bytesBuffer(20000000) As Byte
            Dim byteCnt As Integer = bytesBuffer.Length
            Dim totalBytesRead As Integer = 0
            Do While byteCnt > 0
                Dim bytesRead As Integer = readStream.Read(bytesBuffer, totalBytesRead, byteCnt)
                If bytesRead = 0 Then
                    Exit Do
                End If
                totalBytesRead += bytesRead
                byteCnt -= bytesRead
            Loop
            fs = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(bytesBuffer, 0, totalBytesRead)
            readStream.Close()
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every exit path, so the file and the response are closed even after an
            ' exception.
            If fs IsNot Nothing Then fs.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function

    ''' <summary>
    ''' Downloads every results file named in the current user's ResultsBrief rows, one call per
    ''' row.
    ''' </summary>
    Private Sub procto_download_resultsfile()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strfilename As String
        cmd = New OleDbCommand("select * from ResultsBrief where UserName=?", con)
        cmd.Parameters.AddWithValue("@UserName", If(gstrsuser, ""))
        dr = cmd.ExecuteReader()
        Do While dr.Read
            strfilename = dr("FileName")
            procto_download_resfile(strfilename)
        Loop
        dr.Close()
    End Sub

    ''' <summary>
    ''' Downloads one results file from the user's server status folder into results, replacing any
    ''' local copy; a failed download is ignored and a missing network only shows a message.
    ''' </summary>
    Private Sub procto_download_resfile(ByVal strresfname As String)
        Dim strremfilename As String
        Dim strlocalfilepath As String
        Dim strremserver As String = functoretfinalftppath()
        Dim strexamname As String = functo_ret_examname()
        Dim strtosadmin As String = functo_ret_adminid()
        Dim strlocalpath As String = App_path() & "\results\" & strresfname
        Dim strfinserpath As String

        ' FileName comes from restored data, so a name that resolves outside results, such as
        ' "..\x.mdb", is skipped before any file is deleted or written.
        If Not functo_isinsidefolder(App_path() & "\results", strlocalpath) Then
            Exit Sub
        End If

        strfinserpath = "User" & strtosadmin & "_" & strexamname
        strremfilename = gserverurl & "/" & strfinserpath & "/status/" & strresfname

        strlocalfilepath = strlocalpath
        If checkfor_fileexists(strlocalfilepath) Then
            procto_delete_filefromlocalpath(strlocalfilepath)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            If GetFile(strremfilename, strlocalfilepath) Then
            Else
            End If
        Else
            MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
        End If

    End Sub


    ''' <summary>
    ''' Replays each table found in the downloaded XML into the local table of the same name.
    ''' ReadXml without a schema creates tables only for element names present in the file and types
    ''' every column as String; a table that had no rows when uploaded is absent, so ds.Tables
    ''' returns Nothing, which each update routine tolerates. The String values rely on Visual
    ''' Basic's implicit conversion when assigned to Integer and Boolean variables.
    ''' </summary>
    Private Sub update_tablefor_userstatus(ByVal strxmlfname As String)
        ' Local set, separate from the module-level ds used for uploads.
        Dim ds As DataSet = New DataSet
        Dim dt As DataTable = New DataTable
        If File.Exists(App_path() & "\Reports\" & strxmlfname) Then
            ds.ReadXml(App_path() & "\Reports\" & strxmlfname)
            dt = ds.Tables("User_Notes")
            proctoupdate_usernotes_table(dt)
            If Not (dt Is Nothing) Then
                ' Clearing rows only empties the in-memory copy; the database rows just inserted
                ' are not affected.
                dt.Rows.Clear()
            End If
            dt = ds.Tables("user_font")
            proctoupdate_userfont_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("User_Cust_Exam")
            proctoupdate_usercustexam_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("tblhtmlfilepath")
            proctoupdate_tblhtmlfilepath_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("Resultsbrief")
            proctoupdate_Resultsbrief_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("Question_status")
            proctoupdate_Question_status_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("incorrectquesexam")
            proctoupdate_incorrectquesexam_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("incorrectques_lmode")
            proctoupdate_incorrectques_lmode_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("incorrectques")
            proctoupdate_incorrectques_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("Cust_Ques_Exam")
            proctoupdate_Cust_Ques_Exam_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("Cust_Ques")
            proctoupdate_Cust_Ques_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("BookMark_lmode")
            proctoupdate_BookMark_lmode_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If
            dt = ds.Tables("BookMarkExam")
            proctoupdate_BookMarkExam_table(dt)
            If Not (dt Is Nothing) Then
                dt.Rows.Clear()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Inserts one User_Notes row per XML row; the note text goes as a parameter and Qid is joined
    ''' into the SQL as a number.
    ''' </summary>
    Private Sub proctoupdate_usernotes_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim strnotesdesc As String
        Dim intqid As Integer
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                strnotesdesc = Row.Item("notesfor_ques")
                intqid = Row.Item("Qid")
                cmd = New OleDbCommand("insert into User_Notes(notesfor_ques,Qid) values(?," & intqid & ")", con)
                cmd.Parameters.AddWithValue("@notesfor_ques", strnotesdesc)
                cmd.ExecuteNonQuery()
            Next

        End If
    End Sub

    ''' <summary>
    ''' Applies each XML row to every row of user_font, so the last XML row decides the final
    ''' values. The Boolean is joined as True or False, which Jet reads as a Yes/No literal.
    ''' </summary>
    Private Sub proctoupdate_userfont_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intfontsize As Integer
        Dim blnexammode As Boolean
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intfontsize = Row.Item("font_size")
                blnexammode = Row.Item("exammode")
                cmd = New OleDbCommand("update user_font set font_size=" & intfontsize & ",exammode=" & blnexammode, con)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reinserts custom exam names with their indexes; the name goes as a parameter because it is
    ''' free text.
    ''' </summary>
    Private Sub proctoupdate_usercustexam_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intexindex As Integer
        Dim strexamname As String
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intexindex = Row.Item("custexamind")
                strexamname = Row.Item("custexamname")
                cmd = New OleDbCommand("insert into User_Cust_Exam(custexamind,custexamname) values(" & intexindex & ",?)", con)
                cmd.Parameters.AddWithValue("@custexamname", strexamname)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''' <summary>
    ''' OleDb parameters are positional, so htmlfilepath and expln must be added in the order of the
    ''' two ? marks.
    ''' </summary>
    Private Sub proctoupdate_tblhtmlfilepath_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim strhtmlfilepath As String
        Dim strexpln As String
        Dim intqid As Integer
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                strhtmlfilepath = Row.Item("htmlfilepath")
                strexpln = Row.Item("expln")
                cmd = New OleDbCommand("insert into tblhtmlfilepath(Qid,htmlfilepath,expln) values(" & intqid & ",?,?)", con)
                cmd.Parameters.AddWithValue("@htmlfilepath", strhtmlfilepath)
                cmd.Parameters.AddWithValue("@expln", strexpln)
                cmd.ExecuteNonQuery()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Inserts a results row only when no row with the same UserName and FileName exists, so
    ''' restoring twice adds no duplicates. Text fields go as positional parameters, so the
    ''' AddWithValue calls must follow the order of the ? marks, not their names.
    ''' </summary>
    Private Sub proctoupdate_Resultsbrief_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim Index As Integer
        Dim CandidateName As String
        Dim UserName As String
        Dim ExamName As String
        Dim ExDate As String
        Dim ExTime As String = ""
        Dim Score As Integer
        Dim PassScore As Integer
        Dim MaxScore As Integer
        Dim Percentage As Integer
        Dim Result As String = ""
        Dim FileName As String = ""
        Dim ExamNum As String = ""
        Dim Exammode As String = ""
        Dim seldr As OleDbDataReader
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                Index = Row.Item("Index")
                CandidateName = Row.Item("CandidateName")
                UserName = Row.Item("UserName")
                ExamName = Row.Item("ExamName")
                ExDate = Row.Item("ExDate")
                ExTime = Row.Item("ExTime")
                Score = Row.Item("Score")
                PassScore = Row.Item("PassScore")
                MaxScore = Row.Item("MaxScore")
                Percentage = Row.Item("Percentage")
                Result = Row.Item("Result")
                FileName = Row.Item("FileName")
                ExamNum = Row.Item("ExamNum")
                Exammode = Row.Item("Exammode")

                cmd = New OleDbCommand("select * from ResultsBrief where UserName=? and FileName=?", con)
                cmd.Parameters.AddWithValue("@UserName", UserName)
                cmd.Parameters.AddWithValue("@FileName", FileName)
                seldr = cmd.ExecuteReader
                ' Index is bracketed in the insert because it is a reserved word in Jet SQL.
                If seldr.HasRows = False Then
                    cmd = New OleDbCommand("insert into Resultsbrief([Index],CandidateName,UserName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName,ExamNum,Exammode) values(" & Index & ",?,?,?,?,?," & Score & "," & PassScore & "," & MaxScore & "," & Percentage & ",?,?,?,?)", con)
                    cmd.Parameters.AddWithValue("@CandidateName", CandidateName)
                    cmd.Parameters.AddWithValue("@UserName", UserName)
                    cmd.Parameters.AddWithValue("@ExamName", ExamName)
                    cmd.Parameters.AddWithValue("@ExDate", ExDate)
                    cmd.Parameters.AddWithValue("@ExTime", ExTime)
                    cmd.Parameters.AddWithValue("@Result", Result)
                    cmd.Parameters.AddWithValue("@FileName", FileName)
                    cmd.Parameters.AddWithValue("@ExamNum", ExamNum)
                    cmd.Parameters.AddWithValue("@Exammode", Exammode)
                    cmd.ExecuteNonQuery()
                End If
                seldr.Close()

            Next
        End If

    End Sub
    ''' <summary>
    ''' Reinserts each status row; the last_attempted flag that checkfor_lastattempted reads comes
    ''' back with it, joined as a True or False literal.
    ''' </summary>
    Private Sub proctoupdate_Question_status_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqind As Integer
        Dim intqid As Integer
        Dim inttaken As Integer
        Dim blnlaststus As Boolean
        Dim strltaken As String
        Dim struemail As String
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqind = Row.Item("Qind")
                intqid = Row.Item("Qid")
                inttaken = Row.Item("timetakentoviewques")
                blnlaststus = Row.Item("last_attempted")
                strltaken = Row.Item("time_remained")
                struemail = Row.Item("uemailid")
                cmd = New OleDbCommand("insert into Question_status(Qind,Qid,timetakentoviewques,last_attempted,time_remained,uemailid) values(" & intqind & "," & intqid & "," & inttaken & "," & blnlaststus & ",?,?)", con)
                cmd.Parameters.AddWithValue("@time_remained", strltaken)
                cmd.Parameters.AddWithValue("@uemailid", struemail)
                cmd.ExecuteNonQuery()
            Next

        End If
    End Sub
    ''' <summary>
    ''' Restores the list of questions answered wrongly in exam mode, one Qid per row.
    ''' </summary>
    Private Sub proctoupdate_incorrectquesexam_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                cmd = New OleDbCommand("insert into incorrectquesexam(Qid) values(" & intqid & ")", con)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same as the exam-mode list, for the learn-mode table.
    ''' </summary>
    Private Sub proctoupdate_incorrectques_lmode_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                cmd = New OleDbCommand("insert into incorrectques_lmode(Qid) values(" & intqid & ")", con)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same single-Qid restore for the incorrectques table.
    ''' </summary>
    Private Sub proctoupdate_incorrectques_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                cmd = New OleDbCommand("insert into incorrectques(Qid) values(" & intqid & ")", con)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restores custom exam membership: each row links a Qid and its category to a custom exam
    ''' index from User_Cust_Exam.
    ''' </summary>
    Private Sub proctoupdate_Cust_Ques_Exam_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        Dim intcatind As Integer
        Dim intcuexind As Integer

        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                intcatind = Row.Item("catind")
                intcuexind = Row.Item("custexamind")
                cmd = New OleDbCommand("insert into Cust_Ques_Exam(Qid,catind,custexamind) values(" & intqid & "," & intcatind & "," & intcuexind & ")", con)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restores Cust_Ques rows of Qid and category.
    ''' </summary>
    Private Sub proctoupdate_Cust_Ques_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        Dim intcatind As Integer

        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                intcatind = Row.Item("catind")

                cmd = New OleDbCommand("insert into Cust_Ques(Qid,catind) values(" & intqid & "," & intcatind & ")", con)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restores learn-mode bookmarks with their text as a parameter and the Deleted flag as a
    ''' literal; BookMarkExam below does the same for exam mode.
    ''' </summary>
    Private Sub proctoupdate_BookMark_lmode_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        Dim strbookmarkdesc As String
        Dim blndeleted As Boolean

        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                strbookmarkdesc = Row.Item("BookMarkDesc")
                blndeleted = Row.Item("Deleted")

                cmd = New OleDbCommand("insert into BookMark_lmode(QId,BookMarkDesc,Deleted) values(" & intqid & ",?," & blndeleted & ")", con)
                cmd.Parameters.AddWithValue("@BookMarkDesc", strbookmarkdesc)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub
    Private Sub proctoupdate_BookMarkExam_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intqid As Integer
        Dim strbookmarkdesc As String
        Dim blndeleted As Boolean

        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intqid = Row.Item("Qid")
                strbookmarkdesc = Row.Item("BookMarkDesc")
                blndeleted = Row.Item("Deleted")

                cmd = New OleDbCommand("insert into BookMarkExam(QId,BookMarkDesc,Deleted) values(" & intqid & ",?," & blndeleted & ")", con)
                cmd.Parameters.AddWithValue("@BookMarkDesc", strbookmarkdesc)
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    ''Adminconfig table data update from server to local
    Private Sub proctoupdate_AdminConfig_table(ByVal dttable As DataTable)
        Dim cmd As OleDbCommand
        Dim intnoofQ As Integer
        Dim intpasspercentage As Integer
        Dim intMaxScore As Integer
        Dim intMaxTime As Integer
        Dim blnFinalExam As Boolean
        Dim blnBookmarkedQues As Boolean
        Dim blnIncorrectQues As Boolean
        Dim blnCustomiseExam As Boolean
        Dim intExams As Integer
        Dim blnLearnMode As Boolean
        Dim blnExamMode As Boolean
        Dim blnPrevious As Boolean
        Dim blnReview As Boolean
        Dim blnBookmarkDef As Boolean
        Dim blnPausetimerdef As Boolean
        Dim blndefault_user As Boolean
        Dim strExamsEnabled As String
        Dim intMinTime As Integer
        Dim blnEnablescheduletime As Boolean
        Dim strStarttime As String
        Dim blngeolocation As Boolean
        Dim blnotp As Boolean
        Dim blnimagecasting As Boolean
        Dim blnvideocasting As Boolean
        Dim blnexamstatus As Boolean
        Dim blnEnableLogin As Boolean
        Dim blnviewcatscore As Boolean
        If dttable Is Nothing Then
        Else
            For Each Row As DataRow In dttable.Rows
                intnoofQ = Row.Item("NofQues")
                intpasspercentage = Row.Item("Passpercentage")
                intMaxScore = Row.Item("MaxScore")
                intMaxTime = Row.Item("MaxTime")
                blnFinalExam = Row.Item("FinalExam")
                blnBookmarkedQues = Row.Item("BookmarkedQues")
                blnIncorrectQues = Row.Item("IncorrectQues")
                blnCustomiseExam = Row.Item("CustomiseExam")
                intExams = Row.Item("Exams")
                blnLearnMode = Row.Item("LearnMode")
                blnExamMode = Row.Item("ExamMode")
                blnPrevious = Row.Item("Previous")
                blnReview = Row.Item("Review")
                blnBookmarkDef = Row.Item("BookmarkDef")
                blnPausetimerdef = Row.Item("Pausetimerdef")
                blndefault_user = Row.Item("default_user")
                strExamsEnabled = Row.Item("ExamsEnabled")
                intMinTime = Row.Item("MinTime")
                blnEnablescheduletime = Row.Item("Enablescheduletime")
                strStarttime = Row.Item("Starttime")
                blngeolocation = Row.Item("geolocation")
                blnotp = Row.Item("otp")
                blnimagecasting = Row.Item("imagecasting")
                blnvideocasting = Row.Item("videocasting")
                blnexamstatus = Row.Item("examstatus")
                blnEnableLogin = Row.Item("EnableLogin")
                blnviewcatscore = Row.Item("viewcatscore")
                ' The two ? marks are filled in the order the parameters are added: ExamsEnabled
                ' first, then Starttime.
                cmd = New OleDbCommand("UPDATE AdminConfig SET NofQues=" & intnoofQ & ", Passpercentage=" & intpasspercentage & ", MaxScore=" & intMaxScore & ", MaxTime=" & intMaxTime & ",FinalExam=" & blnFinalExam & ", BookmarkedQues=" & blnBookmarkedQues & ",IncorrectQues=" & blnIncorrectQues & ", CustomiseExam=" & blnCustomiseExam & ",Exams=" & intExams & ",LearnMode=" & blnLearnMode & ", ExamMode=" & blnExamMode & ", Previous=" & blnPrevious & ", Review=" & blnReview & ",BookmarkDef=" & blnBookmarkDef & ",Pausetimerdef=" & blnPausetimerdef & ", default_user=" & blndefault_user & ",ExamsEnabled=?,MinTime=" & intMinTime & ",Enablescheduletime=" & blnEnablescheduletime & ",Starttime=?,geolocation=" & blngeolocation & ",otp=" & blnotp & ",imagecasting=" & blnimagecasting & ",videocasting=" & blnvideocasting & ",examstatus=" & blnexamstatus & ",EnableLogin=" & blnEnableLogin & ",viewcatscore=" & blnviewcatscore & " where [Index]=1 ", con)
                cmd.Parameters.AddWithValue("@ExamsEnabled", strExamsEnabled)
                cmd.Parameters.AddWithValue("@Starttime", strStarttime)
                cmd.ExecuteNonQuery()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same picking scheme as FetchQuest, but the QSno window's width is the total number of rows
    ''' in Questions rather than intMaxQuests, and the request is capped at that total. Example: 50
    ''' questions and intStartInd 1 give a window of QSno 1 to 50, and asking for 60 picks 50.
    ''' </summary>
    Public Sub Fetchquesfor_finalexam(ByVal strTblName As String, ByVal intMaxQuests As Int16, ByVal blnRandQuest As Boolean, ByVal blnRandAns As Boolean, ByVal intStartInd As Int16)
        Dim intindex As Int16
        Dim irand As Int16 'To hold the random number generated
        Dim intminrand As Int16 'To hold the minimum random number
        Dim intmaxrand As Int16 'To hold the maximum random number
        Dim cmd As OleDbCommand 'To access databases
        Dim dr, dr1, dr2 As OleDbDataReader 'To get the values read from the records
        Dim i As Int16 'To count the number of loops
        Dim intquesperexam As Integer
        ' Counted once before drawing; the window and the cap both use this value.
        intquesperexam = fetch_totalquesfrom_questable()
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        If blnRandQuest = True Then
            cmd = New OleDbCommand("SELECT min(QId),max(QId) FROM " & strTblName & " where QSno between " & intStartInd & " and " & intStartInd + intquesperexam - 1, con)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                intminrand = IIf(IsDBNull(dr(0)), 0, dr(0))
                intmaxrand = IIf(IsDBNull(dr(1)), 0, dr(1))
                dr.Close()
            End If
            'a set with fewer questions than asked for gives what it holds
            If intquesperexam < intMaxQuests Then intMaxQuests = intquesperexam
            Do
                Randomize()
                irand = Int((intmaxrand - intminrand + 1) * Rnd() + intminrand) ' Introduces new random number
                cmd = New OleDbCommand("select * from " & strTblName & " where QId=" & irand, con)
                dr = cmd.ExecuteReader()
                If dr.HasRows Then
                    cmd = New OleDbCommand("select * from QuestIds where QId = " & irand, con)
                    dr1 = cmd.ExecuteReader()
                    If dr1.HasRows = False Then
                        cmd = New OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        dr2 = cmd.ExecuteReader()
                        If dr2.HasRows Then
                            dr2.Read()
                            intindex = IIf(IsDBNull(dr2(0)), 0, dr2(0))
                        End If
                        dr2.Close()
                        intindex = intindex + 1
                        cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intindex & "," & irand & ")", con)
                        cmd.ExecuteNonQuery()
                        i = i + 1
                    End If
                    dr1.Close()
                End If
                If i < intMaxQuests Then
                    dr.Close()
                Else
                    Exit Do
                End If
            Loop
        Else
            proctodisp_quesinnormalorder(strTblName, intMaxQuests, intStartInd)
        End If
        RandAns(blnRandAns)
    End Sub

    ''' <summary>
    ''' Counts every row in Questions whatever its QSno, and returns it through an Int16 local.
    ''' </summary>
    Private Function fetch_totalquesfrom_questable() As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intnumofques As Int16
        cmd = New OleDbCommand("Select count(*) from questions", con)
        dr = cmd.ExecuteReader
        dr.Read()
        intnumofques = dr(0)
        dr.Close()
        Return intnumofques
    End Function

End Module
