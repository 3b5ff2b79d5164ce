<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmftplogin
    Inherits System.Windows.Forms.Form
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblusername = New System.Windows.Forms.Label()
        Me.txtusername = New System.Windows.Forms.TextBox()
        Me.lblpassword = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblusername
        '
        Me.lblusername.Location = New System.Drawing.Point(20, 25)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(110, 20)
        Me.lblusername.TabIndex = 0
        Me.lblusername.Text = "User name"
        '
        'txtusername
        '
        Me.txtusername.Location = New System.Drawing.Point(140, 22)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(210, 20)
        Me.txtusername.TabIndex = 1
        '
        'lblpassword
        '
        Me.lblpassword.Location = New System.Drawing.Point(20, 65)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(110, 20)
        Me.lblpassword.TabIndex = 2
        Me.lblpassword.Text = "Password"
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(140, 62)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(210, 20)
        Me.txtpassword.TabIndex = 3
        Me.txtpassword.UseSystemPasswordChar = True
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(140, 110)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(95, 30)
        Me.butok.TabIndex = 4
        Me.butok.Text = "OK"
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(255, 110)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(95, 30)
        Me.butcancel.TabIndex = 5
        Me.butcancel.Text = "Cancel"
        '
        'frmftplogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(380, 170)
        Me.Controls.Add(Me.lblusername)
        Me.Controls.Add(Me.txtusername)
        Me.Controls.Add(Me.lblpassword)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butcancel)
        Me.Name = "frmftplogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FTP Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
