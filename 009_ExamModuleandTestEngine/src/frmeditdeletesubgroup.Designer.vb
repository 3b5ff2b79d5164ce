<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeletesubgroup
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
        Me.cboclass = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbosection = New System.Windows.Forms.ComboBox()
        Me.lstgroups = New System.Windows.Forms.ListBox()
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
        Me.Label1.Text = "Class:"
        Me.Controls.Add(Me.Label1)
        Me.cboclass.Location = New System.Drawing.Point(120, 32)
        Me.cboclass.Name = "cboclass"
        Me.cboclass.Size = New System.Drawing.Size(250, 21)
        Me.cboclass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboclass)
        Me.Label2.Location = New System.Drawing.Point(10, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Section:"
        Me.Controls.Add(Me.Label2)
        Me.cbosection.Location = New System.Drawing.Point(120, 62)
        Me.cbosection.Name = "cbosection"
        Me.cbosection.Size = New System.Drawing.Size(250, 21)
        Me.cbosection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cbosection)
        Me.lstgroups.Location = New System.Drawing.Point(10, 95)
        Me.lstgroups.Name = "lstgroups"
        Me.lstgroups.Size = New System.Drawing.Size(360, 200)
        Me.Controls.Add(Me.lstgroups)
        Me.butedit.Location = New System.Drawing.Point(10, 310)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(90, 28)
        Me.butedit.Text = "Edit"
        Me.Controls.Add(Me.butedit)
        Me.butdelete.Location = New System.Drawing.Point(110, 310)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(90, 28)
        Me.butdelete.Text = "Delete"
        Me.Controls.Add(Me.butdelete)
        Me.butclose.Location = New System.Drawing.Point(280, 310)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 360)
        Me.Name = "frmeditdeletesubgroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Delete Group"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboclass As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbosection As System.Windows.Forms.ComboBox
    Friend WithEvents lstgroups As System.Windows.Forms.ListBox
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
