/*
 * Copies an Access database into a new SQLite database in the same folder. ConvertDatabase derives
 * both file paths from a folder and stores them in mpath and fpath. It then deletes any old SQLite
 * file, creates a fresh one, and calls CreateTables followed by InsertData. CreateTables defines
 * nine tables in the empty file, and InsertData reads nine Access tables of the same names row by
 * row into them. Both later methods take their paths only from the fields, so they depend on
 * ConvertDatabase having set those first.
 */
using System;
using System.Linq;
using System.Data.SQLite;
using System.Data.OleDb;
using System.IO;

namespace dllConvertDBLesson
{
    /// <summary>
    /// Holds the two derived paths between calls; each ConvertDatabase call overwrites both fields,
    /// so an instance can be pointed at another folder by calling it again.
    /// </summary>
    public class AccessToSqliteConverter
    {
        /// <summary>
        /// Access source path: the folder plus "/author_db.mdb", with every backslash turned into a
        /// forward slash. InsertData opens it, and it stays empty until ConvertDatabase runs.
        /// </summary>
        public string mpath = "";
        /// <summary>
        /// SQLite target path, built the same way with "/author_db.sqlite"; CreateTables and
        /// InsertData both open their connections on it.
        /// </summary>
        public string fpath = "";

        /// <summary>
        /// Takes a folder path, not a file, because both file names are appended to it. Returns
        /// true whenever it returns, since no step catches errors. A failed table creation or copy
        /// surfaces as an exception instead, and rows already inserted stay in the SQLite file.
        /// </summary>
        public bool ConvertDatabase(string mdbFilepath)
        {
            // Example: "C:\data" gives "C:\data/author_db.sqlite", which the Replace below turns
            // into "C:/data/author_db.sqlite".
            string SQLDBPath = mdbFilepath + "/author_db.sqlite";
            string MDBPath = mdbFilepath + "/author_db.mdb";

            fpath = SQLDBPath.Replace("\\", "/");
            mpath = MDBPath.Replace("\\", "/");

            // The old file must go because CreateTables issues plain CREATE TABLE statements,
            // which fail on tables that already exist.
            if (File.Exists(fpath))
            {
                File.Delete(fpath);
            }
            // CreateFile makes an empty database file at fpath; the tables are added in the next
            // step.
            SQLiteConnection.CreateFile(fpath);

            // Order matters here: every insert in InsertData targets a table created by
            // CreateTables.
            CreateTables();
            InsertData();

            return true;
        }

