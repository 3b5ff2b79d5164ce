Imports System.IO
Imports System.Reflection
Imports CBT_Bravavio

''' <summary>
''' The smallest lesson the tests need, installed where the launcher puts lessons
''' (CommonApplicationData\BravavioEnterprise\&lt;folder&gt;) and opened the way frmmain opens it:
''' four sections (the fourth beyond the demo limit), a second and third level, and one note of
''' each kind the viewer shows.
''' </summary>
Public Module Seed

    Public ReadOnly Made As New List(Of String)
    Public ReadOnly SuiteRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))

    Sub New()
        ' The Adobe Reader keys of the host, as the README's start provides them.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registry"))
    End Sub

    Public Function Make(ByVal strfolder As String, Optional ByVal strexamname As String = Nothing, Optional ByVal blncand As Boolean = True, Optional ByVal blndefuser As Boolean = True) As String
        Dim strap As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BravavioEnterprise", strfolder)
        If Directory.Exists(strap) Then Directory.Delete(strap, True)
        Directory.CreateDirectory(strap)
        Made.Add(strap)
        Global.System.Data.OleDb.JetDatabase.Create(Path.Combine(strap, "author_db.mdb"), Path.Combine(SuiteRoot, "002_CBTBravavio/src/Schema/lesson_author_db.sql"))
        Modcon.gstrexampath = strfolder
        Modcon.procto_accdatabase()
        For Each r In {({1, "Basics", "L1", "NA", "NA"}), ({2, "Media", "L1", "NA", "NA"}), ({3, "Documents", "L1", "NA", "NA"}),
                       ({4, "Extras", "L1", "NA", "NA"}), ({1, "Numbers", "L2", "1", "NA"}), ({1, "Integers", "L3", "1", "1"})}
            Exec("insert into Tbl_Notes_Category values(?,?,?,?,?)", r)
        Next
        For Each r In {({1, "Welcome text", "welcome.txt", "TEXT", "1", "NA", "NA"}), ({2, "Rich notes", "rich.rtf", "RTF", "1", "NA", "NA"}),
                       ({3, "Picture", "picture.png", "IMAGE", "1", "NA", "NA"}), ({4, "Fourth note", "welcome.txt", "TEXT", "1", "NA", "NA"}),
                       ({5, "Counting", "facts.pdf", "PDF", "1", "1", "NA"}), ({6, "Integer facts", "welcome.txt", "TEXT", "1", "1", "1"}),
                       ({7, "Clip", "clip.mp4", "MEDIA", "2", "NA", "NA"}), ({8, "Web page", "https://www.example.org/", "URL", "2", "NA", "NA"}),
                       ({9, "Extra note", "welcome.txt", "TEXT", "4", "NA", "NA"})}
            Exec("insert into Tbl_Notes values(?,?,?,?,?,?,?,False,False,False)", r)
        Next
        If blncand Then Exec("insert into Cand_Details values(1,'Ann Lee','ann@example.org','secret',7,'ann','')")
        Exec("insert into AdminConfig([Index],ExamName,default_user) values(1,?,?)", If(strexamname, strfolder.Split("_"c)(0)), blndefuser)
        File.WriteAllText(Path.Combine(strap, "notes.enc"), strfolder & "_v1")
        File.WriteAllText(Path.Combine(strap, "welcome.txt"), "Welcome to the lesson.")
        File.WriteAllText(Path.Combine(strap, "rich.rtf"), "{\rtf1\ansi This is {\b bold} text.\par}")
        File.WriteAllBytes(Path.Combine(strap, "clip.mp4"), New Byte(99) {})
        File.WriteAllText(Path.Combine(strap, "facts.pdf"), "%PDF-1.1" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj 2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj 3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 100]>>endobj" & vbLf & "trailer<</Root 1 0 R>>" & vbLf & "%%EOF")
        Using bmp As New Bitmap(40, 20)
            bmp.Save(Path.Combine(strap, "picture.png"), Imaging.ImageFormat.Png)
        End Using
        Modcon.proc_to_datamigration()
        Modcon.procto_setdefaultserver()
        Return strap
    End Function

    Public Sub Exec(ByVal strsql As String, ParamArray args() As Object)
        Dim cmd = Modcon.con.CreateCommand()
        cmd.CommandText = strsql
        For Each a In args
            cmd.Parameters.AddWithValue("?", a)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>A call to the server stand-in, posted as the programs post it.</summary>
    Public Function Post(ByVal strscript As String, ByVal strbody As String) As String
        Using wc As New Net.WebClient
            wc.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return wc.UploadString(Modcon.gserverurl & "/" & strscript, strbody)
        End Using
    End Function

    Public Function Scalar(ByVal strsql As String, ParamArray args() As Object) As Object
        Dim cmd = Modcon.con.CreateCommand()
        cmd.CommandText = strsql
        For Each a In args
            cmd.Parameters.AddWithValue("?", a)
        Next
        Return cmd.ExecuteScalar()
    End Function

    Public Function Invoke(ByVal obj As Object, ByVal strname As String, ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strname, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Function

    Public Function Field(ByVal obj As Object, ByVal strname As String) As Object
        Return obj.GetType().GetField(strname, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(obj)
    End Function

    ''' <summary>The lesson window after its Load, for the candidate given.</summary>
    Public Function Content(ByVal strfolder As String, Optional ByVal strexamname As String = Nothing) As frmcontent
        Make(strfolder, strexamname)
        Modcon.gstrsuser = "ann@example.org" : Modcon.gstremailid = Modcon.gstrsuser
        Dim f As New frmcontent
        f.Show()
        Return f
    End Function

    ''' <summary>A click on the node whose text starts with the given text, anywhere in the tree.</summary>
    Public Sub Click(ByVal f As frmcontent, ByVal strtext As String, Optional ByVal btn As MouseButtons = MouseButtons.Left)
        Dim n As TreeNode = Find(f.tvwnotes.Nodes, strtext)
        Invoke(f, "tvwnotes_NodeMouseClick", f.tvwnotes, New TreeNodeMouseClickEventArgs(n, btn, 1, 0, 0))
    End Sub

    Public Function Find(ByVal nodes As TreeNodeCollection, ByVal strtext As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text.StartsWith(strtext) Then Return n
            Dim c As TreeNode = Find(n.Nodes, strtext)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    Public Function Note(ByVal strtitle As String, ByVal strcolumn As String) As Boolean
        Return CBool(Scalar("select " & strcolumn & " from Tbl_Notes where notes_title=?", strtitle))
    End Function
End Module

''' <summary>
''' Answers the message boxes a job shows (they are modal) and keeps their texts.
''' </summary>
Public Class Dialogs
    Public Shared ReadOnly Texts As New List(Of String)
    Public Shared Answer As DialogResult = DialogResult.OK
    Private Shared WithEvents Tmr As Timer

    Public Shared Sub Watch(Optional ByVal answ As DialogResult = DialogResult.OK)
        Texts.Clear()
        Answer = answ
        ' A new timer each time: it ticks in the message loop of the thread that made it.
        If Tmr IsNot Nothing Then Tmr.Dispose()
        Tmr = New Timer With {.Interval = 100}
        Tmr.Start()
    End Sub

    Private Shared Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = Answer
            End If
        Next
    End Sub
End Class
