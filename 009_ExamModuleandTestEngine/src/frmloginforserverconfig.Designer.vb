<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmloginforserverconfig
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
        Me.lblserverurl = New System.Windows.Forms.Label()
        Me.txtserverurl = New System.Windows.Forms.TextBox()
        Me.lblusername = New System.Windows.Forms.Label()
        Me.txtusername = New System.Windows.Forms.TextBox()
        Me.lblpassword = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblserverurl
        '
        Me.lblserverurl.Location = New System.Drawing.Point(20, 25)
        Me.lblserverurl.Name = "lblserverurl"
        Me.lblserverurl.Size = New System.Drawing.Size(130, 20)
        Me.lblserverurl.TabIndex = 0
        Me.lblserverurl.Text = "Server URL"
        '
        'txtserverurl
        '
        Me.txtserverurl.Location = New System.Drawing.Point(160, 22)
        Me.txtserverurl.Name = "txtserverurl"
        Me.txtserverurl.Size = New System.Drawing.Size(270, 20)
        Me.txtserverurl.TabIndex = 1
        '
        'lblusername
        '
        Me.lblusername.Location = New System.Drawing.Point(20, 60)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(130, 20)
        Me.lblusername.TabIndex = 2
        Me.lblusername.Text = "Server user name"
        '
        'txtusername
        '
        Me.txtusername.Location = New System.Drawing.Point(160, 57)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(270, 20)
        Me.txtusername.TabIndex = 3
        '
        'lblpassword
        '
        Me.lblpassword.Location = New System.Drawing.Point(20, 95)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(130, 20)
        Me.lblpassword.TabIndex = 4
        Me.lblpassword.Text = "Server password"
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(160, 92)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(270, 20)
        Me.txtpassword.TabIndex = 5
        Me.txtpassword.UseSystemPasswordChar = True
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(160, 145)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(120, 30)
        Me.butok.TabIndex = 6
        Me.butok.Text = "Save"
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(310, 145)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(120, 30)
        Me.butcancel.TabIndex = 7
        Me.butcancel.Text = "Cancel"
        '
        'frmloginforserverconfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(460, 210)
        Me.Controls.Add(Me.lblserverurl)
        Me.Controls.Add(Me.txtserverurl)
        Me.Controls.Add(Me.lblusername)
        Me.Controls.Add(Me.txtusername)
        Me.Controls.Add(Me.lblpassword)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butcancel)
        Me.Name = "frmloginforserverconfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblserverurl As System.Windows.Forms.Label
    Friend WithEvents txtserverurl As System.Windows.Forms.TextBox
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
