<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmauthorlist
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstauthors = New System.Windows.Forms.ListBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 20)
        Me.Label1.Text = "Export the questions entered by:"
        Me.Controls.Add(Me.Label1)
        Me.lstauthors.Location = New System.Drawing.Point(10, 35)
        Me.lstauthors.Name = "lstauthors"
        Me.lstauthors.Size = New System.Drawing.Size(390, 230)
        Me.Controls.Add(Me.lstauthors)
        Me.butok.Location = New System.Drawing.Point(200, 280)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(90, 28)
        Me.butok.Text = "OK"
        Me.Controls.Add(Me.butok)
        Me.butcancel.Location = New System.Drawing.Point(300, 280)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(100, 28)
        Me.butcancel.Text = "Admin only"
        Me.Controls.Add(Me.butcancel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Name = "frmauthorlist"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Author"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstauthors As System.Windows.Forms.ListBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
