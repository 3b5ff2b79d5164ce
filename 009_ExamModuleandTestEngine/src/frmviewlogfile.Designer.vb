<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmviewlogfile
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtlog = New System.Windows.Forms.TextBox()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.txtlog.Location = New System.Drawing.Point(10, 10)
        Me.txtlog.Name = "txtlog"
        Me.txtlog.Size = New System.Drawing.Size(680, 420)
        Me.txtlog.Text = ""
        Me.txtlog.Multiline = True
        Me.txtlog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtlog.ReadOnly = True
        Me.txtlog.WordWrap = False
        Me.txtlog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Controls.Add(Me.txtlog)
        Me.butclose.Location = New System.Drawing.Point(600, 440)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 480)
        Me.Name = "frmviewlogfile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "View Log"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txtlog As System.Windows.Forms.TextBox
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
