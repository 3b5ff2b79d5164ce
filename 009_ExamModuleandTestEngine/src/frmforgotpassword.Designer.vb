<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmforgotpassword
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
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblemailid
        '
        Me.lblemailid.Location = New System.Drawing.Point(20, 30)
        Me.lblemailid.Name = "lblemailid"
        Me.lblemailid.Size = New System.Drawing.Size(100, 20)
        Me.lblemailid.TabIndex = 0
        Me.lblemailid.Text = "Email Id"
        '
        'txtemailid
        '
        Me.txtemailid.Location = New System.Drawing.Point(130, 27)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(260, 20)
        Me.txtemailid.TabIndex = 1
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(130, 80)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(130, 30)
        Me.butok.TabIndex = 2
        Me.butok.Text = "Send Password"
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(275, 80)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(115, 30)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "Cancel"
        '
        'frmforgotpassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(420, 150)
        Me.Controls.Add(Me.lblemailid)
        Me.Controls.Add(Me.txtemailid)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butcancel)
        Me.Name = "frmforgotpassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Forgot Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblemailid As System.Windows.Forms.Label
    Friend WithEvents txtemailid As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
