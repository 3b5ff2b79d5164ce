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

    Public Shared Sub CreateDataFolder()
        Dim PD As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
        Directory.CreateDirectory(PD)
        If Not File.Exists(PD & "\ExamDetails.mdb") Then
            JetDatabase.Create(PD & "\ExamDetails.mdb", My.Application.Info.DirectoryPath & "\Schema\ExamDetails.sql")
        End If
    End Sub
End Class
