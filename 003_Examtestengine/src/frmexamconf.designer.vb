<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexamconf
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexamconf))
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.butshowdef = New System.Windows.Forms.Button()
        Me.grppermbut = New System.Windows.Forms.GroupBox()
        Me.chkviewcatscore = New System.Windows.Forms.CheckBox()
        Me.chkdefaultuser = New System.Windows.Forms.CheckBox()
        Me.chkpausetimer = New System.Windows.Forms.CheckBox()
        Me.chkreview = New System.Windows.Forms.CheckBox()
        Me.chkbookmarkallowed = New System.Windows.Forms.CheckBox()
        Me.chkprev = New System.Windows.Forms.CheckBox()
        Me.grpexammode = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkfinalexam = New System.Windows.Forms.CheckBox()
        Me.chkbookmarkedques = New System.Windows.Forms.CheckBox()
        Me.chkincorrectques = New System.Windows.Forms.CheckBox()
        Me.chkexammode = New System.Windows.Forms.CheckBox()
        Me.chklearnmode = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chknumexams = New System.Windows.Forms.CheckedListBox()
        Me.chkcustomiseexam = New System.Windows.Forms.CheckBox()
        Me.grpconf = New System.Windows.Forms.GroupBox()
        Me.dtstarttime = New System.Windows.Forms.DateTimePicker()
        Me.lblstarttime = New System.Windows.Forms.Label()
        Me.lblscheduletime = New System.Windows.Forms.Label()
        Me.chkscheduletime = New System.Windows.Forms.CheckBox()
        Me.txtmintime = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtnoofexams = New System.Windows.Forms.Label()
        Me.txtexamname = New System.Windows.Forms.Label()
        Me.txtmaxscore = New System.Windows.Forms.TextBox()
        Me.txtmaxtime = New System.Windows.Forms.TextBox()
        Me.txtpasspercentage = New System.Windows.Forms.TextBox()
        Me.txtnoofqusperexam = New System.Windows.Forms.TextBox()
        Me.lblmaxscore = New System.Windows.Forms.Label()
        Me.lblmaxtime = New System.Windows.Forms.Label()
        Me.lblpassperc = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblnoexams = New System.Windows.Forms.Label()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.chkvideocasting = New System.Windows.Forms.CheckBox()
        Me.chkimagecasting = New System.Windows.Forms.CheckBox()
        Me.chkotp = New System.Windows.Forms.CheckBox()
        Me.chkgeoloc = New System.Windows.Forms.CheckBox()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.grppermbut.SuspendLayout()
        Me.grpexammode.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpconf.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(548, 501)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(94, 29)
        Me.butcancel.TabIndex = 9
        Me.butcancel.Text = "&Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(748, 501)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(94, 29)
        Me.butok.TabIndex = 8
        Me.butok.Text = "&OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'butshowdef
        '
        Me.butshowdef.BackColor = System.Drawing.SystemColors.Control
        Me.butshowdef.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowdef.Location = New System.Drawing.Point(648, 501)
        Me.butshowdef.Name = "butshowdef"
        Me.butshowdef.Size = New System.Drawing.Size(94, 29)
        Me.butshowdef.TabIndex = 11
        Me.butshowdef.Text = "&Set Default"
        Me.butshowdef.UseVisualStyleBackColor = False
        '
        'grppermbut
        '
        Me.grppermbut.BackColor = System.Drawing.Color.GhostWhite
        Me.grppermbut.Controls.Add(Me.chkviewcatscore)
        Me.grppermbut.Controls.Add(Me.chkdefaultuser)
        Me.grppermbut.Controls.Add(Me.chkpausetimer)
        Me.grppermbut.Controls.Add(Me.chkreview)
        Me.grppermbut.Controls.Add(Me.chkbookmarkallowed)
        Me.grppermbut.Controls.Add(Me.chkprev)
        Me.grppermbut.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grppermbut.Location = New System.Drawing.Point(443, 49)
        Me.grppermbut.Name = "grppermbut"
        Me.grppermbut.Size = New System.Drawing.Size(374, 189)
        Me.grppermbut.TabIndex = 13
        Me.grppermbut.TabStop = False
        Me.grppermbut.Text = "Enabled buttons"
        '
        'chkviewcatscore
        '
        Me.chkviewcatscore.AutoSize = True
        Me.chkviewcatscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkviewcatscore.Location = New System.Drawing.Point(16, 159)
        Me.chkviewcatscore.Name = "chkviewcatscore"
        Me.chkviewcatscore.Size = New System.Drawing.Size(254, 24)
        Me.chkviewcatscore.TabIndex = 18
        Me.chkviewcatscore.Text = "View Category/Subcategory Score"
        Me.chkviewcatscore.UseVisualStyleBackColor = True
        '
        'chkdefaultuser
        '
        Me.chkdefaultuser.AutoSize = True
        Me.chkdefaultuser.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkdefaultuser.Location = New System.Drawing.Point(16, 133)
        Me.chkdefaultuser.Name = "chkdefaultuser"
        Me.chkdefaultuser.Size = New System.Drawing.Size(110, 24)
        Me.chkdefaultuser.TabIndex = 13
        Me.chkdefaultuser.Text = "Default User"
        Me.chkdefaultuser.UseVisualStyleBackColor = True
        '
        'chkpausetimer
        '
        Me.chkpausetimer.AutoSize = True
        Me.chkpausetimer.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkpausetimer.Location = New System.Drawing.Point(16, 107)
        Me.chkpausetimer.Name = "chkpausetimer"
        Me.chkpausetimer.Size = New System.Drawing.Size(107, 24)
        Me.chkpausetimer.TabIndex = 14
        Me.chkpausetimer.Text = "Pause Timer"
        Me.chkpausetimer.UseVisualStyleBackColor = True
        '
        'chkreview
        '
        Me.chkreview.AutoSize = True
        Me.chkreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkreview.Location = New System.Drawing.Point(16, 51)
        Me.chkreview.Name = "chkreview"
        Me.chkreview.Size = New System.Drawing.Size(75, 24)
        Me.chkreview.TabIndex = 2
        Me.chkreview.Text = "Review"
        Me.chkreview.UseVisualStyleBackColor = True
        '
        'chkbookmarkallowed
        '
        Me.chkbookmarkallowed.AutoSize = True
        Me.chkbookmarkallowed.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbookmarkallowed.Location = New System.Drawing.Point(16, 79)
        Me.chkbookmarkallowed.Name = "chkbookmarkallowed"
        Me.chkbookmarkallowed.Size = New System.Drawing.Size(175, 24)
        Me.chkbookmarkallowed.TabIndex = 13
        Me.chkbookmarkallowed.Text = "Bookmarking Allowed"
        Me.chkbookmarkallowed.UseVisualStyleBackColor = True
        '
        'chkprev
        '
        Me.chkprev.AutoSize = True
        Me.chkprev.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkprev.Location = New System.Drawing.Point(16, 25)
        Me.chkprev.Name = "chkprev"
        Me.chkprev.Size = New System.Drawing.Size(83, 24)
        Me.chkprev.TabIndex = 12
        Me.chkprev.Text = "Previous"
        Me.chkprev.UseVisualStyleBackColor = True
        '
        'grpexammode
        '
        Me.grpexammode.BackColor = System.Drawing.Color.GhostWhite
        Me.grpexammode.Controls.Add(Me.GroupBox1)
        Me.grpexammode.Controls.Add(Me.chkexammode)
        Me.grpexammode.Controls.Add(Me.chklearnmode)
        Me.grpexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpexammode.Location = New System.Drawing.Point(443, 250)
        Me.grpexammode.Name = "grpexammode"
        Me.grpexammode.Size = New System.Drawing.Size(374, 240)
        Me.grpexammode.TabIndex = 12
        Me.grpexammode.TabStop = False
        Me.grpexammode.Text = "Allowed exam modes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkfinalexam)
        Me.GroupBox1.Controls.Add(Me.chkbookmarkedques)
        Me.GroupBox1.Controls.Add(Me.chkincorrectques)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(327, 130)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enable/Disable Exam Mode Options"
        '
        'chkfinalexam
        '
        Me.chkfinalexam.AutoSize = True
        Me.chkfinalexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkfinalexam.Location = New System.Drawing.Point(6, 30)
        Me.chkfinalexam.Name = "chkfinalexam"
        Me.chkfinalexam.Size = New System.Drawing.Size(99, 24)
        Me.chkfinalexam.TabIndex = 13
        Me.chkfinalexam.Text = "Final Exam"
        Me.chkfinalexam.UseVisualStyleBackColor = True
        '
        'chkbookmarkedques
        '
        Me.chkbookmarkedques.AutoSize = True
        Me.chkbookmarkedques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbookmarkedques.Location = New System.Drawing.Point(6, 96)
        Me.chkbookmarkedques.Name = "chkbookmarkedques"
        Me.chkbookmarkedques.Size = New System.Drawing.Size(213, 24)
        Me.chkbookmarkedques.TabIndex = 15
        Me.chkbookmarkedques.Text = "BookMarked Questions only"
        Me.chkbookmarkedques.UseVisualStyleBackColor = True
        '
        'chkincorrectques
        '
        Me.chkincorrectques.AutoSize = True
        Me.chkincorrectques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkincorrectques.Location = New System.Drawing.Point(6, 62)
        Me.chkincorrectques.Name = "chkincorrectques"
        Me.chkincorrectques.Size = New System.Drawing.Size(187, 24)
        Me.chkincorrectques.TabIndex = 16
        Me.chkincorrectques.Text = "Incorrect Questions only"
        Me.chkincorrectques.UseVisualStyleBackColor = True
        '
        'chkexammode
        '
        Me.chkexammode.AutoSize = True
        Me.chkexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkexammode.Location = New System.Drawing.Point(16, 60)
        Me.chkexammode.Name = "chkexammode"
        Me.chkexammode.Size = New System.Drawing.Size(107, 24)
        Me.chkexammode.TabIndex = 11
        Me.chkexammode.Text = "Exam Mode"
        Me.chkexammode.UseVisualStyleBackColor = True
        '
        'chklearnmode
        '
        Me.chklearnmode.AutoSize = True
        Me.chklearnmode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklearnmode.Location = New System.Drawing.Point(16, 29)
        Me.chklearnmode.Name = "chklearnmode"
        Me.chklearnmode.Size = New System.Drawing.Size(107, 24)
        Me.chklearnmode.TabIndex = 10
        Me.chklearnmode.Text = "Learn Mode"
        Me.chklearnmode.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(986, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Number of exams:"
        Me.Label4.Visible = False
        '
        'chknumexams
        '
        Me.chknumexams.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chknumexams.FormattingEnabled = True
        Me.chknumexams.Location = New System.Drawing.Point(956, 72)
        Me.chknumexams.Name = "chknumexams"
        Me.chknumexams.ScrollAlwaysVisible = True
        Me.chknumexams.Size = New System.Drawing.Size(255, 109)
        Me.chknumexams.TabIndex = 14
        Me.chknumexams.Visible = False
        '
        'chkcustomiseexam
        '
        Me.chkcustomiseexam.AutoSize = True
        Me.chkcustomiseexam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkcustomiseexam.Location = New System.Drawing.Point(1108, 42)
        Me.chkcustomiseexam.Name = "chkcustomiseexam"
        Me.chkcustomiseexam.Size = New System.Drawing.Size(127, 20)
        Me.chkcustomiseexam.TabIndex = 17
        Me.chkcustomiseexam.Text = "Customise Exam"
        Me.chkcustomiseexam.UseVisualStyleBackColor = True
        Me.chkcustomiseexam.Visible = False
        '
        'grpconf
        '
        Me.grpconf.BackColor = System.Drawing.Color.GhostWhite
        Me.grpconf.Controls.Add(Me.dtstarttime)
        Me.grpconf.Controls.Add(Me.lblstarttime)
        Me.grpconf.Controls.Add(Me.lblscheduletime)
        Me.grpconf.Controls.Add(Me.chkscheduletime)
        Me.grpconf.Controls.Add(Me.txtmintime)
        Me.grpconf.Controls.Add(Me.Label3)
        Me.grpconf.Controls.Add(Me.txtnoofexams)
        Me.grpconf.Controls.Add(Me.txtexamname)
        Me.grpconf.Controls.Add(Me.txtmaxscore)
        Me.grpconf.Controls.Add(Me.txtmaxtime)
        Me.grpconf.Controls.Add(Me.txtpasspercentage)
        Me.grpconf.Controls.Add(Me.txtnoofqusperexam)
        Me.grpconf.Controls.Add(Me.lblmaxscore)
        Me.grpconf.Controls.Add(Me.lblmaxtime)
        Me.grpconf.Controls.Add(Me.lblpassperc)
        Me.grpconf.Controls.Add(Me.Label1)
        Me.grpconf.Controls.Add(Me.lblnoexams)
        Me.grpconf.Controls.Add(Me.lblexamname)
        Me.grpconf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpconf.Location = New System.Drawing.Point(29, 49)
        Me.grpconf.Name = "grpconf"
        Me.grpconf.Size = New System.Drawing.Size(386, 303)
        Me.grpconf.TabIndex = 10
        Me.grpconf.TabStop = False
        Me.grpconf.Text = "Configuration"
        '
        'dtstarttime
        '
        Me.dtstarttime.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtstarttime.CustomFormat = "hh:mm:ss tt"
        Me.dtstarttime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtstarttime.Location = New System.Drawing.Point(211, 263)
        Me.dtstarttime.Name = "dtstarttime"
        Me.dtstarttime.ShowUpDown = True
        Me.dtstarttime.Size = New System.Drawing.Size(145, 27)
        Me.dtstarttime.TabIndex = 42
        Me.dtstarttime.Visible = False
        '
        'lblstarttime
        '
        Me.lblstarttime.AutoSize = True
        Me.lblstarttime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstarttime.Location = New System.Drawing.Point(15, 269)
        Me.lblstarttime.Name = "lblstarttime"
        Me.lblstarttime.Size = New System.Drawing.Size(120, 20)
        Me.lblstarttime.TabIndex = 41
        Me.lblstarttime.Text = "Exam Start Time:"
        Me.lblstarttime.Visible = False
        '
        'lblscheduletime
        '
        Me.lblscheduletime.AutoSize = True
        Me.lblscheduletime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblscheduletime.Location = New System.Drawing.Point(15, 237)
        Me.lblscheduletime.Name = "lblscheduletime"
        Me.lblscheduletime.Size = New System.Drawing.Size(147, 20)
        Me.lblscheduletime.TabIndex = 40
        Me.lblscheduletime.Text = "Enable SchedueTime"
        Me.lblscheduletime.Visible = False
        '
        'chkscheduletime
        '
        Me.chkscheduletime.AutoSize = True
        Me.chkscheduletime.Location = New System.Drawing.Point(211, 237)
        Me.chkscheduletime.Name = "chkscheduletime"
        Me.chkscheduletime.Size = New System.Drawing.Size(15, 14)
        Me.chkscheduletime.TabIndex = 39
        Me.chkscheduletime.UseVisualStyleBackColor = True
        Me.chkscheduletime.Visible = False
        '
        'txtmintime
        '
        Me.txtmintime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmintime.Location = New System.Drawing.Point(211, 173)
        Me.txtmintime.Name = "txtmintime"
        Me.txtmintime.Size = New System.Drawing.Size(147, 22)
        Me.txtmintime.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 20)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Min time allowed"
        '
        'txtnoofexams
        '
        Me.txtnoofexams.AutoSize = True
        Me.txtnoofexams.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofexams.Location = New System.Drawing.Point(208, 57)
        Me.txtnoofexams.Name = "txtnoofexams"
        Me.txtnoofexams.Size = New System.Drawing.Size(127, 20)
        Me.txtnoofexams.TabIndex = 13
        Me.txtnoofexams.Text = "Number of exams"
        '
        'txtexamname
        '
        Me.txtexamname.AutoSize = True
        Me.txtexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexamname.Location = New System.Drawing.Point(208, 29)
        Me.txtexamname.Name = "txtexamname"
        Me.txtexamname.Size = New System.Drawing.Size(89, 20)
        Me.txtexamname.TabIndex = 12
        Me.txtexamname.Text = "Exam Name"
        '
        'txtmaxscore
        '
        Me.txtmaxscore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxscore.Location = New System.Drawing.Point(211, 205)
        Me.txtmaxscore.Name = "txtmaxscore"
        Me.txtmaxscore.Size = New System.Drawing.Size(147, 22)
        Me.txtmaxscore.TabIndex = 6
        '
        'txtmaxtime
        '
        Me.txtmaxtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxtime.Location = New System.Drawing.Point(211, 141)
        Me.txtmaxtime.Name = "txtmaxtime"
        Me.txtmaxtime.Size = New System.Drawing.Size(147, 22)
        Me.txtmaxtime.TabIndex = 5
        '
        'txtpasspercentage
        '
        Me.txtpasspercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpasspercentage.Location = New System.Drawing.Point(211, 113)
        Me.txtpasspercentage.Name = "txtpasspercentage"
        Me.txtpasspercentage.Size = New System.Drawing.Size(147, 22)
        Me.txtpasspercentage.TabIndex = 4
        '
        'txtnoofqusperexam
        '
        Me.txtnoofqusperexam.BackColor = System.Drawing.SystemColors.Window
        Me.txtnoofqusperexam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofqusperexam.Location = New System.Drawing.Point(211, 85)
        Me.txtnoofqusperexam.Name = "txtnoofqusperexam"
        Me.txtnoofqusperexam.Size = New System.Drawing.Size(147, 22)
        Me.txtnoofqusperexam.TabIndex = 3
        '
        'lblmaxscore
        '
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore.Location = New System.Drawing.Point(15, 208)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(76, 20)
        Me.lblmaxscore.TabIndex = 5
        Me.lblmaxscore.Text = "Max score"
        '
        'lblmaxtime
        '
        Me.lblmaxtime.AutoSize = True
        Me.lblmaxtime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxtime.Location = New System.Drawing.Point(15, 141)
        Me.lblmaxtime.Name = "lblmaxtime"
        Me.lblmaxtime.Size = New System.Drawing.Size(128, 20)
        Me.lblmaxtime.TabIndex = 4
        Me.lblmaxtime.Text = "Max time allowed"
        '
        'lblpassperc
        '
        Me.lblpassperc.AutoSize = True
        Me.lblpassperc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassperc.Location = New System.Drawing.Point(15, 113)
        Me.lblpassperc.Name = "lblpassperc"
        Me.lblpassperc.Size = New System.Drawing.Size(115, 20)
        Me.lblpassperc.TabIndex = 3
        Me.lblpassperc.Text = "Pass percentage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "No of questions per exam"
        '
        'lblnoexams
        '
        Me.lblnoexams.AutoSize = True
        Me.lblnoexams.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnoexams.Location = New System.Drawing.Point(15, 57)
        Me.lblnoexams.Name = "lblnoexams"
        Me.lblnoexams.Size = New System.Drawing.Size(127, 20)
        Me.lblnoexams.TabIndex = 1
        Me.lblnoexams.Text = "Number of exams"
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(13, 29)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(89, 20)
        Me.lblexamname.TabIndex = 0
        Me.lblexamname.Text = "Exam Name"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox2.Controls.Add(Me.rdooffline)
        Me.GroupBox2.Controls.Add(Me.rdoonline)
        Me.GroupBox2.Controls.Add(Me.lblexammode)
        Me.GroupBox2.Controls.Add(Me.chkvideocasting)
        Me.GroupBox2.Controls.Add(Me.chkimagecasting)
        Me.GroupBox2.Controls.Add(Me.chkotp)
        Me.GroupBox2.Controls.Add(Me.chkgeoloc)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(29, 362)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(386, 138)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Optional Configuration"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(238, 108)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(72, 24)
        Me.rdooffline.TabIndex = 6
        Me.rdooffline.TabStop = True
        Me.rdooffline.Text = "Offline"
        Me.rdooffline.UseVisualStyleBackColor = True
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(162, 108)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(70, 24)
        Me.rdoonline.TabIndex = 5
        Me.rdoonline.TabStop = True
        Me.rdoonline.Text = "Online"
        Me.rdoonline.UseVisualStyleBackColor = True
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(14, 112)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(91, 20)
        Me.lblexammode.TabIndex = 4
        Me.lblexammode.Text = "Exam Mode:"
        '
        'chkvideocasting
        '
        Me.chkvideocasting.AutoSize = True
        Me.chkvideocasting.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkvideocasting.Location = New System.Drawing.Point(162, 80)
        Me.chkvideocasting.Name = "chkvideocasting"
        Me.chkvideocasting.Size = New System.Drawing.Size(144, 24)
        Me.chkvideocasting.TabIndex = 3
        Me.chkvideocasting.Text = "Screen Recording"
        Me.chkvideocasting.UseVisualStyleBackColor = True
        '
        'chkimagecasting
        '
        Me.chkimagecasting.AutoSize = True
        Me.chkimagecasting.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkimagecasting.Location = New System.Drawing.Point(17, 80)
        Me.chkimagecasting.Name = "chkimagecasting"
        Me.chkimagecasting.Size = New System.Drawing.Size(121, 24)
        Me.chkimagecasting.TabIndex = 2
        Me.chkimagecasting.Text = "Image casting"
        Me.chkimagecasting.UseVisualStyleBackColor = True
        '
        'chkotp
        '
        Me.chkotp.AutoSize = True
        Me.chkotp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkotp.Location = New System.Drawing.Point(16, 54)
        Me.chkotp.Name = "chkotp"
        Me.chkotp.Size = New System.Drawing.Size(137, 24)
        Me.chkotp.TabIndex = 1
        Me.chkotp.Text = "OTP (uses email)"
        Me.chkotp.UseVisualStyleBackColor = True
        '
        'chkgeoloc
        '
        Me.chkgeoloc.AutoSize = True
        Me.chkgeoloc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkgeoloc.Location = New System.Drawing.Point(17, 27)
        Me.chkgeoloc.Name = "chkgeoloc"
        Me.chkgeoloc.Size = New System.Drawing.Size(116, 24)
        Me.chkgeoloc.TabIndex = 0
        Me.chkgeoloc.Text = "Geo Location"
        Me.chkgeoloc.UseVisualStyleBackColor = True
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(26, 8)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(243, 32)
        Me.lbltemptext.TabIndex = 36
        Me.lbltemptext.Text = "Exam Configuration"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(26, 522)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 38
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'frmexamconf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(859, 546)
        Me.Controls.Add(Me.chknumexams)
        Me.Controls.Add(Me.chkcustomiseexam)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butshowdef)
        Me.Controls.Add(Me.grppermbut)
        Me.Controls.Add(Me.grpexammode)
        Me.Controls.Add(Me.grpconf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexamconf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Configuration"
        Me.grppermbut.ResumeLayout(False)
        Me.grppermbut.PerformLayout()
        Me.grpexammode.ResumeLayout(False)
        Me.grpexammode.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpconf.ResumeLayout(False)
        Me.grpconf.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butshowdef As System.Windows.Forms.Button
    Friend WithEvents grppermbut As System.Windows.Forms.GroupBox
    Friend WithEvents chkdefaultuser As System.Windows.Forms.CheckBox
    Friend WithEvents chkpausetimer As System.Windows.Forms.CheckBox
    Friend WithEvents chkreview As System.Windows.Forms.CheckBox
    Friend WithEvents chkbookmarkallowed As System.Windows.Forms.CheckBox
    Friend WithEvents chkprev As System.Windows.Forms.CheckBox
    Friend WithEvents grpexammode As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chknumexams As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkfinalexam As System.Windows.Forms.CheckBox
    Friend WithEvents chkcustomiseexam As System.Windows.Forms.CheckBox
    Friend WithEvents chkbookmarkedques As System.Windows.Forms.CheckBox
    Friend WithEvents chkincorrectques As System.Windows.Forms.CheckBox
    Friend WithEvents chkexammode As System.Windows.Forms.CheckBox
    Friend WithEvents chklearnmode As System.Windows.Forms.CheckBox
    Friend WithEvents grpconf As System.Windows.Forms.GroupBox
    Friend WithEvents txtnoofexams As System.Windows.Forms.Label
    Friend WithEvents txtexamname As System.Windows.Forms.Label
    Friend WithEvents txtmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents txtmaxtime As System.Windows.Forms.TextBox
    Friend WithEvents txtpasspercentage As System.Windows.Forms.TextBox
    Friend WithEvents txtnoofqusperexam As System.Windows.Forms.TextBox
    Friend WithEvents lblmaxscore As System.Windows.Forms.Label
    Friend WithEvents lblmaxtime As System.Windows.Forms.Label
    Friend WithEvents lblpassperc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblnoexams As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents txtmintime As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblscheduletime As System.Windows.Forms.Label
    Friend WithEvents chkscheduletime As System.Windows.Forms.CheckBox
    Friend WithEvents dtstarttime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblstarttime As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents chkvideocasting As System.Windows.Forms.CheckBox
    Friend WithEvents chkimagecasting As System.Windows.Forms.CheckBox
    Friend WithEvents chkotp As System.Windows.Forms.CheckBox
    Friend WithEvents chkgeoloc As System.Windows.Forms.CheckBox
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents chkviewcatscore As System.Windows.Forms.CheckBox
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
End Class
