<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmwatermarktext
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmwatermarktext))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butbrowsepic = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtwimage = New System.Windows.Forms.TextBox()
        Me.rdowimage = New System.Windows.Forms.RadioButton()
        Me.rdowtext = New System.Windows.Forms.RadioButton()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.txtwtext = New System.Windows.Forms.TextBox()
        Me.butenter = New System.Windows.Forms.Button()
        Me.lblpasswd = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.butbrowsepic)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtwimage)
        Me.Panel1.Controls.Add(Me.rdowimage)
        Me.Panel1.Controls.Add(Me.rdowtext)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Controls.Add(Me.txtwtext)
        Me.Panel1.Controls.Add(Me.butenter)
        Me.Panel1.Controls.Add(Me.lblpasswd)
        Me.Panel1.Location = New System.Drawing.Point(31, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(535, 277)
        Me.Panel1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 20)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Watermark Type:"
        '
        'butbrowsepic
        '
        Me.butbrowsepic.BackColor = System.Drawing.SystemColors.Control
        Me.butbrowsepic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbrowsepic.Location = New System.Drawing.Point(384, 186)
        Me.butbrowsepic.Name = "butbrowsepic"
        Me.butbrowsepic.Size = New System.Drawing.Size(124, 29)
        Me.butbrowsepic.TabIndex = 19
        Me.butbrowsepic.Text = "Browse Image"
        Me.butbrowsepic.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(162, 20)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Add Watermark Image:"
        '
        'txtwimage
        '
        Me.txtwimage.BackColor = System.Drawing.SystemColors.Window
        Me.txtwimage.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtwimage.Location = New System.Drawing.Point(183, 125)
        Me.txtwimage.Multiline = True
        Me.txtwimage.Name = "txtwimage"
        Me.txtwimage.ReadOnly = True
        Me.txtwimage.Size = New System.Drawing.Size(335, 35)
        Me.txtwimage.TabIndex = 17
        '
        'rdowimage
        '
        Me.rdowimage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdowimage.AutoSize = True
        Me.rdowimage.BackColor = System.Drawing.Color.GhostWhite
        Me.rdowimage.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdowimage.Location = New System.Drawing.Point(251, 32)
        Me.rdowimage.Name = "rdowimage"
        Me.rdowimage.Size = New System.Drawing.Size(69, 24)
        Me.rdowimage.TabIndex = 3
        Me.rdowimage.Text = "Image"
        Me.rdowimage.UseVisualStyleBackColor = False
        '
        'rdowtext
        '
        Me.rdowtext.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdowtext.AutoSize = True
        Me.rdowtext.Checked = True
        Me.rdowtext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdowtext.Location = New System.Drawing.Point(176, 32)
        Me.rdowtext.Name = "rdowtext"
        Me.rdowtext.Size = New System.Drawing.Size(54, 24)
        Me.rdowtext.TabIndex = 4
        Me.rdowtext.TabStop = True
        Me.rdowtext.Text = "Text"
        Me.rdowtext.UseVisualStyleBackColor = True
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(397, 234)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(124, 29)
        Me.butcancel.TabIndex = 2
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'txtwtext
        '
        Me.txtwtext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtwtext.Location = New System.Drawing.Point(183, 72)
        Me.txtwtext.Multiline = True
        Me.txtwtext.Name = "txtwtext"
        Me.txtwtext.Size = New System.Drawing.Size(335, 35)
        Me.txtwtext.TabIndex = 0
        '
        'butenter
        '
        Me.butenter.BackColor = System.Drawing.SystemColors.Control
        Me.butenter.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(267, 234)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(124, 29)
        Me.butenter.TabIndex = 1
        Me.butenter.Text = "OK"
        Me.butenter.UseVisualStyleBackColor = False
        '
        'lblpasswd
        '
        Me.lblpasswd.AutoSize = True
        Me.lblpasswd.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpasswd.Location = New System.Drawing.Point(22, 75)
        Me.lblpasswd.Name = "lblpasswd"
        Me.lblpasswd.Size = New System.Drawing.Size(115, 20)
        Me.lblpasswd.TabIndex = 0
        Me.lblpasswd.Text = "Watermark Text:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(558, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Please choose an option for adding image or text water mark on Grade Sheet"
        '
        'frmwatermarktext
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(610, 365)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmwatermarktext"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Watermark Text"
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents txtwtext As System.Windows.Forms.TextBox
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents lblpasswd As System.Windows.Forms.Label
    Friend WithEvents rdowimage As System.Windows.Forms.RadioButton
    Friend WithEvents rdowtext As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butbrowsepic As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtwimage As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
