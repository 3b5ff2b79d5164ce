''' <summary>
''' Picks the author whose questions are exported: sets gstrauthid to the author's id, or to ""
''' for the admin's own questions.
''' </summary>
Public Class frmauthorlist
    Dim authors As New List(Of String())

    Private Sub frmauthorlist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gstrauthid = ""
        authors = functoret_authors()
        For Each row As String() In authors
            lstauthors.Items.Add(row(1) & " " & row(2) & " <" & row(3) & ">")
        Next
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If lstauthors.SelectedIndex >= 0 Then gstrauthid = authors(lstauthors.SelectedIndex)(0)
        Me.Close()
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        gstrauthid = ""
        Me.Close()
    End Sub
End Class
