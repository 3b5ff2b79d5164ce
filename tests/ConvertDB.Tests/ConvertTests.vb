Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.IO
Imports Xunit

''' <summary>001 and 006 convert an author_db.mdb made from the shipped schema into SQLite files beside it.</summary>
Public Class ConvertTests

    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../.."))

    ''' <summary>A folder holding author_db.mdb made from the schema, with the rows of each statement run in turn.</summary>
    Private Shared Function MakeDb(schema As String, ParamArray statements()() As Object) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "convertdb_" & Guid.NewGuid().ToString("N"))
        JetDatabase.Create(Path.Combine(folder, "author_db.mdb"), Path.Combine(Root, schema))
        Using con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(folder, "author_db.mdb"))
            con.Open()
            For Each s In statements
                Dim cmd As New OleDbCommand(CStr(s(0)), con)
                For i As Integer = 1 To s.Length - 1
                    cmd.Parameters.AddWithValue("?", s(i))
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
        Return folder
    End Function

    Private Shared Function Rows(file As String, sql As String) As List(Of String)
        Dim result As New List(Of String)
        Using con As New SQLiteConnection("Data Source=" & file)
            con.Open()
            Using r = New SQLiteCommand(sql, con).ExecuteReader()
                While r.Read()
                    Dim values(r.FieldCount - 1) As Object
                    r.GetValues(values)
                    result.Add(String.Join("|", values))
                End While
            End Using
        End Using
        Return result
    End Function

    Private Shared ReadOnly Admin As Object() = {"insert into AdminConfig ([Index],ExamNum,ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,Exams,ExamsEnabled,MinTime,Starttime,viewcatscore) values (1,?,?,?,?,?,?,?,?,?,?,?,?,?)",
        "E1", "exam1", "T", 20, 70, 100, 60, True, 2, "1", 10, "UA", True}

    <Fact>
    Public Sub LessonConverterCopiesNotesAndSettings()
        Dim folder = MakeDb("002_CBTBravavio/src/Schema/lesson_author_db.sql", Admin,
            {"insert into Tbl_Notes_Category values (1,?,?,?,?)", "Intro", "L1", "NA", "NA"},
            {"insert into Tbl_Notes values (1,?,?,?,?,?,?,?,?,?)", "Welcome", "files/a.pdf", "PDF", "1", "NA", "NA", True, False, True},
            {"insert into Cand_Details values (4,?,?,?,?,?,?)", "Ann", "ann@x.org", "cHc=", 9, "ann", "NA"})

        Assert.True(New dllConvertDBLesson.AccessToSqliteConverter().ConvertDatabase(folder))

        Dim db = Path.Combine(folder, "author_db.sqlite")
        Assert.Equal({"1|1|Intro|L1|NA|NA"}, Rows(db, "select * from Tbl_Notes_category"))
        Assert.Equal({"1|1|Welcome|files/a.pdf|PDF|1|NA|NA|1|0|1"}, Rows(db, "select * from Tbl_Notes"))
        Assert.Equal({"1|4|Ann|ann@x.org|cHc=|9|ann|NA"}, Rows(db, "select * from Cand_Details"))
        Assert.Equal({"exam1|20|1|2|10|UA|1"}, Rows(db, "select ExamName,NofQuesPerExam,LearnMode,Exams,MinTime,Starttime,viewcatscore from AdminConfig"))
    End Sub

    ''' <summary>An exam whose category ids do not run 1..N, with two examinfo rows and two questions.</summary>
    Private Shared Function ConvertExam() As String
        Dim folder = MakeDb("009_ExamModuleandTestEngine/src/Schema/exam_author_db.sql", Admin,
            {"insert into Categories ([Index],CatName) values (3,?)", "Networks"},
            {"insert into Categories ([Index],CatName) values (7,?)", "Storage"},
            {"insert into Subcategory (subcatid,subcatname,maincatid) values (1,?,7)", "Disks"},
            {"insert into examinfo values (?,?,?,?,?,?)", "exam1", "E1", "NA", "ann", "exam1_ann", "NA"},
            {"insert into examinfo values (?,?,?,?,?,?)", "exam2", "E2", "NA", "ann", "exam2_ann", "NA"},
            {"insert into Questions (QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Subqtype) values (1,?,?,?,?,1,7,?,1,?)", "Q one", "B", "S", "NA", "NA", "NA"},
            {"insert into Questions (QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Subqtype) values (2,?,?,?,?,1,3,?,0,?)", "Q two", "B", "S", "NA", "NA", "NA"},
            {"insert into Answers values (1,?,?,1)", "yes", True})
        Assert.True(New dllConvertDB.DatabaseConverter().ConvertDatabase(folder))
        Return folder
    End Function

    <Fact>
    Public Sub ExamConverterWritesAllThreeDatabases()
        Dim folder = ConvertExam()
        For Each name In {"author_db.sqlite", "author_db_ios.sqlite", "author_db_mac.sqlite"}
            Dim db = Path.Combine(folder, name)
            Assert.Equal({"1|Q one|1", "2|Q two|0"}, Rows(db, "select QId,QName,CatInd from Questions order by QId"))
            Assert.Equal({"1|yes|1"}, Rows(db, "select QId,Answer,CorrectAns+0 from Answers"))
            Assert.Equal({"exam1", "exam2"}, Rows(db, "select examname from examinfo order by examname"))
        Next
    End Sub

    <Fact>
    Public Sub ExamConverterNumbersQuestionsAndMapsSubcategoryParents()
        Dim folder = ConvertExam()
        For Each name In {"author_db.sqlite", "author_db_ios.sqlite", "author_db_mac.sqlite"}
            Dim db = Path.Combine(folder, name)
            Assert.Equal({"1|1|0", "2|2|0"}, Rows(db, "select QId,Qsno,bkmark from Questions order by QId"))
            Assert.Equal({"Disks|1"}, Rows(db, "select subcatname,maincatid from Subcategory"))
        Next
    End Sub
End Class
