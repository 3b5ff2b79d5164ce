''' <summary>
''' Adds a section to a class ("cr"), or renames one ("e", with "class#section").
''' </summary>
Public Class frmaddsection
    Dim strtype As String
    Dim strold() As String

    Public Sub New(ByVal strty As String, ByVal strval As String)
        InitializeComponent()
        strtype = strty
        strold = Split(strval, "#")
    End Sub

    Private Sub frmaddsection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        cboclass.Items.AddRange(functoret_classes().ToArray())
        If strtype = "e" And UBound(strold) > 0 Then
            Me.Text = "Edit Section"
            cboclass.Text = strold(0)
            cboclass.Enabled = False
            txtsection.Text = strold(1)
        ElseIf cboclass.Items.Count > 0 Then
            cboclass.SelectedIndex = 0
        End If
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If cboclass.Text = "" Then
            MsgBox("Please select the class", MsgBoxStyle.Information, "Section")
            Exit Sub
        End If
        If Trim(txtsection.Text) = "" Or Not (Trim(txtsection.Text) Like "*[A-Za-z0-9]*") Then
            MsgBox("Please enter the section name", MsgBoxStyle.Information, "Section")
            Exit Sub
        End If
        Dim strreply As String
        If strtype = "e" Then
            strreply = functo_posttoserver("AuthorOpScript.php", functoret_candbody("5") & functoret_fields("groupname", cboclass.Text, "sectionname", strold(1), "sectionnamenew", Trim(txtsection.Text)))
        Else
            strreply = functo_posttoserver("AuthorOpScript.php", functoret_candbody("1") & functoret_fields("groupname", cboclass.Text, "sectionname", Trim(txtsection.Text)))
        End If
        If strreply = "3" Then
            MsgBox("Section saved successfully", MsgBoxStyle.Information, "Section")
            Me.Close()
        ElseIf strreply = "1" Then
            MsgBox("Section name already exists", MsgBoxStyle.Information, "Section")
        Else
            MsgBox("Could not save the section", MsgBoxStyle.Information, "Section")
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmaddsection_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If strtype = "e" Then
            Dim frm As New frmeditdeletesections
            frm.Show()
        Else
            procto_showdashboard()
        End If
    End Sub
End Class
