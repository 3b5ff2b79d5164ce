<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeletesubtest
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboexam = New System.Windows.Forms.ComboBox()
        Me.lstsubtests = New System.Windows.Forms.ListBox()
        Me.butedit = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(400, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.Label1.Location = New System.Drawing.Point(10, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "Exam:"
        Me.Controls.Add(Me.Label1)
        Me.cboexam.Location = New System.Drawing.Point(120, 32)
        Me.cboexam.Name = "cboexam"
        Me.cboexam.Size = New System.Drawing.Size(250, 21)
        Me.cboexam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboexam)
        Me.lstsubtests.Location = New System.Drawing.Point(10, 65)
        Me.lstsubtests.Name = "lstsubtests"
        Me.lstsubtests.Size = New System.Drawing.Size(360, 200)
        Me.Controls.Add(Me.lstsubtests)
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
        Me.butclose.Location = New System.Drawing.Point(280, 280)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Name = "frmeditdeletesubtest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Delete Test Module"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboexam As System.Windows.Forms.ComboBox
    Friend WithEvents lstsubtests As System.Windows.Forms.ListBox
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
