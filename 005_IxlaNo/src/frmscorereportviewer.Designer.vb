<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmscorereportviewer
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
        Me.rtxtreport = New System.Windows.Forms.RichTextBox()
        Me.lblmaxscore = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rtxtnum = New System.Windows.Forms.TextBox()
        Me.rtxtscale = New System.Windows.Forms.TextBox()
        Me.rtxtres = New System.Windows.Forms.TextBox()
        Me.lblperc = New System.Windows.Forms.Label()
        Me.txtpassscale = New System.Windows.Forms.TextBox()
        Me.lblgrade = New System.Windows.Forms.Label()
        Me.lblscoreobt = New System.Windows.Forms.Label()
        Me.lblpassscore = New System.Windows.Forms.Label()
        Me.lblgrd = New System.Windows.Forms.Label()
        Me.lblexamreport = New System.Windows.Forms.Label()
        Me.lblexamnum = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.lbldate = New System.Windows.Forms.Label()
        Me.lblcandname = New System.Windows.Forms.Label()
        Me.lbltm = New System.Windows.Forms.Label()
        Me.lblexnum = New System.Windows.Forms.Label()
        Me.lbldt = New System.Windows.Forms.Label()
        Me.lblcname = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtxtreport
        '
        Me.rtxtreport.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtreport.Location = New System.Drawing.Point(7, 259)
        Me.rtxtreport.Name = "rtxtreport"
        Me.rtxtreport.Size = New System.Drawing.Size(650, 249)
        Me.rtxtreport.TabIndex = 55
        Me.rtxtreport.Text = "                   Examination Score Report"
        '
        'lblmaxscore
        '
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore.Location = New System.Drawing.Point(412, 18)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(75, 17)
        Me.lblmaxscore.TabIndex = 54
        Me.lblmaxscore.Text = "Max Score:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rtxtnum)
        Me.Panel1.Controls.Add(Me.rtxtscale)
        Me.Panel1.Controls.Add(Me.rtxtres)
        Me.Panel1.Controls.Add(Me.lblperc)
        Me.Panel1.Controls.Add(Me.txtpassscale)
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(7, 131)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(346, 122)
        Me.Panel1.TabIndex = 53
        '
        'rtxtnum
        '
        Me.rtxtnum.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtnum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtnum.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtnum.Location = New System.Drawing.Point(3, 68)
        Me.rtxtnum.Name = "rtxtnum"
        Me.rtxtnum.Size = New System.Drawing.Size(330, 18)
        Me.rtxtnum.TabIndex = 40
        Me.rtxtnum.Text = "0       10     20     30     40     50     60     70     80     90     100"
        '
        'rtxtscale
        '
        Me.rtxtscale.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtscale.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtscale.Location = New System.Drawing.Point(4, 45)
        Me.rtxtscale.Name = "rtxtscale"
        Me.rtxtscale.Size = New System.Drawing.Size(329, 18)
        Me.rtxtscale.TabIndex = 41
        Me.rtxtscale.Text = "|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|"
        '
        'rtxtres
        '
        Me.rtxtres.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtres.Location = New System.Drawing.Point(6, 17)
        Me.rtxtres.Name = "rtxtres"
        Me.rtxtres.ReadOnly = True
        Me.rtxtres.Size = New System.Drawing.Size(10, 25)
        Me.rtxtres.TabIndex = 41
        '
        'lblperc
        '
        Me.lblperc.AutoSize = True
        Me.lblperc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblperc.Location = New System.Drawing.Point(3, 97)
        Me.lblperc.Name = "lblperc"
        Me.lblperc.Size = New System.Drawing.Size(102, 17)
        Me.lblperc.TabIndex = 23
        Me.lblperc.Text = "Percentage---->"
        '
        'txtpassscale
        '
        Me.txtpassscale.BackColor = System.Drawing.Color.MediumOrchid
        Me.txtpassscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpassscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassscale.Location = New System.Drawing.Point(196, 6)
        Me.txtpassscale.Multiline = True
        Me.txtpassscale.Name = "txtpassscale"
        Me.txtpassscale.Size = New System.Drawing.Size(3, 29)
        Me.txtpassscale.TabIndex = 18
        '
        'lblgrade
        '
        Me.lblgrade.AutoSize = True
        Me.lblgrade.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgrade.Location = New System.Drawing.Point(347, 72)
        Me.lblgrade.Name = "lblgrade"
        Me.lblgrade.Size = New System.Drawing.Size(43, 17)
        Me.lblgrade.TabIndex = 52
        Me.lblgrade.Text = "grade"
        '
        'lblscoreobt
        '
        Me.lblscoreobt.AutoSize = True
        Me.lblscoreobt.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblscoreobt.Location = New System.Drawing.Point(412, 50)
        Me.lblscoreobt.Name = "lblscoreobt"
        Me.lblscoreobt.Size = New System.Drawing.Size(68, 17)
        Me.lblscoreobt.TabIndex = 51
        Me.lblscoreobt.Text = "yourscore"
        '
        'lblpassscore
        '
        Me.lblpassscore.AutoSize = True
        Me.lblpassscore.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassscore.Location = New System.Drawing.Point(412, 78)
        Me.lblpassscore.Name = "lblpassscore"
        Me.lblpassscore.Size = New System.Drawing.Size(96, 17)
        Me.lblpassscore.TabIndex = 50
        Me.lblpassscore.Text = "Passing Score:"
        '
        'lblgrd
        '
        Me.lblgrd.AutoSize = True
        Me.lblgrd.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgrd.Location = New System.Drawing.Point(293, 72)
        Me.lblgrd.Name = "lblgrd"
        Me.lblgrd.Size = New System.Drawing.Size(48, 17)
        Me.lblgrd.TabIndex = 49
        Me.lblgrd.Text = "Grade:"
        '
        'lblexamreport
        '
        Me.lblexamreport.AutoSize = True
        Me.lblexamreport.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamreport.Location = New System.Drawing.Point(161, 9)
        Me.lblexamreport.Name = "lblexamreport"
        Me.lblexamreport.Size = New System.Drawing.Size(245, 25)
        Me.lblexamreport.TabIndex = 48
        Me.lblexamreport.Text = "Examination Score Report"
        '
        'lblexamnum
        '
        Me.lblexamnum.AutoSize = True
        Me.lblexamnum.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamnum.Location = New System.Drawing.Point(110, 94)
        Me.lblexamnum.Name = "lblexamnum"
        Me.lblexamnum.Size = New System.Drawing.Size(84, 17)
        Me.lblexamnum.TabIndex = 47
        Me.lblexamnum.Text = "examnumber"
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(342, 50)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(33, 17)
        Me.lbltime.TabIndex = 46
        Me.lbltime.Text = "time"
        '
        'lbldate
        '
        Me.lbldate.AutoSize = True
        Me.lbldate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldate.Location = New System.Drawing.Point(67, 71)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(34, 17)
        Me.lbldate.TabIndex = 45
        Me.lbldate.Text = "date"
        '
        'lblcandname
        '
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(134, 50)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(106, 17)
        Me.lblcandname.TabIndex = 44
        Me.lblcandname.Text = "Candidate Name"
        '
        'lbltm
        '
        Me.lbltm.AutoSize = True
        Me.lbltm.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltm.Location = New System.Drawing.Point(293, 50)
        Me.lbltm.Name = "lbltm"
        Me.lbltm.Size = New System.Drawing.Size(43, 17)
        Me.lbltm.TabIndex = 43
        Me.lbltm.Text = "Time:"
        '
        'lblexnum
        '
        Me.lblexnum.AutoSize = True
        Me.lblexnum.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexnum.Location = New System.Drawing.Point(9, 94)
        Me.lblexnum.Name = "lblexnum"
        Me.lblexnum.Size = New System.Drawing.Size(100, 17)
        Me.lblexnum.TabIndex = 42
        Me.lblexnum.Text = "Exam Number:"
        '
        'lbldt
        '
        Me.lbldt.AutoSize = True
        Me.lbldt.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldt.Location = New System.Drawing.Point(16, 72)
        Me.lbldt.Name = "lbldt"
        Me.lbldt.Size = New System.Drawing.Size(41, 17)
        Me.lbldt.TabIndex = 41
        Me.lbldt.Text = "Date:"
        '
        'lblcname
        '
        Me.lblcname.AutoSize = True
        Me.lblcname.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcname.Location = New System.Drawing.Point(16, 50)
        Me.lblcname.Name = "lblcname"
        Me.lblcname.Size = New System.Drawing.Size(114, 17)
        Me.lblcname.TabIndex = 40
        Me.lblcname.Text = "Candidate Name:"
        '
        'frmscorereportviewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(762, 520)
        Me.Controls.Add(Me.rtxtreport)
        Me.Controls.Add(Me.lblmaxscore)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblgrade)
        Me.Controls.Add(Me.lblscoreobt)
        Me.Controls.Add(Me.lblpassscore)
        Me.Controls.Add(Me.lblgrd)
        Me.Controls.Add(Me.lblexamreport)
        Me.Controls.Add(Me.lblexamnum)
        Me.Controls.Add(Me.lbltime)
        Me.Controls.Add(Me.lbldate)
        Me.Controls.Add(Me.lblcandname)
        Me.Controls.Add(Me.lbltm)
        Me.Controls.Add(Me.lblexnum)
        Me.Controls.Add(Me.lbldt)
        Me.Controls.Add(Me.lblcname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmscorereportviewer"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtxtreport As System.Windows.Forms.RichTextBox
    Friend WithEvents lblmaxscore As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rtxtnum As System.Windows.Forms.TextBox
    Friend WithEvents rtxtscale As System.Windows.Forms.TextBox
    Friend WithEvents rtxtres As System.Windows.Forms.TextBox
    Friend WithEvents lblperc As System.Windows.Forms.Label
    Friend WithEvents txtpassscale As System.Windows.Forms.TextBox
    Friend WithEvents lblgrade As System.Windows.Forms.Label
    Friend WithEvents lblscoreobt As System.Windows.Forms.Label
    Friend WithEvents lblpassscore As System.Windows.Forms.Label
    Friend WithEvents lblgrd As System.Windows.Forms.Label
    Friend WithEvents lblexamreport As System.Windows.Forms.Label
    Friend WithEvents lblexamnum As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents lblcandname As System.Windows.Forms.Label
    Friend WithEvents lbltm As System.Windows.Forms.Label
    Friend WithEvents lblexnum As System.Windows.Forms.Label
    Friend WithEvents lbldt As System.Windows.Forms.Label
    Friend WithEvents lblcname As System.Windows.Forms.Label
End Class
