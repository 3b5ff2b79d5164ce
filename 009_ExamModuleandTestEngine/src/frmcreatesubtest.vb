''' <summary>
''' Creates a test module (sub-test) of an online exam ("cr"), or renames one ("e", with
''' "exam#testmodule").
''' </summary>
Public Class frmcreatesubtest
    Dim strtype As String
    Dim strold() As String

    Public Sub New(ByVal strty As String, ByVal strval As String)
        InitializeComponent()
        strtype = strty
        strold = Split(strval, "#")
    End Sub

    Private Sub frmcreatesubtest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboexam.Items.AddRange(functoret_examnames("Online").ToArray())
        If strtype = "e" And UBound(strold) > 0 Then
            Me.Text = "Edit Test Module"
            cboexam.Text = strold(0)
            cboexam.Enabled = False
            txtsubtest.Text = strold(1)
        ElseIf cboexam.Items.Count > 0 Then
            cboexam.SelectedIndex = 0
        End If
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If cboexam.Text = "" Or Trim(txtsubtest.Text) = "" Then
            MsgBox("Please select the exam and enter the test module name", MsgBoxStyle.Information, "Test module")
            Exit Sub
        End If
        If Not IsNumeric(txtnoofques.Text) OrElse Val(txtnoofques.Text) < 1 Then
            MsgBox("Please enter the number of questions", MsgBoxStyle.Information, "Test module")
            Exit Sub
        End If
        Dim strbody As String = "&candidateid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("examname", cboexam.Text, "subtest", Trim(txtsubtest.Text), "noofques", txtnoofques.Text)
        Dim strreply As String
        If strtype = "e" Then
            strreply = functo_posttoserver("AuthorExamOperations.php", "&op=36" & strbody & functoret_fields("subtestold", strold(1)))
        Else
            strreply = functo_posttoserver("AuthorExamOperations.php", "&op=35" & strbody)
        End If
        If strreply = "3" Then
            MsgBox("Test module saved successfully", MsgBoxStyle.Information, "Test module")
            Me.Close()
        ElseIf strreply = "1" Then
            MsgBox("Test module name already exists", MsgBoxStyle.Information, "Test module")
        Else
            MsgBox("Could not save the test module", MsgBoxStyle.Information, "Test module")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmcreatesubtest_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If strtype = "e" Then
            Dim frm As New frmeditdeletesubtest
            frm.Show()
        Else
            procto_showdashboard()
        End If
    End Sub
End Class
