Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The first form: makes the data folder and its ExamDetails.mdb (from Schema\ExamDetails.sql next
''' to the program) on a first start, tells the download forms whether the full version is active,
''' and opens the licence choice (Reg). It stays hidden as the main form, so the program runs until
''' one of its forms calls Application.Exit.
''' </summary>
Public Class frmStartup
    Inherits System.Windows.Forms.Form

    Public Shared ProductActive As Boolean = False

    Public Sub New()
        Me.ClientSize = New Size(320, 80)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Controls.Add(New Label With {.Text = "Learning And Assessment Software", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Segoe UI", 12.0!)})
    End Sub

    Private Sub frmStartup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CreateDataFolder()
        ProductActive = frmTestModule.GetPassFileInfo()
    End Sub

    Private Sub frmStartup_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.Hide()
        Reg.Show()
    End Sub

    ''' <summary>
    ''' An empty .mdb file is an empty database to the database layer; the tables are then made
    ''' by the statements of the schema.
    ''' </summary>
    Public Shared Sub CreateDataFolder()
        Dim PD As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
        Directory.CreateDirectory(PD)
        If File.Exists(PD & "\ExamDetails.mdb") Then Exit Sub
        File.Create(PD & "\ExamDetails.mdb").Close()
        Dim DB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PD & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        DB.Open()
        Dim Schema As String = File.ReadAllText(My.Application.Info.DirectoryPath & "\Schema\ExamDetails.sql")
        For Each Statement As String In Schema.Split(";"c)
            Dim Lines = Statement.Split(ChrW(10)).Where(Function(l) Not l.Trim().StartsWith("--"))
            Dim SqlText As String = String.Join(vbLf, Lines).Trim()
            If SqlText <> "" Then
                Dim dbcmd As New OleDbCommand(SqlText, DB)
                dbcmd.ExecuteNonQuery()
            End If
        Next
        DB.Close()
    End Sub
End Class
