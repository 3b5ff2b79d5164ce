<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexamconf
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
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.dgconf = New System.Windows.Forms.DataGridView()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblexamname
        '
        Me.lblexamname.Location = New System.Drawing.Point(20, 15)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(480, 20)
        Me.lblexamname.TabIndex = 0
        Me.lblexamname.Text = ""
        '
        'dgconf
        '
        Me.dgconf.Location = New System.Drawing.Point(20, 45)
        Me.dgconf.Name = "dgconf"
        Me.dgconf.Size = New System.Drawing.Size(480, 400)
        Me.dgconf.TabIndex = 1
        Me.dgconf.AllowUserToAddRows = False
        Me.dgconf.AllowUserToDeleteRows = False
        Me.dgconf.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgconf.RowHeadersVisible = False
        '
        'butsave
        '
        Me.butsave.Location = New System.Drawing.Point(270, 465)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(110, 35)
        Me.butsave.TabIndex = 2
        Me.butsave.Text = "Save"
        '
        'butclose
        '
        Me.butclose.Location = New System.Drawing.Point(390, 465)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(110, 35)
        Me.butclose.TabIndex = 3
        Me.butclose.Text = "Close"
        '
        'frmexamconf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(520, 520)
        Me.Controls.Add(Me.lblexamname)
        Me.Controls.Add(Me.dgconf)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.butclose)
        Me.Name = "frmexamconf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents dgconf As System.Windows.Forms.DataGridView
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
