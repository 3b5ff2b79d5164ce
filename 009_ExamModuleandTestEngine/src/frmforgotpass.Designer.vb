<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmforgotpass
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmforgotpass))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtconfirmpassword = New System.Windows.Forms.TextBox()
        Me.txtnewpassword = New System.Windows.Forms.TextBox()
        Me.lblconfirmpass = New System.Windows.Forms.Label()
        Me.lblnewpass = New System.Windows.Forms.Label()
        Me.txtemailid = New System.Windows.Forms.TextBox()
        Me.butenter = New System.Windows.Forms.Button()
        Me.lblusername = New System.Windows.Forms.Label()
        Me.lblreset = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtconfirmpassword)
        Me.Panel1.Controls.Add(Me.txtnewpassword)
        Me.Panel1.Controls.Add(Me.lblconfirmpass)
        Me.Panel1.Controls.Add(Me.lblnewpass)
        Me.Panel1.Controls.Add(Me.txtemailid)
        Me.Panel1.Controls.Add(Me.butenter)
        Me.Panel1.Controls.Add(Me.lblusername)
        Me.Panel1.Location = New System.Drawing.Point(46, 55)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(435, 225)
        Me.Panel1.TabIndex = 4
        '
        'txtconfirmpassword
        '
        Me.txtconfirmpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtconfirmpassword.Location = New System.Drawing.Point(172, 130)
        Me.txtconfirmpassword.Name = "txtconfirmpassword"
        Me.txtconfirmpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtconfirmpassword.Size = New System.Drawing.Size(218, 27)
        Me.txtconfirmpassword.TabIndex = 2
        '
        'txtnewpassword
        '
        Me.txtnewpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnewpassword.Location = New System.Drawing.Point(172, 80)
        Me.txtnewpassword.Name = "txtnewpassword"
        Me.txtnewpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtnewpassword.Size = New System.Drawing.Size(218, 27)
        Me.txtnewpassword.TabIndex = 1
        '
        'lblconfirmpass
        '
        Me.lblconfirmpass.AutoSize = True
        Me.lblconfirmpass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconfirmpass.Location = New System.Drawing.Point(14, 130)
        Me.lblconfirmpass.Name = "lblconfirmpass"
        Me.lblconfirmpass.Size = New System.Drawing.Size(130, 20)
        Me.lblconfirmpass.TabIndex = 7
        Me.lblconfirmpass.Text = "Confirm Password:"
        '
        'lblnewpass
        '
        Me.lblnewpass.AutoSize = True
        Me.lblnewpass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnewpass.Location = New System.Drawing.Point(14, 80)
        Me.lblnewpass.Name = "lblnewpass"
        Me.lblnewpass.Size = New System.Drawing.Size(107, 20)
        Me.lblnewpass.TabIndex = 6
        Me.lblnewpass.Text = "New Password:"
        '
        'txtemailid
        '
        Me.txtemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemailid.Location = New System.Drawing.Point(172, 22)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(218, 27)
        Me.txtemailid.TabIndex = 0
        '
        'butenter
        '
        Me.butenter.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(304, 171)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(86, 29)
        Me.butenter.TabIndex = 4
        Me.butenter.Text = "Send"
        Me.butenter.UseVisualStyleBackColor = True
        '
        'lblusername
        '
        Me.lblusername.AutoSize = True
        Me.lblusername.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblusername.Location = New System.Drawing.Point(14, 22)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(104, 20)
        Me.lblusername.TabIndex = 5
        Me.lblusername.Text = "Enter Email Id:"
        '
        'lblreset
        '
        Me.lblreset.AutoSize = True
        Me.lblreset.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblreset.Location = New System.Drawing.Point(43, 19)
        Me.lblreset.Name = "lblreset"
        Me.lblreset.Size = New System.Drawing.Size(289, 25)
        Me.lblreset.TabIndex = 5
        Me.lblreset.Text = "Resetting the current password"
        '
        'frmforgotpass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(524, 313)
        Me.Controls.Add(Me.lblreset)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmforgotpass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reset Password"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtemailid As System.Windows.Forms.TextBox
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents txtconfirmpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtnewpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblconfirmpass As System.Windows.Forms.Label
    Friend WithEvents lblnewpass As System.Windows.Forms.Label
    Friend WithEvents lblreset As System.Windows.Forms.Label
End Class
