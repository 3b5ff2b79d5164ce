<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmuserlogin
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmuserlogin))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbladminlogin = New System.Windows.Forms.Label
        Me.picbanner = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblmsg = New System.Windows.Forms.Label
        Me.chkrememberpassword = New System.Windows.Forms.CheckBox
        Me.picshowpass = New System.Windows.Forms.PictureBox
        Me.lblrecentactemail = New System.Windows.Forms.LinkLabel
        Me.butconfiguredatabase = New System.Windows.Forms.Button
        Me.lblhelp = New System.Windows.Forms.LinkLabel
        Me.lblchangepasswd = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbologin = New System.Windows.Forms.ComboBox
        Me.lblforgotpass = New System.Windows.Forms.LinkLabel
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.butok = New System.Windows.Forms.Button
        Me.lblemailid = New System.Windows.Forms.Label
        Me.lblpassword = New System.Windows.Forms.Label
        Me.txtemailid = New System.Windows.Forms.TextBox
        Me.butclose = New System.Windows.Forms.Button
        Me.lblcurserver = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.picbanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.picshowpass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 165)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(561, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Please enter your Email-id and Password and select Login Mode from drop down."
        '
        'lbladminlogin
        '
        Me.lbladminlogin.AutoSize = True
        Me.lbladminlogin.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbladminlogin.Location = New System.Drawing.Point(297, 125)
        Me.lbladminlogin.Name = "lbladminlogin"
        Me.lbladminlogin.Size = New System.Drawing.Size(79, 32)
        Me.lbladminlogin.TabIndex = 18
        Me.lbladminlogin.Text = "Login"
        '
        'picbanner
        '
        Me.picbanner.BackColor = System.Drawing.SystemColors.Window
        Me.picbanner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picbanner.Location = New System.Drawing.Point(1, 2)
        Me.picbanner.Name = "picbanner"
        Me.picbanner.Size = New System.Drawing.Size(738, 110)
        Me.picbanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picbanner.TabIndex = 17
        Me.picbanner.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblmsg)
        Me.Panel1.Controls.Add(Me.chkrememberpassword)
        Me.Panel1.Controls.Add(Me.picshowpass)
        Me.Panel1.Controls.Add(Me.lblrecentactemail)
        Me.Panel1.Controls.Add(Me.butconfiguredatabase)
        Me.Panel1.Controls.Add(Me.lblhelp)
        Me.Panel1.Controls.Add(Me.lblchangepasswd)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cbologin)
        Me.Panel1.Controls.Add(Me.lblforgotpass)
        Me.Panel1.Controls.Add(Me.txtpassword)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Controls.Add(Me.lblemailid)
        Me.Panel1.Controls.Add(Me.lblpassword)
        Me.Panel1.Controls.Add(Me.txtemailid)
        Me.Panel1.Location = New System.Drawing.Point(33, 192)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(681, 374)
        Me.Panel1.TabIndex = 16
        '
        'lblmsg
        '
        Me.lblmsg.AutoSize = True
        Me.lblmsg.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmsg.Location = New System.Drawing.Point(124, 150)
        Me.lblmsg.Name = "lblmsg"
        Me.lblmsg.Size = New System.Drawing.Size(45, 17)
        Me.lblmsg.TabIndex = 51
        Me.lblmsg.Text = "Label5"
        '
        'chkrememberpassword
        '
        Me.chkrememberpassword.AutoSize = True
        Me.chkrememberpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkrememberpassword.Location = New System.Drawing.Point(191, 183)
        Me.chkrememberpassword.Name = "chkrememberpassword"
        Me.chkrememberpassword.Size = New System.Drawing.Size(166, 24)
        Me.chkrememberpassword.TabIndex = 50
        Me.chkrememberpassword.Text = "Remember Password"
        Me.chkrememberpassword.UseVisualStyleBackColor = True
        '
        'picshowpass
        '
        Me.picshowpass.BackColor = System.Drawing.SystemColors.Window
        Me.picshowpass.Image = CType(resources.GetObject("picshowpass.Image"), System.Drawing.Image)
        Me.picshowpass.Location = New System.Drawing.Point(458, 81)
        Me.picshowpass.Name = "picshowpass"
        Me.picshowpass.Size = New System.Drawing.Size(21, 13)
        Me.picshowpass.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picshowpass.TabIndex = 49
        Me.picshowpass.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picshowpass, "Click here to view the password")
        '
        'lblrecentactemail
        '
        Me.lblrecentactemail.AutoSize = True
        Me.lblrecentactemail.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrecentactemail.LinkColor = System.Drawing.SystemColors.ControlText
        Me.lblrecentactemail.Location = New System.Drawing.Point(500, 109)
        Me.lblrecentactemail.Name = "lblrecentactemail"
        Me.lblrecentactemail.Size = New System.Drawing.Size(169, 20)
        Me.lblrecentactemail.TabIndex = 48
        Me.lblrecentactemail.TabStop = True
        Me.lblrecentactemail.Text = "Resend Activation Email"
        '
        'butconfiguredatabase
        '
        Me.butconfiguredatabase.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butconfiguredatabase.Location = New System.Drawing.Point(519, 180)
        Me.butconfiguredatabase.Name = "butconfiguredatabase"
        Me.butconfiguredatabase.Size = New System.Drawing.Size(150, 30)
        Me.butconfiguredatabase.TabIndex = 21
        Me.butconfiguredatabase.Text = "Configure Database"
        Me.butconfiguredatabase.UseVisualStyleBackColor = True
        Me.butconfiguredatabase.Visible = False
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(236, 341)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 17
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'lblchangepasswd
        '
        Me.lblchangepasswd.AutoSize = True
        Me.lblchangepasswd.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblchangepasswd.LinkColor = System.Drawing.SystemColors.ControlText
        Me.lblchangepasswd.Location = New System.Drawing.Point(500, 138)
        Me.lblchangepasswd.Name = "lblchangepasswd"
        Me.lblchangepasswd.Size = New System.Drawing.Size(172, 20)
        Me.lblchangepasswd.TabIndex = 19
        Me.lblchangepasswd.TabStop = True
        Me.lblchangepasswd.Text = "Change Admin Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 226)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(520, 85)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Note:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. Admin may add one or more authors as required" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. " & _
            "Only admin may create/delete an exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3. Admin and Authors will have the ability to add/remove groups, student" & _
            "s, and/or questions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 341)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(233, 17)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Please visit web help for more details. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(52, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Login Mode:"
        '
        'cbologin
        '
        Me.cbologin.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbologin.FormattingEnabled = True
        Me.cbologin.Items.AddRange(New Object() {"Admin", "Author"})
        Me.cbologin.Location = New System.Drawing.Point(195, 113)
        Me.cbologin.Name = "cbologin"
        Me.cbologin.Size = New System.Drawing.Size(257, 28)
        Me.cbologin.TabIndex = 11
        Me.cbologin.Text = "[SELECT]"
        '
        'lblforgotpass
        '
        Me.lblforgotpass.AutoSize = True
        Me.lblforgotpass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblforgotpass.LinkColor = System.Drawing.SystemColors.ControlText
        Me.lblforgotpass.Location = New System.Drawing.Point(500, 75)
        Me.lblforgotpass.Name = "lblforgotpass"
        Me.lblforgotpass.Size = New System.Drawing.Size(118, 20)
        Me.lblforgotpass.TabIndex = 9
        Me.lblforgotpass.TabStop = True
        Me.lblforgotpass.Text = "Forgot Password"
        '
        'txtpassword
        '
        Me.txtpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.Location = New System.Drawing.Point(195, 74)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(257, 27)
        Me.txtpassword.TabIndex = 3
        '
        'butok
        '
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(363, 180)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(150, 30)
        Me.butok.TabIndex = 4
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = True
        '
        'lblemailid
        '
        Me.lblemailid.AutoSize = True
        Me.lblemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemailid.Location = New System.Drawing.Point(52, 36)
        Me.lblemailid.Name = "lblemailid"
        Me.lblemailid.Size = New System.Drawing.Size(136, 20)
        Me.lblemailid.TabIndex = 1
        Me.lblemailid.Text = "User Name (Email):"
        '
        'lblpassword
        '
        Me.lblpassword.AutoSize = True
        Me.lblpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassword.Location = New System.Drawing.Point(52, 77)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(73, 20)
        Me.lblpassword.TabIndex = 0
        Me.lblpassword.Text = "Password:"
        '
        'txtemailid
        '
        Me.txtemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemailid.Location = New System.Drawing.Point(195, 35)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(257, 27)
        Me.txtemailid.TabIndex = 2
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(564, 575)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(150, 30)
        Me.butclose.TabIndex = 20
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(429, 119)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 47
        Me.lblcurserver.Text = "Currently using:"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmuserlogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(741, 615)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbladminlogin)
        Me.Controls.Add(Me.picbanner)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmuserlogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Admin/Author Login"
        CType(Me.picbanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picshowpass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbladminlogin As System.Windows.Forms.Label
    Friend WithEvents picbanner As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbologin As System.Windows.Forms.ComboBox
    Friend WithEvents lblforgotpass As System.Windows.Forms.LinkLabel
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents lblemailid As System.Windows.Forms.Label
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents txtemailid As System.Windows.Forms.TextBox
    Friend WithEvents lblchangepasswd As System.Windows.Forms.LinkLabel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butconfiguredatabase As System.Windows.Forms.Button
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lblrecentactemail As System.Windows.Forms.LinkLabel
    Friend WithEvents picshowpass As System.Windows.Forms.PictureBox
    Friend WithEvents chkrememberpassword As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblmsg As System.Windows.Forms.Label
End Class