        /// <summary>
        /// Runs nine CREATE TABLE statements in sequence through one connection and one command,
        /// changing only CommandText. Column order in these statements is part of the contract with
        /// InsertData. Six of its inserts use Values(...) without a column list, so moving a column
        /// here would shift which source value lands in it.
        /// </summary>
        public void CreateTables()
        {
            // Singuser_login, both notes tables and the three *_details tables use AUTOINCREMENT
            // keys, so an insert that leaves the key out gets the next number. InsertData relies
            // on this only for Tbl_Notes_category and Tbl_Notes.
            string cmds1 = "CREATE TABLE `Singuser_login` (\r\n\t        `User_id`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t        `User_Name`\tTEXT\r\n            )";
            string cmds2 = "CREATE TABLE `Tbl_Notes_category` (\r\n\t        `SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t        `notes_ind`\tINTEGER DEFAULT 0,\r\n            `notes_catname`\tVARCHAR(500) DEFAULT NULL,\r\n            `notes_type`\tVARCHAR(100) DEFAULT NULL,\r\n            `l1id`\tVARCHAR(100) DEFAULT NULL,\r\n            `l2id`\tVARCHAR(100) DEFAULT NULL\r\n            )";
            string cmds3 = "CREATE TABLE `Tbl_Notes` (\r\n\t        `SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t        `notes_ind`\tINTEGER DEFAULT 0,\r\n            `notes_title`\tVARCHAR(500) DEFAULT NULL,\r\n            `notes_cont`\tVARCHAR(5000) DEFAULT NULL,\r\n            `notes_type`\tVARCHAR(100) DEFAULT NULL,\r\n            `l1id`\tVARCHAR(100) DEFAULT NULL,\r\n            `l2id`\tVARCHAR(100) DEFAULT NULL,\r\n            `l3id`\tVARCHAR(100) DEFAULT NULL,\r\n            `bookmarked`\tINTEGER DEFAULT 0,\r\n            `viewed`\tINTEGER DEFAULT 0,\r\n            `selected`\tINTEGER DEFAULT 0\r\n            )";
            // Cand_Details, Tbl_Examgrouplink and AdminConfig declare SrNo as primary key without
            // AUTOINCREMENT. Each insert into them must therefore supply a distinct SrNo, or
            // SQLite rejects the row with a constraint error.
            string cmds4 = "CREATE TABLE `Cand_Details` (\r\n\t            `SrNo`\tINTEGER DEFAULT 0,    \r\n\t            `candid`\tINTEGER DEFAULT 0,\r\n                `candname`\tVARCHAR(100) DEFAULT NULL,\r\n                `candemailid`\tVARCHAR(500) DEFAULT NULL,\r\n\t            `candpassword`\tVARCHAR(500) DEFAULT NULL,\r\n                `adminid`\tINTEGER DEFAULT 0,\r\n                `userid`\tVARCHAR(100) DEFAULT NULL,\r\n                `candprofilepic` VARCHAR(100) DEFAULT NULL,\r\n                PRIMARY KEY(SrNo)\r\n            )";
            string cmds5 = "CREATE TABLE `Tbl_Examgrouplink` (\r\n\t            `SrNo`\tINTEGER DEFAULT 0,\r\n                `typeid`\tVARCHAR(50) DEFAULT NULL,\r\n\t            `candid`\tINTEGER DEFAULT 0,\r\n\t            `groupname`\tVARCHAR(50) DEFAULT 'NA',\r\n\t            `examname`\tVARCHAR(50) DEFAULT 'NA',\r\n                `subtestname`\tVARCHAR(50) DEFAULT 'NA',\r\n                `sectionname`\tVARCHAR(100) DEFAULT 'NA',\r\n                `subsectionname`\tVARCHAR(50) DEFAULT 'NA',\r\n            PRIMARY KEY(SrNo)\r\n            )";
            string cmds6 = "CREATE TABLE `group_details` (\r\n\t            `groupid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t            `groupname`\tVARCHAR(50) DEFAULT NULL\r\n            )";
            // The groupid and sectionid columns of section_details and subsection_details are
            // plain integers with no foreign key constraint, so InsertData may fill these tables
            // in any order.
            string cmds7 = "CREATE TABLE `section_details` (\r\n\t            `sectionid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t            `sectionname`\tVARCHAR(100) DEFAULT NULL,\r\n                `groupid` INTEGER DEFAULT 0\r\n            )";
            string cmds8 = "CREATE TABLE `subsection_details` (\r\n\t            `subsectionid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t            `subsectionname`\tVARCHAR(100) DEFAULT NULL,\r\n                `sectionid` INTEGER DEFAULT 0,\r\n                `groupid` INTEGER DEFAULT 0\r\n            )";
            // AdminConfig's column defaults do not come into play during conversion, because
            // InsertData names and binds every one of its columns.
            string cmds9 = "CREATE TABLE `AdminConfig` (\r\n\t            `SrNo`\tINTEGER DEFAULT 0,\r\n\t            `ExamNum`\tVARCHAR(50) DEFAULT NULL,\r\n\t            `ExamName`\tVARCHAR(50) DEFAULT NULL,\r\n                `Etype`\tVARCHAR(50) DEFAULT NULL,\r\n\t            `TotalNofQues`\tINTEGER DEFAULT 0,\r\n\t            `NofQuesPerExam`\tINTEGER DEFAULT 0,\r\n\t            `PassPercentage`\tINTEGER DEFAULT 0,\r\n\t            `MaxScore`\tINTEGER DEFAULT 0,\r\n\t            `MaxTime`\tINTEGER DEFAULT 0,\r\n                `LearnMode`\tINTEGER DEFAULT 0,\r\n                `ExamMode`\tINTEGER DEFAULT 0,\r\n                `SimulatorMode`\tINTEGER DEFAULT 0,\r\n                `BeginScore`\tINTEGER DEFAULT 1,\r\n                `IntScore`\tINTEGER DEFAULT 1,\r\n                `ExpScore`\tINTEGER DEFAULT 1,\r\n                `Previous`\tINTEGER DEFAULT 0,    \r\n                `Review`\tINTEGER DEFAULT 0,\r\n                `Exams`\tINTEGER DEFAULT 0,\r\n                `BookmarkDef`\tINTEGER DEFAULT 0,    \r\n                `PauseTimerDef`\tINTEGER DEFAULT 0,\r\n                `FinalExam`\tINTEGER DEFAULT 0,\r\n                `BookmarkedQues`\tINTEGER DEFAULT 0,\r\n                `IncorrectQues`\tINTEGER DEFAULT 0,\r\n                `CustomiseExam`\tINTEGER DEFAULT 0,\r\n                `ExamsEnabled`\tINTEGER DEFAULT 0,\r\n                `EnableLogin`\tINTEGER DEFAULT 0,\r\n                `MinTime`\tINTEGER DEFAULT 0,\t            \r\n                `Enablescheduletime`\tINTEGER DEFAULT 0,\r\n                `Starttime`\tVARCHAR(50) DEFAULT NULL,\r\n                `geolocation` INTEGER DEFAULT 0,\r\n                `otp`\tINTEGER DEFAULT 0,\r\n                `imagecasting`\tINTEGER DEFAULT 0,\r\n                `videocasting`\tINTEGER DEFAULT 0,\r\n                `examstatus`\tINTEGER DEFAULT 0,\r\n                `Nightmode`\tINTEGER DEFAULT 0,\r\n\t            `FullScreen`\tINTEGER DEFAULT 0,\r\n                `viewcatscore`\tINTEGER DEFAULT 0,                \r\n\t            PRIMARY KEY(SrNo)\r\n            ) ";

            using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                {
                    // The connection opens after the command is bound to it. If any statement
                    // throws, the remaining tables are not created and the using blocks close the
                    // connection.
                    fcon.Open();
                    fcmd.CommandText = cmds1;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds2;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds3;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds4;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds5;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds6;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds7;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds8;
                    fcmd.ExecuteNonQuery();

                    fcmd.CommandText = cmds9;
                    fcmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Copies nine Access tables into the SQLite file one at a time, always in the same
        /// pattern. For each table it runs a fresh OleDbCommand and reader over "Select * from"
        /// that table. For each source row it then opens a new SQLite connection, runs one
        /// parameterized INSERT and closes. Source columns are taken by position (dr[0], dr[1],
        /// ...), so the Access column order decides where each value lands.
        /// </summary>
        private void InsertData()
        {
            // Opens the Access file through the Jet 4.0 OLE DB provider, with the database
            // password in the connection string; this one connection serves all nine reads.
            OleDbConnection con = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mpath + ";Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER");
            // Declared outside the try so the finally block can release whichever reader and
            // command were last assigned.
            OleDbDataReader dr = null;
            OleDbCommand com = null;

            try
            {
            // If Open fails, dr and com are still null, and the finally block only closes and
            // disposes the connection.
            con.Open();

            com = new OleDbCommand();
            com.CommandText = "Select * from Singuser_login";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                // A new SQLite connection per row, with no surrounding transaction, so each insert
                // commits on its own.
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // Positional values: dr[0] fills User_id and dr[1] fills User_Name, so the
                        // source keys are kept rather than renumbered.
                        fcmd.CommandText = "Insert Into Singuser_login Values(@id,@name)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@name", dr[1]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            // The previous reader is closed and its command disposed before the variables are
            // reused for the next table, so the finally block has only the last pair left to
            // release.
            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from subsection_details";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // Four positional values in the column order of subsection_details: id,
                        // name, sectionid, groupid.
                        fcmd.CommandText = "Insert Into subsection_details Values(@id,@name,@sectionid,@groupid)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@name", dr[1]);
                        fcmd.Parameters.AddWithValue("@sectionid", dr[2]);
                        fcmd.Parameters.AddWithValue("@groupid", dr[3]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from group_details";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // Keeps the source groupid, so section_details and subsection_details rows
                        // that refer to it still match after the copy.
                        fcmd.CommandText = "Insert Into group_details Values(@id,@name)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@name", dr[1]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from Tbl_Examgrouplink";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // Eight positional values. SrNo comes from dr[0], so two source rows with
                        // the same first column would make this insert throw and end the copy.
                        fcmd.CommandText = "Insert Into Tbl_Examgrouplink Values(@id,@typeid,@canid,@gname,@ename,@subtest,@sec,@subsec)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@typeid", dr[1]);
                        fcmd.Parameters.AddWithValue("@canid", dr[2]);
                        fcmd.Parameters.AddWithValue("@gname", dr[3]);
                        fcmd.Parameters.AddWithValue("@ename", dr[4]);
                        fcmd.Parameters.AddWithValue("@subtest", dr[5]);
                        fcmd.Parameters.AddWithValue("@sec", dr[6]);
                        fcmd.Parameters.AddWithValue("@subsec", dr[7]);
                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from section_details";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // Three positional values: sectionid, sectionname and groupid, with the
                        // source sectionid kept so subsection_details rows still refer to it.
                        fcmd.CommandText = "Insert Into section_details Values(@id,@name,@groupid)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@name", dr[1]);
                        fcmd.Parameters.AddWithValue("@groupid", dr[2]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from Cand_Details";
            com.Connection = con;
            dr = com.ExecuteReader();
            // Cand_Details gets fresh SrNo values counting from 1 in read order, not from a source
            // column: three source rows become 1, 2 and 3. The first seven source columns shift
            // one place right, so dr[0] lands in candid and dr[6] in candprofilepic.
            int srno = 1;
            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        fcmd.CommandText = "Insert Into Cand_Details Values(@sr,@canid,@cname,@emailid,@pass,@adminid,@userid,@profile)";
                        fcmd.Parameters.AddWithValue("@sr", srno);
                        fcmd.Parameters.AddWithValue("@canid", dr[0]);
                        fcmd.Parameters.AddWithValue("@cname", dr[1]);
                        fcmd.Parameters.AddWithValue("@emailid", dr[2]);
                        fcmd.Parameters.AddWithValue("@pass", dr[3]);
                        fcmd.Parameters.AddWithValue("@adminid", dr[4]);
                        fcmd.Parameters.AddWithValue("@userid", dr[5]);
                        fcmd.Parameters.AddWithValue("@profile", dr[6]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }

                    // The counter advances once per row, after that row's insert has run.
                    srno += 1;
                }
            }

            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from Tbl_Notes_category";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // SrNo is left out, so AUTOINCREMENT numbers these rows in read order. The
                        // first five source columns fill notes_ind through l2id, with dr[0] going
                        // to notes_ind.
                        fcmd.CommandText = "Insert Into Tbl_Notes_category(notes_ind,notes_catname,notes_type,l1id,l2id) Values(@id,@name,@type,@l1,@l2)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@name", dr[1]);
                        fcmd.Parameters.AddWithValue("@type", dr[2]);
                        fcmd.Parameters.AddWithValue("@l1", dr[3]);
                        fcmd.Parameters.AddWithValue("@l2", dr[4]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from Tbl_Notes";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();
                        // Same pattern as the category copy: SrNo is generated, and source columns
                        // 0 to 9 fill notes_ind through selected in that order.
                        fcmd.CommandText = "Insert Into Tbl_Notes(notes_ind,notes_title,notes_cont,notes_type,l1id,l2id,l3id,bookmarked,viewed,selected) Values(@id,@name,@content,@type,@l1,@l2,@l3,@bk,@vi,@sel)";
                        fcmd.Parameters.AddWithValue("@id", dr[0]);
                        fcmd.Parameters.AddWithValue("@name", dr[1]);
                        fcmd.Parameters.AddWithValue("@content", dr[2]);
                        fcmd.Parameters.AddWithValue("@type", dr[3]);
                        fcmd.Parameters.AddWithValue("@l1", dr[4]);
                        fcmd.Parameters.AddWithValue("@l2", dr[5]);
                        fcmd.Parameters.AddWithValue("@l3", dr[6]);
                        fcmd.Parameters.AddWithValue("@bk", dr[7]);
                        fcmd.Parameters.AddWithValue("@vi", dr[8]);
                        fcmd.Parameters.AddWithValue("@sel", dr[9]);

                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }


