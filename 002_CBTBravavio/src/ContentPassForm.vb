''' <summary>
''' The lesson password gate: shown when the lesson folder holds notespass.enc. The right
''' password opens the login; closing the gate ends the program.
''' </summary>
Public Class ContentPassForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblpasswd As Label
    Friend WithEvents txtpassword As TextBox
    Friend WithEvents butenter As Button
    Friend WithEvents butcancel As Button
    Dim strtmppass As String

    Public Sub New(ByVal tmpval As String)
        InitializeComponent()
        strtmppass = tmpval
    End Sub
    Private Sub InitializeComponent()
        Me.lblpasswd = New Label()
        Me.txtpassword = New TextBox()
        Me.butenter = New Button()
        Me.butcancel = New Button()
        Me.SuspendLayout()
        Me.lblpasswd.AutoSize = True
        Me.lblpasswd.Font = New Font("Segoe UI", 11.25!)
        Me.lblpasswd.Location = New Point(20, 27)
        Me.lblpasswd.Text = "Lesson password:"
        Me.txtpassword.Font = New Font("Segoe UI", 11.25!)
        Me.txtpassword.Location = New Point(165, 24)
        Me.txtpassword.Size = New Size(255, 27)
        Me.txtpassword.PasswordChar = "*"c
        Me.txtpassword.TabIndex = 0
        Me.butenter.Location = New Point(242, 66)
        Me.butenter.Size = New Size(86, 29)
        Me.butenter.Text = "OK"
        Me.butenter.TabIndex = 1
        Me.butcancel.Location = New Point(334, 66)
        Me.butcancel.Size = New Size(86, 29)
        Me.butcancel.Text = "Cancel"
        Me.butcancel.TabIndex = 2
        Me.AcceptButton = Me.butenter
        Me.ClientSize = New Size(450, 115)
        Me.Controls.AddRange(New Control() {Me.lblpasswd, Me.txtpassword, Me.butenter, Me.butcancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Content password"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtpassword.Text = strtmppass Then
            Dim frmlo As New frmuserlogin
            frmlo.Show()
            ' Dispose instead of Close, so that FormClosing does not end the program.
            Me.Dispose(False)
        Else
            MsgBox("Wrong password,please check your password", MsgBoxStyle.Information, "Wrong password")
        End If
    End Sub
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    Private Sub ContentPassForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then Application.Exit()
    End Sub
End Class
