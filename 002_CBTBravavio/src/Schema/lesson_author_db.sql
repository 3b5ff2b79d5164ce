-- The lesson database author_db.mdb (Jet SQL; the Jet stand-in of stubs/Jet runs it): opened by 002 in the lesson folder,
-- converted by 006. Column order matters: 006 reads every table by position.
CREATE TABLE Tbl_Notes_Category (notes_ind LONG, notes_catname TEXT(255), notes_type TEXT(255), l1id TEXT(255), l2id TEXT(255));
CREATE TABLE Tbl_Notes (notes_ind LONG, notes_title TEXT(255), notes_cont MEMO, notes_type TEXT(255), l1id TEXT(255),
  l2id TEXT(255), l3id TEXT(255), bookmarked YESNO, viewed YESNO, selected YESNO);
CREATE TABLE Cand_Details (candid LONG, candname TEXT(255), candemailid TEXT(255), candpassword TEXT(255), adminid LONG,
  userid TEXT(255), candprofilepic TEXT(255));
CREATE TABLE AdminConfig ([Index] LONG, ExamNum TEXT(255), ExamName TEXT(255), Etype TEXT(255), NofQues LONG, PassPercentage LONG, MaxScore LONG, MaxTime LONG,
  LearnMode YESNO, ExamMode YESNO, SimulatorMode YESNO, BeginScore LONG, IntScore LONG, ExpScore LONG, Previous YESNO, Review YESNO,
  Exams LONG, TrailVersionQuests LONG, BookmarkDef YESNO, Pausetimerdef YESNO, default_user YESNO, FinalExam YESNO,
  BookmarkedQues YESNO, IncorrectQues YESNO, CustomiseExam YESNO, ExamsEnabled TEXT(255), EnableLogin YESNO, MinTime DOUBLE,
  Enablescheduletime YESNO, Starttime TEXT(255), geolocation YESNO, otp YESNO, imagecasting YESNO, videocasting YESNO,
  examstatus YESNO, viewcatscore YESNO);
CREATE TABLE Singuser_login (User_id LONG, User_Name TEXT(255));
CREATE TABLE group_details (groupid LONG, groupname TEXT(255));
CREATE TABLE section_details (sectionid COUNTER, sectionname TEXT(255), groupid DOUBLE);
CREATE TABLE subsection_details (subsectionid COUNTER, subsectionname TEXT(255), sectionid DOUBLE, groupid DOUBLE);
CREATE TABLE Tbl_Examgrouplink (srno COUNTER, typeid TEXT(255), candid LONG, groupname TEXT(255), examname TEXT(255),
  subtestname TEXT(255), sectionname TEXT(255), subsectionname TEXT(255));
