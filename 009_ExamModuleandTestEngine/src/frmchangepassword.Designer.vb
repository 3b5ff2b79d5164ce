<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchangepassword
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
        Me.lblemailid = New System.Windows.Forms.Label()
        Me.txtemailid = New System.Windows.Forms.TextBox()
        Me.lbloldpassword = New System.Windows.Forms.Label()
        Me.txtoldpassword = New System.Windows.Forms.TextBox()
        Me.lblnewpassword = New System.Windows.Forms.Label()
        Me.txtnewpassword = New System.Windows.Forms.TextBox()
        Me.lblconfirmpassword = New System.Windows.Forms.Label()
        Me.txtconfirmpassword = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblemailid
        '
        Me.lblemailid.Location = New System.Drawing.Point(20, 25)
        Me.lblemailid.Name = "lblemailid"
        Me.lblemailid.Size = New System.Drawing.Size(150, 20)
        Me.lblemailid.TabIndex = 0
        Me.lblemailid.Text = "Email Id"
        '
        'txtemailid
        '
        Me.txtemailid.Location = New System.Drawing.Point(180, 22)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(230, 20)
        Me.txtemailid.TabIndex = 1
        '
        'lbloldpassword
        '
        Me.lbloldpassword.Location = New System.Drawing.Point(20, 60)
        Me.lbloldpassword.Name = "lbloldpassword"
        Me.lbloldpassword.Size = New System.Drawing.Size(150, 20)
        Me.lbloldpassword.TabIndex = 2
        Me.lbloldpassword.Text = "Current password"
        '
        'txtoldpassword
        '
        Me.txtoldpassword.Location = New System.Drawing.Point(180, 57)
        Me.txtoldpassword.Name = "txtoldpassword"
        Me.txtoldpassword.Size = New System.Drawing.Size(230, 20)
        Me.txtoldpassword.TabIndex = 3
        Me.txtoldpassword.UseSystemPasswordChar = True
        '
        'lblnewpassword
        '
        Me.lblnewpassword.Location = New System.Drawing.Point(20, 95)
        Me.lblnewpassword.Name = "lblnewpassword"
        Me.lblnewpassword.Size = New System.Drawing.Size(150, 20)
        Me.lblnewpassword.TabIndex = 4
        Me.lblnewpassword.Text = "New password"
        '
        'txtnewpassword
        '
        Me.txtnewpassword.Location = New System.Drawing.Point(180, 92)
        Me.txtnewpassword.Name = "txtnewpassword"
        Me.txtnewpassword.Size = New System.Drawing.Size(230, 20)
        Me.txtnewpassword.TabIndex = 5
        Me.txtnewpassword.UseSystemPasswordChar = True
        '
        'lblconfirmpassword
        '
        Me.lblconfirmpassword.Location = New System.Drawing.Point(20, 130)
        Me.lblconfirmpassword.Name = "lblconfirmpassword"
        Me.lblconfirmpassword.Size = New System.Drawing.Size(150, 20)
        Me.lblconfirmpassword.TabIndex = 6
        Me.lblconfirmpassword.Text = "Confirm new password"
        '
        'txtconfirmpassword
        '
        Me.txtconfirmpassword.Location = New System.Drawing.Point(180, 127)
        Me.txtconfirmpassword.Name = "txtconfirmpassword"
        Me.txtconfirmpassword.Size = New System.Drawing.Size(230, 20)
        Me.txtconfirmpassword.TabIndex = 7
        Me.txtconfirmpassword.UseSystemPasswordChar = True
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(180, 180)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(110, 30)
        Me.butok.TabIndex = 8
        Me.butok.Text = "Change"
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(300, 180)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(110, 30)
        Me.butcancel.TabIndex = 9
        Me.butcancel.Text = "Cancel"
        '
        'frmchangepassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(440, 240)
        Me.Controls.Add(Me.lblemailid)
        Me.Controls.Add(Me.txtemailid)
        Me.Controls.Add(Me.lbloldpassword)
        Me.Controls.Add(Me.txtoldpassword)
        Me.Controls.Add(Me.lblnewpassword)
        Me.Controls.Add(Me.txtnewpassword)
        Me.Controls.Add(Me.lblconfirmpassword)
        Me.Controls.Add(Me.txtconfirmpassword)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butcancel)
        Me.Name = "frmchangepassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Admin Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblemailid As System.Windows.Forms.Label
    Friend WithEvents txtemailid As System.Windows.Forms.TextBox
    Friend WithEvents lbloldpassword As System.Windows.Forms.Label
    Friend WithEvents txtoldpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblnewpassword As System.Windows.Forms.Label
    Friend WithEvents txtnewpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblconfirmpassword As System.Windows.Forms.Label
    Friend WithEvents txtconfirmpassword As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
