Imports System.IO

''' <summary>
''' Asked when the FTP server refuses the stored login (proctoring folders at exam start): the FTP user
''' and password go to gstrserusername/gstrserpasswd and, as checkfor_ftploginfile reads them, to
''' ftplogindemo.enc of the exam folder. Cancel sets gblnftplogincancel.
''' </summary>
Public Class frmftplogin
    Inherits Form

    Private txtusername As New TextBox With {.Width = 220}
    Private txtpassword As New TextBox With {.Width = 220, .UseSystemPasswordChar = True}
    Private WithEvents butok As New Button With {.Text = "&OK", .AutoSize = True}
    Private WithEvents butcancel As New Button With {.Text = "&Cancel", .AutoSize = True}

    Public Sub New()
        Me.Text = "FTP login"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(380, 190)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(10)}
        tbl.Controls.Add(New Label With {.Text = "FTP user:", .AutoSize = True}, 0, 0)
        tbl.Controls.Add(txtusername, 1, 0)
        tbl.Controls.Add(New Label With {.Text = "Password:", .AutoSize = True}, 0, 1)
        tbl.Controls.Add(txtpassword, 1, 1)
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butcancel)
        panbuttons.Controls.Add(butok)
        Controls.Add(tbl)
        Controls.Add(panbuttons)
        Me.AcceptButton = butok
        Me.CancelButton = butcancel
    End Sub

    Private Sub frmftplogin_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtusername.Text = gstrserusername
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        gstrserusername = Trim(txtusername.Text)
        gstrserpasswd = txtpassword.Text
        gblnftplogincancel = False
        Try
            File.WriteAllText(App_path() & "\ftplogindemo.enc", base64Encode(gstrserusername) & vbCrLf & base64Encode(gstrserpasswd) & vbCrLf)
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        gblnftplogincancel = True
        Me.Close()
    End Sub

End Class
