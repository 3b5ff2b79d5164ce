<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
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
        Me.lblurl = New System.Windows.Forms.Label()
        Me.prgdownload = New System.Windows.Forms.ProgressBar()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblurl
        '
        Me.lblurl.Location = New System.Drawing.Point(20, 20)
        Me.lblurl.Name = "lblurl"
        Me.lblurl.Size = New System.Drawing.Size(420, 35)
        Me.lblurl.TabIndex = 0
        Me.lblurl.Text = ""
        '
        'prgdownload
        '
        Me.prgdownload.Location = New System.Drawing.Point(20, 65)
        Me.prgdownload.Name = "prgdownload"
        Me.prgdownload.Size = New System.Drawing.Size(420, 20)
        Me.prgdownload.TabIndex = 1
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(340, 100)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(100, 30)
        Me.butcancel.TabIndex = 2
        Me.butcancel.Text = "Cancel"
        '
        'frmDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(460, 150)
        Me.Controls.Add(Me.lblurl)
        Me.Controls.Add(Me.prgdownload)
        Me.Controls.Add(Me.butcancel)
        Me.Name = "frmDownload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Download Updates"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblurl As System.Windows.Forms.Label
    Friend WithEvents prgdownload As System.Windows.Forms.ProgressBar
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
