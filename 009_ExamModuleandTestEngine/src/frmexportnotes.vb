Imports System.IO

''' <summary>
''' Exports a content: the server packs it (AuthorCreatedbNotes op 4 replies the package's file
''' name under User(id)/) and the package is downloaded into a folder the author picks.
''' </summary>
Public Class frmexportnotes

    Private Sub frmexportnotes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        Dim strreply As String = functo_posttoserver("AuthorCreatedbNotes.php", "&op=3&adminid=" & gstrcandid & "&as=" & gstrmode)
        If strreply <> "0" Then lstcontents.Items.AddRange(functoret_splitlist(strreply).ToArray())
    End Sub

    Private Sub butexport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butexport.Click
        If lstcontents.SelectedIndex < 0 Then
            MsgBox("Please select a content", MsgBoxStyle.Information, "Export content")
            Exit Sub
        End If
        Dim strfile As String = functo_posttoserver("AuthorCreatedbNotes.php", "&op=4&adminid=" & gstrcandid & "&as=" & gstrmode & functoret_fields("title", lstcontents.Text))
        If strfile = "" Or strfile = "0" Or strfile <> Path.GetFileName(strfile) Then
            MsgBox("Could not export the content", MsgBoxStyle.Information, "Export content")
            Exit Sub
        End If
        Using dlg As New FolderBrowserDialog
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            If functo_downloadfile("User" & gstrcandid & "/" & strfile, Path.Combine(dlg.SelectedPath, strfile)) Then
                MsgBox("Content exported to " & Path.Combine(dlg.SelectedPath, strfile), MsgBoxStyle.Information, "Export content")
            Else
                MsgBox("Could not download the exported content", MsgBoxStyle.Information, "Export content")
            End If
        End Using
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmexportnotes_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        gblnpreview = False
    End Sub
End Class
