<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmflowchartanddisclaimer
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.webpage = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'webpage
        '
        Me.webpage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webpage.Location = New System.Drawing.Point(0, 0)
        Me.webpage.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webpage.Name = "webpage"
        Me.webpage.Size = New System.Drawing.Size(808, 529)
        Me.webpage.TabIndex = 0
        '
        'Frmflowchartanddisclaimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(808, 529)
        Me.Controls.Add(Me.webpage)
        Me.MinimizeBox = False
        Me.Name = "Frmflowchartanddisclaimer"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Flowchart"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents webpage As System.Windows.Forms.WebBrowser
End Class
