Imports System.IO

''' <summary>
''' Makes the seed exam folder under CommonApplicationData\BravavioEnterprise (where the engine looks for it): author_db.mdb
''' from 009's exam schema plus seed.sql, the exhibit files the questions name, and the engine's first-run files.
''' </summary>
Public Module SeedExam

    Public ReadOnly SuiteRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))

    Public Function Make(ByVal strfolder As String) As String
        Dim strap As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BravavioEnterprise", strfolder)
        If Directory.Exists(strap) Then Directory.Delete(strap, True)
        Directory.CreateDirectory(strap)
        Global.System.Data.OleDb.JetDatabase.Create(Path.Combine(strap, "author_db.mdb"), Path.Combine(SuiteRoot, "009_ExamModuleandTestEngine/src/Schema/exam_author_db.sql"))
        Examtestengine.modcon.gstrexampath = strfolder
        Examtestengine.modcon.procto_accdatabase()
        Dim lines = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql")).Where(Function(l) Not l.StartsWith("--"))
        For Each strsql As String In String.Join(vbLf, lines).Split(";"c)
            If strsql.Trim() <> "" Then
                Dim cmd = Examtestengine.modcon.con.CreateCommand()
                cmd.CommandText = strsql
                cmd.ExecuteNonQuery()
            End If
        Next
        For Each strimg As String In {"dt1.png", "hs.png"}
            Using bmp As New Bitmap(300, 150)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.FillRectangle(Brushes.SteelBlue, 10, 10, 50, 50)
                End Using
                bmp.Save(Path.Combine(strap, strimg), Imaging.ImageFormat.Png)
            End Using
        Next
        For Each strpdf As String() In {New String() {"q5.pdf", "Question 5: the answer is Alpha."}, New String() {"q5expln.pdf", "Alpha is the first letter."}}
            Using fs As New FileStream(Path.Combine(strap, strpdf(0)), FileMode.Create)
                Dim doc As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
                doc.Open()
                doc.Add(New iTextSharp.text.Paragraph(strpdf(1)))
                doc.Close()
            End Using
        Next
        Return strap
    End Function

    ''' <summary>Opens the seed exam the way frmmain does for the folder name: settings, database, first-run migration.</summary>
    Public Sub Open(ByVal strfolder As String)
        Make(strfolder)
        Examtestengine.modcon.proc_to_datamigration()
    End Sub

End Module
