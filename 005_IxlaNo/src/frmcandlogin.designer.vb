<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcandlogin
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcandlogin))
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblotppass = New System.Windows.Forms.Label()
        Me.txtotppass = New System.Windows.Forms.TextBox()
        Me.txtusername = New System.Windows.Forms.TextBox()
        Me.lblforgotpass = New System.Windows.Forms.LinkLabel()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.lblpassword = New System.Windows.Forms.Label()
        Me.butenter = New System.Windows.Forms.Button()
        Me.lblusername = New System.Windows.Forms.Label()
        Me.butexit = New System.Windows.Forms.Button()
        Me.butresultslogin = New System.Windows.Forms.Button()
        Me.tmrcountdown = New System.Windows.Forms.Timer(Me.components)
        Me.lbltime = New System.Windows.Forms.Label()
        Me.lbltime1 = New System.Windows.Forms.Label()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'piclogo
        '
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.piclogo.Location = New System.Drawing.Point(1, 2)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(563, 110)
        Me.piclogo.TabIndex = 6
        Me.piclogo.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblotppass)
        Me.Panel1.Controls.Add(Me.txtotppass)
        Me.Panel1.Controls.Add(Me.txtusername)
        Me.Panel1.Controls.Add(Me.lblforgotpass)
        Me.Panel1.Controls.Add(Me.txtpassword)
        Me.Panel1.Controls.Add(Me.lblpassword)
        Me.Panel1.Controls.Add(Me.butenter)
        Me.Panel1.Controls.Add(Me.lblusername)
        Me.Panel1.Location = New System.Drawing.Point(24, 149)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(510, 172)
        Me.Panel1.TabIndex = 9
        '
        'lblotppass
        '
        Me.lblotppass.AutoSize = True
        Me.lblotppass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblotppass.Location = New System.Drawing.Point(60, 102)
        Me.lblotppass.Name = "lblotppass"
        Me.lblotppass.Size = New System.Drawing.Size(76, 20)
        Me.lblotppass.TabIndex = 9
        Me.lblotppass.Text = "Enter OTP:"
        Me.lblotppass.Visible = False
        '
        'txtotppass
        '
        Me.txtotppass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtotppass.Location = New System.Drawing.Point(190, 101)
        Me.txtotppass.Name = "txtotppass"
        Me.txtotppass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtotppass.Size = New System.Drawing.Size(184, 27)
        Me.txtotppass.TabIndex = 9
        Me.txtotppass.Visible = False
        '
        'txtusername
        '
        Me.txtusername.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtusername.Location = New System.Drawing.Point(190, 31)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(184, 27)
        Me.txtusername.TabIndex = 0
        '
        'lblforgotpass
        '
        Me.lblforgotpass.AutoSize = True
        Me.lblforgotpass.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblforgotpass.LinkColor = System.Drawing.SystemColors.ControlText
        Me.lblforgotpass.Location = New System.Drawing.Point(384, 76)
        Me.lblforgotpass.Name = "lblforgotpass"
        Me.lblforgotpass.Size = New System.Drawing.Size(107, 17)
        Me.lblforgotpass.TabIndex = 4
        Me.lblforgotpass.TabStop = True
        Me.lblforgotpass.Text = "Forgot Password"
        '
        'txtpassword
        '
        Me.txtpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.Location = New System.Drawing.Point(190, 66)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(184, 27)
        Me.txtpassword.TabIndex = 1
        '
        'lblpassword
        '
        Me.lblpassword.AutoSize = True
        Me.lblpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassword.Location = New System.Drawing.Point(60, 67)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(73, 20)
        Me.lblpassword.TabIndex = 7
        Me.lblpassword.Text = "Password:"
        '
        'butenter
        '
        Me.butenter.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(408, 127)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(86, 29)
        Me.butenter.TabIndex = 2
        Me.butenter.Text = "Enter"
        Me.butenter.UseVisualStyleBackColor = True
        '
        'lblusername
        '
        Me.lblusername.AutoSize = True
        Me.lblusername.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblusername.Location = New System.Drawing.Point(60, 34)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(60, 20)
        Me.lblusername.TabIndex = 6
        Me.lblusername.Text = "User ID:"
        '
        'butexit
        '
        Me.butexit.BackColor = System.Drawing.SystemColors.Control
        Me.butexit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(448, 336)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(86, 29)
        Me.butexit.TabIndex = 10
        Me.butexit.Text = "E&xit"
        Me.butexit.UseVisualStyleBackColor = False
        '
        'butresultslogin
        '
        Me.butresultslogin.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butresultslogin.Location = New System.Drawing.Point(24, 339)
        Me.butresultslogin.Name = "butresultslogin"
        Me.butresultslogin.Size = New System.Drawing.Size(76, 26)
        Me.butresultslogin.TabIndex = 12
        Me.butresultslogin.Text = "Button1"
        Me.butresultslogin.UseVisualStyleBackColor = True
        Me.butresultslogin.Visible = False
        '
        'tmrcountdown
        '
        Me.tmrcountdown.Interval = 1000
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(257, 123)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(48, 17)
        Me.lbltime.TabIndex = 13
        Me.lbltime.Text = "Label1"
        Me.lbltime.Visible = False
        '
        'lbltime1
        '
        Me.lbltime1.AutoSize = True
        Me.lbltime1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime1.Location = New System.Drawing.Point(110, 121)
        Me.lbltime1.Name = "lbltime1"
        Me.lbltime1.Size = New System.Drawing.Size(139, 20)
        Me.lbltime1.TabIndex = 14
        Me.lbltime1.Text = "Exam will begin in:"
        Me.lbltime1.Visible = False
        '
        'frmcandlogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(564, 390)
        Me.Controls.Add(Me.lbltime1)
        Me.Controls.Add(Me.lbltime)
        Me.Controls.Add(Me.butresultslogin)
        Me.Controls.Add(Me.butexit)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.piclogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcandlogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Candidate Login"
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblotppass As System.Windows.Forms.Label
    Friend WithEvents txtotppass As System.Windows.Forms.TextBox
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents lblforgotpass As System.Windows.Forms.LinkLabel
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butresultslogin As System.Windows.Forms.Button
    Friend WithEvents tmrcountdown As System.Windows.Forms.Timer
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lbltime1 As System.Windows.Forms.Label
End Class
