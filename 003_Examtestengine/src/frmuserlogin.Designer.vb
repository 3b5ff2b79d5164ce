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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmuserlogin))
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
        Me.cbousername = New System.Windows.Forms.ComboBox()
        Me.butexit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'piclogo
        '
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.piclogo.Location = New System.Drawing.Point(0, 0)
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
        Me.Panel1.Location = New System.Drawing.Point(28, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(510, 172)
        Me.Panel1.TabIndex = 7
        '
        'lblotppass
        '
        Me.lblotppass.AutoSize = True
        Me.lblotppass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblotppass.Location = New System.Drawing.Point(60, 103)
        Me.lblotppass.Name = "lblotppass"
        Me.lblotppass.Size = New System.Drawing.Size(76, 20)
        Me.lblotppass.TabIndex = 10
        Me.lblotppass.Text = "Enter OTP:"
        Me.lblotppass.Visible = False
        '
        'txtotppass
        '
        Me.txtotppass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtotppass.Location = New System.Drawing.Point(190, 102)
        Me.txtotppass.Name = "txtotppass"
        Me.txtotppass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtotppass.Size = New System.Drawing.Size(184, 27)
        Me.txtotppass.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtotppass, "Please enter 6 digit number mailed to your email-id")
        Me.txtotppass.Visible = False
        '
        'txtusername
        '
        Me.txtusername.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtusername.Location = New System.Drawing.Point(190, 28)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(184, 27)
        Me.txtusername.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtusername, "User-id or Email-id can be entered")
        '
        'lblforgotpass
        '
        Me.lblforgotpass.AutoSize = True
        Me.lblforgotpass.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblforgotpass.LinkColor = System.Drawing.SystemColors.ControlText
        Me.lblforgotpass.Location = New System.Drawing.Point(380, 72)
        Me.lblforgotpass.Name = "lblforgotpass"
        Me.lblforgotpass.Size = New System.Drawing.Size(107, 17)
        Me.lblforgotpass.TabIndex = 6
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
        Me.ToolTip1.SetToolTip(Me.txtpassword, "Password given to the candidate by admin" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "has to be entered.")
        '
        'lblpassword
        '
        Me.lblpassword.AutoSize = True
        Me.lblpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassword.Location = New System.Drawing.Point(60, 69)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(73, 20)
        Me.lblpassword.TabIndex = 5
        Me.lblpassword.Text = "Password:"
        '
        'butenter
        '
        Me.butenter.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(409, 129)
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
        Me.lblusername.Location = New System.Drawing.Point(60, 31)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(60, 20)
        Me.lblusername.TabIndex = 4
        Me.lblusername.Text = "User ID:"
        '
        'cbousername
        '
        Me.cbousername.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbousername.FormattingEnabled = True
        Me.cbousername.Location = New System.Drawing.Point(147, 329)
        Me.cbousername.Name = "cbousername"
        Me.cbousername.Size = New System.Drawing.Size(183, 24)
        Me.cbousername.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cbousername, "Demo mode you cannot change the Default User")
        Me.cbousername.Visible = False
        '
        'butexit
        '
        Me.butexit.BackColor = System.Drawing.SystemColors.Control
        Me.butexit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(452, 324)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(86, 29)
        Me.butexit.TabIndex = 3
        Me.butexit.Text = "E&xit"
        Me.butexit.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmuserlogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(564, 365)
        Me.Controls.Add(Me.butexit)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.piclogo)
        Me.Controls.Add(Me.cbousername)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmuserlogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Candidate Login"
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblforgotpass As System.Windows.Forms.LinkLabel
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents cbousername As System.Windows.Forms.ComboBox
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents lblotppass As System.Windows.Forms.Label
    Friend WithEvents txtotppass As System.Windows.Forms.TextBox
End Class
