-- ExamDetails.mdb of the launcher (ProgramData\BravavioEnterprise). ExamInfo, ExamInfoPPE and NotesInfo are caches of
-- the installed tests, paper tests and lessons, rebuilt from the folders at every start; the code inserts by position,
-- so the column order matters. CodeInfo holds the product code the activation reads (Product_Name 'ITE').
CREATE TABLE ExamInfo (SrNo INTEGER, ExamNum TEXT(255), ExamTitle TEXT(255), ExamPath MEMO, ExamDate TEXT(50), ExamAuthor TEXT(255), ExamVersion TEXT(50));
CREATE TABLE ExamInfoPPE (SrNo INTEGER, ExamNum TEXT(255), ExamTitle TEXT(255), ExamPath MEMO, ExamDate TEXT(50), ExamAuthor TEXT(255), ExamVersion TEXT(50));
CREATE TABLE NotesInfo (SrNo INTEGER, NotesName TEXT(255), NotesTitle TEXT(255), NotesPath MEMO, NotesDate TEXT(50), NotesAuthor TEXT(255), NotesVersion TEXT(50));
CREATE TABLE CodeInfo (Product_Code TEXT(50), Product_Name TEXT(50));
