-- Smallest paper exam for the tests of 005: one exam assigned to one group with one candidate, three questions.
INSERT INTO AdminConfig ([Index], ExamNum, ExamName, Etype, NofQues, PassPercentage, MaxScore, MaxTime, Exams, default_user) VALUES (1, 'PE-01', 'Physics', 'PPE', 3, 50, 30, 30, 1, False);
INSERT INTO Singuser_login (User_id, User_Name) VALUES (7, 'admin');
INSERT INTO Cand_Details (candid, candname, candemailid, candpassword, adminid, user_id, candprofpic) VALUES (1, 'Asha Rao', 'asha@example.org', 'c2VjcmV0MQ==', '7', 'asha01', 'NA');
INSERT INTO Tbl_Examgrouplink (typeid, candid, groupname, examname, subtestname, sectionname, subsectionname) VALUES ('pg', 0, 'Class10', 'Physics', 'NA', 'SecA', 'Sub1');
INSERT INTO Tbl_Examgrouplink (typeid, candid, groupname, examname, subtestname, sectionname, subsectionname) VALUES ('cg', 1, 'Class10', '', '', 'SecA', 'Sub1');
INSERT INTO Categories ([Index], CatName) VALUES (1, 'Mechanics');
INSERT INTO Questions (QId, QName, DiffLevel, QType, ExhibitPath, Grade, CatInd) VALUES (1, 'State Newton''s first law and give an example.', 'B', 'S', '', 10, 1);
INSERT INTO Questions (QId, QName, DiffLevel, QType, ExhibitPath, Grade, CatInd) VALUES (2, '<p>Derive <b>v = u + at</b> from the definition of acceleration.</p>', 'I', 'HT', 'NA', 10, 1);
INSERT INTO Questions (QId, QName, DiffLevel, QType, ExhibitPath, Grade, CatInd) VALUES (3, 'Solve the problems of the attached sheet.', 'E', 'PDF', 'problems.pdf', 10, 1);
