' Shows a read-only summary of the exam paper's settings and content counts. On load,
' fetch_exam_details first fills the exam name, time limit and pass score labels from
' exampaperconf.xml through procto_readfrom_xmlfile. It then reads the AdminConfig row, whose
' values replace those labels when a row exists, and finally counts questions and categories. A
' user close ends the whole application.
Imports System.IO
Imports System.Data.OleDb
Public Class frmexampaperprop
    Dim dtexamconf As DataTable
    Dim dsqus As New DataSet
    Dim strexamname As String
    Private Sub frmexampaperprop_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = e.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = e.CloseReason
        ' Only a user-initiated close exits the application; other close reasons leave it running.
        If UnloadMode = CloseReason.UserClosing Then
            Application.Exit()
            e.Cancel = Cancel
        End If
    End Sub
    Private Sub frmexampaperprop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fetch_exam_details()
    End Sub

    Private Sub fetch_exam_details()
        Dim quescnt As Integer = 0
        Dim subcnt As Integer = 0
        lblfilename.Text = App_path()
        ' Runs before the database read, so AdminConfig values override the XML values for the
        ' labels both of them set.
        procto_readfrom_xmlfile()
        Dim cmddb As OleDbCommand
        Dim dbr As OleDbDataReader
        cmddb = New OleDbCommand("select * from AdminConfig", con)
        dbr = cmddb.ExecuteReader
        If dbr.HasRows Then
            dbr.Read()
            Dim exname As String = dbr.Item("ExamName")
            Dim temstr1 As String
            Dim temstr2 As String
            ' ExamName may hold two parts joined by "#". With "Final#Maths" the array is
            ' {"Final","Maths"}, UBound is 1 and the label shows "Maths"; a name without "#" is
            ' shown whole.
            Dim splarry() As String = Split(exname, "#")
            If UBound(splarry) > 0 Then
                temstr1 = splarry(0)
                temstr2 = splarry(1)
                lblexamname.Text = temstr2
            Else
                temstr1 = exname
                temstr2 = "NA"
                lblexamname.Text = temstr1
            End If
            lblexamnumber.Text = dbr.Item("ExamNum")
            lbltimelimit.Text = dbr.Item("MaxTime")
            lblpassscore.Text = dbr.Item("PassPercentage")
            lblexams.Text = dbr.Item("Exams")
        End If
        dbr.Close()
        cmddb = New OleDbCommand("select count(*) from questions", con)
        dbr = cmddb.ExecuteReader
        ' quescnt stays 0 when no row is read.
        If dbr.HasRows Then
            dbr.Read()
            quescnt = CInt(dbr.Item(0))
        End If
        dbr.Close()
        lblquestions.Text = quescnt
        cmddb = New OleDbCommand("select count(*) from Categories", con)
        dbr = cmddb.ExecuteReader
        If dbr.HasRows Then
            dbr.Read()
            subcnt = CInt(dbr.Item(0))
        End If
        dbr.Close()
        lblsections.Text = subcnt
        ' Moves the caret to the start so the beginning of a long path stays visible.
        lblfilename.SelectionStart = 0
    End Sub

    Private Sub procto_readfrom_xmlfile()
        Dim examduration As String = ""
        Dim strpasspercentage As String = ""
        Dim strchoicecount As String = ""
        Dim struseimagechoice As String = ""
        ' The file is read only if it exists; otherwise dtexamconf stays Nothing and the labels
        ' are left as they were.
        If File.Exists(App_path() & "\exampaperconf.xml") Then
            dsqus.ReadXml(App_path() & "\exampaperconf.xml")
            dtexamconf = dsqus.Tables(0)
        End If

        If dtexamconf IsNot Nothing Then
            ' Each row overwrites the same labels, so with several rows the last one wins.
            For Each myrow As DataRow In dtexamconf.Rows
                strexamname = myrow("examname")
                lblexamname.Text = strexamname
                lbltimelimit.Text = myrow("maxtime")
                lblpassscore.Text = myrow("passperc")
            Next
        End If

    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

End Class
