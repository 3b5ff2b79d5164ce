<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmselecttopic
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
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        Me.rdoppe = New System.Windows.Forms.RadioButton()
        Me.lblexam = New System.Windows.Forms.Label()
        Me.cboexam = New System.Windows.Forms.ComboBox()
        Me.chkanswers = New System.Windows.Forms.CheckBox()
        Me.butexport = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'rdoonline
        '
        Me.rdoonline.Location = New System.Drawing.Point(20, 20)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(120, 22)
        Me.rdoonline.TabIndex = 0
        Me.rdoonline.Text = "Online"
        Me.rdoonline.Checked = True
        '
        'rdoppe
        '
        Me.rdoppe.Location = New System.Drawing.Point(150, 20)
        Me.rdoppe.Name = "rdoppe"
        Me.rdoppe.Size = New System.Drawing.Size(150, 22)
        Me.rdoppe.TabIndex = 1
        Me.rdoppe.Text = "Paper Pen Exam"
        '
        'lblexam
        '
        Me.lblexam.Location = New System.Drawing.Point(20, 60)
        Me.lblexam.Name = "lblexam"
        Me.lblexam.Size = New System.Drawing.Size(100, 20)
        Me.lblexam.TabIndex = 2
        Me.lblexam.Text = "Exam"
        '
        'cboexam
        '
        Me.cboexam.Location = New System.Drawing.Point(130, 57)
        Me.cboexam.Name = "cboexam"
        Me.cboexam.Size = New System.Drawing.Size(300, 21)
        Me.cboexam.TabIndex = 3
        Me.cboexam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkanswers
        '
        Me.chkanswers.Location = New System.Drawing.Point(130, 95)
        Me.chkanswers.Name = "chkanswers"
        Me.chkanswers.Size = New System.Drawing.Size(250, 22)
        Me.chkanswers.TabIndex = 4
        Me.chkanswers.Text = "Include correct answers"
        Me.chkanswers.Checked = True
        '
        'butexport
        '
        Me.butexport.Location = New System.Drawing.Point(200, 170)
        Me.butexport.Name = "butexport"
        Me.butexport.Size = New System.Drawing.Size(110, 35)
        Me.butexport.TabIndex = 5
        Me.butexport.Text = "Export"
        '
        'butclose
        '
        Me.butclose.Location = New System.Drawing.Point(320, 170)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(110, 35)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        '
        'lblcurserver
        '
        Me.lblcurserver.Location = New System.Drawing.Point(20, 140)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(420, 20)
        Me.lblcurserver.TabIndex = 7
        Me.lblcurserver.Text = ""
        '
        'frmselecttopic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(460, 230)
        Me.Controls.Add(Me.rdoonline)
        Me.Controls.Add(Me.rdoppe)
        Me.Controls.Add(Me.lblexam)
        Me.Controls.Add(Me.cboexam)
        Me.Controls.Add(Me.chkanswers)
        Me.Controls.Add(Me.butexport)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.lblcurserver)
        Me.Name = "frmselecttopic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export to PDF"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoppe As System.Windows.Forms.RadioButton
    Friend WithEvents lblexam As System.Windows.Forms.Label
    Friend WithEvents cboexam As System.Windows.Forms.ComboBox
    Friend WithEvents chkanswers As System.Windows.Forms.CheckBox
    Friend WithEvents butexport As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
End Class
