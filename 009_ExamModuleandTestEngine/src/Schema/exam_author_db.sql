-- The exam database author_db.mdb (Jet SQL; the Jet stand-in of stubs/Jet runs it): written by 009, packed by its export,
-- converted by 001, opened by 003 and 005. Column order matters: the programs read several tables by position.
CREATE TABLE AdminConfig ([Index] LONG, ExamNum TEXT(255), ExamName TEXT(255), Etype TEXT(255), NofQues LONG, PassPercentage LONG, MaxScore LONG, MaxTime LONG,
  LearnMode YESNO, ExamMode YESNO, SimulatorMode YESNO, BeginScore LONG, IntScore LONG, ExpScore LONG, Previous YESNO, Review YESNO,
  Exams LONG, TrailVersionQuests LONG, BookmarkDef YESNO, Pausetimerdef YESNO, default_user YESNO, FinalExam YESNO,
  BookmarkedQues YESNO, IncorrectQues YESNO, CustomiseExam YESNO, ExamsEnabled TEXT(255), EnableLogin YESNO, MinTime DOUBLE,
  Enablescheduletime YESNO, Starttime TEXT(255), geolocation YESNO, otp YESNO, imagecasting YESNO, videocasting YESNO,
  examstatus YESNO, viewcatscore YESNO);
CREATE TABLE AdminDef ([Index] LONG, ExamNameDef TEXT(255), EtypeDef TEXT(255), NofQuesDef LONG, PassPercentageDef LONG,
  MaxScoreDef LONG, MaxTimeDef LONG, LearnModeDef YESNO, ExamModeDef YESNO, SimulatorModeDef YESNO, BeginScoreDef LONG,
  IntScoreDef LONG, ExpScoreDef LONG, PreviousDef YESNO, ReviewDef YESNO, ExamsDef LONG, TrailVersionQuestsDef LONG,
  ExamNum TEXT(255), BookmarkDef YESNO, Pausetimerdef YESNO, default_user YESNO, FinalExamDef YESNO, BookmarkedQuesDef YESNO,
  IncorrectQuesDef YESNO, CustomiseExamDef YESNO, ExamsEnabled TEXT(255), EnableLogin YESNO, MinTime DOUBLE,
  Enablescheduletime YESNO, Starttime TEXT(255), geolocation YESNO, otp YESNO, imagecasting YESNO, videocasting YESNO,
  examstatus YESNO, viewcatscore YESNO);
CREATE TABLE Questions (QId LONG, QName MEMO, DiffLevel TEXT(255), QType TEXT(255), ExhibitPath TEXT(255), Grade DOUBLE,
  CatInd LONG, Expln MEMO, subcatind DOUBLE, QSno DOUBLE, Subqtype TEXT(255), EnteredBy TEXT(255), LastEditedBy TEXT(255));
CREATE TABLE Answers ([Index] LONG, Answer MEMO, CorrectAns YESNO, QId LONG);
CREATE TABLE Categories ([Index] LONG, CatName TEXT(255), catmaxscore DOUBLE, catpassscore DOUBLE, catmustpass YESNO, numofcatpass DOUBLE);
CREATE TABLE Subcategory (subcatid LONG, subcatname TEXT(255), maincatid LONG, subcatmaxscore DOUBLE, subcatpassscore DOUBLE,
  subcatmustpass YESNO, numofsubcatpass DOUBLE);
CREATE TABLE Type1ImagePath (ImgPathType1 TEXT(255), QID LONG, QName MEMO, conf_filepath TEXT(255));
CREATE TABLE Coordinates (CtlName TEXT(255), CtlTop DOUBLE, CtlLeft DOUBLE, CtlType TEXT(255), CtlVisible YESNO, CtlWidth DOUBLE,
  CtlHeight DOUBLE, Qid LONG);
CREATE TABLE DragNDrop (AnsSrno LONG, Question MEMO, Answer MEMO, AnsRand LONG, AnsSel LONG, Quesctlvisible YESNO,
  AnsCtlvisible YESNO, Qid LONG, AnsCor YESNO);
CREATE TABLE DragDropType1 (AnsSrNo LONG, AnsCtlVisible YESNO, Answer MEMO, AnsRnd LONG, AnsSel MEMO, Dispcoranssrno LONG, Qid LONG);
CREATE TABLE DragNDrop1 (AnsInd LONG, Question MEMO, Answer MEMO, AnsSel TEXT(255), QId LONG);
CREATE TABLE FillNBlankType1 (AnsSrNo INTEGER, Answer MEMO, AnsSel MEMO, QID DOUBLE, AnsCtlVisible YESNO);
CREATE TABLE HSImgCoord (CtlName TEXT(255), CtlType TEXT(255), CtlTop DOUBLE, CtlLeft DOUBLE, CtlWidth DOUBLE, CtlHeight DOUBLE,
  QID LONG, CtlPath TEXT(255));
