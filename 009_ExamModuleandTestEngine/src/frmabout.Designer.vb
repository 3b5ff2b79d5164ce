<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmabout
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
        Me.lblproduct = New System.Windows.Forms.Label()
        Me.lblversion = New System.Windows.Forms.Label()
        Me.lblserver = New System.Windows.Forms.Label()
        Me.butok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblproduct
        '
        Me.lblproduct.Location = New System.Drawing.Point(20, 25)
        Me.lblproduct.Name = "lblproduct"
        Me.lblproduct.Size = New System.Drawing.Size(360, 25)
        Me.lblproduct.TabIndex = 0
        Me.lblproduct.Text = "BRAVAVIO Author Engine"
        Me.lblproduct.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lblversion
        '
        Me.lblversion.Location = New System.Drawing.Point(20, 60)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.Size(360, 20)
        Me.lblversion.TabIndex = 1
        Me.lblversion.Text = ""
        '
        'lblserver
        '
        Me.lblserver.Location = New System.Drawing.Point(20, 85)
        Me.lblserver.Name = "lblserver"
        Me.lblserver.Size = New System.Drawing.Size(360, 20)
        Me.lblserver.TabIndex = 2
        Me.lblserver.Text = ""
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(280, 125)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(100, 30)
        Me.butok.TabIndex = 3
        Me.butok.Text = "OK"
        '
        'frmabout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(400, 180)
        Me.Controls.Add(Me.lblproduct)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.lblserver)
        Me.Controls.Add(Me.butok)
        Me.Name = "frmabout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About BRAVAVIO Author"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblproduct As System.Windows.Forms.Label
    Friend WithEvents lblversion As System.Windows.Forms.Label
    Friend WithEvents lblserver As System.Windows.Forms.Label
    Friend WithEvents butok As System.Windows.Forms.Button
End Class
