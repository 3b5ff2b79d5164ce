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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmscorereportviewer))
        Me.rtxtreport = New System.Windows.Forms.RichTextBox()
        Me.lblmaxscore = New System.Windows.Forms.Label()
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rtxtnum = New System.Windows.Forms.TextBox()
        Me.rtxtscale = New System.Windows.Forms.TextBox()
        Me.rtxtres = New System.Windows.Forms.TextBox()
        Me.lblperc = New System.Windows.Forms.Label()
        Me.txtpassscale = New System.Windows.Forms.TextBox()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.lblpassscore1 = New System.Windows.Forms.Label()
        Me.lblscoreobt1 = New System.Windows.Forms.Label()
        Me.lblmaxscore1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtxtreport
        '
        Me.rtxtreport.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtreport.Location = New System.Drawing.Point(12, 303)
        Me.rtxtreport.Name = "rtxtreport"
        Me.rtxtreport.Size = New System.Drawing.Size(650, 249)
        Me.rtxtreport.TabIndex = 55
        Me.rtxtreport.Text = "                   Examination Score Report"
        '
        'lblmaxscore
        '
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore.Location = New System.Drawing.Point(449, 99)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(85, 20)
        Me.lblmaxscore.TabIndex = 70
        Me.lblmaxscore.Text = "Max Score:"
        '
        'lblgrade
        '
        Me.lblgrade.AutoSize = True
        Me.lblgrade.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgrade.Location = New System.Drawing.Point(373, 88)
        Me.lblgrade.Name = "lblgrade"
        Me.lblgrade.Size = New System.Drawing.Size(48, 20)
        Me.lblgrade.TabIndex = 68
        Me.lblgrade.Text = "grade"
        '
        'lblscoreobt
        '
        Me.lblscoreobt.AutoSize = True
        Me.lblscoreobt.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblscoreobt.Location = New System.Drawing.Point(449, 42)
        Me.lblscoreobt.Name = "lblscoreobt"
        Me.lblscoreobt.Size = New System.Drawing.Size(119, 20)
        Me.lblscoreobt.TabIndex = 67
        Me.lblscoreobt.Text = "Score Obtained:"
        '
        'lblpassscore
        '
        Me.lblpassscore.AutoSize = True
        Me.lblpassscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassscore.Location = New System.Drawing.Point(449, 73)
        Me.lblpassscore.Name = "lblpassscore"
        Me.lblpassscore.Size = New System.Drawing.Size(86, 20)
        Me.lblpassscore.TabIndex = 66
        Me.lblpassscore.Text = "Pass Score:"
        '
        'lblgrd
        '
        Me.lblgrd.AutoSize = True
        Me.lblgrd.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgrd.Location = New System.Drawing.Point(312, 88)
        Me.lblgrd.Name = "lblgrd"
        Me.lblgrd.Size = New System.Drawing.Size(55, 20)
        Me.lblgrd.TabIndex = 65
        Me.lblgrd.Text = "Grade:"
        '
        'lblexamreport
        '
        Me.lblexamreport.AutoSize = True
        Me.lblexamreport.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamreport.Location = New System.Drawing.Point(187, 5)
        Me.lblexamreport.Name = "lblexamreport"
        Me.lblexamreport.Size = New System.Drawing.Size(269, 30)
        Me.lblexamreport.TabIndex = 64
        Me.lblexamreport.Text = "Examination Score Report"
        '
        'lblexamnum
        '
        Me.lblexamnum.AutoSize = True
        Me.lblexamnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamnum.Location = New System.Drawing.Point(168, 102)
        Me.lblexamnum.Name = "lblexamnum"
        Me.lblexamnum.Size = New System.Drawing.Size(96, 20)
        Me.lblexamnum.TabIndex = 63
        Me.lblexamnum.Text = "examnumber"
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(373, 42)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(39, 20)
        Me.lbltime.TabIndex = 62
        Me.lbltime.Text = "time"
        '
        'lbldate
        '
        Me.lbldate.AutoSize = True
        Me.lbldate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldate.Location = New System.Drawing.Point(101, 77)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(39, 20)
        Me.lbldate.TabIndex = 61
        Me.lbldate.Text = "date"
        '
        'lblcandname
        '
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(168, 46)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(121, 20)
        Me.lblcandname.TabIndex = 60
        Me.lblcandname.Text = "Candidate Name"
        '
        'lbltm
        '
        Me.lbltm.AutoSize = True
        Me.lbltm.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltm.Location = New System.Drawing.Point(312, 42)
        Me.lbltm.Name = "lbltm"
        Me.lbltm.Size = New System.Drawing.Size(48, 20)
        Me.lbltm.TabIndex = 59
        Me.lbltm.Text = "Time:"
        '
        'lblexnum
        '
        Me.lblexnum.AutoSize = True
        Me.lblexnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexnum.Location = New System.Drawing.Point(42, 99)
        Me.lblexnum.Name = "lblexnum"
        Me.lblexnum.Size = New System.Drawing.Size(114, 20)
        Me.lblexnum.TabIndex = 58
        Me.lblexnum.Text = "Exam Number:"
        '
        'lbldt
        '
        Me.lbldt.AutoSize = True
        Me.lbldt.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldt.Location = New System.Drawing.Point(49, 73)
        Me.lbldt.Name = "lbldt"
        Me.lbldt.Size = New System.Drawing.Size(46, 20)
        Me.lbldt.TabIndex = 57
        Me.lbldt.Text = "Date:"
        '
        'lblcname
        '
        Me.lblcname.AutoSize = True
        Me.lblcname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcname.Location = New System.Drawing.Point(34, 42)
        Me.lblcname.Name = "lblcname"
        Me.lblcname.Size = New System.Drawing.Size(129, 20)
        Me.lblcname.TabIndex = 56
        Me.lblcname.Text = "Candidate Name:"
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
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(192, 147)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(347, 119)
        Me.Panel1.TabIndex = 71
        '
        'rtxtnum
        '
        Me.rtxtnum.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtnum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtnum.Location = New System.Drawing.Point(3, 68)
        Me.rtxtnum.Name = "rtxtnum"
        Me.rtxtnum.Size = New System.Drawing.Size(333, 20)
        Me.rtxtnum.TabIndex = 40
        Me.rtxtnum.Text = "0     10    20    30    40   50   60   70    80    90   100"
        '
        'rtxtscale
        '
        Me.rtxtscale.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtscale.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtscale.Location = New System.Drawing.Point(4, 45)
        Me.rtxtscale.Name = "rtxtscale"
        Me.rtxtscale.Size = New System.Drawing.Size(322, 20)
        Me.rtxtscale.TabIndex = 41
        Me.rtxtscale.Text = "|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,," &
    ",,,,|,,,,,,,,,|"
        '
        'rtxtres
        '
        Me.rtxtres.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtres.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtres.Location = New System.Drawing.Point(6, 17)
        Me.rtxtres.Name = "rtxtres"
        Me.rtxtres.ReadOnly = True
        Me.rtxtres.Size = New System.Drawing.Size(18, 20)
        Me.rtxtres.TabIndex = 41
        '
        'lblperc
        '
        Me.lblperc.AutoSize = True
        Me.lblperc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblperc.Location = New System.Drawing.Point(3, 97)
        Me.lblperc.Name = "lblperc"
        Me.lblperc.Size = New System.Drawing.Size(116, 20)
        Me.lblperc.TabIndex = 23
        Me.lblperc.Text = "Percentage---->"
        '
        'txtpassscale
        '
        Me.txtpassscale.BackColor = System.Drawing.Color.MediumOrchid
        Me.txtpassscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpassscale.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassscale.Location = New System.Drawing.Point(196, 11)
        Me.txtpassscale.Multiline = True
        Me.txtpassscale.Name = "txtpassscale"
        Me.txtpassscale.Size = New System.Drawing.Size(3, 29)
        Me.txtpassscale.TabIndex = 18
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(617, 24)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(70, 25)
        Me.lblexamname.TabIndex = 72
        Me.lblexamname.Text = "Label1"
        '
        'lblpassscore1
        '
        Me.lblpassscore1.AutoSize = True
        Me.lblpassscore1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassscore1.Location = New System.Drawing.Point(582, 94)
        Me.lblpassscore1.Name = "lblpassscore1"
        Me.lblpassscore1.Size = New System.Drawing.Size(73, 20)
        Me.lblpassscore1.TabIndex = 75
        Me.lblpassscore1.Text = "passscore"
        '
        'lblscoreobt1
        '
        Me.lblscoreobt1.AutoSize = True
        Me.lblscoreobt1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblscoreobt1.Location = New System.Drawing.Point(595, 63)
        Me.lblscoreobt1.Name = "lblscoreobt1"
        Me.lblscoreobt1.Size = New System.Drawing.Size(67, 20)
        Me.lblscoreobt1.TabIndex = 74
        Me.lblscoreobt1.Text = "scoreobt"
        '
        'lblmaxscore1
        '
        Me.lblmaxscore1.AutoSize = True
        Me.lblmaxscore1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore1.Location = New System.Drawing.Point(567, 120)
        Me.lblmaxscore1.Name = "lblmaxscore1"
        Me.lblmaxscore1.Size = New System.Drawing.Size(72, 20)
        Me.lblmaxscore1.TabIndex = 73
        Me.lblmaxscore1.Text = "maxscore"
        '
        'frmscorereportviewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(762, 580)
        Me.Controls.Add(Me.lblpassscore1)
        Me.Controls.Add(Me.lblscoreobt1)
        Me.Controls.Add(Me.lblmaxscore1)
        Me.Controls.Add(Me.lblexamname)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblmaxscore)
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
        Me.Controls.Add(Me.rtxtreport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rtxtnum As System.Windows.Forms.TextBox
    Friend WithEvents rtxtscale As System.Windows.Forms.TextBox
    Friend WithEvents rtxtres As System.Windows.Forms.TextBox
    Friend WithEvents lblperc As System.Windows.Forms.Label
    Friend WithEvents txtpassscale As System.Windows.Forms.TextBox
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents lblpassscore1 As System.Windows.Forms.Label
    Friend WithEvents lblscoreobt1 As System.Windows.Forms.Label
    Friend WithEvents lblmaxscore1 As System.Windows.Forms.Label
End Class
