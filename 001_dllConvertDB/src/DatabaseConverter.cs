/*
 * Converts one Access (.mdb) file in a given folder into three SQLite files beside it, one each
 * for Android, iOS and Mac. It reads through the Jet OLE DB provider and writes through
 * System.Data.SQLite. ConvertDatabase drives the run: for each target it sets the shared path
 * fields, deletes any earlier output, creates an empty file, runs that platform's table-creation
 * method and then its copy method, and for Android and iOS finally prunes Coordinates rows. The
 * create, copy and prune methods take their file locations only from those fields, so they rely on
 * ConvertDatabase having set them first. Within each copy method, categories are renumbered before
 * subcategories and questions use that numbering, and the question count gathered along the way
 * feeds the configuration rows written last.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.OleDb;
using System.Data.SQLite;
using System.IO;


namespace dllConvertDB
{
    /// <summary>
    /// Holds the source and target paths as public fields that ConvertDatabase fills before it
    /// calls the other methods. One instance can be reused, because each call to ConvertDatabase
    /// overwrites all six path fields and rebuilds all three outputs from scratch.
    /// </summary>
    public class DatabaseConverter
    {
        /// <summary>
        /// Access file read by the Android pass; it stays empty until ConvertDatabase assigns it,
        /// and InsertData opens its OLE DB connection through this field alone.
        /// </summary>
        public string mpath = "";
        /// <summary>
        /// SQLite file for Android, shared by CreateTables, InsertData and DeleteDataForAndroid,
        /// none of which take a path parameter.
        /// </summary>
        public string fpath = "";

        /// <summary>
        /// Access source for the iOS pass; ConvertDatabase points it at the same author_db.mdb as
        /// mpath, so all three passes read one file.
        /// </summary>
        public string mpathios = "";
        /// <summary>
        /// iOS target file, read by CreateTablesiOS, InsertDataiOS and DeleteDataForiOS.
        /// </summary>
        public string fpathios = "";
        /// <summary>
        /// Access source read by InsertDataMac; again the same author_db.mdb in the given folder.
        /// </summary>
        public string mpathmac = "";
        /// <summary>
        /// Mac target file, used by CreateTablesMac and InsertDataMac; no pruning method reads it,
        /// so the Mac output keeps every copied Coordinates row.
        /// </summary>
        public string fpathmac = "";
        /// <summary>
        /// Builds the Android, iOS and Mac outputs in that order from the folder mdbFilepath and
        /// returns true once the Mac copy finishes. It has no path that returns false, so any
        /// failure reaches the caller as an exception from the file, OLE DB or SQLite calls. In
        /// that case, outputs finished earlier stay on disk and the current one is left partly
        /// written.
        /// </summary>
        public bool ConvertDatabase(string mdbFilepath)
        {
            // The file name is joined with a forward slash whatever separator the folder uses.
            // Example: a folder of C:\data\exam gives C:\data\exam/author_db.sqlite, and the
            // Replace below turns it into C:/data/exam/author_db.sqlite.
            string SQLDBPath = mdbFilepath + "/author_db.sqlite";
            string MDBPath = mdbFilepath + "/author_db.mdb";

            // Storing the normalised paths in fields is what hands them to CreateTables,
            // InsertData and DeleteDataForAndroid.
            fpath = SQLDBPath.Replace("\\", "/");
            mpath = MDBPath.Replace("\\", "/");

            // An earlier output is removed first, because the CREATE TABLE statements have no IF
            // NOT EXISTS and would fail on a file that already holds these tables.
            if (File.Exists(fpath))
            {
                File.Delete(fpath);
            }

            //Create Database file
            SQLiteConnection.CreateFile(fpath);
            // Tables must exist before InsertData runs, since every insert names its target table
            // and, in places, relies on that table's column order.
            CreateTables();
            //Create Tables //and //Storing Data to respective tables
            InsertData();
            // Runs after the copy, because it deletes Coordinates rows that InsertData has just
            // written.
            DeleteDataForAndroid();

            //ios
            SQLDBPath = mdbFilepath + "/author_db_ios.sqlite";
            // The iOS pass reads the same Access file as the Android pass; only the output file
            // name changes.
            MDBPath = mdbFilepath + "/author_db.mdb";

            // Overwrites the iOS fields, which CreateTablesiOS, InsertDataiOS and DeleteDataForiOS
            // read below.
            fpathios = SQLDBPath.Replace("\\", "/");
            mpathios = MDBPath.Replace("\\", "/");

            // Removing an earlier iOS file matters for the same reason as above: its CREATE TABLE
            // statements fail if the tables already exist.
            if (File.Exists(fpathios))
            {
                File.Delete(fpathios);
            }

            //Create Database file
            SQLiteConnection.CreateFile(fpathios);
            // Creates the iOS layout, which keys its configuration and category tables by EIndex
            // rather than the Android SrNo.
            CreateTablesiOS();


            //Create Tables //and //Storing Data to respective tables
            InsertDataiOS();
            // Applies the same two Coordinates deletions as the Android pass, this time to
            // fpathios.
            DeleteDataForiOS();
            //ios done

            //mac
            SQLDBPath = mdbFilepath + "/author_db_mac.sqlite";
            // Mac pass: the Access source is once more the same author_db.mdb.
            MDBPath = mdbFilepath + "/author_db.mdb";

            // These Mac fields are the only inputs to CreateTablesMac and InsertDataMac.
            fpathmac = SQLDBPath.Replace("\\", "/");
            mpathmac = MDBPath.Replace("\\", "/");

            // Recreating the file also clears the Activation and DBVersion rows that a previous
            // Mac run inserted.
            if (File.Exists(fpathmac))
            {
                File.Delete(fpathmac);
            }

            //Create Database file
            SQLiteConnection.CreateFile(fpathmac);
            // Creates the Mac layout, which alone has AdminConfigDef, Activation, DBVersion,
            // UserFont, Incorrect and IncorrectExam. The Mac copy that follows has no pruning step
            // after it.
            CreateTablesMac();


            //Create Tables //and //Storing Data to respective tables
            InsertDataMac();

            // Reached only when every step above completed without throwing.
            return true;
        }
        /// <summary>
        /// Creates the Mac schema in the file at fpathmac. The file must already exist and hold
        /// none of these tables. All statements run through one reused command on one open
        /// connection.
        /// </summary>
        public void CreateTablesMac()
        {
            // AnsIds, Incorrect and IncorrectExam are created empty; InsertDataMac writes nothing
            // into them.
            string sqlStatementansids = @"CREATE TABLE `AnsIds` (
                `AIndex` INTEGER  DEFAULT 0,
                AnsId INTEGER DEFAULT 0,
                Qid INTEGER DEFAULT 0
            )";

            // SrNo is INTEGER PRIMARY KEY AUTOINCREMENT, so SQLite assigns it and an insert only
            // needs to supply Qid.
            string sqlStatementincorrect = @"CREATE TABLE `Incorrect` (
                `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,               
                Qid INTEGER DEFAULT 0                
            )";

            string sqlStatementincorrectexam = @"CREATE TABLE `IncorrectExam` (
                `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,               
                Qid INTEGER DEFAULT 0                
            )";

            // InsertDataMac fills this table at the end of its copy with a single fixed row: SrNo
            // 1, Status 0 and Expiry NA.
            string sqlStatementactivation = @"CREATE TABLE `Activation` (
                `SrNo`	INTEGER,
                Status INTEGER DEFAULT 0,
                Expiry VARCHAR(50) DEFAULT NULL,
                PRIMARY KEY(SrNo)
            )";

            // EIndex is the primary key and receives source AdminConfig column 0, so two source
            // configuration rows sharing that value make the second insert throw. BeginScore,
            // IntScore and ExpScore default to 1, and the copy also writes 1 into them explicitly.
            string sqlStatementOne = @"CREATE TABLE `AdminConfig` (
                `EIndex`	INTEGER DEFAULT 0,
                `ExamNum`	VARCHAR(50) DEFAULT NULL,
                `ExamName`	VARCHAR(50) DEFAULT NULL,
                `Etype`	VARCHAR(50) DEFAULT NULL,
                `TotalNofQues`	INTEGER DEFAULT 0,
                `NofQuesPerExam`	INTEGER DEFAULT 0,
                `PassPercentage`	INTEGER DEFAULT 0,
                `MaxScore`	INTEGER DEFAULT 0,
                `MaxTime`	INTEGER DEFAULT 0,
                `LearnMode`	INTEGER DEFAULT 0,
                `ExamMode`	INTEGER DEFAULT 0,
                `SimulatorMode`	INTEGER DEFAULT 0,
                `BeginScore`	INTEGER DEFAULT 1,
                `IntScore`	INTEGER DEFAULT 1,
                `ExpScore`	INTEGER DEFAULT 1,
                `Previous`	INTEGER DEFAULT 0,    
                `Review`	INTEGER DEFAULT 0,
                `Exams`	INTEGER DEFAULT 0,
                `BookmarkDef`	INTEGER DEFAULT 0,    
                `PauseTimerDef`	INTEGER DEFAULT 0,
                `FinalExam`	INTEGER DEFAULT 0,
                `BookmarkedQues`	INTEGER DEFAULT 0,
                `IncorrectQues`	INTEGER DEFAULT 0,
                `CustomiseExam`	INTEGER DEFAULT 0,
                `ExamsEnabled`	INTEGER DEFAULT 0,
                `EnableLogin`	INTEGER DEFAULT 0,
                `MinTime`	INTEGER DEFAULT 0,	            
                `Enablescheduletime`	INTEGER DEFAULT 0,
                `Starttime`	VARCHAR(50) DEFAULT NULL,
                `geolocation` INTEGER DEFAULT 0,
                `otp`	INTEGER DEFAULT 0,
                `imagecasting`	INTEGER DEFAULT 0,
                `videocasting`	INTEGER DEFAULT 0,
                `examstatus`	INTEGER DEFAULT 0,
                `Nightmode`	INTEGER DEFAULT 0,
	            `FullScreen`	INTEGER DEFAULT 0,
                `viewcatscore`	INTEGER DEFAULT 0,                
	            PRIMARY KEY(EIndex)
            ) ";

            // Same columns and key as AdminConfig; InsertDataMac writes an identical copy of each
            // source configuration row into both tables.
            string sqlStatementeight = @"CREATE TABLE `AdminConfigDef` (
	           `EIndex`	INTEGER DEFAULT 0,
	            `ExamNum`	VARCHAR(50) DEFAULT NULL,
	            `ExamName`	VARCHAR(50) DEFAULT NULL,
                `Etype`	VARCHAR(50) DEFAULT NULL,
	            `TotalNofQues`	INTEGER DEFAULT 0,
	            `NofQuesPerExam`	INTEGER DEFAULT 0,
	            `PassPercentage`	INTEGER DEFAULT 0,
	            `MaxScore`	INTEGER DEFAULT 0,
	            `MaxTime`	INTEGER DEFAULT 0,
                `LearnMode`	INTEGER DEFAULT 0,
                `ExamMode`	INTEGER DEFAULT 0,
                `SimulatorMode`	INTEGER DEFAULT 0,
                `BeginScore`	INTEGER DEFAULT 1,
                `IntScore`	INTEGER DEFAULT 1,
                `ExpScore`	INTEGER DEFAULT 1,
                `Previous`	INTEGER DEFAULT 0,    
                `Review`	INTEGER DEFAULT 0,
                `Exams`	INTEGER DEFAULT 0,
                `BookmarkDef`	INTEGER DEFAULT 0,    
                `PauseTimerDef`	INTEGER DEFAULT 0,
                `FinalExam`	INTEGER DEFAULT 0,
                `BookmarkedQues`	INTEGER DEFAULT 0,
                `IncorrectQues`	INTEGER DEFAULT 0,
                `CustomiseExam`	INTEGER DEFAULT 0,
                `ExamsEnabled`	INTEGER DEFAULT 0,
                `EnableLogin`	INTEGER DEFAULT 0,
                `MinTime`	INTEGER DEFAULT 0,	            
                `Enablescheduletime`	INTEGER DEFAULT 0,
                `Starttime`	VARCHAR(50) DEFAULT NULL,
                `geolocation` INTEGER DEFAULT 0,
                `otp`	INTEGER DEFAULT 0,
                `imagecasting`	INTEGER DEFAULT 0,
                `videocasting`	INTEGER DEFAULT 0,
                `examstatus`	INTEGER DEFAULT 0,
                `Nightmode`	INTEGER DEFAULT 0,
	            `FullScreen`	INTEGER DEFAULT 0,
                `viewcatscore`	INTEGER DEFAULT 0,               
	            PRIMARY KEY(EIndex)
            ) ";


            // Created empty. SrNo is an integer primary key without AUTOINCREMENT, so SQLite still
            // assigns a rowid when a later insert leaves it out.
            string sqlStatementnine = @"CREATE TABLE `AnsSelected` (
                `SrNo`	INTEGER DEFAULT 0,	
                `QId`	INTEGER DEFAULT 0,
	            `Answer` TEXT,
                PRIMARY KEY(SrNo)
            )";


            // CorrectAns is declared BOOLEAN, which SQLite treats with numeric affinity, so the
            // quoted '0' or '1' that the copy writes is stored as an integer.
            string sqlStatementnine1= @"CREATE TABLE `Answers` (
	            `EIndex`	INTEGER DEFAULT 0,
	            `Answer`	TEXT,
	            `CorrectAns`	BOOLEAN DEFAULT NULL,
	            `QId`	INTEGER DEFAULT 0
            )";


            // BookMark and BookMarkExam start empty in the Mac output; nothing in InsertDataMac
            // writes to them.
            string sqlStatementeightyone = @"CREATE TABLE `BookMark` (
	            `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `QId`	INTEGER DEFAULT 0,
	            `Deleted`	BOOLEAN DEFAULT NULL
            )";

            string sqlStatementeightytwo = @"CREATE TABLE `BookMarkExam` (
	            `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `QId`	INTEGER DEFAULT 0,
	            `Deleted`	BOOLEAN DEFAULT NULL
            )";

            // User_id is AUTOINCREMENT, but the copy supplies the source ids explicitly. SQLite
            // accepts these as long as they are unique and continues numbering after the largest
            // one.
            string sqlStatementninteen = @"CREATE TABLE `Singuser_login` (
	`User_id`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`User_Name`	TEXT
)";


            // SrNo is filled by the copy with a running number from 1, not taken from the source,
            // so it is unique even if source candidate ids repeat.
            string sqlStatementninetytwo = @"CREATE TABLE `Cand_Details` (
	            `SrNo`	INTEGER DEFAULT 0,    
	            `candid`	INTEGER DEFAULT 0,
                `candname`	VARCHAR(100) DEFAULT NULL,
                `candemailid`	VARCHAR(500) DEFAULT NULL,
	            `candpassword`	VARCHAR(500) DEFAULT NULL,
                `adminid`	INTEGER DEFAULT 0,
                `userid`	VARCHAR(100) DEFAULT NULL,
                `candprofilepic` VARCHAR(100) DEFAULT NULL,
                PRIMARY KEY(SrNo)
            )";


            // EIndex receives the zero-based position at which each source category was read, not
            // the source category id.
            string sqlStatementeightysix = @"CREATE TABLE `Categories` (
	            `EIndex`	INTEGER DEFAULT 0,
	            `CatName`	VARCHAR(50) DEFAULT NULL,
                `catmaxscore`	INTEGER DEFAULT 0,
                `catpassscore`	INTEGER DEFAULT 0,
                `catmustpass`	INTEGER DEFAULT 0,
                `numofcatpass`	INTEGER DEFAULT 0,
                PRIMARY KEY(EIndex)
            )";

            
            // Receives one row (SrNo 1, Version 1) at the very end of InsertDataMac.
            string sqlStatemenncentyone = @"CREATE TABLE `DBVersion` (
	            `SrNo`	INTEGER DEFAULT 0,
	            `Version` INTEGER DEFAULT 0,
                `Updates`	VARCHAR(100) DEFAULT NULL,
                PRIMARY KEY(SrNo)
            )";

            // maincatid holds the new zero-based category position, or -1 when the parent id was
            // not among the categories copied.
            string sqlStatementnintynine = @"CREATE TABLE `Subcategory` (
	            `subcatid`	INTEGER DEFAULT 0,
	            `subcatname`	VARCHAR(50) DEFAULT NULL,
                `maincatid`	INTEGER DEFAULT 0,
                `subcatmaxscore`	INTEGER DEFAULT 0,
                `subcatpassscore`	INTEGER DEFAULT 0,
                `subcatmustpass`	INTEGER DEFAULT 0,
                `numofsubcatpass`	INTEGER DEFAULT 0
            )";

            // Created empty. The Mac variant names its first column QIndex where the Android
            // schema uses SrNo. A quoted DEFAULT '0' on an INTEGER column is stored as integer 0
            // through type affinity.
            string sqlStatement100 = @"CREATE TABLE `QuestIds` (
	            `QIndex`	INTEGER DEFAULT '0',
	            `QId`	INTEGER DEFAULT '0',
	            `DiffLvl`	VARCHAR(50) DEFAULT 'NA',
	            `Attempted`	INTEGER,
	            `Bookmarked`	INTEGER,
	            `Incorrect`	INTEGER,
	            `CatId`	INTEGER
            )";

            // SrNo is assigned by SQLite; the copy sets Qsno to a 1-based running count and bkmark
            // to 0 for every question.
            string sqlStatement101 = @"CREATE TABLE `Questions` (
                `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `QId`	INTEGER DEFAULT 0,
	            `QName`	TEXT,
	            `DiffLevel`	VARCHAR(200) DEFAULT 'B',
	            `QType`	VARCHAR(50) DEFAULT 'UA',
	            `ExhibitPath`	VARCHAR(150) DEFAULT 'NA',
	            `Grade`	INTEGER DEFAULT 0,
	            `CatInd`	INTEGER DEFAULT 0,
	            `Expln`	TEXT,
	            `bkmark`	INTEGER DEFAULT 0,
                `subcatind`	INTEGER DEFAULT 0,
                `Qsno`	INTEGER DEFAULT 0,
                `Subqtype`	VARCHAR(50) DEFAULT 'NA'
            )";

            // Only the Mac layout has ResID here. ResultsBrief starts empty in all three outputs,
            // since none of the copy methods insert into it.
            string sqlStatement102 = @"CREATE TABLE `ResultsBrief` (
	            `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
                `ResID`	INTEGER DEFAULT '0',
	            `CandidateName`	TEXT,
	            `UserName`	TEXT,
	            `ExamName`	TEXT,
	            `ExDate`	TEXT,
	            `ExTime`	TEXT,
	            `Score`	INTEGER DEFAULT '0',
	            `PassScore`	INTEGER DEFAULT '0',
	            `MaxScore`	INTEGER DEFAULT '0',
	            `Percentage`	INTEGER DEFAULT '0',
	            `Result`	TEXT,
	            `FileName`	TEXT,
	            `ExamNum`	TEXT,
                `Exammode`	TEXT
            )";



            // No key is declared, so repeated notes for one question copy over as separate rows.
            string sqlStatement104 = @"CREATE TABLE `User_Notes` (
	            `notesfor_ques`	TEXT,
	            `Qid`	INTEGER DEFAULT 0
            )";


            // SrNo is a plain primary key copied from source column 0, so a repeated value in the
            // source stops the copy with a constraint error.
            string sqlStatemencentutwo = @"CREATE TABLE `Tbl_Examgrouplink` (
	            `SrNo`	INTEGER DEFAULT 0,
                `typeid`	VARCHAR(50) DEFAULT NULL,
	            `candid`	INTEGER DEFAULT 0,
	            `groupname`	VARCHAR(50) DEFAULT 'NA',
	            `examname`	VARCHAR(50) DEFAULT 'NA',
                `subtestname`	VARCHAR(50) DEFAULT 'NA',
                `sectionname`	VARCHAR(100) DEFAULT 'NA',
                `subsectionname`	VARCHAR(50) DEFAULT 'NA',
            PRIMARY KEY(SrNo)
            )";

            // The copy replaces examid with a 1-based counter, and the six text columns take
            // source columns 0 to 5 in order.
            string sqlStatementcentufive = @"CREATE TABLE `examinfo` (
	            `examid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `examname`	TEXT,
	            `examnumber`	TEXT,
	            `companyname`	TEXT,
	            `authorname`	TEXT,
	            `examfoldername`	TEXT,
	            `examfilepath`	TEXT
            )";

            // groupid is copied from the source rather than generated, so AUTOINCREMENT only
            // matters for rows added later.
            string sqlStatementcentuthree = @"CREATE TABLE `group_details` (
	            `groupid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `groupname`	VARCHAR(50) DEFAULT NULL
            )";

            // groupid is a plain integer with no foreign key to group_details, so sections copy
            // correctly whatever order the tables are filled in.
            string sqlStatementcentuthreen = @"CREATE TABLE `section_details` (
	            `sectionid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `sectionname`	VARCHAR(100) DEFAULT NULL,
                `groupid` INTEGER DEFAULT 0
            )";

            // sectionid and groupid are plain integers as well; the copy takes both straight from
            // the source.
            string sqlStatemencentufour = @"CREATE TABLE `subsection_details` (
	            `subsectionid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `subsectionname`	VARCHAR(100) DEFAULT NULL,
                `sectionid` INTEGER DEFAULT 0,
                `groupid` INTEGER DEFAULT 0
            )";


            // The copy writes every source user_font row with SrNo 1. Because of this primary key,
            // the source table can hold at most one row.
            string sqlStatementcentueight = @"CREATE TABLE `UserFont` (
	            `SrNo`	INTEGER PRIMARY KEY,
	            `FontSize`	INTEGER DEFAULT 0                
            )";

            // Created empty. The quoted UA defaults apply to time_remained and uemailid when later
            // inserts omit them.
            string sqlStatementcentuseven = @"CREATE TABLE `Questionstatus` (
	            `Qind`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `Qid`	INTEGER DEFAULT 0,
	            `timetakentoviewques` INTEGER DEFAULT 0,
                `last_attempted` INTEGER DEFAULT 0,
                `time_remained` VARCHAR(50) DEFAULT 'UA',
	            `uemailid`	VARCHAR(50) DEFAULT 'UA'
            )";
                      
            // AnsSel is declared TEXT, but the copy stores 0 or 1 in it, depending on whether the
            // source selection was empty.
            string sqlType1Fillinblnks = @"CREATE TABLE `FillNBlankType1` (
	`AnsSrNo`	INTEGER DEFAULT 0,
	`Answer`	TEXT,
	`AnsSel`	TEXT,
	`QID`	INTEGER DEFAULT 0,
	`AnsCtlVisible`	BOOLEAN DEFAULT NULL
)";

            
            // QIndex is INTEGER PRIMARY KEY, which is an alias for the rowid, so inserts that omit
            // it get consecutive values assigned by SQLite.
            string sqldragtable = @"CREATE TABLE `DragNDrop` (
	`QIndex`	INTEGER,
    `AnsSrno`	INTEGER DEFAULT 0,
	`Question`	TEXT,
	`Answer`	TEXT,
	`AnsRand`	INTEGER DEFAULT 0,
	`AnsSel`	INTEGER DEFAULT 0,
	`Quesctlvisible`	BOOLEAN DEFAULT NULL,
	`AnsCtlvisible`	BOOLEAN DEFAULT NULL,
	`Qid`	INTEGER DEFAULT 0,
	`AnsCor`	BOOLEAN DEFAULT NULL,
    PRIMARY KEY(QIndex)
)";

            // Receives rows from the Access table DragDropType1. The Access table DragNDrop1 goes
            // into DragNDrop2 below, so names do not line up between source and target.
            string sqldragType1 = @"CREATE TABLE `DragNDrop1` (
	`QIndex`	INTEGER,
	`AnsSrNo`	INTEGER DEFAULT 0,
	`AnsCtlVisible`	BOOLEAN DEFAULT NULL,
	`Answer`	TEXT,
	`AnsRnd`	INTEGER DEFAULT 0,
	`AnsSel`	INTEGER DEFAULT 0,
	`Dispcoranssrno`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0,
	PRIMARY KEY(QIndex)
)";

            // AnsSel is TEXT here; the copy writes 0 into it for every row.
            string sqldragType2 = @"CREATE TABLE `DragNDrop2` (
	`QIndex`	INTEGER,
	`AnsInd`	INTEGER DEFAULT 0,
	`Question`	TEXT,
	`Answer`	TEXT,
	`AnsSel`	TEXT,
	`QId`	INTEGER DEFAULT 0,
	PRIMARY KEY(QIndex)
)";

            // SrNo is not unique: the copy numbers controls from 1 again for each Qid. Unlike the
            // Android and iOS files, the Mac file keeps hidden and PictureBox controls.
            string sqlt111 = @"CREATE TABLE `Coordinates` (
	`SrNo`	INTEGER,
	`CtlName`	VARCHAR(50) DEFAULT NULL,
	`CtlTop`	INTEGER DEFAULT 0,
	`CtlLeft`	INTEGER DEFAULT 0,
	`CtlType`	VARCHAR(50) DEFAULT NULL,
	`CtlVisible`	BOOLEAN DEFAULT NULL,
	`CtlWidth`	INTEGER DEFAULT 0,
	`CtlHeight`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0
)";
            // No key is declared. The copy inserts positionally, so these four columns must stay
            // in this order.
            string sqlimg = @"CREATE TABLE `Type1ImagePath` (
	`ImgPathType1`	VARCHAR(50) DEFAULT NULL,
	`QID`	INTEGER DEFAULT 0,
	`QName`	TEXT,
	`conf_filepath`	VARCHAR(50) DEFAULT NULL
)";

            // No statement references another table, so the order in which tables are created
            // below does not matter.
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpathmac))
            {
                // A single command object is reused; only its CommandText changes before each
                // ExecuteNonQuery.
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    // The file must already exist from SQLiteConnection.CreateFile; the connection
                    // stays open for every statement that follows.
                    conn.Open();
                    cmd.CommandText = sqlStatementactivation;
                    // If any ExecuteNonQuery throws, the method ends there; later tables are not
                    // created, while the using blocks still release the command and connection.
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementOne;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeight;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementnine;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementnine1;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeightyone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeightytwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeightysix;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementnintynine;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatement100;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatement101;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatement102;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatement104;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementninetytwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatemencentutwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementcentufive;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementcentuthree;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementcentuseven;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementcentueight;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatemenncentyone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementansids;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementincorrect;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementincorrectexam;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementninteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlType1Fillinblnks;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragtable;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlt111;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragType1;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragType2;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlimg;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementcentuthreen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatemencentufour;
                    cmd.ExecuteNonQuery();
                    // Explicit close before the using block disposes the connection; all tables
                    // exist at this point.
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Copies rows from the Access file at mpathmac into the Mac file at fpathmac, table by
        /// table. It reads each source table with an OleDbDataReader and writes each row through a
        /// fresh SQLite connection. Categories are copied before subcategories and questions
        /// because both use the id mapping built there. Questions are copied before the
        /// configuration rows because TotalNofQues is the number of questions copied. The method
        /// ends by adding fixed Activation and DBVersion rows.
        /// </summary>
        public void InsertDataMac()
        {
            // One OLE DB connection serves every read in this method and is closed only after the
            // last insert.
            OleDbConnection conn;
            //Insert into Databse
            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" +
                        "Data Source=" + mpathmac + ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD");

            // dr and cmd are reassigned for each source table in turn; every block below starts
            // with a new command and reader.
            OleDbDataReader dr = null;
            OleDbCommand cmd = null;


            // The Access file must be reachable and openable by the Jet provider, or this call
            // throws before anything is written.
            conn.Open();
            // Select * makes every dr[n] below positional. Columns 0, 1 and 3 map to EIndex,
            // Answer and QId, and column 2 is the correctness flag.
            cmd = new OleDbCommand("Select * from Answers", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int correct = 0;
                // GetBoolean needs a non-null Yes/No value. True becomes 1 and false stays 0,
                // spliced into the SQL as a quoted literal. Example: a correct answer yields '1',
                // which the BOOLEAN column stores as integer 1.
                if (dr.GetBoolean(2) == true)
                {
                    correct = 1;
                }

                // A new connection is opened and closed for each row, so every insert commits on
                // its own with no enclosing transaction. A failure midway keeps the rows already
                // written.
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // EIndex and QId are bound as strings; INTEGER affinity stores a numeric
                    // string such as "12" as the integer 12.
                    mycomm.CommandText = "Insert Into Answers(EIndex,Answer,CorrectAns,QId) Values(@eindex,@ans,'" + correct + "',@qid)";
                    mycomm.Parameters.AddWithValue("@eindex", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@ans", dr[1]);
                    mycomm.Parameters.AddWithValue("@qid", dr[3].ToString());
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            // The insert has no column list, so source columns 0 to 3 fill ImgPathType1, QID,
            // QName and conf_filepath by position. A change in either table's column count breaks
            // it.
            cmd = new OleDbCommand("Select * from Type1ImagePath", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Type1ImagePath Values(@img,@qid,@qname,@conf)";
                    mycomm.Parameters.AddWithValue("@img", dr[0]);
                    mycomm.Parameters.AddWithValue("@qid", dr[1]);
                    mycomm.Parameters.AddWithValue("@qname", dr[2]);
                    mycomm.Parameters.AddWithValue("@conf", dr[3]);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //coordinates

            List<int> qids = new List<int>();
            // Distinct question ids are gathered into a list first, so that Coordinates can then
            // be read one question at a time with a counter that restarts per question.
            // Convert.ToInt32 throws if a QId is null.
            cmd = new OleDbCommand("Select DISTINCT(QId) from Coordinates", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                qids.Add(Convert.ToInt32(dr[0]));
            }
            foreach (int id in qids)
            {
                // id is an int, so concatenating it gives a plain numeric literal such as Qid=42.
                cmd = new OleDbCommand("Select * from Coordinates where Qid=" + id + "", conn);
                dr = cmd.ExecuteReader();
                // j numbers the controls of this question from 1. Example: Qid 42 with three
                // controls gets SrNo 1, 2 and 3, and the next Qid starts again at 1.
                int j = 1;
                while (dr.Read())
                {
                    SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                    using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                    {
                        myconn.Open();
                        mycomm.CommandText = "Insert Into Coordinates(SrNo,CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) Values(@srno,@ctlname,@top,@left,@type,@visible,@width,@height,@qid)";
                        int z = 0;
                        // Source column 4 is the visibility flag, stored as 1 or 0. Columns 0 to 3
                        // and 5 to 7 carry name, top, left, type, width, height and question id.
                        if (dr.GetBoolean(4) == true)
                        {
                            z = 1;
                        }

                        mycomm.Parameters.AddWithValue("@srno", j);
                        mycomm.Parameters.AddWithValue("@ctlname", dr[0]);
                        mycomm.Parameters.AddWithValue("@top", dr[1]);
                        mycomm.Parameters.AddWithValue("@left", dr[2]);
                        mycomm.Parameters.AddWithValue("@type", dr[3]);
                        mycomm.Parameters.AddWithValue("@visible", z);
                        mycomm.Parameters.AddWithValue("@width", dr[5]);
                        mycomm.Parameters.AddWithValue("@height", dr[6]);
                        mycomm.Parameters.AddWithValue("@qid", dr[7]);
                        mycomm.ExecuteNonQuery();
                        myconn.Close();
                    }
                    j++;
                }
            }

            //DragNDrop

            cmd = new OleDbCommand("Select * from DragNDrop Where Question <>'NA'", conn);
            // Rows whose Question is NA are skipped. Rows with a null Question are also dropped,
            // since comparing NULL with <> is never true.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int quesvisible = 0;
                int ansvisible = 0;
                int cor = 0;
                // Columns 5, 6 and 8 are Yes/No flags turned into 0 or 1; column 7, between them,
                // carries the question id.
                if (dr.GetBoolean(5) == true)
                {
                    quesvisible = 1;
                }
                if (dr.GetBoolean(6) == true)
                {
                    ansvisible = 1;
                }
                if (dr.GetBoolean(8) == true)
                {
                    cor = 1;
                }

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // QIndex is left out of the column list, so SQLite assigns it as the rowid;
                    // the source AnsSrno, from column 0, is kept in AnsSrno.
                    mycomm.CommandText = "Insert Into DragNDrop(AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor) Values(@srno,@ques,@ans,@ansrand,@anssel,@qvisible,@avisible,@qid,@cor)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@ques", dr[1]);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@ansrand", dr[3]);
                    mycomm.Parameters.AddWithValue("@anssel", dr[4]);
                    mycomm.Parameters.AddWithValue("@qvisible", quesvisible);
                    mycomm.Parameters.AddWithValue("@avisible", ansvisible);
                    mycomm.Parameters.AddWithValue("@qid", dr[7]);
                    mycomm.Parameters.AddWithValue("@cor", cor);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //DragNDrop1

            cmd = new OleDbCommand("Select * from DragDropType1 Where Answer <>''", conn);
            // Reads the Access table DragDropType1, leaving out empty and null answers, and writes
            // each row to the Mac table DragNDrop1.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                int ansvisible = 0;

                // Column 1 is the answer visibility flag; columns 0 and 2 to 6 copy straight
                // across in the same order as the target column list.
                if (dr.GetBoolean(1) == true)
                {
                    ansvisible = 1;
                }

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into DragNDrop1(AnsSrno,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) Values(@srno,@avisible,@ans,@ansrand,@anssel,@disp,@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@avisible", ansvisible);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@ansrand", dr[3]);
                    mycomm.Parameters.AddWithValue("@anssel", dr[4]);
                    mycomm.Parameters.AddWithValue("@disp", dr[5]);
                    mycomm.Parameters.AddWithValue("@qid", dr[6]);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }


            //DragNDrop2

            cmd = new OleDbCommand("Select * from DragNDrop1 Where Answer <>'NA'", conn);
            // Reads the Access table DragNDrop1, not DragNDrop, and writes to the Mac table
            // DragNDrop2, skipping rows whose Answer is NA or null.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // AnsSel is written as 0 for every row rather than copied. Source column 3 is not
                // read, and column 4 supplies the question id.
                int anssel = 0;

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into DragNDrop2(AnsInd,Question,Answer,AnsSel,Qid) Values(@srno,@ques,@ans,@anssel,@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@ques", dr[1]);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@anssel", anssel);
                    mycomm.Parameters.AddWithValue("@qid", dr[4]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }





            //Copy categories and subcategories to new structure
            int srno;
            // Jet returns rows in its own order, and that order decides the new zero-based EIndex
            // each category receives.
            cmd = new OleDbCommand("Select * from Categories", conn);
            dr = cmd.ExecuteReader();
            srno = 0;
            // catids[k] holds the source id of the k-th category read and maincatids[k] holds k.
            // Both arrays have 50 slots, so a 51st category row throws IndexOutOfRangeException at
            // the assignment below.
            int[] catids = new int[50];
            int[] maincatids = new int[50];
            //copy categories
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Categories(EIndex,CatName,catmaxscore,catpassscore,catmustpass,numofcatpass) Values(@srno,@cat,@max,@pass,@must,@num)";

                    // GetInt32 requires the source id to be a 32-bit integer. Example: source ids
                    // 12, 15 and 20 read in that order become EIndex 0, 1 and 2, with catids
                    // starting 12, 15, 20, 0.
                    int cid = dr.GetInt32(0);
                    catids[srno] = cid;
                    maincatids[srno] = srno;

                    mycomm.Parameters.AddWithValue("@srno", srno);
                    mycomm.Parameters.AddWithValue("@cat", dr[1]);
                    mycomm.Parameters.AddWithValue("@max", dr[2]);
                    mycomm.Parameters.AddWithValue("@pass", dr[3]);
                    mycomm.Parameters.AddWithValue("@must", dr[4]);
                    mycomm.Parameters.AddWithValue("@num", dr[5]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    // srno ends as the number of categories copied, which bounds the parent search
                    // in the subcategory loop below.
                    srno++;
                }
            }

            //copy subcategories
            cmd = new OleDbCommand("Select * from Subcategory", conn);
            dr = cmd.ExecuteReader();
            // Only the first srno slots are searched, so the zero-filled tail of catids is never
            // matched. Example: with catids starting 12, 15, 20, a subcategory whose parent is 15
            // gets maincatid 1, and one whose parent is 99 gets -1.
            while (dr.Read())
            {
                // The parent id becomes the new zero-based category EIndex through the mapping
                // built while copying categories.
                int mainid = Array.IndexOf(catids, dr.GetInt32(2), 0, srno);
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Subcategory(subcatid,subcatname,maincatid,subcatmaxscore,subcatpassscore,subcatmustpass,numofsubcatpass) Values(@subid,@catname,@maincatid,@max,@pass,@must,@num)";

                    // The subcategory's own id is copied unchanged; only its parent reference is
                    // remapped.
                    mycomm.Parameters.AddWithValue("@subid", dr[0]);
                    mycomm.Parameters.AddWithValue("@catname", dr[1]);
                    mycomm.Parameters.AddWithValue("@maincatid", mainid);
                    mycomm.Parameters.AddWithValue("@max", dr[3]);
                    mycomm.Parameters.AddWithValue("@pass", dr[4]);
                    mycomm.Parameters.AddWithValue("@must", dr[5]);
                    mycomm.Parameters.AddWithValue("@num", dr[6]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }


            //end of caegory and subcategories copy

            //copy examinfo

            cmd = new OleDbCommand("Select * from examinfo", conn);
            dr = cmd.ExecuteReader();
            // s numbers the exam rows from 1 and replaces examid. Source column 0 therefore lands
            // in examname, and the six source columns fill the six text columns in order.
            int s = 1;
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into examinfo Values(@num,@ename,@enum,@comp,@auth,@folder,@file)";

                    mycomm.Parameters.AddWithValue("@num", s++);
                    mycomm.Parameters.AddWithValue("@ename", dr[0]);
                    mycomm.Parameters.AddWithValue("@enum", dr[1]);
                    mycomm.Parameters.AddWithValue("@comp", dr[2]);
                    mycomm.Parameters.AddWithValue("@auth", dr[3]);
                    mycomm.Parameters.AddWithValue("@folder", dr[4]);
                    mycomm.Parameters.AddWithValue("@file", dr[5]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy group details

            cmd = new OleDbCommand("Select * from group_details", conn);
            // Positional insert of the source id and name; a repeated source id violates the
            // groupid primary key and throws.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into group_details Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy section details

            cmd = new OleDbCommand("Select * from section_details", conn);
            // The three source columns go to sectionid, sectionname and groupid by position, with
            // no remapping of group ids.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into section_details Values(@id,@name,@groupid)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@groupid", dr[2]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy subsection details

            cmd = new OleDbCommand("Select * from subsection_details", conn);
            // Same positional copy as sections, with four columns. The section and group ids keep
            // their source values, so they still point at the ids copied above.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into subsection_details Values(@id,@name,@sectionid,@groupid)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@sectionid", dr[2]);
                    mycomm.Parameters.AddWithValue("@groupid", dr[3]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy user details

            cmd = new OleDbCommand("Select * from Singuser_login", conn);
            // User ids come from the source, so the AUTOINCREMENT counter continues after the
            // largest id copied.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Singuser_login Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy useroptions details

            cmd = new OleDbCommand("Select * from user_font", conn);
            // Only source column 0 is read, and every row is given SrNo 1. One source row yields
            // the single UserFont row; a second would collide with the primary key and throw.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into UserFont Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", 1);
                    mycomm.Parameters.AddWithValue("@name", dr[0]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy Questions details

            cmd = new OleDbCommand("Select * from Questions", conn);
            // Rows are taken in Jet's order, and that order fixes the Qsno numbering below.
            dr = cmd.ExecuteReader();
            // i feeds the 1-based Qsno and ind counts inserted questions. crsid is declared
            // outside the loop, so it keeps its last value between rows.
            int i = 0;
            int ind = 0;
            int crsid = 0;
            while (dr.Read())
            {
                // The question's source category id is in column 6 and must be a 32-bit integer
                // for GetInt32.
                int qcatid = dr.GetInt32(6);
                // All 50 slots are scanned and the last match wins. Example: with catids starting
                // 12, 15, 20, category 20 matches slot 2 and gives CatInd 2. With no match, crsid
                // keeps the previous question's value, or 0 for the first. Unused slots hold 0, so
                // a category id of 0 matches the last slot and maps to 0.
                for (int j = 0; j < 50; j++)
                {
                    if (catids[j] == qcatid)
                    {
                        crsid = maincatids[j];
                    }
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // Source columns 0 to 5, 7, 8 and 10 are copied by position. Column 6 is
                    // replaced by the remapped category, and column 9 is not read.
                    mycomm.CommandText = "Insert Into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Qsno,bkmark,Subqtype) Values(@id,@name,@lvl,@type,@epath,@grade,@catid,@expln,@subcatid,@qsno,@bk,@subqtype)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@lvl", dr[2]);
                    mycomm.Parameters.AddWithValue("@type", dr[3]);
                    mycomm.Parameters.AddWithValue("@epath", dr[4]);
                    mycomm.Parameters.AddWithValue("@grade", dr[5]);
                    mycomm.Parameters.AddWithValue("@catid", crsid);
                    mycomm.Parameters.AddWithValue("@expln", dr[7]);
                    mycomm.Parameters.AddWithValue("@subcatid", dr[8]);
                    // Pre-increment makes the first question Qsno 1; the third question read gets
                    // Qsno 3.
                    mycomm.Parameters.AddWithValue("@qsno", ++i);
                    mycomm.Parameters.AddWithValue("@bk", 0);
                    mycomm.Parameters.AddWithValue("@subqtype", dr[10]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    // ind ends equal to the number of questions inserted and becomes TotalNofQues
                    // in both configuration tables below.
                    ind++;
                }

            }

            //copy candidate details

            cmd = new OleDbCommand("Select * from Cand_Details", conn);
            dr = cmd.ExecuteReader();
            // x supplies SrNo from 1, so the seven source columns shift one place right into
            // candid through candprofilepic.
            int x = 1;
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Cand_Details Values(@sr,@canid,@cname,@emailid,@pass,@adminid,@userid,@profile)";

                    mycomm.Parameters.AddWithValue("@sr", x);
                    mycomm.Parameters.AddWithValue("@canid", dr[0]);
                    mycomm.Parameters.AddWithValue("@cname", dr[1]);
                    mycomm.Parameters.AddWithValue("@emailid", dr[2]);
                    mycomm.Parameters.AddWithValue("@pass", dr[3]);
                    mycomm.Parameters.AddWithValue("@adminid", dr[4]);
                    mycomm.Parameters.AddWithValue("@userid", dr[5]);
                    mycomm.Parameters.AddWithValue("@profile", dr[6]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    x++;
                }

            }

            //type1fillinblanks

            cmd = new OleDbCommand("Select * from FillNBlankType1 Where Answer <>''", conn);
            // Rows with an empty or null Answer are skipped before anything is written.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int ansvisible = 0;


                // Column 4 is the answer control visibility flag, turned into 0 or 1.
                if (dr.GetBoolean(4) == true)
                {
                    ansvisible = 1;
                }
                // Only whether a selection existed is kept: a non-empty AnsSel gives 1, an empty
                // or null one gives 0, because DBNull converts to an empty string.
                int anssel = 1;
                string selected = dr["AnsSel"].ToString();
                if (selected == "")
                {
                    anssel = 0;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // Positional insert: source columns 0, 1 and 3 are copied, and column 2, the
                    // selection text, is replaced by the flag.
                    mycomm.CommandText = "Insert Into FillNBlankType1 Values(@Anssrno,@answer,@anssel,@qid,@ansvisible)";
                    mycomm.Parameters.AddWithValue("@Anssrno", dr[0]);
                    mycomm.Parameters.AddWithValue("@answer", dr[1]);
                    mycomm.Parameters.AddWithValue("@anssel", anssel);
                    mycomm.Parameters.AddWithValue("@qid", dr[3]);
                    mycomm.Parameters.AddWithValue("@ansvisible", ansvisible);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //table examgrouplink

            cmd = new OleDbCommand("Select * from Tbl_Examgrouplink", conn);
            // All eight source columns are copied by position, including SrNo, which must
            // therefore be unique in the source.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Tbl_Examgrouplink Values(@id,@typeid,@canid,@gname,@ename,@subtest,@sec,@subsec)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@typeid", dr[1]);
                    mycomm.Parameters.AddWithValue("@canid", dr[2]);
                    mycomm.Parameters.AddWithValue("@gname", dr[3]);
                    mycomm.Parameters.AddWithValue("@ename", dr[4]);
                    mycomm.Parameters.AddWithValue("@subtest", dr[5]);
                    mycomm.Parameters.AddWithValue("@sec", dr[6]);
                    mycomm.Parameters.AddWithValue("@subsec", dr[7]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //table user_notes

            cmd = new OleDbCommand("Select * from User_Notes", conn);
            // Notes and their question ids are copied as they are; question ids are not remapped,
            // and Questions keeps QId unchanged too, so they still match.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into User_Notes Values(@note,@id)";

                    mycomm.Parameters.AddWithValue("@note", dr[0]);
                    mycomm.Parameters.AddWithValue("@id", dr[1]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }


            //Add Records to config table
            cmd = new OleDbCommand("Select * from AdminConfig", conn);
            // Each source configuration row produces one AdminConfig row here and a second,
            // identical row in AdminConfigDef in the loop that follows.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // exqs is the count of questions copied above, not a value from this row. exqsnp
                // comes from source column 4 and goes to NofQuesPerExam.
                int exqs = ind;
                int exqsnp = dr.GetInt32(4);
                int lrn = 0;
                int exm = 0;
                int sim = 0;
                int prv = 0;
                int rvw = 0;
                int defbkmrk = 0;
                int deftimer = 0;
                int finalexam = 0;
                int bkmrkeques = 0;
                int incorques = 0;
                int custexam = 0;
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int vcatscr = 0;
                // Source column 16 is read as a 32-bit integer for Exams; the other fields read in
                // this block are Yes/No flags, and GetBoolean needs each to be non-null.
                int exams = dr.GetInt32(16);
                int defuser = 0;
                // Each true flag becomes 1 and false stays 0. The columns read as flags are 8, 9,
                // 10, 14, 15, and 18 to 35 except 25, 27 and 29, which are copied below as
                // exams-enabled, minimum time and start time.
                if (dr.GetBoolean(8) == true)
                {
                    lrn = 1;
                }
                if (dr.GetBoolean(9) == true)
                {
                    exm = 1;
                }
                if (dr.GetBoolean(10) == true)
                {
                    sim = 1;
                }
                if (dr.GetBoolean(14) == true)
                {
                    prv = 1;
                }
                if (dr.GetBoolean(15) == true)
                {
                    rvw = 1;
                }
                if (dr.GetBoolean(18) == true)
                {
                    defbkmrk = 1;
                }
                if (dr.GetBoolean(19) == true)
                {
                    deftimer = 1;
                }
                if (dr.GetBoolean(20) == true)
                {
                    defuser = 1;
                }
                if (dr.GetBoolean(21) == true)
                {
                    finalexam = 1;
                }
                if (dr.GetBoolean(22) == true)
                {
                    bkmrkeques = 1;
                }
                if (dr.GetBoolean(23) == true)
                {
                    incorques = 1;
                }
                if (dr.GetBoolean(24) == true)
                {
                    custexam = 1;
                }
                if (dr.GetBoolean(26) == true)
                {
                    usrslogin = 1;
                }
                if (dr.GetBoolean(28) == true)
                {
                    enablesch = 1;
                }
                if (dr.GetBoolean(30) == true)
                {
                    geo = 1;
                }
                if (dr.GetBoolean(31) == true)
                {
                    otp = 1;
                }
                if (dr.GetBoolean(32) == true)
                {
                    imgcast = 1;
                }
                if (dr.GetBoolean(33) == true)
                {
                    vidcast = 1;
                }
                if (dr.GetBoolean(34) == true)
                {
                    exstatus = 1;
                }
                if (dr.GetBoolean(35) == true)
                {
                    vcatscr = 1;
                }

                // un writes 0 into Nightmode and FullScreen, and def writes 1 into BeginScore,
                // IntScore and ExpScore, whatever the source holds.
                int un = 0;
                int def = 1;
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // Counts and flags are spliced in as quoted text such as '1', and INTEGER
                    // affinity stores them as numbers; text from the source goes through
                    // parameters. The column list and values are matched only by position.
                    // Example: after 120 questions, a row with 25 in column 4 and Yes in column 8
                    // gives TotalNofQues 120, NofQuesPerExam 25 and LearnMode 1.
                    mycomm.CommandText = "Insert Into AdminConfig(EIndex,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,CustomiseExam,ExamsEnabled,EnableLogin,MinTime,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,Nightmode,FullScreen,viewcatscore)Values(@eindex, @examnum, @examname,@etype, '" + exqs + "', '" + exqsnp + "', @pass, @maxscore, @maxtime, '" + lrn + "', '" + exm + "', '" + sim + "', '" + def + "', '" + def + "', '" + def + "', '" + prv + "', '" + rvw + "', '" + exams + "', '" + defbkmrk + "', '" + deftimer + "', '" + finalexam + "', '" + bkmrkeques + "', '" + incorques + "', '" + custexam + "', @examsenabled, '" + usrslogin + "', @mintime, '" + enablesch + "',@starttime,'" + geo + "','" + otp + "','" + imgcast + "','" + vidcast + "','" + exstatus + "', '" + un + "', '" + un + "', '" + vcatscr + "')";
                    // EIndex is the primary key, so two source rows with the same column 0 value
                    // make the second insert throw.
                    mycomm.Parameters.AddWithValue("@eindex", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@examnum", dr[1].ToString());
                    mycomm.Parameters.AddWithValue("@examname", dr[2].ToString());
                    mycomm.Parameters.AddWithValue("@etype", dr[3].ToString());
                    mycomm.Parameters.AddWithValue("@pass", dr[5].ToString());
                    mycomm.Parameters.AddWithValue("@maxscore", dr[6].ToString());
                    mycomm.Parameters.AddWithValue("@maxtime", dr[7].ToString());
                    // Columns 25, 27 and 29 are bound as strings; the first two become integers
                    // when numeric, while Starttime stays text in its VARCHAR column.
                    mycomm.Parameters.AddWithValue("@examsenabled", dr[25].ToString());
                    mycomm.Parameters.AddWithValue("@mintime", dr[27].ToString());
                    mycomm.Parameters.AddWithValue("@starttime", dr[29].ToString());

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //Add Records to config table
            cmd = new OleDbCommand("Select * from AdminConfig", conn);
            // The source table is read a second time because a data reader only moves forward;
            // this pass repeats the same conversions for AdminConfigDef.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // Uses the same question total and per-exam count as the first pass, so
                // AdminConfig and AdminConfigDef start out identical.
                int exqs = ind;
                int exqsnp = dr.GetInt32(4);
                int lrn = 0;
                int exm = 0;
                int sim = 0;
                int prv = 0;
                int rvw = 0;
                int defbkmrk = 0;
                int deftimer = 0;
                int finalexam = 0;
                int bkmrkeques = 0;
                int incorques = 0;
                int custexam = 0;
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int vcatscr = 0;
                int exams = dr.GetInt32(16);
                int defuser = 0;
                if (dr.GetBoolean(8) == true)
                {
                    lrn = 1;
                }
                if (dr.GetBoolean(9) == true)
                {
                    exm = 1;
                }
                if (dr.GetBoolean(10) == true)
                {
                    sim = 1;
                }
                if (dr.GetBoolean(14) == true)
                {
                    prv = 1;
                }
                if (dr.GetBoolean(15) == true)
                {
                    rvw = 1;
                }
                if (dr.GetBoolean(18) == true)
                {
                    defbkmrk = 1;
                }
                if (dr.GetBoolean(19) == true)
                {
                    deftimer = 1;
                }
                if (dr.GetBoolean(20) == true)
                {
                    defuser = 1;
                }
                if (dr.GetBoolean(21) == true)
                {
                    finalexam = 1;
                }
                if (dr.GetBoolean(22) == true)
                {
                    bkmrkeques = 1;
                }
                if (dr.GetBoolean(23) == true)
                {
                    incorques = 1;
                }
                if (dr.GetBoolean(24) == true)
                {
                    custexam = 1;
                }
                if (dr.GetBoolean(26) == true)
                {
                    usrslogin = 1;
                }
                if (dr.GetBoolean(28) == true)
                {
                    enablesch = 1;
                }
                if (dr.GetBoolean(30) == true)
                {
                    geo = 1;
                }
                if (dr.GetBoolean(31) == true)
                {
                    otp = 1;
                }
                if (dr.GetBoolean(32) == true)
                {
                    imgcast = 1;
                }
                if (dr.GetBoolean(33) == true)
                {
                    vidcast = 1;
                }
                if (dr.GetBoolean(34) == true)
                {
                    exstatus = 1;
                }
                if (dr.GetBoolean(35) == true)
                {
                    vcatscr = 1;
                }

                int un = 0;
                int def = 1;
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathmac);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // Identical to the AdminConfig insert apart from the table name, so a change
                    // to one statement needs the same change in the other.
                    mycomm.CommandText = "Insert Into AdminConfigDef(EIndex,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,CustomiseExam,ExamsEnabled,EnableLogin,MinTime,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,Nightmode,FullScreen,viewcatscore)Values(@eindex, @examnum, @examname,@etype, '" + exqs + "', '" + exqsnp + "', @pass, @maxscore, @maxtime, '" + lrn + "', '" + exm + "', '" + sim + "', '" + def + "', '" + def + "', '" + def + "', '" + prv + "', '" + rvw + "', '" + exams + "', '" + defbkmrk + "', '" + deftimer + "', '" + finalexam + "', '" + bkmrkeques + "', '" + incorques + "', '" + custexam + "', @examsenabled, '" + usrslogin + "', @mintime, '" + enablesch + "',@starttime,'" + geo + "','" + otp + "','" + imgcast + "','" + vidcast + "','" + exstatus + "', '" + un + "', '" + un + "' , '" + vcatscr + "')";
                    mycomm.Parameters.AddWithValue("@eindex", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@examnum", dr[1].ToString());
                    mycomm.Parameters.AddWithValue("@examname", dr[2].ToString());
                    mycomm.Parameters.AddWithValue("@etype", dr[3].ToString());
                    mycomm.Parameters.AddWithValue("@pass", dr[5].ToString());
                    mycomm.Parameters.AddWithValue("@maxscore", dr[6].ToString());
                    mycomm.Parameters.AddWithValue("@maxtime", dr[7].ToString());
                    mycomm.Parameters.AddWithValue("@examsenabled", dr[25].ToString());
                    mycomm.Parameters.AddWithValue("@mintime", dr[27].ToString());
                    mycomm.Parameters.AddWithValue("@starttime", dr[29].ToString());

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            // A fixed activation row is added once, after all copies: SrNo 1, Status 0 and Expiry
            // NA. The parameter names are reused from the subcategory insert and do not describe
            // these columns.
            using (SQLiteConnection conn1 = new SQLiteConnection("data source=" + fpathmac))
            {
                using (SQLiteCommand cmd1 = new SQLiteCommand(conn1))
                {
                    conn1.Open();
                    cmd1.CommandText = "Insert Into Activation(SrNo,Status,Expiry) Values(@subid,@catname,@maincatid)";
                    cmd1.Parameters.AddWithValue("@subid", 1);
                    cmd1.Parameters.AddWithValue("@catname", 0);
                    cmd1.Parameters.AddWithValue("@maincatid", "NA");
                    cmd1.ExecuteNonQuery();
                    conn1.Close();
                }

            }

            // Records version 1 with the note New Database; the Mac output is the only one with
            // this table.
            using (SQLiteConnection conn1 = new SQLiteConnection("data source=" + fpathmac))
            {
                using (SQLiteCommand cmd1 = new SQLiteCommand(conn1))
                {
                    conn1.Open();
                    cmd1.CommandText = "Insert Into DBVersion(SrNo,Version,Updates) Values(@subid,@catname,@maincatid)";
                    cmd1.Parameters.AddWithValue("@subid", 1);
                    cmd1.Parameters.AddWithValue("@catname", 1);
                    cmd1.Parameters.AddWithValue("@maincatid", "New Database");
                    cmd1.ExecuteNonQuery();
                    conn1.Close();
                }

            }

            // The OLE DB connection is closed only here, after every source read; the SQLite
            // connections were each closed after their own row.
            conn.Close();
        }

        /// <summary>
        /// Creates the Android schema in the file at fpath. Compared with the Mac layout, it keys
        /// the configuration, category and answer tables by SrNo. It adds AdminConfigUser, AdminDef
        /// and Reviews, and keeps the drag-and-drop tables under the names they have in the Access
        /// file.
        /// </summary>
        public void CreateTables()
        {
            // Keyed by SrNo, which receives source column 0. There are no SimulatorMode, score,
            // Exams or CustomiseExam columns, so those source values are not carried into the
            // Android file.
            string sqlStatementtwo = @"CREATE TABLE `AdminConfig` (
	`SrNo`	INTEGER DEFAULT 0,
	`ExamNum`	VARCHAR(50) DEFAULT NULL,
	`ExamName`	VARCHAR(50) DEFAULT NULL,
    `Etype`	VARCHAR(50) DEFAULT NULL,
	`TotalNofQues`	INTEGER DEFAULT 0,
	`NofQuesPerExam`	INTEGER DEFAULT 0,
	`PassPercentage`	INTEGER DEFAULT 0,
	`MaxScore`	INTEGER DEFAULT 0,
	`MaxTime`	INTEGER DEFAULT 0,
    `LearnMode`	INTEGER DEFAULT 0,
    `ExamMode`	INTEGER DEFAULT 0,
    `Previous`	INTEGER DEFAULT 0,   
    `Review`	INTEGER DEFAULT 0,
    `BookmarkDef`	INTEGER DEFAULT 0,    
    `PauseTimerDef`	INTEGER DEFAULT 0,
    `FinalExam`	INTEGER DEFAULT 0,
    `BookmarkedQues`	INTEGER DEFAULT 0,
    `IncorrectQues`	INTEGER DEFAULT 0,
    `ExamsEnabled`	INTEGER DEFAULT 0,
    `EnableLogin`	INTEGER DEFAULT 0,
    `MinTime`	INTEGER DEFAULT 0,
	`Nightmode`	INTEGER DEFAULT 0,
	`FullScreen`	INTEGER DEFAULT 0,
    `Enablescheduletime`	INTEGER DEFAULT 0,
    `Starttime`	VARCHAR(50) DEFAULT NULL,
    `geolocation` INTEGER DEFAULT 0,
    `otp`	INTEGER DEFAULT 0,
    `imagecasting`	INTEGER DEFAULT 0,
    `videocasting`	INTEGER DEFAULT 0,
    `examstatus`	INTEGER DEFAULT 0,
    `viewcatscore`	INTEGER DEFAULT 0,   
	PRIMARY KEY(SrNo)
) ";

            // Same layout as AdminConfig; InsertData writes an identical row into each table for
            // every source configuration row.
            string sqlStatementtwentyone = @"CREATE TABLE `AdminConfigUser` (
	`SrNo`	INTEGER DEFAULT 0,
	`ExamNum`	VARCHAR(50) DEFAULT NULL,
	`ExamName`	VARCHAR(50) DEFAULT NULL,
    `Etype`	VARCHAR(50) DEFAULT NULL,
	`TotalNofQues`	INTEGER DEFAULT 0,
	`NofQuesPerExam`	INTEGER DEFAULT 0,
	`PassPercentage`	INTEGER DEFAULT 0,
	`MaxScore`	INTEGER DEFAULT 0,
	`MaxTime`	INTEGER DEFAULT 0,
    `LearnMode`	INTEGER DEFAULT 0,
    `ExamMode`	INTEGER DEFAULT 0,
    `Previous`	INTEGER DEFAULT 0,    
    `Review`	INTEGER DEFAULT 0,
    `BookmarkDef`	INTEGER DEFAULT 0,    
    `PauseTimerDef`	INTEGER DEFAULT 0,
    `FinalExam`	INTEGER DEFAULT 0,
    `BookmarkedQues`	INTEGER DEFAULT 0,
    `IncorrectQues`	INTEGER DEFAULT 0,
    `ExamsEnabled`	INTEGER DEFAULT 0,
    `EnableLogin`	INTEGER DEFAULT 0,
    `MinTime`	INTEGER DEFAULT 0,
	`Nightmode`	INTEGER DEFAULT 0,
	`FullScreen`	INTEGER DEFAULT 0,
    `Enablescheduletime`	INTEGER DEFAULT 0,
    `Starttime`	VARCHAR(50) DEFAULT NULL,
    `geolocation` INTEGER DEFAULT 0,
    `otp`	INTEGER DEFAULT 0,
    `imagecasting`	INTEGER DEFAULT 0,
    `videocasting`	INTEGER DEFAULT 0,
    `examstatus`	INTEGER DEFAULT 0,
    `viewcatscore`	INTEGER DEFAULT 0,   
	PRIMARY KEY(SrNo)
) ";

            //admin defaults
string sqlStatementthree = @"CREATE TABLE `AdminDef` (
	`SrNo`	INTEGER DEFAULT 0,
	`ExamNameDef`	VARCHAR(50) DEFAULT NULL,
	`EtypeDef`	VARCHAR(50) DEFAULT NULL,
	`NofQuesDef`	INTEGER DEFAULT NULL,
	`PassPercentageDef`	INTEGER DEFAULT NULL,
	`MaxScoreDef`	INTEGER DEFAULT 0,
	`MaxTimeDef`	INTEGER DEFAULT 0,
	`LearnModeDef`	BOOLEAN DEFAULT NULL,
	`ExamModeDef`	BOOLEAN DEFAULT NULL,
	`SimulatorModeDef`	BOOLEAN DEFAULT NULL,
	`BeginScoreDef`	INTEGER DEFAULT 0,
	`IntScoreDef`	INTEGER DEFAULT 0,
	`ExpScoreDef`	INTEGER DEFAULT 0,
	`PreviousDef`	BOOLEAN DEFAULT NULL,
	`ReviewDef`	BOOLEAN DEFAULT NULL,
	`ExamsDef`	INTEGER DEFAULT 0,
	`TrailVersionQuestsDef`	INTEGER DEFAULT 0,
	`ExamNum`	VARCHAR(50) DEFAULT NULL,
	`BookmarkDef`	BOOLEAN DEFAULT NULL,
	`Pausetimerdef`	BOOLEAN DEFAULT NULL,
    `EnableLogin`	INTEGER DEFAULT 0,
    `Enablescheduletime`	INTEGER DEFAULT 0,
    `Starttime`	VARCHAR(50) DEFAULT NULL,
    `geolocation` INTEGER DEFAULT 0,
    `otp`	INTEGER DEFAULT 0,
    `imagecasting`	INTEGER DEFAULT 0,
    `videocasting`	INTEGER DEFAULT 0,
    `examstatus`	INTEGER DEFAULT 0,
    `viewcatscore`	INTEGER DEFAULT 0,   
	PRIMARY KEY(SrNo)
)";

            //answered questions from database
            string sqlStatementfour = @"CREATE TABLE `AnsIds` (
	`SrNo`	INTEGER DEFAULT 0,
	`AnsId`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0,
PRIMARY KEY(SrNo)
)";


            //answers 1-click
            string sqlStatementfive = @"CREATE TABLE `AnsSelected` (
	`QId`	INTEGER DEFAULT 0,
	`Answer`	TEXT
)";

            //answers per question
            string sqlStatementsix = @"CREATE TABLE `Answers` (
	`SrNo`	INTEGER DEFAULT 0,
	`Answer`	TEXT,
	`CorrectAns`	BOOLEAN DEFAULT NULL,
	`QId`	INTEGER DEFAULT 0
)";

            //bookmark
            string sqlStatementseven = @"CREATE TABLE `BookMark` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`QId`	INTEGER DEFAULT 0,
	`Deleted`	BOOLEAN DEFAULT NULL
)";

            //bookmark
            string sqlStatementeighteen = @"CREATE TABLE `BookMarkExam` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`QId`	INTEGER DEFAULT 0,
	`Deleted`	BOOLEAN DEFAULT NULL
)";

            //category
            string sqlStatementnine = @"CREATE TABLE `Categories` (
	`SrNo`	INTEGER DEFAULT 0,
	`CatName`	VARCHAR(50) DEFAULT NULL,
    `catmaxscore`	INTEGER DEFAULT 0,
    `catpassscore`	INTEGER DEFAULT 0,
    `catmustpass`	INTEGER DEFAULT 0,
    `numofcatpass`	INTEGER DEFAULT 0
)";

            //Subcategory
            string sqlStatementtwelve = @"CREATE TABLE `Subcategory` (
	`subcatid`	INTEGER DEFAULT 0,
	`subcatname`	VARCHAR(50) DEFAULT NULL,
    `maincatid`	INTEGER DEFAULT 0,
    `subcatmaxscore`	INTEGER DEFAULT 0,
    `subcatpassscore`	INTEGER DEFAULT 0,
    `subcatmustpass`	INTEGER DEFAULT 0,
    `numofsubcatpass`	INTEGER DEFAULT 0
)";

            //DragNDrop
            string sqldragtable = @"CREATE TABLE `DragNDrop` (
	`AnsSrno`	INTEGER DEFAULT 0,
	`Question`	TEXT,
	`Answer`	TEXT,
	`AnsRand`	INTEGER DEFAULT 0,
	`AnsSel`	INTEGER DEFAULT 0,
	`Quesctlvisible`	BOOLEAN DEFAULT NULL,
	`AnsCtlvisible`	BOOLEAN DEFAULT NULL,
	`Qid`	INTEGER DEFAULT 0,
	`AnsCor`	BOOLEAN DEFAULT NULL
)";

            // Keeps the Access name DragDropType1, and the source table of that name copies
            // straight into it. No QIndex key is added, unlike the Mac and iOS layouts.
            string sqldragType1 = @"CREATE TABLE `DragDropType1` (
	`AnsSrNo`	INTEGER DEFAULT 0,
	`AnsCtlVisible`	BOOLEAN DEFAULT NULL,
	`Answer`	TEXT,
	`AnsRnd`	INTEGER DEFAULT 0,
	`AnsSel`	INTEGER DEFAULT 0,
	`Dispcoranssrno`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0
)";

            // Named DragNDrop1 like its Access source; it holds the rows that the Mac and iOS
            // files store as DragNDrop2.
            string sqldragType2 = @"CREATE TABLE `DragNDrop1` (
	`AnsInd`	INTEGER DEFAULT 0,
	`Question`	TEXT,
	`Answer`	TEXT,
	`AnsSel`	TEXT,
	`QId`	INTEGER DEFAULT 0
)";

            //Coordinates for drag and drop
            string sqlt11 = @"CREATE TABLE `Coordinates` (
	`SrNo`	INTEGER DEFAULT 0,
	`CtlName`	VARCHAR(50) DEFAULT NULL,
	`CtlTop`	INTEGER DEFAULT 0,
	`CtlLeft`	INTEGER DEFAULT 0,
	`CtlType`	VARCHAR(50) DEFAULT NULL,
	`CtlVisible`	BOOLEAN DEFAULT NULL,
	`CtlWidth`	INTEGER DEFAULT 0,
	`CtlHeight`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0
)";

            //questids
            string sqlStatement10 = @"CREATE TABLE `QuestIds` (
	`SrNo`	INTEGER DEFAULT '0',
	`QId`	INTEGER DEFAULT '0',
	`DiffLvl`	VARCHAR(50) DEFAULT 'NA',
	`Attempted`	INTEGER,
	`Bookmarked`	INTEGER,
	`Incorrect`	INTEGER,
	`CatId`	INTEGER
)";

            //questions
            string sqlStatementeleven = @"CREATE TABLE `Questions` (
    `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`QId`	INTEGER DEFAULT 0,
	`QName`	TEXT,
	`DiffLevel`	VARCHAR(200) DEFAULT 'B',
	`QType`	VARCHAR(50) DEFAULT 'UA',
	`ExhibitPath`	VARCHAR(150) DEFAULT 'NA',
	`Grade`	INTEGER DEFAULT 0,
	`CatInd`	INTEGER DEFAULT 0,
	`Expln`	TEXT,
	`bkmark`	INTEGER DEFAULT 0,
    `subcatind`	INTEGER DEFAULT 0,
    `Qsno`	INTEGER DEFAULT 0,
    `Subqtype`	VARCHAR(50) DEFAULT 'NA'
)";

            //results
            string sqlStatementtwelveone = @"CREATE TABLE `ResultsBrief` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`CandidateName`	TEXT,
	`UserName`	TEXT,
	`ExamName`	TEXT,
	`ExDate`	TEXT,
	`ExTime`	TEXT,
	`Score`	INTEGER DEFAULT '0',
	`PassScore`	INTEGER DEFAULT '0',
	`MaxScore`	INTEGER DEFAULT '0',
	`Percentage`	INTEGER DEFAULT '0',
	`Result`	TEXT,
	`FileName`	TEXT,
	`ExamNum`	TEXT,
    `Exammode`	TEXT
)";

            //reviews
            string sqlStatementtwelvethree = @"CREATE TABLE `Reviews` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`RemindAgain`	TEXT DEFAULT 0,
	`NeverAsk`	INTEGER DEFAULT 0
)";

            // User_id values are supplied by the copy, so AUTOINCREMENT only affects rows the app
            // adds later.
            string sqlStatementthirteen = @"CREATE TABLE `Singuser_login` (
	`User_id`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`User_Name`	TEXT
)";

            // No key; every source note row becomes one row here.
            string sqlStatementfourteen = @"CREATE TABLE `User_Notes` (
	`notesfor_ques`	TEXT,
	`Qid`	INTEGER DEFAULT 0
)";

            // SrNo is a primary key filled by the copy with 1, 2, 3 and so on, so duplicates
            // cannot arise from the source.
            string sqlStatementsixteen = @"CREATE TABLE `Cand_Details` (
	`SrNo`	INTEGER DEFAULT 0,    
	`candid`	INTEGER DEFAULT 0,
    `candname`	VARCHAR(100) DEFAULT NULL,
    `candemailid`	VARCHAR(500) DEFAULT NULL,
	`candpassword`	VARCHAR(500) DEFAULT NULL,
    `adminid`	INTEGER DEFAULT 0,
    `userid`	VARCHAR(100) DEFAULT NULL,
    `candprofilepic` VARCHAR(100) DEFAULT NULL,
PRIMARY KEY(SrNo)
)";

            // SrNo comes straight from the source, so its values must be unique there.
            string sqlStatementsixteenone = @"CREATE TABLE `Tbl_Examgrouplink` (
	            `SrNo`	INTEGER DEFAULT 0,
                `typeid`	VARCHAR(50) DEFAULT NULL,
	            `candid`	INTEGER DEFAULT 0,
	            `groupname`	VARCHAR(50) DEFAULT 'NA',
	            `examname`	VARCHAR(50) DEFAULT 'NA',
                `subtestname`	VARCHAR(50) DEFAULT 'NA',
                `sectionname`	VARCHAR(100) DEFAULT 'NA',
                `subsectionname`	VARCHAR(50) DEFAULT 'NA',
            PRIMARY KEY(SrNo)
            )";

            // examid is supplied explicitly by the copy as a 1-based counter; the remaining
            // columns are plain text.
            string sqlStatementsixteentwo = @"CREATE TABLE `examinfo` (
	`examid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`examname`	TEXT,
	`examnumber`	TEXT,
	`companyname`	TEXT,
	`authorname`	TEXT,
	`examfoldername`	TEXT,
	`examfilepath`	TEXT
)";

            // Here groupname defaults to NA rather than NULL, which only applies to rows inserted
            // without a name.
            string sqlStatementsixteenthree = @"CREATE TABLE `group_details` (
	`groupid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`groupname`	VARCHAR(50) DEFAULT 'NA'
)";

            // Same section layout as the other platforms, so the positional section insert works
            // unchanged.
            string sqlStatementsixteenthreen = @"CREATE TABLE `section_details` (
	            `sectionid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `sectionname`	VARCHAR(100) DEFAULT NULL,
                `groupid` INTEGER DEFAULT 0
            )";

            // Four columns in this order, matching the positional subsection insert in InsertData.
            string sqlStatementsixteenfour = @"CREATE TABLE `subsection_details` (
	            `subsectionid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `subsectionname`	VARCHAR(100) DEFAULT NULL,
                `sectionid` INTEGER DEFAULT 0,
                `groupid` INTEGER DEFAULT 0
            )";

            // Same layout on every platform; the copy fills AnsSel with 0 or 1 rather than the
            // source text.
            string sqlType1Fillinblnks = @"CREATE TABLE `FillNBlankType1` (
	`AnsSrNo`	INTEGER DEFAULT 0,
	`Answer`	TEXT,
	`AnsSel`	TEXT,
	`QID`	INTEGER DEFAULT 0,
	`AnsCtlVisible`	BOOLEAN DEFAULT NULL
)";

            // The copy's positional insert depends on these four columns keeping this order.
            string sqlimg = @"CREATE TABLE `Type1ImagePath` (
	`ImgPathType1`	VARCHAR(50) DEFAULT NULL,
	`QID`	INTEGER DEFAULT 0,
	`QName`	TEXT,
	`conf_filepath`	VARCHAR(50) DEFAULT NULL
)";


            // Created empty; the copy methods do not insert into Questionstatus.
            string sqlStatementsixteenfive = @"CREATE TABLE `Questionstatus` (
	`Qind`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`Qid`	INTEGER DEFAULT 0,
	`timetakentoviewques` INTEGER DEFAULT 0,
    `last_attempted` INTEGER DEFAULT 0,
    `time_remained` VARCHAR(50) DEFAULT 'UA',
	`uemailid`	VARCHAR(50) DEFAULT 'UA'
)";


            // InsertData later fills most of these tables. AdminDef, AnsIds, AnsSelected,
            // BookMark, BookMarkExam, QuestIds, ResultsBrief and Questionstatus are left empty,
            // and a failing statement ends the method with the rest uncreated.
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    conn.Open();
                    cmd.CommandText = sqlStatementtwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwentyone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementthree;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementfour;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementfive;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsix;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementseven;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeighteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementnine;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwelve;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragtable;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragType1;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragType2;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlimg;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlt11;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatement10;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeleven;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwelveone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwelvethree;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementthirteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementfourteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteentwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenthree;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlType1Fillinblnks;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenfive;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenthreen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenfour;
                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Removes from the Android Coordinates table the rows stored with CtlVisible 0, then every
        /// row whose CtlType is PictureBox, using a separate connection for each statement. It must
        /// run after InsertData. Per-question SrNo values are not renumbered, so gaps can remain:
        /// controls 1, 2 and 3 of one question, with 2 hidden, keep SrNo 1 and 3.
        /// </summary>
        public void DeleteDataForAndroid()
        {
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    conn.Open();
                    // The copy wrote visibility as integer 0 or 1, so this equality matches
                    // exactly the hidden controls; a NULL CtlVisible would not match.
                    cmd.CommandText = "Delete From Coordinates Where CtlVisible=0";
                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
            }
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    conn.Open();
                    // SQLite compares text with case-sensitive binary collation by default, so
                    // only the exact value PictureBox is removed.
                    cmd.CommandText = "Delete From Coordinates Where CtlType='PictureBox'";
                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Applies the same two deletions as the Android pass to the iOS file at fpathios; the Mac
        /// file has no matching step.
        /// </summary>
        public void DeleteDataForiOS()
        {
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    conn.Open();
                    // Hidden controls go first; the copy stored visibility as 0 or 1, so this
                    // catches all of them.
                    cmd.CommandText = "Delete From Coordinates Where CtlVisible=0";
                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
            }
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    conn.Open();
                    // Then controls of type PictureBox are dropped, whether visible or not.
                    cmd.CommandText = "Delete From Coordinates Where CtlType='PictureBox'";
                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
            }
        }
        /// <summary>
        /// Creates the iOS schema in fpathios, combining features of the other two layouts. Keys
        /// are EIndex, and the tables are named DragNDrop, DragNDrop1 and DragNDrop2, as on Mac.
        /// AdminConfigUser and Reviews exist as on Android. There are no AnsIds, AdminDef,
        /// AdminConfigDef, Activation or DBVersion tables.
        /// </summary>
        public void CreateTablesiOS()
        {
            //ios
            string sqlStatementtwo = @"CREATE TABLE `AdminConfig` (
	`EIndex`	INTEGER DEFAULT 0,
	`ExamNum`	VARCHAR(50) DEFAULT NULL,
	`ExamName`	VARCHAR(50) DEFAULT NULL,
    `Etype`	VARCHAR(50) DEFAULT NULL,
	`TotalNofQues`	INTEGER DEFAULT 0,
	`NofQuesPerExam`	INTEGER DEFAULT 0,
	`PassPercentage`	INTEGER DEFAULT 0,
	`MaxScore`	INTEGER DEFAULT 0,
	`MaxTime`	INTEGER DEFAULT 0,
    `LearnMode`	INTEGER DEFAULT 0,
    `ExamMode`	INTEGER DEFAULT 0,
    `Previous`	INTEGER DEFAULT 0,    
    `Review`	INTEGER DEFAULT 0,
    `BookmarkDef`	INTEGER DEFAULT 0,    
    `PauseTimerDef`	INTEGER DEFAULT 0,
    `FinalExam`	INTEGER DEFAULT 0,
    `BookmarkedQues`	INTEGER DEFAULT 0,
    `IncorrectQues`	INTEGER DEFAULT 0,
    `ExamsEnabled`	INTEGER DEFAULT 0,
    `EnableLogin`	INTEGER DEFAULT 0,
    `MinTime`	INTEGER DEFAULT 0,
	`Nightmode`	INTEGER DEFAULT 0,
	`FullScreen`	INTEGER DEFAULT 0,
    `Enablescheduletime`	INTEGER DEFAULT 0,
    `Starttime`	VARCHAR(50) DEFAULT NULL,
    `geolocation` INTEGER DEFAULT 0,
    `otp`	INTEGER DEFAULT 0,
    `imagecasting`	INTEGER DEFAULT 0,
    `videocasting`	INTEGER DEFAULT 0,
    `examstatus`	INTEGER DEFAULT 0,
    `viewcatscore`	INTEGER DEFAULT 0,
	PRIMARY KEY(EIndex)
) ";

            // Same columns as the iOS AdminConfig, keyed by EIndex; InsertDataiOS writes the same
            // row into both.
            string sqlStatementtwentyone = @"CREATE TABLE `AdminConfigUser` (
	`EIndex`	INTEGER DEFAULT 0,
	`ExamNum`	VARCHAR(50) DEFAULT NULL,
	`ExamName`	VARCHAR(50) DEFAULT NULL,
    `Etype`	VARCHAR(50) DEFAULT NULL,
	`TotalNofQues`	INTEGER DEFAULT 0,
	`NofQuesPerExam`	INTEGER DEFAULT 0,
	`PassPercentage`	INTEGER DEFAULT 0,
	`MaxScore`	INTEGER DEFAULT 0,
	`MaxTime`	INTEGER DEFAULT 0,
    `LearnMode`	INTEGER DEFAULT 0,
    `ExamMode`	INTEGER DEFAULT 0,
    `Previous`	INTEGER DEFAULT 0,    
    `Review`	INTEGER DEFAULT 0,
    `BookmarkDef`	INTEGER DEFAULT 0,    
    `PauseTimerDef`	INTEGER DEFAULT 0,
    `FinalExam`	INTEGER DEFAULT 0,
    `BookmarkedQues`	INTEGER DEFAULT 0,
    `IncorrectQues`	INTEGER DEFAULT 0,
    `ExamsEnabled`	INTEGER DEFAULT 0,
    `EnableLogin`	INTEGER DEFAULT 0,
    `MinTime`	INTEGER DEFAULT 0,
	`Nightmode`	INTEGER DEFAULT 0,
	`FullScreen`	INTEGER DEFAULT 0,
    `Enablescheduletime`	INTEGER DEFAULT 0,
    `Starttime`	VARCHAR(50) DEFAULT NULL,
    `geolocation` INTEGER DEFAULT 0,
    `otp`	INTEGER DEFAULT 0,
    `imagecasting`	INTEGER DEFAULT 0,
    `videocasting`	INTEGER DEFAULT 0,
    `examstatus`	INTEGER DEFAULT 0,
    `viewcatscore`	INTEGER DEFAULT 0,
	PRIMARY KEY(EIndex)
) ";

            //answers 1-click
            string sqlStatementfive = @"CREATE TABLE `AnsSelected` (
    `SrNo`	INTEGER DEFAULT 0,	
    `QId`	INTEGER DEFAULT 0,
	`Answer` TEXT,
    PRIMARY KEY(SrNo)
)";

            //answers per question
            string sqlStatementsix = @"CREATE TABLE `Answers` (
	`EIndex`	INTEGER DEFAULT 0,
	`Answer`	TEXT,
	`CorrectAns`	BOOLEAN DEFAULT NULL,
	`QId`	INTEGER DEFAULT 0
)";

            //bookmark
            string sqlStatementseven = @"CREATE TABLE `BookMark` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`QId`	INTEGER DEFAULT 0,
	`Deleted`	BOOLEAN DEFAULT NULL
)";


            //bookmark
            string sqlStatementeighteen = @"CREATE TABLE `BookMarkExam` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`QId`	INTEGER DEFAULT 0,
	`Deleted`	BOOLEAN DEFAULT NULL
)";

            // SrNo is filled by the copy with a running count from 1.
            string sqlStatementsixteen = @"CREATE TABLE `Cand_Details` (
	`SrNo`	INTEGER DEFAULT 0,    
	`candid`	INTEGER DEFAULT 0,
    `candname`	VARCHAR(100) DEFAULT NULL,
    `candemailid`	VARCHAR(500) DEFAULT NULL,
	`candpassword`	VARCHAR(500) DEFAULT NULL,
    `adminid`	INTEGER DEFAULT 0,
    `userid`	VARCHAR(100) DEFAULT NULL,
    `candprofilepic` VARCHAR(100) DEFAULT NULL,
PRIMARY KEY(SrNo)
)";

            //category
            string sqlStatementnine = @"CREATE TABLE `Categories` (
	`EIndex`	INTEGER DEFAULT 0,
	`CatName`	VARCHAR(50) DEFAULT NULL,
    `catmaxscore`	INTEGER DEFAULT 0,
    `catpassscore`	INTEGER DEFAULT 0,
    `catmustpass`	INTEGER DEFAULT 0,
    `numofcatpass`	INTEGER DEFAULT 0,
PRIMARY KEY(EIndex)
)";


            //Subcategory
            string sqlStatementtwelve = @"CREATE TABLE `Subcategory` (
	`subcatid`	INTEGER DEFAULT 0,
	`subcatname`	VARCHAR(50) DEFAULT NULL,
    `maincatid`	INTEGER DEFAULT 0,
 `subcatmaxscore`	INTEGER DEFAULT 0,
    `subcatpassscore`	INTEGER DEFAULT 0,
    `subcatmustpass`	INTEGER DEFAULT 0,
    `numofsubcatpass`	INTEGER DEFAULT 0
)";

            //DragNDrop
            string sqldragtable = @"CREATE TABLE `DragNDrop` (
	`QIndex`	INTEGER,
    `AnsSrno`	INTEGER DEFAULT 0,
	`Question`	TEXT,
	`Answer`	TEXT,
	`AnsRand`	INTEGER DEFAULT 0,
	`AnsSel`	INTEGER DEFAULT 0,
	`Quesctlvisible`	BOOLEAN DEFAULT NULL,
	`AnsCtlvisible`	BOOLEAN DEFAULT NULL,
	`Qid`	INTEGER DEFAULT 0,
	`AnsCor`	BOOLEAN DEFAULT NULL,
    PRIMARY KEY(QIndex)
)";

            //Coordinates for drag and drop
            string sqlt11 = @"CREATE TABLE `Coordinates` (
	`SrNo`	INTEGER,
	`CtlName`	VARCHAR(50) DEFAULT NULL,
	`CtlTop`	INTEGER DEFAULT 0,
	`CtlLeft`	INTEGER DEFAULT 0,
	`CtlType`	VARCHAR(50) DEFAULT NULL,
	`CtlVisible`	BOOLEAN DEFAULT NULL,
	`CtlWidth`	INTEGER DEFAULT 0,
	`CtlHeight`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0
)";

            // Holds rows copied from the Access table DragDropType1, as on Mac; QIndex is the
            // rowid alias, filled by SQLite.
            string sqldragType1 = @"CREATE TABLE `DragNDrop1` (
	`QIndex`	INTEGER,
	`AnsSrNo`	INTEGER DEFAULT 0,
	`AnsCtlVisible`	BOOLEAN DEFAULT NULL,
	`Answer`	TEXT,
	`AnsRnd`	INTEGER DEFAULT 0,
	`AnsSel`	INTEGER DEFAULT 0,
	`Dispcoranssrno`	INTEGER DEFAULT 0,
	`Qid`	INTEGER DEFAULT 0,
	PRIMARY KEY(QIndex)
)";

            // Receives the Access table DragNDrop1, again with QIndex assigned by SQLite because
            // inserts omit it.
            string sqldragType2 = @"CREATE TABLE `DragNDrop2` (
	`QIndex`	INTEGER,
	`AnsInd`	INTEGER DEFAULT 0,
	`Question`	TEXT,
	`Answer`	TEXT,
	`AnsSel`	TEXT,
	`QId`	INTEGER DEFAULT 0,
	PRIMARY KEY(QIndex)
)";

            //questids
            string sqlStatement10 = @"CREATE TABLE `QuestIds` (
	`QIndex`	INTEGER DEFAULT '0',
	`QId`	INTEGER DEFAULT '0',
	`DiffLvl`	VARCHAR(50) DEFAULT 'NA',
	`Attempted`	INTEGER,
	`Bookmarked`	INTEGER,
	`Incorrect`	INTEGER,
	`CatId`	INTEGER
)";

            //questions
            string sqlStatementeleven = @"CREATE TABLE `Questions` (
    `SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`QId`	INTEGER DEFAULT 0,
	`QName`	TEXT,
	`DiffLevel`	VARCHAR(200) DEFAULT 'B',
	`QType`	VARCHAR(50) DEFAULT 'UA',
	`ExhibitPath`	VARCHAR(150) DEFAULT 'NA',
	`Grade`	INTEGER DEFAULT 0,
	`CatInd`	INTEGER DEFAULT 0,
	`Expln`	TEXT,
	`bkmark`	INTEGER DEFAULT 0,
    `subcatind`	INTEGER DEFAULT 0,
    `Qsno`	INTEGER DEFAULT 0,
    `Subqtype`	VARCHAR(50) DEFAULT 'NA'
)";

            //results
            string sqlStatementtwelveone = @"CREATE TABLE `ResultsBrief` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`CandidateName`	TEXT,
	`UserName`	TEXT,
	`ExamName`	TEXT,
	`ExDate`	TEXT,
	`ExTime`	TEXT,
	`Score`	INTEGER DEFAULT '0',
	`PassScore`	INTEGER DEFAULT '0',
	`MaxScore`	INTEGER DEFAULT '0',
	`Percentage`	INTEGER DEFAULT '0',
	`Result`	TEXT,
	`FileName`	TEXT,
	`ExamNum`	TEXT,
    `Exammode`	TEXT
)";

            //reviews
            string sqlStatementtwelvethree = @"CREATE TABLE `Reviews` (
	`SrNo`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`RemindAgain`	TEXT DEFAULT 0,
	`NeverAsk`	INTEGER DEFAULT 0
)";



            // Same single-user table as on the other platforms.
            string sqlStatementthirteen = @"CREATE TABLE `Singuser_login` (
	`User_id`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`User_Name`	TEXT
)";


            // Same layout as on the other platforms, so the shared positional insert works here
            // too.
            string sqlType1Fillinblnks = @"CREATE TABLE `FillNBlankType1` (
	`AnsSrNo`	INTEGER DEFAULT 0,
	`Answer`	TEXT,
	`AnsSel`	TEXT,
	`QID`	INTEGER DEFAULT 0,
	`AnsCtlVisible`	BOOLEAN DEFAULT NULL
)";

            // The iOS copy fills this table near the end of InsertDataiOS, positionally.
            string sqlimg = @"CREATE TABLE `Type1ImagePath` (
	`ImgPathType1`	VARCHAR(50) DEFAULT NULL,
	`QID`	INTEGER DEFAULT 0,
	`QName`	TEXT,
	`conf_filepath`	VARCHAR(50) DEFAULT NULL
)";

            // No key; notes are copied row for row.
            string sqlStatementfourteen = @"CREATE TABLE `User_Notes` (
	`notesfor_ques`	TEXT,
	`Qid`	INTEGER DEFAULT 0
)";

            // SrNo is copied from source column 0 and must be unique there.
            string sqlStatementsixteenone = @"CREATE TABLE `Tbl_Examgrouplink` (
	            `SrNo`	INTEGER DEFAULT 0,
                `typeid`	VARCHAR(50) DEFAULT NULL,
	            `candid`	INTEGER DEFAULT 0,
	            `groupname`	VARCHAR(50) DEFAULT 'NA',
	            `examname`	VARCHAR(50) DEFAULT 'NA',
                `subtestname`	VARCHAR(50) DEFAULT 'NA',
                `sectionname`	VARCHAR(100) DEFAULT 'NA',
                `subsectionname`	VARCHAR(50) DEFAULT 'NA',
            PRIMARY KEY(SrNo)
            )";

            // Section rows keep their source ids.
            string sqlStatementsixteenthreen = @"CREATE TABLE `section_details` (
	            `sectionid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `sectionname`	VARCHAR(100) DEFAULT NULL,
                `groupid` INTEGER DEFAULT 0
            )";

            // Subsection rows keep their source ids and parent ids.
            string sqlStatementsixteenfour = @"CREATE TABLE `subsection_details` (
	            `subsectionid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	            `subsectionname`	VARCHAR(100) DEFAULT NULL,
                `sectionid` INTEGER DEFAULT 0,
                `groupid` INTEGER DEFAULT 0
            )";


            // The iOS copy writes examid from its own counter starting at 1.
            string sqlStatementsixteentwo = @"CREATE TABLE `examinfo` (
	`examid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`examname`	TEXT,
	`examnumber`	TEXT,
	`companyname`	TEXT,
	`authorname`	TEXT,
	`examfoldername`	TEXT,
	`examfilepath`	TEXT
)";

            // Group ids are copied from the source.
            string sqlStatementsixteenthree = @"CREATE TABLE `group_details` (
	`groupid`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`groupname`	VARCHAR(50) DEFAULT NULL
)";

            // Created empty, like its Android and Mac counterparts.
            string sqlStatementsixteenfive = @"CREATE TABLE `Questionstatus` (
	`Qind`	INTEGER PRIMARY KEY AUTOINCREMENT,
	`Qid`	INTEGER DEFAULT 0,
	`timetakentoviewques` INTEGER DEFAULT 0,
    `last_attempted` INTEGER DEFAULT 0,
    `time_remained` VARCHAR(50) DEFAULT 'UA',
	`uemailid`	VARCHAR(50) DEFAULT 'UA'
)";


            // The iOS file must hold none of these tables yet, which ConvertDatabase ensures by
            // recreating it. With no foreign keys declared, the creation order carries no meaning.
            using (SQLiteConnection conn = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand cmd = new SQLiteCommand(conn))
                {
                    conn.Open();
                    cmd.CommandText = sqlStatementtwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwentyone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementfive;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsix;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementseven;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeighteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementnine;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwelve;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragtable;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatement10;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementeleven;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwelveone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementtwelvethree;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementthirteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementfourteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenone;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteentwo;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenthree;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlType1Fillinblnks;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlt11;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragType1;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqldragType2;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlimg;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenfive;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenthreen;
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = sqlStatementsixteenfour;
                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Copies the Access data at mpathios into fpathios. Compared with the Mac copy, categories
        /// and subcategories come right after answers, Reviews gets a fixed row, and there is no
        /// user_font, Activation or DBVersion step. Configuration rows go to AdminConfig and
        /// AdminConfigUser. As on the other platforms, questions must be counted before those rows
        /// are written.
        /// </summary>
        private void InsertDataiOS()
        {
            // Opened once and kept open for every read until the final close.
            OleDbConnection conn;

            //Insert into Databse
            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" +
                        "Data Source=" + mpathios + ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD");

            OleDbDataReader dr = null;
            OleDbCommand cmd = null;


            conn.Open();
            // Positional read: columns 0, 1 and 3 map to EIndex, Answer and QId, and column 2 is
            // the correctness flag.
            cmd = new OleDbCommand("Select * from Answers", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int correct = 0;
                // A Yes/No value of true becomes '1' in the SQL and false '0'; GetBoolean needs
                // the value to be non-null.
                if (dr.GetBoolean(2) == true)
                {
                    correct = 1;
                }

                // Each row gets its own connection, so an interrupted run leaves every earlier
                // answer already committed.
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // EIndex and QId are bound as strings and stored as integers through column
                    // affinity.
                    mycomm.CommandText = "Insert Into Answers(EIndex,Answer,CorrectAns,QId) Values(@eindex,@ans,'" + correct + "',@qid)";
                    mycomm.Parameters.AddWithValue("@eindex", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@ans", dr[1]);
                    mycomm.Parameters.AddWithValue("@qid", dr[3].ToString());
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }


            //Copy categories and subcategories to new structure
            int srno;
            // Categories are renumbered here before any question is read, because the question
            // loop looks its category up in the arrays built now.
            cmd = new OleDbCommand("Select * from Categories", conn);
            dr = cmd.ExecuteReader();
            srno = 0;
            // Fifty slots each: position k holds the k-th source id in catids and k itself in
            // maincatids. More than 50 category rows throw IndexOutOfRangeException.
            int[] catids = new int[50];
            int[] maincatids = new int[50];
            //copy categories
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Categories(EIndex,CatName,catmaxscore,catpassscore,catmustpass,numofcatpass) Values(@srno,@cat,@max,@pass,@must,@num)";

                    // Example: source categories 7 and 3 read in that order become EIndex 0 and 1.
                    int cid = dr.GetInt32(0);
                    catids[srno] = cid;
                    maincatids[srno] = srno;

                    mycomm.Parameters.AddWithValue("@srno", srno);
                    mycomm.Parameters.AddWithValue("@cat", dr[1]);
                    mycomm.Parameters.AddWithValue("@max", dr[2]);
                    mycomm.Parameters.AddWithValue("@pass", dr[3]);
                    mycomm.Parameters.AddWithValue("@must", dr[4]);
                    mycomm.Parameters.AddWithValue("@num", dr[5]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    // After the loop, srno equals the number of categories copied.
                    srno++;
                }
            }

            //copy subcategories
            cmd = new OleDbCommand("Select * from Subcategory", conn);
            dr = cmd.ExecuteReader();
            // Example: with catids starting 7, 3, a subcategory whose parent is 3 receives
            // maincatid 1, and an unknown parent yields -1.
            while (dr.Read())
            {
                // The parent id is mapped to the new category EIndex, as in the mac copy.
                int mainid = Array.IndexOf(catids, dr.GetInt32(2), 0, srno);
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Subcategory(subcatid,subcatname,maincatid,subcatmaxscore,subcatpassscore,subcatmustpass,numofsubcatpass) Values(@subid,@catname,@maincatid,@max,@pass,@must,@num)";

                    mycomm.Parameters.AddWithValue("@subid", dr[0]);
                    mycomm.Parameters.AddWithValue("@catname", dr[1]);
                    mycomm.Parameters.AddWithValue("@maincatid", mainid);
                    mycomm.Parameters.AddWithValue("@max", dr[3]);
                    mycomm.Parameters.AddWithValue("@pass", dr[4]);
                    mycomm.Parameters.AddWithValue("@must", dr[5]);
                    mycomm.Parameters.AddWithValue("@num", dr[6]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }


            //end of caegory and subcategories copy

            List<int> qids = new List<int>();
            // Question ids are collected into a list first, so each question's controls can then
            // be read and numbered separately.
            cmd = new OleDbCommand("Select DISTINCT(QId) from Coordinates", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                qids.Add(Convert.ToInt32(dr[0]));
            }
            foreach (int id in qids)
            {
                // The int id is concatenated as a numeric literal; each question gets its own
                // reader.
                cmd = new OleDbCommand("Select * from Coordinates where Qid=" + id + "", conn);
                dr = cmd.ExecuteReader();
                // Restarting at 1 per question gives SrNo values like 1, 2 for one question and 1,
                // 2, 3 for the next.
                int j = 1;
                while (dr.Read())
                {
                    SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                    using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                    {
                        myconn.Open();
                        mycomm.CommandText = "Insert Into Coordinates(SrNo,CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) Values(@srno,@ctlname,@top,@left,@type,@visible,@width,@height,@qid)";
                        int z = 0;
                        // Column 4 holds the visibility flag, written as 1 or 0. This column is
                        // what DeleteDataForiOS later tests.
                        if (dr.GetBoolean(4) == true)
                        {
                            z = 1;
                        }

                        mycomm.Parameters.AddWithValue("@srno", j);
                        mycomm.Parameters.AddWithValue("@ctlname", dr[0]);
                        mycomm.Parameters.AddWithValue("@top", dr[1]);
                        mycomm.Parameters.AddWithValue("@left", dr[2]);
                        mycomm.Parameters.AddWithValue("@type", dr[3]);
                        mycomm.Parameters.AddWithValue("@visible", z);
                        mycomm.Parameters.AddWithValue("@width", dr[5]);
                        mycomm.Parameters.AddWithValue("@height", dr[6]);
                        mycomm.Parameters.AddWithValue("@qid", dr[7]);
                        mycomm.ExecuteNonQuery();
                        myconn.Close();
                    }
                    j++;
                }
            }

            //DragNDrop

            cmd = new OleDbCommand("Select * from DragNDrop Where Question <>'NA'", conn);
            // Only rows whose Question is neither NA nor null are copied.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int quesvisible = 0;
                int ansvisible = 0;
                int cor = 0;
                if (dr.GetBoolean(5) == true)
                {
                    quesvisible = 1;
                }
                if (dr.GetBoolean(6) == true)
                {
                    ansvisible = 1;
                }
                if (dr.GetBoolean(8) == true)
                {
                    cor = 1;
                }

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // QIndex is omitted and assigned by SQLite; the three flags go in as 0 or 1.
                    mycomm.CommandText = "Insert Into DragNDrop(AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor) Values(@srno,@ques,@ans,@ansrand,@anssel,@qvisible,@avisible,@qid,@cor)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@ques", dr[1]);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@ansrand", dr[3]);
                    mycomm.Parameters.AddWithValue("@anssel", dr[4]);
                    mycomm.Parameters.AddWithValue("@qvisible", quesvisible);
                    mycomm.Parameters.AddWithValue("@avisible", ansvisible);
                    mycomm.Parameters.AddWithValue("@qid", dr[7]);
                    mycomm.Parameters.AddWithValue("@cor", cor);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //DragNDrop1

            cmd = new OleDbCommand("Select * from DragDropType1 Where Answer <>''", conn);
            // The Access DragDropType1 rows with a non-empty answer go to the iOS DragNDrop1
            // table.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                int ansvisible = 0;

                // Column 1 is the answer-visibility flag; the other six columns pass through
                // unchanged.
                if (dr.GetBoolean(1) == true)
                {
                    ansvisible = 1;
                }

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into DragNDrop1(AnsSrno,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) Values(@srno,@avisible,@ans,@ansrand,@anssel,@disp,@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@avisible", ansvisible);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@ansrand", dr[3]);
                    mycomm.Parameters.AddWithValue("@anssel", dr[4]);
                    mycomm.Parameters.AddWithValue("@disp", dr[5]);
                    mycomm.Parameters.AddWithValue("@qid", dr[6]);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }


            //DragNDrop2

            cmd = new OleDbCommand("Select * from DragNDrop1 Where Answer <>'NA'", conn);
            // The Access DragNDrop1 rows go to DragNDrop2, leaving out those whose answer is NA.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // AnsSel starts at 0 for each copied row; source column 3 is skipped and column 4
                // gives the question id.
                int anssel = 0;

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into DragNDrop2(AnsInd,Question,Answer,AnsSel,Qid) Values(@srno,@ques,@ans,@anssel,@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@ques", dr[1]);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@anssel", anssel);
                    mycomm.Parameters.AddWithValue("@qid", dr[4]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy examinfo

            cmd = new OleDbCommand("Select * from examinfo", conn);
            // examid is replaced by a counter from 1, and source columns 0 to 5 fill the text
            // columns.
            dr = cmd.ExecuteReader();
            int s = 1;
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into examinfo Values(@num,@ename,@enum,@comp,@auth,@folder,@file)";

                    mycomm.Parameters.AddWithValue("@num", s++);
                    mycomm.Parameters.AddWithValue("@ename", dr[0]);
                    mycomm.Parameters.AddWithValue("@enum", dr[1]);
                    mycomm.Parameters.AddWithValue("@comp", dr[2]);
                    mycomm.Parameters.AddWithValue("@auth", dr[3]);
                    mycomm.Parameters.AddWithValue("@folder", dr[4]);
                    mycomm.Parameters.AddWithValue("@file", dr[5]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy group details

            cmd = new OleDbCommand("Select * from group_details", conn);
            // Group id and name are copied by position; a duplicate id violates the primary key.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into group_details Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //Copy Questions details

            cmd = new OleDbCommand("Select * from Questions", conn);
            // Categories were renumbered earlier in this method, so each question can be mapped to
            // its new EIndex here.
            dr = cmd.ExecuteReader();
            int i = 0;
            int ind = 0;
            int crsid = 0;
            while (dr.Read())
            {
                int qcatid = dr.GetInt32(6);
                // The whole 50-slot array is scanned and the last matching slot decides CatInd. An
                // unmatched id leaves crsid from the previous question, and an id of 0 also
                // matches the zero-filled unused slots.
                for (int j = 0; j < 50; j++)
                {
                    if (catids[j] == qcatid)
                    {
                        crsid = maincatids[j];
                    }
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Qsno,bkmark,Subqtype) Values(@id,@name,@lvl,@type,@epath,@grade,@catid,@expln,@subcatid,@qsno,@bk,@subqtype)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@lvl", dr[2]);
                    mycomm.Parameters.AddWithValue("@type", dr[3]);
                    mycomm.Parameters.AddWithValue("@epath", dr[4]);
                    mycomm.Parameters.AddWithValue("@grade", dr[5]);
                    mycomm.Parameters.AddWithValue("@catid", crsid);
                    mycomm.Parameters.AddWithValue("@expln", dr[7]);
                    mycomm.Parameters.AddWithValue("@subcatid", dr[8]);
                    // Example: the first question read is Qsno 1, the tenth is Qsno 10.
                    mycomm.Parameters.AddWithValue("@qsno", ++i);
                    mycomm.Parameters.AddWithValue("@bk", 0);
                    mycomm.Parameters.AddWithValue("@subqtype", dr[10]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    // ind reaches the number of questions copied, which becomes TotalNofQues in
                    // both configuration tables.
                    ind++;
                }

            }

            //copy user details

            cmd = new OleDbCommand("Select * from Singuser_login", conn);
            // Source user ids are kept, so AUTOINCREMENT continues from the largest of them.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Singuser_login Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy candidate details

            cmd = new OleDbCommand("Select * from Cand_Details", conn);
            dr = cmd.ExecuteReader();
            // SrNo comes from this counter, starting at 1, and the source columns move one place
            // right.
            int x = 1;
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Cand_Details Values(@sr,@canid,@cname,@emailid,@pass,@adminid,@userid,@profile)";

                    mycomm.Parameters.AddWithValue("@sr", x);
                    mycomm.Parameters.AddWithValue("@canid", dr[0]);
                    mycomm.Parameters.AddWithValue("@cname", dr[1]);
                    mycomm.Parameters.AddWithValue("@emailid", dr[2]);
                    mycomm.Parameters.AddWithValue("@pass", dr[3]);
                    mycomm.Parameters.AddWithValue("@adminid", dr[4]);
                    mycomm.Parameters.AddWithValue("@userid", dr[5]);
                    mycomm.Parameters.AddWithValue("@profile", dr[6]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    x++;
                }

            }

            // Reviews gets one row: SrNo 1, with RemindAgain and NeverAsk both 0. The single @zero
            // parameter is bound once and used for both columns.
            int encid = 1;
            int isreview = 0;

            using (SQLiteConnection conn1 = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand cmd1 = new SQLiteCommand(conn1))
                {
                    conn1.Open();
                    cmd1.CommandText = "Insert Into Reviews Values(@one,@zero,@zero)";
                    cmd1.Parameters.AddWithValue("@one", encid);
                    cmd1.Parameters.AddWithValue("@zero", isreview);
                    cmd1.ExecuteNonQuery();
                    conn1.Close();
                }
            }

            // All eight group-link columns are copied by position, SrNo included.
            cmd = new OleDbCommand("Select * from Tbl_Examgrouplink", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Tbl_Examgrouplink Values(@id,@typeid,@canid,@gname,@ename,@subtest,@sec,@subsec)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@typeid", dr[1]);
                    mycomm.Parameters.AddWithValue("@canid", dr[2]);
                    mycomm.Parameters.AddWithValue("@gname", dr[3]);
                    mycomm.Parameters.AddWithValue("@ename", dr[4]);
                    mycomm.Parameters.AddWithValue("@subtest", dr[5]);
                    mycomm.Parameters.AddWithValue("@sec", dr[6]);
                    mycomm.Parameters.AddWithValue("@subsec", dr[7]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy section

            cmd = new OleDbCommand("Select * from section_details", conn);
            // Sections are copied with their source ids and group ids.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into section_details Values(@id,@name,@groupid)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@groupid", dr[2]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy subsection

            cmd = new OleDbCommand("Select * from subsection_details", conn);
            // Subsections keep their source section and group ids.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into subsection_details Values(@id,@name,@sectionid,@groupid)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@sectionid", dr[2]);
                    mycomm.Parameters.AddWithValue("@groupid", dr[3]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //table user_notes

            cmd = new OleDbCommand("Select * from User_Notes", conn);
            // Notes are copied two columns at a time with no changes.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into User_Notes Values(@note,@id)";

                    mycomm.Parameters.AddWithValue("@note", dr[0]);
                    mycomm.Parameters.AddWithValue("@id", dr[1]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }


            //type1fillinblanks

            cmd = new OleDbCommand("Select * from FillNBlankType1 Where Answer <>''", conn);
            // Empty and null answers are filtered out by the query itself.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int ansvisible = 0;


                if (dr.GetBoolean(4) == true)
                {
                    ansvisible = 1;
                }
                int anssel = 1;
                // dr["AnsSel"] reads by column name. A null or empty selection yields 0 and any
                // text yields 1. Example: a selection of "Paris" stores 1.
                string selected = dr["AnsSel"].ToString();
                if (selected == "")
                {
                    anssel = 0;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into FillNBlankType1 Values(@Anssrno,@answer,@anssel,@qid,@ansvisible)";
                    mycomm.Parameters.AddWithValue("@Anssrno", dr[0]);
                    mycomm.Parameters.AddWithValue("@answer", dr[1]);
                    mycomm.Parameters.AddWithValue("@anssel", anssel);
                    mycomm.Parameters.AddWithValue("@qid", dr[3]);
                    mycomm.Parameters.AddWithValue("@ansvisible", ansvisible);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            // Copied last among the data tables; the four columns are copied by position.
            cmd = new OleDbCommand("Select * from Type1ImagePath", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Type1ImagePath Values(@img,@qid,@qname,@conf)";
                    mycomm.Parameters.AddWithValue("@img", dr[0]);
                    mycomm.Parameters.AddWithValue("@qid", dr[1]);
                    mycomm.Parameters.AddWithValue("@qname", dr[2]);
                    mycomm.Parameters.AddWithValue("@conf", dr[3]);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //Add Records to config table
            cmd = new OleDbCommand("Select * from AdminConfig", conn);
            // Unlike the Mac copy, columns 10, 16 and 24 are not read, and Nightmode and
            // FullScreen are written as literal 0 in the SQL.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // Column 4, NofQuesPerExam, must be a 32-bit integer for GetInt32.
                int exqsnp = dr.GetInt32(4);
                int lrn = 0;
                int exm = 0;
                int prv = 0;
                int rvw = 0;
                int defbkmrk = 0;
                int deftimer = 0;
                int finalexam = 0;
                int bkmrkeques = 0;
                int incorques = 0;
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int vcatscr = 0;
                int defuser = 0;
                // The flags read are columns 8, 9, 14, 15, 18 to 23, 26, 28 and 30 to 35; each
                // true value becomes 1.
                if (dr.GetBoolean(8) == true)
                {
                    lrn = 1;
                }
                if (dr.GetBoolean(9) == true)
                {
                    exm = 1;
                }
                if (dr.GetBoolean(14) == true)
                {
                    prv = 1;
                }
                if (dr.GetBoolean(15) == true)
                {
                    rvw = 1;
                }
                if (dr.GetBoolean(18) == true)
                {
                    defbkmrk = 1;
                }
                if (dr.GetBoolean(19) == true)
                {
                    deftimer = 1;
                }
                if (dr.GetBoolean(20) == true)
                {
                    defuser = 1;
                }
                if (dr.GetBoolean(21) == true)
                {
                    finalexam = 1;
                }
                if (dr.GetBoolean(22) == true)
                {
                    bkmrkeques = 1;
                }
                if (dr.GetBoolean(23) == true)
                {
                    incorques = 1;
                }
                if (dr.GetBoolean(26) == true)
                {
                    usrslogin = 1;
                }
                if (dr.GetBoolean(28) == true)
                {
                    enablesch = 1;
                }
                if (dr.GetBoolean(30) == true)
                {
                    geo = 1;
                }
                if (dr.GetBoolean(31) == true)
                {
                    otp = 1;
                }
                if (dr.GetBoolean(32) == true)
                {
                    imgcast = 1;
                }
                if (dr.GetBoolean(33) == true)
                {
                    vidcast = 1;
                }
                if (dr.GetBoolean(34) == true)
                {
                    exstatus = 1;
                }
                if (dr.GetBoolean(35) == true)
                {
                    vcatscr = 1;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // TotalNofQues is ind, the count of questions copied earlier in this method,
                    // or 0 if the source Questions table was empty. EIndex is the primary key, so
                    // duplicate source keys throw.
                    mycomm.CommandText = "Insert Into AdminConfig(EIndex,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,Previous,Review,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,ExamsEnabled,EnableLogin,MinTime,Nightmode,FullScreen,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,viewcatscore)Values(@eindex, @examnum, @examname,@etype,'" + ind + "','" + exqsnp + "', @pass, @maxscore, @maxtime, '" + lrn + "', '" + exm + "', '" + prv + "', '" + rvw + "', '" + defbkmrk + "', '" + deftimer + "', '" + finalexam + "', '" + bkmrkeques + "', '" + incorques + "', @examsenabled, '" + usrslogin + "', @mintime, 0, 0,'" + enablesch + "',@starttime,'" + geo + "','" + otp + "','" + imgcast + "','" + vidcast + "','" + exstatus + "','" + vcatscr + "')";
                    // Text values and the three copied settings go through parameters, bound as
                    // strings.
                    mycomm.Parameters.AddWithValue("@eindex", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@examnum", dr[1].ToString());
                    mycomm.Parameters.AddWithValue("@examname", dr[2].ToString());
                    mycomm.Parameters.AddWithValue("@etype", dr[3].ToString());
                    mycomm.Parameters.AddWithValue("@pass", dr[5].ToString());
                    mycomm.Parameters.AddWithValue("@maxscore", dr[6].ToString());
                    mycomm.Parameters.AddWithValue("@maxtime", dr[7].ToString());
                    mycomm.Parameters.AddWithValue("@examsenabled", dr[25].ToString());
                    mycomm.Parameters.AddWithValue("@mintime", dr[27].ToString());
                    mycomm.Parameters.AddWithValue("@starttime", dr[29].ToString());

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }


            //Add Records to config table
            cmd = new OleDbCommand("Select * from AdminConfig", conn);
            // A second forward-only pass over the same rows writes the matching AdminConfigUser
            // entries.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int exqsnp = dr.GetInt32(4);
                int lrn = 0;
                int exm = 0;
                int prv = 0;
                int rvw = 0;
                int defbkmrk = 0;
                int deftimer = 0;
                int finalexam = 0;
                int bkmrkeques = 0;
                int incorques = 0;
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int vcatscr = 0;
                int defuser = 0;
                if (dr.GetBoolean(8) == true)
                {
                    lrn = 1;
                }
                if (dr.GetBoolean(9) == true)
                {
                    exm = 1;
                }
                if (dr.GetBoolean(14) == true)
                {
                    prv = 1;
                }
                if (dr.GetBoolean(15) == true)
                {
                    rvw = 1;
                }
                if (dr.GetBoolean(18) == true)
                {
                    defbkmrk = 1;
                }
                if (dr.GetBoolean(19) == true)
                {
                    deftimer = 1;
                }
                if (dr.GetBoolean(20) == true)
                {
                    defuser = 1;
                }
                if (dr.GetBoolean(21) == true)
                {
                    finalexam = 1;
                }
                if (dr.GetBoolean(22) == true)
                {
                    bkmrkeques = 1;
                }
                if (dr.GetBoolean(23) == true)
                {
                    incorques = 1;
                }
                if (dr.GetBoolean(26) == true)
                {
                    usrslogin = 1;
                }
                if (dr.GetBoolean(28) == true)
                {
                    enablesch = 1;
                }
                if (dr.GetBoolean(30) == true)
                {
                    geo = 1;
                }
                if (dr.GetBoolean(31) == true)
                {
                    otp = 1;
                }
                if (dr.GetBoolean(32) == true)
                {
                    imgcast = 1;
                }
                if (dr.GetBoolean(33) == true)
                {
                    vidcast = 1;
                }
                if (dr.GetBoolean(34) == true)
                {
                    exstatus = 1;
                }
                if (dr.GetBoolean(35) == true)
                {
                    vcatscr = 1;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpathios);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // Same values as the AdminConfig insert above, so both tables start identical;
                    // keep the two statements in step.
                    mycomm.CommandText = "Insert Into AdminConfigUser(EIndex,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,Previous,Review,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,ExamsEnabled,EnableLogin,MinTime,Nightmode,FullScreen,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,viewcatscore)Values(@eindex, @examnum, @examname,@etype,'" + ind + "','" + exqsnp + "', @pass, @maxscore, @maxtime, '" + lrn + "', '" + exm + "', '" + prv + "', '" + rvw + "', '" + defbkmrk + "', '" + deftimer + "', '" + finalexam + "', '" + bkmrkeques + "', '" + incorques + "', @examsenabled, '" + usrslogin + "', @mintime, 0, 0,'" + enablesch + "',@starttime,'" + geo + "','" + otp + "','" + imgcast + "','" + vidcast + "','" + exstatus + "','" + vcatscr + "')";
                    mycomm.Parameters.AddWithValue("@eindex", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@examnum", dr[1].ToString());
                    mycomm.Parameters.AddWithValue("@examname", dr[2].ToString());
                    mycomm.Parameters.AddWithValue("@etype", dr[3].ToString());
                    mycomm.Parameters.AddWithValue("@pass", dr[5].ToString());
                    mycomm.Parameters.AddWithValue("@maxscore", dr[6].ToString());
                    mycomm.Parameters.AddWithValue("@maxtime", dr[7].ToString());
                    mycomm.Parameters.AddWithValue("@examsenabled", dr[25].ToString());
                    mycomm.Parameters.AddWithValue("@mintime", dr[27].ToString());
                    mycomm.Parameters.AddWithValue("@starttime", dr[29].ToString());

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            // Closes the OLE DB connection after all reads; each SQLite connection was closed
            // after its row.
            conn.Close();
        }

        /// <summary>
        /// Copies the Access file at mpath into the Android file at fpath, using the same per-row
        /// pattern as the other platforms but with Android table and key names. SrNo replaces
        /// EIndex, DragDropType1 and DragNDrop1 keep their Access names, and DragNDrop is written
        /// positionally. It also adds the fixed Reviews row and writes each configuration row to
        /// AdminConfig and AdminConfigUser.
        /// </summary>
        private void InsertData()
        {
            OleDbConnection conn;

            //Insert into Databse
            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" +
                        "Data Source=" + mpath + ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD");

            OleDbDataReader dr = null;
            OleDbCommand cmd = null;


            conn.Open();
            // Answers are read by position; column 0 becomes SrNo in the Android table.
            cmd = new OleDbCommand("Select * from Answers", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int correct = 0;
                // The Yes/No correctness flag becomes the literal '1' or '0'.
                if (dr.GetBoolean(2) == true)
                {
                    correct = 1;
                }

                // One connection per row; each insert commits by itself.
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // SrNo and QId are bound as strings and stored as integers by affinity; the
                    // Android Answers table has no key, so repeated source values are accepted.
                    mycomm.CommandText = "Insert Into Answers(SrNo,Answer,CorrectAns,QId) Values(@srno,@ans,'" + correct + "',@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@ans", dr[1]);
                    mycomm.Parameters.AddWithValue("@qid", dr[3].ToString());
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //Copy categories and subcategories to new structure
            int srno;
            // As in the other copy methods, read order decides the new zero-based category
            // numbers.
            cmd = new OleDbCommand("Select * from Categories", conn);
            dr = cmd.ExecuteReader();
            srno = 0;
            // Two parallel 50-slot arrays; a 51st category row throws IndexOutOfRangeException
            // when it is stored.
            int[] catids = new int[50];
            int[] maincatids = new int[50];
            //copy categories
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // The Android Categories table has no primary key, so nothing enforces
                    // uniqueness of SrNo; srno never repeats here anyway.
                    mycomm.CommandText = "Insert Into Categories(SrNo,CatName,catmaxscore,catpassscore,catmustpass,numofcatpass) Values(@srno,@cat,@max,@pass,@must,@num)";

                    int cid = dr.GetInt32(0);
                    catids[srno] = cid;
                    maincatids[srno] = srno;

                    mycomm.Parameters.AddWithValue("@srno", srno);
                    mycomm.Parameters.AddWithValue("@cat", dr[1]);
                    mycomm.Parameters.AddWithValue("@max", dr[2]);
                    mycomm.Parameters.AddWithValue("@pass", dr[3]);
                    mycomm.Parameters.AddWithValue("@must", dr[4]);
                    mycomm.Parameters.AddWithValue("@num", dr[5]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    srno++;
                }
            }

            //copy subcategories
            cmd = new OleDbCommand("Select * from Subcategory", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // Searches only the slots filled above. Example: with catids starting 4, 9, 2, a
                // parent of 2 gives maincatid 2, and a parent absent from Categories gives -1.
                int mainid = Array.IndexOf(catids, dr.GetInt32(2), 0, srno);
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Subcategory(subcatid,subcatname,maincatid,subcatmaxscore,subcatpassscore,subcatmustpass,numofsubcatpass) Values(@subid,@catname,@maincatid,@max,@pass,@must,@num)";

                    mycomm.Parameters.AddWithValue("@subid", dr[0]);
                    mycomm.Parameters.AddWithValue("@catname", dr[1]);
                    mycomm.Parameters.AddWithValue("@maincatid", mainid);
                    mycomm.Parameters.AddWithValue("@max", dr[3]);
                    mycomm.Parameters.AddWithValue("@pass", dr[4]);
                    mycomm.Parameters.AddWithValue("@must", dr[5]);
                    mycomm.Parameters.AddWithValue("@num", dr[6]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }


            //copy DragNDrop

            cmd = new OleDbCommand("Select * from DragNDrop Where Question <>'NA'", conn);
            // Rows with a Question of NA or null are skipped.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int quesvisible = 0;
                int ansvisible = 0;
                int cor = 0;
                if (dr.GetBoolean(5) == true)
                {
                    quesvisible = 1;
                }
                if (dr.GetBoolean(6) == true)
                {
                    ansvisible = 1;
                }
                if (dr.GetBoolean(8) == true)
                {
                    cor = 1;
                }

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // Android DragNDrop has no QIndex, so the nine values fill all nine columns by
                    // position.
                    mycomm.CommandText = "Insert Into DragNDrop Values(@srno,@ques,@ans,@ansrand,@anssel,@qvisible,@avisible,@qid,@cor)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@ques", dr[1]);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@ansrand", dr[3]);
                    mycomm.Parameters.AddWithValue("@anssel", dr[4]);
                    mycomm.Parameters.AddWithValue("@qvisible", quesvisible);
                    mycomm.Parameters.AddWithValue("@avisible", ansvisible);
                    mycomm.Parameters.AddWithValue("@qid", dr[7]);
                    mycomm.Parameters.AddWithValue("@cor", cor);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //DragNDrop1

            cmd = new OleDbCommand("Select * from DragDropType1 Where Answer <>''", conn);
            // The Access DragDropType1 table copies into the Android table of the same name,
            // leaving out empty answers.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                int ansvisible = 0;

                if (dr.GetBoolean(1) == true)
                {
                    ansvisible = 1;
                }

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    // Column 1 becomes the 0 or 1 visibility value; the other six columns keep
                    // their order.
                    mycomm.CommandText = "Insert Into DragDropType1(AnsSrno,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) Values(@srno,@avisible,@ans,@ansrand,@anssel,@disp,@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@avisible", ansvisible);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@ansrand", dr[3]);
                    mycomm.Parameters.AddWithValue("@anssel", dr[4]);
                    mycomm.Parameters.AddWithValue("@disp", dr[5]);
                    mycomm.Parameters.AddWithValue("@qid", dr[6]);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //DragNDrop2

            cmd = new OleDbCommand("Select * from DragNDrop1 Where Answer <>'NA'", conn);
            // The Access DragNDrop1 copies into the Android DragNDrop1, leaving out NA answers.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // AnsSel is written as 0 for every row; source column 3 is not read.
                int anssel = 0;

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into DragNDrop1(AnsInd,Question,Answer,AnsSel,Qid) Values(@srno,@ques,@ans,@anssel,@qid)";
                    mycomm.Parameters.AddWithValue("@srno", dr[0]);
                    mycomm.Parameters.AddWithValue("@ques", dr[1]);
                    mycomm.Parameters.AddWithValue("@ans", dr[2]);
                    mycomm.Parameters.AddWithValue("@anssel", anssel);
                    mycomm.Parameters.AddWithValue("@qid", dr[4]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            // Question ids are collected in a first pass; Convert.ToInt32 throws on a null QId.
            List<int> qids = new List<int>();
            cmd = new OleDbCommand("Select DISTINCT(QId) from Coordinates", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                qids.Add(Convert.ToInt32(dr[0]));
            }
            foreach (int id in qids)
            {
                cmd = new OleDbCommand("Select * from Coordinates where Qid=" + id + "", conn);
                dr = cmd.ExecuteReader();
                // Numbering restarts for each question, so SrNo is unique only together with Qid.
                int j = 1;
                while (dr.Read())
                {
                    SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                    using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                    {
                        myconn.Open();
                        mycomm.CommandText = "Insert Into Coordinates(SrNo,CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) Values(@srno,@ctlname,@top,@left,@type,@visible,@width,@height,@qid)";
                        int z = 0;
                        // Column 4 is the visibility flag, which DeleteDataForAndroid later uses
                        // to drop hidden controls.
                        if (dr.GetBoolean(4) == true)
                        {
                            z = 1;
                        }

                        mycomm.Parameters.AddWithValue("@srno", j);
                        mycomm.Parameters.AddWithValue("@ctlname", dr[0]);
                        mycomm.Parameters.AddWithValue("@top", dr[1]);
                        mycomm.Parameters.AddWithValue("@left", dr[2]);
                        mycomm.Parameters.AddWithValue("@type", dr[3]);
                        mycomm.Parameters.AddWithValue("@visible", z);
                        mycomm.Parameters.AddWithValue("@width", dr[5]);
                        mycomm.Parameters.AddWithValue("@height", dr[6]);
                        mycomm.Parameters.AddWithValue("@qid", dr[7]);
                        mycomm.ExecuteNonQuery();
                        myconn.Close();
                    }
                    j++;
                }
            }

            // Image paths are copied four columns at a time, by position.
            cmd = new OleDbCommand("Select * from Type1ImagePath", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Type1ImagePath Values(@img,@qid,@qname,@conf)";
                    mycomm.Parameters.AddWithValue("@img", dr[0]);
                    mycomm.Parameters.AddWithValue("@qid", dr[1]);
                    mycomm.Parameters.AddWithValue("@qname", dr[2]);
                    mycomm.Parameters.AddWithValue("@conf", dr[3]);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy examinfo

            cmd = new OleDbCommand("Select * from examinfo", conn);
            // The counter s replaces examid starting at 1, and source columns 0 to 5 fill the six
            // text columns.
            dr = cmd.ExecuteReader();
            int s = 1;
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into examinfo Values(@num,@ename,@enum,@comp,@auth,@folder,@file)";

                    mycomm.Parameters.AddWithValue("@num", s++);
                    mycomm.Parameters.AddWithValue("@ename", dr[0]);
                    mycomm.Parameters.AddWithValue("@enum", dr[1]);
                    mycomm.Parameters.AddWithValue("@comp", dr[2]);
                    mycomm.Parameters.AddWithValue("@auth", dr[3]);
                    mycomm.Parameters.AddWithValue("@folder", dr[4]);
                    mycomm.Parameters.AddWithValue("@file", dr[5]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy group details

            cmd = new OleDbCommand("Select * from group_details", conn);
            // Group ids are kept from the source; duplicates throw on the primary key.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into group_details Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //Copy Questions details

            cmd = new OleDbCommand("Select * from Questions", conn);
            // Categories were already renumbered above, which this loop depends on for CatInd.
            dr = cmd.ExecuteReader();
            int i = 0;
            int ind = 0;
            int crsid = 0;
            while (dr.Read())
            {
                int qcatid = dr.GetInt32(6);
                // The last of the 50 slots to match decides crsid. If none matches, the previous
                // question's category is kept, or 0 for the first question.
                for (int j = 0; j < 50; j++)
                {
                    if (catids[j] == qcatid)
                    {
                        crsid = maincatids[j];
                    }
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // @subtype carries the same column 10 value that the other copy methods bind
                    // as @subqtype; only the parameter name differs.
                    mycomm.CommandText = "Insert Into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Qsno,bkmark,Subqtype) Values(@id,@name,@lvl,@type,@epath,@grade,@catid,@expln,@subcatid,@qsno,@bk,@subtype)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@lvl", dr[2]);
                    mycomm.Parameters.AddWithValue("@type", dr[3]);
                    mycomm.Parameters.AddWithValue("@epath", dr[4]);
                    mycomm.Parameters.AddWithValue("@grade", dr[5]);
                    mycomm.Parameters.AddWithValue("@catid", crsid);
                    mycomm.Parameters.AddWithValue("@expln", dr[7]);
                    mycomm.Parameters.AddWithValue("@subcatid", dr[8]);
                    // Qsno counts from 1 in read order.
                    mycomm.Parameters.AddWithValue("@qsno", ++i);
                    mycomm.Parameters.AddWithValue("@bk", 0);
                    mycomm.Parameters.AddWithValue("@subtype", dr[10]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    // ind becomes TotalNofQues in both configuration inserts below.
                    ind++;
                }

            }

            //copy user details

            cmd = new OleDbCommand("Select * from Singuser_login", conn);
            // User ids and names are copied by position.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into Singuser_login Values(@id,@name)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            // Android also gets a single Reviews row: SrNo 1, RemindAgain 0 and NeverAsk 0.
            int encid = 1;
            int isreview = 0;

            using (SQLiteConnection conn1 = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand cmd1 = new SQLiteCommand(conn1))
                {
                    conn1.Open();
                    cmd1.CommandText = "Insert Into Reviews Values(@one,@zero,@zero)";
                    cmd1.Parameters.AddWithValue("@one", encid);
                    cmd1.Parameters.AddWithValue("@zero", isreview);
                    cmd1.ExecuteNonQuery();
                    conn1.Close();
                }
            }

            // Eight columns copied by position; SrNo must be unique in the source.
            cmd = new OleDbCommand("Select * from Tbl_Examgrouplink", conn);
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Tbl_Examgrouplink Values(@id,@typeid,@canid,@gname,@ename,@subtest,@sec,@subsec)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@typeid", dr[1]);
                    mycomm.Parameters.AddWithValue("@canid", dr[2]);
                    mycomm.Parameters.AddWithValue("@gname", dr[3]);
                    mycomm.Parameters.AddWithValue("@ename", dr[4]);
                    mycomm.Parameters.AddWithValue("@subtest", dr[5]);
                    mycomm.Parameters.AddWithValue("@sec", dr[6]);
                    mycomm.Parameters.AddWithValue("@subsec", dr[7]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy section

            cmd = new OleDbCommand("Select * from section_details", conn);
            // Sections keep their source ids and group ids.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into section_details Values(@id,@name,@groupid)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@groupid", dr[2]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //copy subsection

            cmd = new OleDbCommand("Select * from subsection_details", conn);
            // Subsections keep their source ids and parent ids.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into subsection_details Values(@id,@name,@sectionid,@groupid)";

                    mycomm.Parameters.AddWithValue("@id", dr[0]);
                    mycomm.Parameters.AddWithValue("@name", dr[1]);
                    mycomm.Parameters.AddWithValue("@sectionid", dr[2]);
                    mycomm.Parameters.AddWithValue("@groupid", dr[3]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }
            }

            //table user_notes

            cmd = new OleDbCommand("Select * from User_Notes", conn);
            // Notes are copied unchanged.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into User_Notes Values(@note,@id)";

                    mycomm.Parameters.AddWithValue("@note", dr[0]);
                    mycomm.Parameters.AddWithValue("@id", dr[1]);

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //copy candidate details

            cmd = new OleDbCommand("Select * from Cand_Details", conn);
            dr = cmd.ExecuteReader();
            // x gives SrNo from 1; the seven source columns follow it in order.
            int x = 1;
            while (dr.Read())
            {

                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    mycomm.CommandText = "Insert Into Cand_Details Values(@sr,@canid,@cname,@emailid,@pass,@adminid,@userid,@profile)";

                    mycomm.Parameters.AddWithValue("@sr", x);
                    mycomm.Parameters.AddWithValue("@canid", dr[0]);
                    mycomm.Parameters.AddWithValue("@cname", dr[1]);
                    mycomm.Parameters.AddWithValue("@emailid", dr[2]);
                    mycomm.Parameters.AddWithValue("@pass", dr[3]);
                    mycomm.Parameters.AddWithValue("@adminid", dr[4]);
                    mycomm.Parameters.AddWithValue("@userid", dr[5]);
                    mycomm.Parameters.AddWithValue("@profile", dr[6]);


                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                    x++;
                }

            }



            //type1fillinblanks

            cmd = new OleDbCommand("Select * from FillNBlankType1 Where Answer <>''", conn);
            // Empty and null answers never reach the loop.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int ansvisible = 0;


                if (dr.GetBoolean(4) == true)
                {
                    ansvisible = 1;
                }
                int anssel = 1;
                // The selection text is reduced to a flag: non-empty gives 1, empty or null gives
                // 0.
                string selected = dr["AnsSel"].ToString();
                if (selected == "")
                {
                    anssel = 0;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();
                    mycomm.CommandText = "Insert Into FillNBlankType1 Values(@Anssrno,@answer,@anssel,@qid,@ansvisible)";
                    mycomm.Parameters.AddWithValue("@Anssrno", dr[0]);
                    mycomm.Parameters.AddWithValue("@answer", dr[1]);
                    mycomm.Parameters.AddWithValue("@anssel", anssel);
                    mycomm.Parameters.AddWithValue("@qid", dr[3]);
                    mycomm.Parameters.AddWithValue("@ansvisible", ansvisible);
                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //Add Records to config table
            cmd = new OleDbCommand("Select * from AdminConfig", conn);
            // One AdminConfig row per source row; SrNo comes from source column 0 and is the
            // primary key, so it must be unique.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // NofQuesPerExam is read from column 4 and must be a 32-bit integer.
                int exqsnp = dr.GetInt32(4);
                int lrn = 0;
                int exm = 0;
                int prv = 0;
                int rvw = 0;
                int defbkmrk = 0;
                int deftimer = 0;
                int finalexam = 0;
                int bkmrkeques = 0;
                int incorques = 0;
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int vcatscr = 0;
                int defuser = 0;
                if (dr.GetBoolean(8) == true)
                {
                    lrn = 1;
                }
                if (dr.GetBoolean(9) == true)
                {
                    exm = 1;
                }
                if (dr.GetBoolean(14) == true)
                {
                    prv = 1;
                }
                if (dr.GetBoolean(15) == true)
                {
                    rvw = 1;
                }
                if (dr.GetBoolean(18) == true)
                {
                    defbkmrk = 1;
                }
                if (dr.GetBoolean(19) == true)
                {
                    deftimer = 1;
                }
                if (dr.GetBoolean(20) == true)
                {
                    defuser = 1;
                }
                if (dr.GetBoolean(21) == true)
                {
                    finalexam = 1;
                }
                if (dr.GetBoolean(22) == true)
                {
                    bkmrkeques = 1;
                }
                if (dr.GetBoolean(23) == true)
                {
                    incorques = 1;
                }
                if (dr.GetBoolean(26) == true)
                {
                    usrslogin = 1;
                }
                if (dr.GetBoolean(28) == true)
                {
                    enablesch = 1;
                }
                if (dr.GetBoolean(30) == true)
                {
                    geo = 1;
                }
                if (dr.GetBoolean(31) == true)
                {
                    otp = 1;
                }
                if (dr.GetBoolean(32) == true)
                {
                    imgcast = 1;
                }
                if (dr.GetBoolean(33) == true)
                {
                    vidcast = 1;
                }
                if (dr.GetBoolean(34) == true)
                {
                    exstatus = 1;
                }
                if (dr.GetBoolean(35) == true)
                {
                    vcatscr = 1;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // Same layout as the iOS insert except that SrNo replaces EIndex. TotalNofQues
                    // is the question count ind, and Nightmode and FullScreen are literal 0.
                    mycomm.CommandText = "Insert Into AdminConfig(SrNo,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,Previous,Review,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,ExamsEnabled,EnableLogin,MinTime,Nightmode,FullScreen,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,viewcatscore)Values(@srno, @examnum, @examname,@etype,'" + ind + "','" + exqsnp + "', @pass, @maxscore, @maxtime, '" + lrn + "', '" + exm + "', '" + prv + "', '" + rvw + "', '" + defbkmrk + "', '" + deftimer + "', '" + finalexam + "', '" + bkmrkeques + "', '" + incorques + "', @examsenabled, '" + usrslogin + "', @mintime, 0, 0,'" + enablesch + "',@starttime,'" + geo + "','" + otp + "','" + imgcast + "','" + vidcast + "','" + exstatus + "','" + vcatscr + "')";
                    // Column 0 is bound as a string and stored in the integer SrNo key.
                    mycomm.Parameters.AddWithValue("@srno", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@examnum", dr[1].ToString());
                    mycomm.Parameters.AddWithValue("@examname", dr[2].ToString());
                    mycomm.Parameters.AddWithValue("@etype", dr[3].ToString());
                    mycomm.Parameters.AddWithValue("@pass", dr[5].ToString());
                    mycomm.Parameters.AddWithValue("@maxscore", dr[6].ToString());
                    mycomm.Parameters.AddWithValue("@maxtime", dr[7].ToString());
                    mycomm.Parameters.AddWithValue("@examsenabled", dr[25].ToString());
                    mycomm.Parameters.AddWithValue("@mintime", dr[27].ToString());
                    mycomm.Parameters.AddWithValue("@starttime", dr[29].ToString());

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            //Add Records to config table
            cmd = new OleDbCommand("Select * from AdminConfig", conn);
            // Read again from the start for the AdminConfigUser copy, since the reader cannot
            // rewind.
            dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int exqsnp = dr.GetInt32(4);
                int lrn = 0;
                int exm = 0;
                int prv = 0;
                int rvw = 0;
                int defbkmrk = 0;
                int deftimer = 0;
                int finalexam = 0;
                int bkmrkeques = 0;
                int incorques = 0;
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int vcatscr = 0;
                int defuser = 0;
                if (dr.GetBoolean(8) == true)
                {
                    lrn = 1;
                }
                if (dr.GetBoolean(9) == true)
                {
                    exm = 1;
                }
                if (dr.GetBoolean(14) == true)
                {
                    prv = 1;
                }
                if (dr.GetBoolean(15) == true)
                {
                    rvw = 1;
                }
                if (dr.GetBoolean(18) == true)
                {
                    defbkmrk = 1;
                }
                if (dr.GetBoolean(19) == true)
                {
                    deftimer = 1;
                }
                if (dr.GetBoolean(20) == true)
                {
                    defuser = 1;
                }
                if (dr.GetBoolean(21) == true)
                {
                    finalexam = 1;
                }
                if (dr.GetBoolean(22) == true)
                {
                    bkmrkeques = 1;
                }
                if (dr.GetBoolean(23) == true)
                {
                    incorques = 1;
                }
                if (dr.GetBoolean(26) == true)
                {
                    usrslogin = 1;
                }
                if (dr.GetBoolean(28) == true)
                {
                    enablesch = 1;
                }
                if (dr.GetBoolean(30) == true)
                {
                    geo = 1;
                }
                if (dr.GetBoolean(31) == true)
                {
                    otp = 1;
                }
                if (dr.GetBoolean(32) == true)
                {
                    imgcast = 1;
                }
                if (dr.GetBoolean(33) == true)
                {
                    vidcast = 1;
                }
                if (dr.GetBoolean(34) == true)
                {
                    exstatus = 1;
                }
                if (dr.GetBoolean(35) == true)
                {
                    vcatscr = 1;
                }
                SQLiteConnection myconn = new SQLiteConnection("data source=" + fpath);
                using (SQLiteCommand mycomm = new SQLiteCommand(myconn))
                {
                    myconn.Open();

                    // Mirrors the AdminConfig insert, so both Android configuration tables start
                    // with the same values.
                    mycomm.CommandText = "Insert Into AdminConfigUser(SrNo,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,Previous,Review,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,ExamsEnabled,EnableLogin,MinTime,Nightmode,FullScreen,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,viewcatscore)Values(@srno, @examnum, @examname,@etype,'" + ind + "','" + exqsnp + "', @pass, @maxscore, @maxtime, '" + lrn + "', '" + exm + "', '" + prv + "', '" + rvw + "', '" + defbkmrk + "', '" + deftimer + "', '" + finalexam + "', '" + bkmrkeques + "', '" + incorques + "', @examsenabled, '" + usrslogin + "', @mintime, 0, 0,'" + enablesch + "',@starttime,'" + geo + "','" + otp + "','" + imgcast + "','" + vidcast + "','" + exstatus + "','" + vcatscr + "')";
                    mycomm.Parameters.AddWithValue("@srno", dr[0].ToString());
                    mycomm.Parameters.AddWithValue("@examnum", dr[1].ToString());
                    mycomm.Parameters.AddWithValue("@examname", dr[2].ToString());
                    mycomm.Parameters.AddWithValue("@etype", dr[3].ToString());
                    mycomm.Parameters.AddWithValue("@pass", dr[5].ToString());
                    mycomm.Parameters.AddWithValue("@maxscore", dr[6].ToString());
                    mycomm.Parameters.AddWithValue("@maxtime", dr[7].ToString());
                    mycomm.Parameters.AddWithValue("@examsenabled", dr[25].ToString());
                    mycomm.Parameters.AddWithValue("@mintime", dr[27].ToString());
                    mycomm.Parameters.AddWithValue("@starttime", dr[29].ToString());

                    mycomm.ExecuteNonQuery();
                    myconn.Close();
                }

            }

            // The OLE DB connection is released only after the last configuration row is written.
            conn.Close();
        }
    }
}
