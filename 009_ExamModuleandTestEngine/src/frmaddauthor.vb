''' <summary>
''' Adds an author to the account ("cr"), or edits one ("e", with
''' "id#first#last#email#password#examiner"; the e-mail stays read-only).
''' </summary>
Public Class frmaddauthor
    Dim strtype As String
    Dim strold() As String

    Public Sub New(ByVal strty As String, ByVal strval As String)
        InitializeComponent()
        strtype = strty
        strold = Split(strval, "#")
    End Sub

    Private Sub frmaddauthor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        If strtype = "e" And UBound(strold) > 4 Then
            Me.Text = "Edit Author"
            txtfname.Text = strold(1)
            txtlname.Text = strold(2)
            txtemail.Text = strold(3)
            txtemail.ReadOnly = True
            txtpassword.Text = strold(4)
            chkexaminer.Checked = (UBound(strold) > 4 AndAlso strold(5) = "1")
        End If
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If Trim(txtfname.Text) = "" Or Trim(txtemail.Text) = "" Then
            MsgBox("Please enter the author's name and e-mail", MsgBoxStyle.Information, "Author")
            Exit Sub
        End If
        If Not txtemail.Text Like "*?@?*.?*" Then
            MsgBox("Please enter a valid e-mail", MsgBoxStyle.Information, "Author")
            Exit Sub
        End If
        If Len(txtpassword.Text) < 6 Or Len(txtpassword.Text) > 10 Then
            MsgBox("Password must have 6 to 10 characters", MsgBoxStyle.Information, "Author")
            Exit Sub
        End If
        Dim strbody As String = functoret_fields("authfirstname", Trim(txtfname.Text), "authlastname", Trim(txtlname.Text), "authemailid", Trim(txtemail.Text), "authpasswd", txtpassword.Text, "examiner", IIf(chkexaminer.Checked, "1", "0"))
        Dim strreply As String
        If strtype = "e" Then
            strreply = functo_posttoserver("AuthorOperations.php", functoret_candbody("3") & "&authid=" & strold(0) & strbody)
        Else
            strreply = functo_posttoserver("AuthorOperations.php", functoret_candbody("1") & strbody)
        End If
        If strreply = "3" Then
            MsgBox("Author saved successfully", MsgBoxStyle.Information, "Author")
            Me.Close()
        ElseIf strreply = "1" Then
            MsgBox("Author e-mail already exists", MsgBoxStyle.Information, "Author")
        Else
            MsgBox("Could not save the author", MsgBoxStyle.Information, "Author")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmaddauthor_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If strtype = "e" Then
            Dim frm As New frmeditdeleteauthor
            frm.Show()
        Else
            procto_showdashboard()
        End If
    End Sub
End Class
