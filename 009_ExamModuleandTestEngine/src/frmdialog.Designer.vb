<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmdialog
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
        Me.lblmessage = New System.Windows.Forms.Label()
        Me.butoverwrite = New System.Windows.Forms.Button()
        Me.butskip = New System.Windows.Forms.Button()
        Me.butoverwriteall = New System.Windows.Forms.Button()
        Me.butskipall = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblmessage
        '
        Me.lblmessage.Location = New System.Drawing.Point(20, 15)
        Me.lblmessage.Name = "lblmessage"
        Me.lblmessage.Size = New System.Drawing.Size(480, 70)
        Me.lblmessage.TabIndex = 0
        Me.lblmessage.Text = ""
        '
        'butoverwrite
        '
        Me.butoverwrite.Location = New System.Drawing.Point(20, 110)
        Me.butoverwrite.Name = "butoverwrite"
        Me.butoverwrite.Size = New System.Drawing.Size(110, 35)
        Me.butoverwrite.TabIndex = 1
        Me.butoverwrite.Text = "Overwrite"
        '
        'butskip
        '
        Me.butskip.Location = New System.Drawing.Point(140, 110)
        Me.butskip.Name = "butskip"
        Me.butskip.Size = New System.Drawing.Size(110, 35)
        Me.butskip.TabIndex = 2
        Me.butskip.Text = "Skip"
        '
        'butoverwriteall
        '
        Me.butoverwriteall.Location = New System.Drawing.Point(260, 110)
        Me.butoverwriteall.Name = "butoverwriteall"
        Me.butoverwriteall.Size = New System.Drawing.Size(110, 35)
        Me.butoverwriteall.TabIndex = 3
        Me.butoverwriteall.Text = "Overwrite All"
        '
        'butskipall
        '
        Me.butskipall.Location = New System.Drawing.Point(380, 110)
        Me.butskipall.Name = "butskipall"
        Me.butskipall.Size = New System.Drawing.Size(110, 35)
        Me.butskipall.TabIndex = 4
        Me.butskipall.Text = "Skip All"
        '
        'frmdialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(520, 170)
        Me.Controls.Add(Me.lblmessage)
        Me.Controls.Add(Me.butoverwrite)
        Me.Controls.Add(Me.butskip)
        Me.Controls.Add(Me.butoverwriteall)
        Me.Controls.Add(Me.butskipall)
        Me.Name = "frmdialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Record already exists"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblmessage As System.Windows.Forms.Label
    Friend WithEvents butoverwrite As System.Windows.Forms.Button
    Friend WithEvents butskip As System.Windows.Forms.Button
    Friend WithEvents butoverwriteall As System.Windows.Forms.Button
    Friend WithEvents butskipall As System.Windows.Forms.Button
End Class
