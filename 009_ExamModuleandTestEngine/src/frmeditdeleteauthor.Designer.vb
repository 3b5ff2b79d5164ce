<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeleteauthor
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
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lstauthors = New System.Windows.Forms.ListBox()
        Me.butedit = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(400, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.lstauthors.Location = New System.Drawing.Point(10, 35)
        Me.lstauthors.Name = "lstauthors"
        Me.lstauthors.Size = New System.Drawing.Size(430, 230)
        Me.Controls.Add(Me.lstauthors)
        Me.butedit.Location = New System.Drawing.Point(10, 280)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(90, 28)
        Me.butedit.Text = "Edit"
        Me.Controls.Add(Me.butedit)
        Me.butdelete.Location = New System.Drawing.Point(110, 280)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(90, 28)
        Me.butdelete.Text = "Delete"
        Me.Controls.Add(Me.butdelete)
        Me.butclose.Location = New System.Drawing.Point(350, 280)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 330)
        Me.Name = "frmeditdeleteauthor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Delete Author"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lstauthors As System.Windows.Forms.ListBox
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
