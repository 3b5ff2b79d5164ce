<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frminstructions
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frminstructions))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblrollnocont = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblenvideo = New System.Windows.Forms.Label()
        Me.profpic = New System.Windows.Forms.PictureBox()
        Me.lblstartexam = New System.Windows.Forms.Label()
        Me.lblinst = New System.Windows.Forms.Label()
        Me.chkinst = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbltime1 = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.tmrcountdown = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.profpic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblrollnocont)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblenvideo)
        Me.Panel1.Controls.Add(Me.profpic)
        Me.Panel1.Controls.Add(Me.lblstartexam)
        Me.Panel1.Controls.Add(Me.lblinst)
        Me.Panel1.Controls.Add(Me.chkinst)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Location = New System.Drawing.Point(37, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(665, 536)
        Me.Panel1.TabIndex = 2
        '
        'lblrollnocont
        '
        Me.lblrollnocont.AutoSize = True
        Me.lblrollnocont.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrollnocont.Location = New System.Drawing.Point(146, 9)
        Me.lblrollnocont.Name = "lblrollnocont"
        Me.lblrollnocont.Size = New System.Drawing.Size(277, 34)
        Me.lblrollnocont.TabIndex = 19
        Me.lblrollnocont.Text = "Please read the following instructions carefully" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                   " & _
            "   How to take the Exam ?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(600, 119)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'lblenvideo
        '
        Me.lblenvideo.AutoSize = True
        Me.lblenvideo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblenvideo.Location = New System.Drawing.Point(13, 70)
        Me.lblenvideo.Name = "lblenvideo"
        Me.lblenvideo.Size = New System.Drawing.Size(55, 17)
        Me.lblenvideo.TabIndex = 17
        Me.lblenvideo.Text = "Label13"
        '
        'profpic
        '
        Me.profpic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.profpic.Location = New System.Drawing.Point(508, 9)
        Me.profpic.Name = "profpic"
        Me.profpic.Size = New System.Drawing.Size(134, 109)
        Me.profpic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.profpic.TabIndex = 15
        Me.profpic.TabStop = False
        '
        'lblstartexam
        '
        Me.lblstartexam.AutoSize = True
        Me.lblstartexam.Font = New System.Drawing.Font("Segoe UI", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstartexam.Location = New System.Drawing.Point(231, 503)
        Me.lblstartexam.Name = "lblstartexam"
        Me.lblstartexam.Size = New System.Drawing.Size(129, 17)
        Me.lblstartexam.TabIndex = 14
        Me.lblstartexam.Text = "I am ready to begin"
        '
        'lblinst
        '
        Me.lblinst.AutoSize = True
        Me.lblinst.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinst.Location = New System.Drawing.Point(36, 452)
        Me.lblinst.Name = "lblinst"
        Me.lblinst.Size = New System.Drawing.Size(626, 34)
        Me.lblinst.TabIndex = 13
        Me.lblinst.Text = "I have read and understood the instructions. I agree that in case of not adhering" & _
            " to the exam instructions, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "I will be disqualified from giving the exam."
        '
        'chkinst
        '
        Me.chkinst.AutoSize = True
        Me.chkinst.Checked = True
        Me.chkinst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkinst.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkinst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkinst.Location = New System.Drawing.Point(16, 454)
        Me.chkinst.Name = "chkinst"
        Me.chkinst.Size = New System.Drawing.Size(15, 14)
        Me.chkinst.TabIndex = 12
        Me.chkinst.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 412)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(570, 17)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "7. All the answered questions(saved or marked) will be considered for calculating" & _
            " the final score."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(82, 376)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(359, 17)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Violet - you have book marked the question no. 9 for review"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(82, 346)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(255, 17)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Green - you have answered question no 7."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(82, 312)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(266, 17)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Red - you have not answered question no 5."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(82, 282)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(257, 17)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "White - you have not visited question no 3."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.LightGreen
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(41, 344)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "7"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Violet
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(41, 373)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 24)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "9"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(41, 310)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "5"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(39, 280)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 26)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "3"
        '
        'lbltime1
        '
        Me.lbltime1.AutoSize = True
        Me.lbltime1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime1.Location = New System.Drawing.Point(243, 9)
        Me.lbltime1.Name = "lbltime1"
        Me.lbltime1.Size = New System.Drawing.Size(139, 20)
        Me.lbltime1.TabIndex = 5
        Me.lbltime1.Text = "Exam will begin in:"
        Me.lbltime1.Visible = False
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(388, 9)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(64, 20)
        Me.lbltime.TabIndex = 4
        Me.lbltime.Text = "Label14"
        Me.lbltime.Visible = False
        '
        'tmrcountdown
        '
        Me.tmrcountdown.Interval = 1000
        '
        'frminstructions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(738, 600)
        Me.Controls.Add(Me.lbltime1)
        Me.Controls.Add(Me.lbltime)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frminstructions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Instructions"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.profpic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents profpic As System.Windows.Forms.PictureBox
    Friend WithEvents lblstartexam As System.Windows.Forms.Label
    Friend WithEvents lblinst As System.Windows.Forms.Label
    Friend WithEvents chkinst As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbltime1 As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents tmrcountdown As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblenvideo As System.Windows.Forms.Label
    Friend WithEvents lblrollnocont As System.Windows.Forms.Label
End Class
