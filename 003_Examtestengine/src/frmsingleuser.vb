Imports System.Data.OleDb

''' <summary>
''' Single-user login of the older start (frmmain's procto_fetch_form, frmmode's log out): a user of
''' Singuser_login is picked and goes on to the mode screen.
''' </summary>
Public Class frmsingleuser
    Inherits Form

    Private cbousers As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top}
    Private WithEvents butenter As New Button With {.Text = "&Enter", .AutoSize = True, .Dock = DockStyle.Bottom}
    Private blnmovingon As Boolean

    Public Sub New()
        Me.Text = "User login"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(320, 140)
        Controls.Add(cbousers)
        Controls.Add(butenter)
    End Sub

    Private Sub frmsingleuser_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim cmd As New OleDbCommand("select * from Singuser_login", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            cbousers.Items.Add(dr(1) & "")
        End While
        dr.Close()
        If cbousers.Items.Count > 0 Then cbousers.SelectedIndex = 0
    End Sub

    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If cbousers.Text = "" Then Exit Sub
        gstrsuser = cbousers.Text
        gstremailid = gstrsuser
        gstrcname = gstrsuser
        blnmovingon = True
        Dim frm As New frmmode
        frm.Show()
        Me.Dispose(False)
    End Sub

    Private Sub frmsingleuser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing And Not blnmovingon Then Application.Exit()
    End Sub

End Class
