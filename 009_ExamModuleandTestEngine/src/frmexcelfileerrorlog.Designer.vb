<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexcelfileerrorlog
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
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.txterrorlog = New System.Windows.Forms.TextBox()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblinfo
        '
        Me.lblinfo.Location = New System.Drawing.Point(15, 10)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(590, 20)
        Me.lblinfo.TabIndex = 0
        Me.lblinfo.Text = "The file was not imported. Please correct these errors and import again:"
        '
        'txterrorlog
        '
        Me.txterrorlog.Location = New System.Drawing.Point(15, 35)
        Me.txterrorlog.Name = "txterrorlog"
        Me.txterrorlog.Size = New System.Drawing.Size(590, 340)
        Me.txterrorlog.TabIndex = 1
        Me.txterrorlog.Multiline = True
        Me.txterrorlog.ReadOnly = True
        Me.txterrorlog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txterrorlog.WordWrap = False
        '
        'butsave
        '
        Me.butsave.Location = New System.Drawing.Point(375, 390)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(110, 35)
        Me.butsave.TabIndex = 2
        Me.butsave.Text = "Save Log"
        '
        'butclose
        '
        Me.butclose.Location = New System.Drawing.Point(495, 390)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(110, 35)
        Me.butclose.TabIndex = 3
        Me.butclose.Text = "Close"
        '
        'frmexcelfileerrorlog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(620, 440)
        Me.Controls.Add(Me.lblinfo)
        Me.Controls.Add(Me.txterrorlog)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.butclose)
        Me.Name = "frmexcelfileerrorlog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import error log"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents txterrorlog As System.Windows.Forms.TextBox
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
