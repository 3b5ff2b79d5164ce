''' <summary>
''' Shows a log the server keeps: "examlog" the question log of the exam (ExamLog.txt in the exam's
''' folder), "candlog" the candidate log of the account (CandidateLog.txt in User(id)).
''' </summary>
Public Class frmviewlogfile
    Dim strlogtype As String

    Public Sub New(ByVal strtype As String)
        InitializeComponent()
        strlogtype = strtype
    End Sub

    Private Sub frmviewlogfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strremote As String
        If strlogtype = "examlog" Then
            Me.Text = "Exam Log - " & gfoldername
            strremote = functoret_examfolder() & "/ExamLog.txt"
        Else
            Me.Text = "Candidate Log"
            strremote = "User" & gstrcandid & "/CandidateLog.txt"
        End If
        Dim strlocal As String = App_path() & "\" & System.IO.Path.GetFileName(strremote)
        If functo_downloadfile(strremote, strlocal) Then
            txtlog.Text = System.IO.File.ReadAllText(strlocal)
        Else
            txtlog.Text = "No log found"
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
End Class