            dr.Close();
            com.Dispose();
            com = new OleDbCommand();
            com.CommandText = "Select * from AdminConfig";
            com.Connection = con;
            dr = com.ExecuteReader();

            while (dr.Read())
            {
                // TotalNofQues is always written as 1, whatever the source row holds. The source's
                // column 4 goes to NofQuesPerExam through exqsnp instead.
                int exqs = 1;
                
                // GetInt32 needs a 32-bit integer at column 4. A null or another type throws, and
                // the finally block then closes the Access side.
                int exqsnp = dr.GetInt32(4);
                // Source columns 11, 12, 13 and 17 are not read anywhere in this loop.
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
                int usrslogin = 0;
                int enablesch = 0;
                int geo = 0;
                int otp = 0;
                int imgcast = 0;
                int vidcast = 0;
                int exstatus = 0;
                int custexam = 0;
                int vcatscr= 0;
                // Column 16 is copied as a number into Exams, unlike the neighbouring flag
                // columns, which are read as booleans.
                int exams = dr.GetInt32(16);
                int defuser = 0;

                // Each flag becomes 1 when the source value is true and stays 0 otherwise. For
                // example, a row with column 8 true and column 9 false gives LearnMode 1 and
                // ExamMode 0. GetBoolean needs a boolean column, and a null there throws.
                if (dr.GetBoolean(8)){lrn = 1;}
                if (dr.GetBoolean(9)) { exm = 1; }
                if (dr.GetBoolean(10)) { sim = 1; }
                if (dr.GetBoolean(14)) { prv = 1; }
                if (dr.GetBoolean(15)) { rvw = 1; }
                if (dr.GetBoolean(18)) { defbkmrk = 1; }
                if (dr.GetBoolean(19)) { deftimer = 1; }
                if (dr.GetBoolean(20)) { defuser = 1; }

                if (dr.GetBoolean(21)) { finalexam = 1; }
                if (dr.GetBoolean(22)) { bkmrkeques = 1; }
                if (dr.GetBoolean(23)) { incorques = 1; }
                if (dr.GetBoolean(24)) { custexam= 1; }
                // Column 25 is skipped by the flag checks and copied as text into ExamsEnabled
                // further down, while column 26 becomes the EnableLogin flag.
                if (dr.GetBoolean(26)) { usrslogin = 1; }
                if (dr.GetBoolean(28)) { enablesch = 1; }
                if (dr.GetBoolean(30)) { geo = 1; }
                if (dr.GetBoolean(31)) { otp = 1; }
                if (dr.GetBoolean(32)) { imgcast = 1; }
                if (dr.GetBoolean(33)) { vidcast = 1; }
                if (dr.GetBoolean(34)) { exstatus = 1; }
                if (dr.GetBoolean(35)) { vcatscr = 1; }

                // un (0) fills Nightmode and FullScreen, and def (1) fills BeginScore,
                // IntScore and ExpScore. So these five columns always get fixed values, not source
                // values.
                int un = 0;
                int def = 1;

                using (SQLiteConnection fcon = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand fcmd = new SQLiteCommand(fcon))
                    {
                        fcon.Open();

                        // The two halves of the statement are joined with no space, giving
                        // "...viewcatscore)Values(...". SQLite still parses this, because the
                        // closing parenthesis ends the preceding token.
                        fcmd.CommandText = "Insert Into AdminConfig(SrNo,ExamNum,ExamName,Etype,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,BookmarkDef,PauseTimerDef,FinalExam,BookmarkedQues,IncorrectQues,CustomiseExam,ExamsEnabled,EnableLogin,MinTime,Enablescheduletime,Starttime,geolocation,otp,imagecasting,videocasting,examstatus,Nightmode,FullScreen,viewcatscore)";
                        fcmd.CommandText += "Values(@sr,@enum,@ename,@etype,@totq,@qpe,@passp,@maxs,@maxt,@lm,@em,@sm,@bs,@is,@es,@prev,@rev,@exams,@bkd,@ptd,@fe,@bkq,@incq,@cust,@eenabled,@login,@mint,@sched,@start,@geo,@otp,@img,@vid,@status,@night,@full,@vcs)";
                        // Every value is bound as a string through ToString(), and SQLite's column
                        // affinity turns numeric text such as "1" back into an integer in INTEGER
                        // columns. A null source field becomes an empty string here rather than
                        // NULL, because DBNull's ToString returns an empty string.
                        fcmd.Parameters.AddWithValue("@sr", dr[0].ToString());
                        fcmd.Parameters.AddWithValue("@enum", dr[1].ToString());
                        fcmd.Parameters.AddWithValue("@ename", dr[2].ToString());
                        fcmd.Parameters.AddWithValue("@etype", dr[3].ToString());
                        // TotalNofQues takes the constant held in exqs, while NofQuesPerExam takes
                        // the integer read from column 4.
                        fcmd.Parameters.AddWithValue("@totq", exqs.ToString());
                        fcmd.Parameters.AddWithValue("@qpe", exqsnp.ToString());
                        fcmd.Parameters.AddWithValue("@passp", dr[5].ToString());
                        fcmd.Parameters.AddWithValue("@maxs", dr[6].ToString());
                        fcmd.Parameters.AddWithValue("@maxt", dr[7].ToString());
                        fcmd.Parameters.AddWithValue("@lm", lrn.ToString());
                        fcmd.Parameters.AddWithValue("@em", exm.ToString());
                        fcmd.Parameters.AddWithValue("@sm", sim.ToString());
                        fcmd.Parameters.AddWithValue("@bs", def.ToString());
                        fcmd.Parameters.AddWithValue("@is", def.ToString());
                        fcmd.Parameters.AddWithValue("@es", def.ToString());
                        // From here each flag fills the column it is named after, as in
                        // dllConvertDB: prv (column 14) lands in Previous, defbkmrk (column 18) in
                        // BookmarkDef.
                        fcmd.Parameters.AddWithValue("@prev", prv.ToString());
                        fcmd.Parameters.AddWithValue("@rev", rvw.ToString());
                        fcmd.Parameters.AddWithValue("@exams", exams.ToString());
                        fcmd.Parameters.AddWithValue("@bkd", defbkmrk.ToString());
                        fcmd.Parameters.AddWithValue("@ptd", deftimer.ToString());
                        fcmd.Parameters.AddWithValue("@fe", finalexam.ToString());
                        fcmd.Parameters.AddWithValue("@bkq", bkmrkeques.ToString());
                        fcmd.Parameters.AddWithValue("@incq", incorques.ToString());
                        fcmd.Parameters.AddWithValue("@cust", custexam.ToString());
                        // ExamsEnabled, MinTime and Starttime copy source columns 25, 27 and 29
                        // straight through as text.
                        fcmd.Parameters.AddWithValue("@eenabled", dr[25].ToString());
                        fcmd.Parameters.AddWithValue("@login", usrslogin.ToString());
                        fcmd.Parameters.AddWithValue("@mint", dr[27].ToString());
                        fcmd.Parameters.AddWithValue("@sched", enablesch.ToString());
                        fcmd.Parameters.AddWithValue("@start", dr[29].ToString());
                        fcmd.Parameters.AddWithValue("@geo", geo.ToString());
                        fcmd.Parameters.AddWithValue("@otp", otp.ToString());
                        fcmd.Parameters.AddWithValue("@img", imgcast.ToString());
                        fcmd.Parameters.AddWithValue("@vid", vidcast.ToString());
                        fcmd.Parameters.AddWithValue("@status", exstatus.ToString());
                        fcmd.Parameters.AddWithValue("@night", un.ToString());
                        fcmd.Parameters.AddWithValue("@full", un.ToString());
                        // viewcatscore receives vcatscr (column 35). defuser (column 20,
                        // default_user) is read above but not bound.
                        fcmd.Parameters.AddWithValue("@vcs", vcatscr.ToString());

                        // One AdminConfig row is written per source row. SrNo comes from dr[0] and
                        // is the primary key, so a repeated value throws here.
                        fcmd.ExecuteNonQuery();

                        fcon.Close();
                    }
                }

            }

            }
            finally
            {
            // The source reader, command and connection are closed on every path, including
            // after an exception.
            if (dr != null) { dr.Close(); }
            if (com != null) { com.Dispose(); }
            // The connection is closed last, after the reader and command that used it have been
            // released.
            con.Close();
            con.Dispose();
            }
        }
    }
}
