<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexportnotes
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
        Me.lstcontents = New System.Windows.Forms.ListBox()
        Me.butexport = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(400, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.lstcontents.Location = New System.Drawing.Point(10, 35)
        Me.lstcontents.Name = "lstcontents"
        Me.lstcontents.Size = New System.Drawing.Size(390, 230)
        Me.Controls.Add(Me.lstcontents)
        Me.butexport.Location = New System.Drawing.Point(10, 280)
        Me.butexport.Name = "butexport"
        Me.butexport.Size = New System.Drawing.Size(100, 28)
        Me.butexport.Text = "Export"
        Me.Controls.Add(Me.butexport)
        Me.butclose.Location = New System.Drawing.Point(310, 280)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Name = "frmexportnotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Content"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lstcontents As System.Windows.Forms.ListBox
    Friend WithEvents butexport As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
