Imports System.IO
''' <summary>
''' Points the program at another server: writes ProgramData\BravavioEnterprise\config.inc (one
''' base64 line each; [1] user, [2] password, [4] server URL, as the login form and the engines
''' read it) and uses the new values at once.
''' </summary>
Public Class frmloginforserverconfig

    Private Sub frmloginforserverconfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtserverurl.Text = gserverurl
        txtusername.Text = gstrserusername
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim objuri As Uri = Nothing
        If Not Uri.TryCreate(Trim(txtserverurl.Text), UriKind.Absolute, objuri) OrElse (objuri.Scheme <> "http" And objuri.Scheme <> "https") Then
            MsgBox("Please enter a valid server URL (http://...)", MsgBoxStyle.Information, "Server configuration")
            Exit Sub
        End If
        If Trim(txtusername.Text) = "" Or txtpassword.Text = "" Then
            MsgBox("Please enter the server user name and password", MsgBoxStyle.Information, "Server configuration")
            Exit Sub
        End If
        If Not Directory.Exists(App_programdatapath()) Then Directory.CreateDirectory(App_programdatapath())
        Dim arrlines() As String = {"", Trim(txtusername.Text), txtpassword.Text, "", Trim(txtserverurl.Text).TrimEnd("/"c)}
        File.WriteAllLines(App_programdatapath() & "\config.inc", arrlines.Select(Function(s) base64Encode(s)).ToArray())
        gserverurl = arrlines(4)
        gstrserusername = arrlines(1)
        gstrserpasswd = arrlines(2)
        gblndefserv = False
        MsgBox("Server configuration saved", MsgBoxStyle.Information, "Server configuration")
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmloginforserverconfig_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        gblnpreview = False
    End Sub
End Class
