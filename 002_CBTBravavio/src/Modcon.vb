Imports System.IO
Imports System.Data.OleDb
Imports System.Net

''' <summary>
''' Globals and shared routines of the content engine: the lesson folder, the lesson database
''' connection, the server settings and the helpers the forms call. The lesson folder is the one
''' the launcher installs into, ProgramData\BravavioEnterprise\&lt;lesson&gt;.
''' </summary>
Module Modcon
    Public gstrexampath As String
    Public gserverurl As String
    Public gstrserusername As String
    Public gstrserpasswd As String
    Public gstrsuser As String
    Public gstremailid As String
    Public con As OleDbConnection

    Function App_path() As Object
        App_path = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise\" + gstrexampath
    End Function
    Function App_programdatapath() As Object
        App_programdatapath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise"
    End Function
    Public Sub main()
        Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY")
    End Sub
    Public Sub procto_accdatabase()
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR-DB-PASSWORD")
            con.Open()
        Catch exp As Exception
            MsgBox(exp.Message, , "Databse missing error")
        End Try
    End Sub
    Public Sub procto_setdefaultserver()
        Dim strallstrings() As String
        Dim strline As String
        Dim strdefconffpath As String = App_programdatapath() & "\deflogindemo.inc"
        ReDim strallstrings(0)
        If File.Exists(strdefconffpath) Then
            Dim sr As New StreamReader(New FileStream(strdefconffpath, FileMode.Open, FileAccess.Read))
            Do While sr.Peek() <> -1
                strline = base64Decode(Trim(sr.ReadLine()))
                strallstrings(UBound(strallstrings)) = strline
                ReDim Preserve strallstrings(UBound(strallstrings) + 1)
            Loop
            sr.Close()
            If UBound(strallstrings) > 2 Then
                gserverurl = strallstrings(0)
                gstrserusername = strallstrings(1)
                gstrserpasswd = strallstrings(2)
            End If
        End If
    End Sub
    Function base64Decode(ByVal sData As String) As String
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        base64Decode = New System.Text.UTF8Encoding().GetString(todecode_byte)
    End Function
    ''' <summary>
    ''' First start of a lesson (no user_dbcnt.enc in its folder): marks the folder and adds what
    ''' a lesson database of an older author module lacks: the selected column of Tbl_Notes that
    ''' the sub-test tree reads, and the user_bookmark folder of the progress files.
    ''' </summary>
    Public Sub proc_to_datamigration()
        Dim strcdbfilename As String = App_path() & "\user_dbcnt.enc"
        If File.Exists(strcdbfilename) OrElse con Is Nothing Then Exit Sub
        Dim tbl As New DataTable
        Dim adp As New OleDbDataAdapter(New OleDbCommand("Select TOP 1 * from Tbl_Notes", con))
        adp.Fill(tbl)
        If tbl.Columns.IndexOf("selected") = -1 Then
            Dim cmd As New OleDbCommand("Alter table Tbl_Notes ADD COLUMN selected YESNO", con)
            cmd.ExecuteNonQuery()
        End If
        If Not Directory.Exists(App_path() & "\user_bookmark") Then
            Directory.CreateDirectory(App_path() & "\user_bookmark")
        End If
        File.Create(strcdbfilename).Close()
    End Sub
    ''' <summary>
    ''' "st" for a sub-test lesson (AdminConfig.ExamName holds "exam#subtest"), else "mt".
    ''' </summary>
    Public Function functoret_mainorsubtest() As String
        Dim strexamname As String = ""
        Dim cmdsup As New OleDbCommand("select ExamName from AdminConfig", con)
        Dim dre As OleDbDataReader = cmdsup.ExecuteReader
        If dre.HasRows Then
            dre.Read()
            strexamname = dre.Item(0).ToString()
        End If
        dre.Close()
        If UBound(Split(strexamname, "#")) > 0 Then
            functoret_mainorsubtest = "st"
        Else
            functoret_mainorsubtest = "mt"
        End If
    End Function
    Function ToRoman(ByVal number As Integer) As String
        If number < 0 OrElse number > 3999 Then Throw New ArgumentOutOfRangeException("Value must be between 1 and 3999")
        If number < 1 Then Return String.Empty
        Dim values() As Integer = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
        Dim numerals() As String = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
        For i As Integer = 0 To values.Length - 1
            If number >= values(i) Then Return numerals(i) & ToRoman(number - values(i))
        Next
        Return String.Empty
    End Function
    ''' <summary>
    ''' The FTP login of the lesson's server folder: ftplogindemo.enc in the lesson folder, base64
    ''' lines user and password, replaces the server login read at start.
    ''' </summary>
    Public Sub checkfor_ftploginfile()
        Dim strallstrings() As String
        Dim strconffpath As String = App_path() & "\ftplogindemo.enc"
        ReDim strallstrings(0)
        If File.Exists(strconffpath) Then
            Dim sr As New StreamReader(New FileStream(strconffpath, FileMode.Open, FileAccess.Read))
            Do While sr.Peek() <> -1
                strallstrings(UBound(strallstrings)) = base64Decode(Trim(sr.ReadLine()))
                ReDim Preserve strallstrings(UBound(strallstrings) + 1)
            Loop
            sr.Close()
            If UBound(strallstrings) > 1 Then
                gstrserusername = strallstrings(0)
                gstrserpasswd = strallstrings(1)
            End If
        End If
    End Sub
    Public Function functoretfinalftppath() As String
        functoretfinalftppath = "ftp://exam-files.example/Laasdemo"
    End Function
    Public Function GetIPAddress() As String
        Dim strIP As String = String.Empty
        Dim strIPEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Environment.MachineName)
        For Each objIPAddress As System.Net.IPAddress In strIPEntry.AddressList
            If objIPAddress.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                strIP = System.Convert.ToString(objIPAddress)
            End If
        Next
        Return strIP
    End Function
End Module
