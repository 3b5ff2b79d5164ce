''' <summary>
''' Lists the account's authors (AuthorDetails.xml); Edit opens frmaddauthor("e"), Delete removes
''' the author.
''' </summary>
Public Class frmeditdeleteauthor
    Dim blnopened As Boolean
    Dim authors As New List(Of String())

    Private Sub frmeditdeleteauthor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        fill_authors()
    End Sub

    Private Sub fill_authors()
        authors = functoret_authors()
        lstauthors.Items.Clear()
        For Each row As String() In authors
            lstauthors.Items.Add(row(1) & " " & row(2) & " <" & row(3) & ">")
        Next
    End Sub

    Private Sub butedit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butedit.Click
        If lstauthors.SelectedIndex < 0 Then
            MsgBox("Please select an author", MsgBoxStyle.Information, "Author")
            Exit Sub
        End If
        Dim frm As New frmaddauthor("e", Join(authors(lstauthors.SelectedIndex), "#"))
        frm.Show()
        blnopened = True
        Me.Close()
    End Sub

    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        If lstauthors.SelectedIndex < 0 Then
            MsgBox("Please select an author", MsgBoxStyle.Information, "Author")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the author " & lstauthors.Text & " ?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        If functo_posttoserver("AuthorOperations.php", functoret_candbody("4") & "&authid=" & authors(lstauthors.SelectedIndex)(0)) = "2" Then
            fill_authors()
        Else
            MsgBox("Could not delete the author", MsgBoxStyle.Information, "Author")
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmeditdeleteauthor_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not blnopened Then procto_showdashboard()
    End Sub
End Class
