''' <summary>
''' Adds a group (sub-section) to a class section ("cr"), or renames one ("e", with
''' "class#section#group").
''' </summary>
Public Class frmaddsubgroup
    Dim strtype As String
    Dim strold() As String

    Public Sub New(ByVal strty As String, ByVal strval As String)
        InitializeComponent()
        strtype = strty
        strold = Split(strval, "#")
    End Sub

    Private Sub frmaddsubgroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboclass.Items.AddRange(functoret_classes().ToArray())
        If strtype = "e" And UBound(strold) > 1 Then
            Me.Text = "Edit Group"
            cboclass.Text = strold(0)
            cbosection.Text = strold(1)
            txtgroup.Text = strold(2)
            cboclass.Enabled = False
            cbosection.Enabled = False
        ElseIf cboclass.Items.Count > 0 Then
            cboclass.SelectedIndex = 0
        End If
    End Sub

    Private Sub cboclass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboclass.SelectedIndexChanged
        cbosection.Items.Clear()
        cbosection.Items.AddRange(functoret_sections(cboclass.Text).ToArray())
        If cbosection.Items.Count > 0 Then cbosection.SelectedIndex = 0
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If cboclass.Text = "" Or cbosection.Text = "" Then
            MsgBox("Please select the class and the section", MsgBoxStyle.Information, "Group")
            Exit Sub
        End If
        If Trim(txtgroup.Text) = "" Then
            MsgBox("Please enter the group name", MsgBoxStyle.Information, "Group")
            Exit Sub
        End If
        Dim strreply As String
        If strtype = "e" Then
            strreply = functo_posttoserver("AuthorOpScript.php", functoret_candbody("7") & functoret_fields("groupname", cboclass.Text, "sectionname", cbosection.Text, "subsectionname", strold(2), "subsectionnamenew", Trim(txtgroup.Text)))
        Else
            strreply = functo_posttoserver("AuthorOpScript.php", functoret_candbody("2") & functoret_fields("groupname", cboclass.Text, "sectionname", cbosection.Text, "subsectionname", Trim(txtgroup.Text)))
        End If
        If strreply = "3" Then
            MsgBox("Group saved successfully", MsgBoxStyle.Information, "Group")
            Me.Close()
        ElseIf strreply = "1" Then
            MsgBox("Group name already exists", MsgBoxStyle.Information, "Group")
        Else
            MsgBox("Could not save the group", MsgBoxStyle.Information, "Group")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmaddsubgroup_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If strtype = "e" Then
            Dim frm As New frmeditdeletesubgroup
            frm.Show()
        Else
            procto_showdashboard()
        End If
    End Sub
End Class
