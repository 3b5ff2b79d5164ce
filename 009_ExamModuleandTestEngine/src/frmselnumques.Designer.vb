<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmselnumques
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
        Me.txtnoofques = New System.Windows.Forms.TextBox()
        Me.butpreview = New System.Windows.Forms.Button()
        Me.txtpreview = New System.Windows.Forms.TextBox()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(400, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.Label1.Location = New System.Drawing.Point(10, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.Text = "Number of questions:"
        Me.Controls.Add(Me.Label1)
        Me.txtnoofques.Location = New System.Drawing.Point(145, 32)
        Me.txtnoofques.Name = "txtnoofques"
        Me.txtnoofques.Size = New System.Drawing.Size(60, 22)
        Me.txtnoofques.Text = ""
        Me.Controls.Add(Me.txtnoofques)
        Me.butpreview.Location = New System.Drawing.Point(215, 30)
        Me.butpreview.Name = "butpreview"
        Me.butpreview.Size = New System.Drawing.Size(90, 28)
        Me.butpreview.Text = "Preview"
        Me.Controls.Add(Me.butpreview)
        Me.txtpreview.Location = New System.Drawing.Point(10, 65)
        Me.txtpreview.Name = "txtpreview"
        Me.txtpreview.Size = New System.Drawing.Size(740, 445)
        Me.txtpreview.Text = ""
        Me.txtpreview.Multiline = True
        Me.txtpreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtpreview.ReadOnly = True
        Me.Controls.Add(Me.txtpreview)
        Me.butclose.Location = New System.Drawing.Point(660, 520)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 560)
        Me.Name = "frmselnumques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview Exam"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtnoofques As System.Windows.Forms.TextBox
    Friend WithEvents butpreview As System.Windows.Forms.Button
    Friend WithEvents txtpreview As System.Windows.Forms.TextBox
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
