<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmrevqusreport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmrevqusreport))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butcreate = New System.Windows.Forms.Button()
        Me.lblselect = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboselectquestion = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.butclose)
        Me.Panel1.Controls.Add(Me.butcreate)
        Me.Panel1.Controls.Add(Me.lblselect)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboselectquestion)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(664, 151)
        Me.Panel1.TabIndex = 1
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(465, 99)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(177, 29)
        Me.butclose.TabIndex = 4
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butcreate
        '
        Me.butcreate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcreate.Location = New System.Drawing.Point(283, 99)
        Me.butcreate.Name = "butcreate"
        Me.butcreate.Size = New System.Drawing.Size(177, 29)
        Me.butcreate.TabIndex = 3
        Me.butcreate.Text = "Create a PDF Document"
        Me.butcreate.UseVisualStyleBackColor = True
        '
        'lblselect
        '
        Me.lblselect.AutoSize = True
        Me.lblselect.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselect.Location = New System.Drawing.Point(223, 58)
        Me.lblselect.Name = "lblselect"
        Me.lblselect.Size = New System.Drawing.Size(52, 20)
        Me.lblselect.TabIndex = 2
        Me.lblselect.Text = "Select:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(583, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Please select required option from the drop down , to create a PDF document of q" & _
    "uestions and answers."
        '
        'cboselectquestion
        '
        Me.cboselectquestion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboselectquestion.FormattingEnabled = True
        Me.cboselectquestion.Items.AddRange(New Object() {"All questions", "All correct questions", "All Incorrect questions", "All Unanswered questions"})
        Me.cboselectquestion.Location = New System.Drawing.Point(283, 55)
        Me.cboselectquestion.Name = "cboselectquestion"
        Me.cboselectquestion.Size = New System.Drawing.Size(177, 28)
        Me.cboselectquestion.TabIndex = 0
        '
        'frmrevqusreport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(664, 151)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmrevqusreport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create PDF Document "
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butcreate As System.Windows.Forms.Button
    Friend WithEvents lblselect As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboselectquestion As System.Windows.Forms.ComboBox
End Class