CREATE TABLE HsIconCoord (CtlName TEXT(255), CtlType TEXT(255), Ctltop DOUBLE, CtlLeft DOUBLE, CtlWidth DOUBLE, CtlHeight DOUBLE,
  QID LONG, CtlPath TEXT(255), AnsCor YESNO);
CREATE TABLE Testlet_ScmQus (Qid LONG, ScQname MEMO, NoofQus LONG, Exp_Path TEXT(255));
CREATE TABLE Testlet_ScsubQus (SubQid LONG, SubQname MEMO, SubQtype TEXT(255), Qid LONG, score DOUBLE);
CREATE TABLE Testlet_ScAns (AnsId LONG, Answer MEMO, CorrectAns YESNO, SubQid LONG, Qid LONG, AnsSel DOUBLE);
CREATE TABLE tblhtmlfilepath (Qid LONG, htmlfilepath TEXT(255), expln MEMO);
CREATE TABLE examinfo (examname TEXT(255), examnumber TEXT(255), companyname TEXT(255), authorname TEXT(255),
  examfoldername TEXT(255), examfilepath TEXT(255));
CREATE TABLE Cand_Details (candid LONG, candname TEXT(255), candemailid TEXT(255), candpassword TEXT(255), adminid TEXT(255),
  user_id TEXT(255), candprofpic TEXT(255));
CREATE TABLE Singuser_login (User_id LONG, User_Name TEXT(255));
CREATE TABLE group_details (groupid LONG, groupname TEXT(255));
CREATE TABLE section_details (sectionid COUNTER, sectionname TEXT(255), groupid DOUBLE);
CREATE TABLE subsection_details (subsectionid COUNTER, subsectionname TEXT(255), sectionid DOUBLE, groupid DOUBLE);
CREATE TABLE Tbl_Examgrouplink (srno COUNTER, typeid TEXT(255), candid LONG, groupname TEXT(255), examname TEXT(255),
  subtestname TEXT(255), sectionname TEXT(255), subsectionname TEXT(255));
CREATE TABLE admin_login (useremailid TEXT(255), userpass TEXT(255), logged YESNO);
CREATE TABLE User_login (user_emailid TEXT(255), User_pass TEXT(255));
CREATE TABLE user_font (font_size DOUBLE, exammode YESNO);
CREATE TABLE User_Notes (notesfor_ques MEMO, Qid LONG);
CREATE TABLE QuestIds ([Index] LONG, QId LONG, Attempted YESNO, Bookmarked YESNO, Incorrect YESNO);
CREATE TABLE AnsIds ([Index] LONG, AnsId LONG, Qid LONG);
CREATE TABLE AnsSelected (QId LONG, Answer LONG);
CREATE TABLE Question_status (Qind DOUBLE, Qid DOUBLE, timetakentoviewques DOUBLE, last_attempted YESNO, time_remained TEXT(255),
  uemailid TEXT(255));
CREATE TABLE BookMark (QId LONG, BookMarkDesc MEMO, Deleted YESNO);
CREATE TABLE BookMark_lmode (QId LONG, BookMarkDesc MEMO, Deleted YESNO);
CREATE TABLE BookMarkExam (QId LONG, BookMarkDesc MEMO, Deleted YESNO);
CREATE TABLE incorrectques (Qid LONG);
CREATE TABLE incorrectques_lmode (Qid LONG);
CREATE TABLE incorrectquesexam (Qid LONG);
CREATE TABLE Cust_Ques (Qid LONG, catind LONG);
CREATE TABLE Cust_Ques_Exam (Qid DOUBLE, catind DOUBLE, custexamind DOUBLE);
CREATE TABLE User_Cust_Exam (custexamind DOUBLE, custexamname TEXT(255));
CREATE TABLE DemoQuest (QId LONG);
CREATE TABLE tbl_temppreview (statusof_preview YESNO);
CREATE TABLE ResultsBrief ([Index] LONG, CandidateName TEXT(255), UserName TEXT(255), ExamName TEXT(255), ExDate TEXT(255),
  ExTime TEXT(255), Score DOUBLE, PassScore DOUBLE, MaxScore DOUBLE, Percentage DOUBLE, Result TEXT(255), FileName TEXT(255),
  ExamNum TEXT(255), Exammode TEXT(255));
CREATE TABLE Muser_ResultsBrief ([Index] LONG, CandidateName TEXT(255), UserName TEXT(255), ExamName TEXT(255), ExDate TEXT(255),
  ExTime TEXT(255), Score DOUBLE, PassScore DOUBLE, MaxScore DOUBLE, Percentage DOUBLE, Result TEXT(255), FileName TEXT(255),
  ExamNum TEXT(255), Exammode TEXT(255));
