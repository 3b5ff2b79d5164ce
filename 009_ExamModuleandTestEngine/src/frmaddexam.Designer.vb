Partial Class frmaddexam
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmaddexam))
        Me.butaddexam = New System.Windows.Forms.Button()
        Me.buteditexam = New System.Windows.Forms.Button()
        Me.buteditcanddetails = New System.Windows.Forms.Button()
        Me.buteditdeleteexam = New System.Windows.Forms.Button()
        Me.butcanddetails = New System.Windows.Forms.Button()
        Me.buteditgroup = New System.Windows.Forms.Button()
        Me.butlinkcandtogroup = New System.Windows.Forms.Button()
        Me.butaddgroup = New System.Windows.Forms.Button()
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butaddauthor = New System.Windows.Forms.Button()
        Me.butassignexamtoauthor = New System.Windows.Forms.Button()
        Me.butcandidatelog = New System.Windows.Forms.Button()
        Me.butcreatetestmod = New System.Windows.Forms.Button()
        Me.buteditdeltestmod = New System.Windows.Forms.Button()
        Me.butexit = New System.Windows.Forms.Button()
        Me.butexport = New System.Windows.Forms.Button()
        Me.lblcandexcelfile = New System.Windows.Forms.LinkLabel()
        Me.butimportcandidate = New System.Windows.Forms.Button()
        Me.butbackup = New System.Windows.Forms.Button()
        Me.butrestore = New System.Windows.Forms.Button()
        Me.butaddnotes = New System.Windows.Forms.Button()
        Me.butexportcontent = New System.Windows.Forms.Button()
        Me.butexportpdf = New System.Windows.Forms.Button()
        Me.butcorrectPPEExam = New System.Windows.Forms.Button()
        Me.buteditdelauthor = New System.Windows.Forms.Button()
        Me.butaddsection = New System.Windows.Forms.Button()
        Me.buteditsec = New System.Windows.Forms.Button()
        Me.butaddsubgroup = New System.Windows.Forms.Button()
        Me.buteditsubgroup = New System.Windows.Forms.Button()
        Me.butassigncontenttoclass = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamqboptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddnewexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdeleteexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddeditques = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexportopdf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucorrectppe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamModuleOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucreatetestmod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuedittestmod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexportexamqb = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdelgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamtogroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.SectionOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddsec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditsec = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupOptionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddsubgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditsubgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuviewlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandidateOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddcandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdeletecandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuimportcandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthorOptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddauthor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdeleteauthor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamtoauthor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucontentoptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucreatecontent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexportcontent = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuflowchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudisclaimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucontents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheckhistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheckforupdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.prgbackup = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtdescription = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblviewlog = New System.Windows.Forms.LinkLabel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.webdescription = New System.Windows.Forms.WebBrowser()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'butaddexam
        '
        Me.butaddexam.BackColor = System.Drawing.SystemColors.Control
        Me.butaddexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddexam.Location = New System.Drawing.Point(6, 28)
        Me.butaddexam.Name = "butaddexam"
        Me.butaddexam.Size = New System.Drawing.Size(168, 28)
        Me.butaddexam.TabIndex = 0
        Me.butaddexam.Text = "Create New Exam - QB"
        Me.ToolTip1.SetToolTip(Me.butaddexam, "Use this option to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "create a new exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Question Bank.")
        Me.butaddexam.UseVisualStyleBackColor = False
        '
        'buteditexam
        '
        Me.buteditexam.BackColor = System.Drawing.SystemColors.Control
        Me.buteditexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditexam.Location = New System.Drawing.Point(6, 92)
        Me.buteditexam.Name = "buteditexam"
        Me.buteditexam.Size = New System.Drawing.Size(168, 28)
        Me.buteditexam.TabIndex = 1
        Me.buteditexam.Text = "Add/Edit Questions"
        Me.ToolTip1.SetToolTip(Me.buteditexam, "Use this option to edit/delete" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "questions for already created" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exams.")
        Me.buteditexam.UseVisualStyleBackColor = False
        '
        'buteditcanddetails
        '
        Me.buteditcanddetails.BackColor = System.Drawing.SystemColors.Control
        Me.buteditcanddetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditcanddetails.Location = New System.Drawing.Point(6, 56)
        Me.buteditcanddetails.Name = "buteditcanddetails"
        Me.buteditcanddetails.Size = New System.Drawing.Size(168, 28)
        Me.buteditcanddetails.TabIndex = 13
        Me.buteditcanddetails.Text = "Edit/Delete Candidate"
        Me.ToolTip1.SetToolTip(Me.buteditcanddetails, "Use this option to edit existing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candidate details " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name ,groups assigned etc..)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or to delete" &
        " a candidate.")
        Me.buteditcanddetails.UseVisualStyleBackColor = False
        '
        'buteditdeleteexam
        '
        Me.buteditdeleteexam.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdeleteexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdeleteexam.Location = New System.Drawing.Point(6, 60)
        Me.buteditdeleteexam.Name = "buteditdeleteexam"
        Me.buteditdeleteexam.Size = New System.Drawing.Size(168, 28)
        Me.buteditdeleteexam.TabIndex = 11
        Me.buteditdeleteexam.Text = "Edit/Delete Exam - QB"
        Me.ToolTip1.SetToolTip(Me.buteditdeleteexam, "Use this option to edit existing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exam question bank details " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(name ,author name etc..)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or to delete an" &
        " exam QB.")
        Me.buteditdeleteexam.UseVisualStyleBackColor = False
        '
        'butcanddetails
        '
        Me.butcanddetails.BackColor = System.Drawing.SystemColors.Control
        Me.butcanddetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcanddetails.Location = New System.Drawing.Point(6, 24)
        Me.butcanddetails.Name = "butcanddetails"
        Me.butcanddetails.Size = New System.Drawing.Size(168, 28)
        Me.butcanddetails.TabIndex = 12
        Me.butcanddetails.Text = "Add Candidate"
        Me.ToolTip1.SetToolTip(Me.butcanddetails, "Use this option to create" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candidate profiles.")
        Me.butcanddetails.UseVisualStyleBackColor = False
        '
        'buteditgroup
        '
        Me.buteditgroup.BackColor = System.Drawing.SystemColors.Control
        Me.buteditgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditgroup.Location = New System.Drawing.Point(10, 58)
        Me.buteditgroup.Name = "buteditgroup"
        Me.buteditgroup.Size = New System.Drawing.Size(168, 28)
        Me.buteditgroup.TabIndex = 13
        Me.buteditgroup.Text = "Edit/Delete Class"
        Me.ToolTip1.SetToolTip(Me.buteditgroup, "Use this option to edit class" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details or delete class.Please" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "note that if a class is removed," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ca" &
        "ndidate records will still be available.")
        Me.buteditgroup.UseVisualStyleBackColor = False
        '
        'butlinkcandtogroup
        '
        Me.butlinkcandtogroup.BackColor = System.Drawing.SystemColors.Control
        Me.butlinkcandtogroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butlinkcandtogroup.Location = New System.Drawing.Point(9, 92)
        Me.butlinkcandtogroup.Name = "butlinkcandtogroup"
        Me.butlinkcandtogroup.Size = New System.Drawing.Size(168, 28)
        Me.butlinkcandtogroup.TabIndex = 15
        Me.butlinkcandtogroup.Text = "Assign Exam to Class"
        Me.ToolTip1.SetToolTip(Me.butlinkcandtogroup, "Use this option to assign" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the exam created to one" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or more classes present.")
        Me.butlinkcandtogroup.UseVisualStyleBackColor = False
        '
        'butaddgroup
        '
        Me.butaddgroup.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butaddgroup.BackColor = System.Drawing.SystemColors.Control
        Me.butaddgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddgroup.Location = New System.Drawing.Point(9, 24)
        Me.butaddgroup.Name = "butaddgroup"
        Me.butaddgroup.Size = New System.Drawing.Size(168, 28)
        Me.butaddgroup.TabIndex = 13
        Me.butaddgroup.Text = "Add Class"
        Me.ToolTip1.SetToolTip(Me.butaddgroup, "Use this option to create a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new class for which" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you assig" &
        "n candidates at a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "later stage.")
        Me.butaddgroup.UseVisualStyleBackColor = False
        '
        'piclogo
        '
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(1150, 104)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.piclogo.TabIndex = 5
        Me.piclogo.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'butaddauthor
        '
        Me.butaddauthor.BackColor = System.Drawing.SystemColors.Control
        Me.butaddauthor.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddauthor.Location = New System.Drawing.Point(6, 24)
        Me.butaddauthor.Name = "butaddauthor"
        Me.butaddauthor.Size = New System.Drawing.Size(168, 28)
        Me.butaddauthor.TabIndex = 23
        Me.butaddauthor.Text = "Add Author"
        Me.ToolTip1.SetToolTip(Me.butaddauthor, "Use this option to create" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "author")
        Me.butaddauthor.UseVisualStyleBackColor = False
        '
        'butassignexamtoauthor
        '
        Me.butassignexamtoauthor.BackColor = System.Drawing.SystemColors.Control
        Me.butassignexamtoauthor.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butassignexamtoauthor.Location = New System.Drawing.Point(6, 88)
        Me.butassignexamtoauthor.Name = "butassignexamtoauthor"
        Me.butassignexamtoauthor.Size = New System.Drawing.Size(168, 28)
        Me.butassignexamtoauthor.TabIndex = 24
        Me.butassignexamtoauthor.Text = "Assign Exam to Author"
        Me.ToolTip1.SetToolTip(Me.butassignexamtoauthor, "Use this option to assign" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exam created to author.")
        Me.butassignexamtoauthor.UseVisualStyleBackColor = False
        '
        'butcandidatelog
        '
        Me.butcandidatelog.BackColor = System.Drawing.SystemColors.Control
        Me.butcandidatelog.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcandidatelog.Location = New System.Drawing.Point(6, 92)
        Me.butcandidatelog.Name = "butcandidatelog"
        Me.butcandidatelog.Size = New System.Drawing.Size(168, 28)
        Me.butcandidatelog.TabIndex = 26
        Me.butcandidatelog.Text = "View Log"
        Me.ToolTip1.SetToolTip(Me.butcandidatelog, "Use this option to view " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a candidate log file")
        Me.butcandidatelog.UseVisualStyleBackColor = False
        Me.butcandidatelog.Visible = False
        '
        'butcreatetestmod
        '
        Me.butcreatetestmod.BackColor = System.Drawing.SystemColors.Control
        Me.butcreatetestmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcreatetestmod.Location = New System.Drawing.Point(6, 28)
        Me.butcreatetestmod.Name = "butcreatetestmod"
        Me.butcreatetestmod.Size = New System.Drawing.Size(168, 28)
        Me.butcreatetestmod.TabIndex = 27
        Me.butcreatetestmod.Text = "Create Test Mod"
        Me.ToolTip1.SetToolTip(Me.butcreatetestmod, "Use this option to create a test" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the selected exam question" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "bank.")
        Me.butcreatetestmod.UseVisualStyleBackColor = False
        '
        'buteditdeltestmod
        '
        Me.buteditdeltestmod.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdeltestmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdeltestmod.Location = New System.Drawing.Point(6, 60)
        Me.buteditdeltestmod.Name = "buteditdeltestmod"
        Me.buteditdeltestmod.Size = New System.Drawing.Size(168, 28)
        Me.buteditdeltestmod.TabIndex = 28
        Me.buteditdeltestmod.Text = "Edit/Delete Test Mod"
        Me.ToolTip1.SetToolTip(Me.buteditdeltestmod, "Use this option to edit or delete" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a selected test module.")
        Me.buteditdeltestmod.UseVisualStyleBackColor = False
        '
        'butexit
        '
        Me.butexit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexit.BackColor = System.Drawing.Color.Red
        Me.butexit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(418, 436)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(168, 28)
        Me.butexit.TabIndex = 25
        Me.butexit.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butexit, "Closes the application")
        Me.butexit.UseVisualStyleBackColor = False
        '
        'butexport
        '
        Me.butexport.BackColor = System.Drawing.SystemColors.Control
        Me.butexport.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexport.Location = New System.Drawing.Point(6, 95)
        Me.butexport.Name = "butexport"
        Me.butexport.Size = New System.Drawing.Size(168, 28)
        Me.butexport.TabIndex = 2
        Me.butexport.Text = "Export Exam-QB/Test"
        Me.ToolTip1.SetToolTip(Me.butexport, "Use this option to ""export"" the created" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Test Mod or the entire exam QB to your" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "computer (to any specific folder) which" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can later be " &
        """imported"" and used in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BRAVAVIO software - Exam Engine.")
        Me.butexport.UseVisualStyleBackColor = False
        '
        'lblcandexcelfile
        '
        Me.lblcandexcelfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblcandexcelfile.AutoSize = True
        Me.lblcandexcelfile.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandexcelfile.Location = New System.Drawing.Point(7, 125)
        Me.lblcandexcelfile.Name = "lblcandexcelfile"
        Me.lblcandexcelfile.Size = New System.Drawing.Size(170, 17)
        Me.lblcandexcelfile.TabIndex = 31
        Me.lblcandexcelfile.TabStop = True
        Me.lblcandexcelfile.Text = "Download Sample Excel File"
        Me.ToolTip1.SetToolTip(Me.lblcandexcelfile, "Use this option to download" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a sample candidate excel file.")
        '
        'butimportcandidate
        '
        Me.butimportcandidate.BackColor = System.Drawing.SystemColors.Control
        Me.butimportcandidate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butimportcandidate.Location = New System.Drawing.Point(6, 88)
        Me.butimportcandidate.Name = "butimportcandidate"
        Me.butimportcandidate.Size = New System.Drawing.Size(168, 28)
        Me.butimportcandidate.TabIndex = 30
        Me.butimportcandidate.Text = "Import Candidate(s)"
        Me.ToolTip1.SetToolTip(Me.butimportcandidate, "Use this option to enter candidate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details in bulk by using a excel file")
        Me.butimportcandidate.UseVisualStyleBackColor = False
        '
        'butbackup
        '
        Me.butbackup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butbackup.BackColor = System.Drawing.SystemColors.Control
        Me.butbackup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbackup.Location = New System.Drawing.Point(13, 436)
        Me.butbackup.Name = "butbackup"
        Me.butbackup.Size = New System.Drawing.Size(168, 28)
        Me.butbackup.TabIndex = 32
        Me.butbackup.Text = "Backup"
        Me.ToolTip1.SetToolTip(Me.butbackup, "Use this option to take the backup" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of entire database (It includes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Question Banks,Test Mods, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contents,Candid" &
        "ates, Autor " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Options  and Group Options data).")
        Me.butbackup.UseVisualStyleBackColor = False
        '
        'butrestore
        '
        Me.butrestore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butrestore.BackColor = System.Drawing.SystemColors.Control
        Me.butrestore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butrestore.Location = New System.Drawing.Point(207, 436)
        Me.butrestore.Name = "butrestore"
        Me.butrestore.Size = New System.Drawing.Size(168, 28)
        Me.butrestore.TabIndex = 33
        Me.butrestore.Text = "Restore"
        Me.ToolTip1.SetToolTip(Me.butrestore, "Use this option to restore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from the previously saved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "backup")
        Me.butrestore.UseVisualStyleBackColor = False
        '
        'butaddnotes
        '
        Me.butaddnotes.BackColor = System.Drawing.SystemColors.Control
        Me.butaddnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnotes.Location = New System.Drawing.Point(20, 24)
        Me.butaddnotes.Name = "butaddnotes"
        Me.butaddnotes.Size = New System.Drawing.Size(168, 28)
        Me.butaddnotes.TabIndex = 34
        Me.butaddnotes.Text = "Create Content"
        Me.ToolTip1.SetToolTip(Me.butaddnotes, "Use this option to add lessons" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for any topic")
        Me.butaddnotes.UseVisualStyleBackColor = False
        '
        'butexportcontent
        '
        Me.butexportcontent.BackColor = System.Drawing.SystemColors.Control
        Me.butexportcontent.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexportcontent.Location = New System.Drawing.Point(20, 58)
        Me.butexportcontent.Name = "butexportcontent"
        Me.butexportcontent.Size = New System.Drawing.Size(168, 28)
        Me.butexportcontent.TabIndex = 3
        Me.butexportcontent.Text = "Export Content"
        Me.ToolTip1.SetToolTip(Me.butexportcontent, "Use this option to export content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can browse the destination folder." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Timestamp is appended to the file name.")
        Me.butexportcontent.UseVisualStyleBackColor = False
        '
        'butexportpdf
        '
        Me.butexportpdf.BackColor = System.Drawing.SystemColors.Control
        Me.butexportpdf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexportpdf.Location = New System.Drawing.Point(20, 24)
        Me.butexportpdf.Name = "butexportpdf"
        Me.butexportpdf.Size = New System.Drawing.Size(168, 28)
        Me.butexportpdf.TabIndex = 26
        Me.butexportpdf.Text = "Export to PDF"
        Me.ToolTip1.SetToolTip(Me.butexportpdf, "Use this option to export" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the given Test Mod or the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entire QB to a PDF file.")
        Me.butexportpdf.UseVisualStyleBackColor = False
        '
        'butcorrectPPEExam
        '
        Me.butcorrectPPEExam.BackColor = System.Drawing.SystemColors.Control
        Me.butcorrectPPEExam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcorrectPPEExam.Location = New System.Drawing.Point(20, 58)
        Me.butcorrectPPEExam.Name = "butcorrectPPEExam"
        Me.butcorrectPPEExam.Size = New System.Drawing.Size(168, 28)
        Me.butcorrectPPEExam.TabIndex = 27
        Me.butcorrectPPEExam.Text = "Correct PPE Exam"
        Me.ToolTip1.SetToolTip(Me.butcorrectPPEExam, "Use this option to export" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the given Test Mod or the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entire QB to a PDF file.")
        Me.butcorrectPPEExam.UseVisualStyleBackColor = False
        '
        'buteditdelauthor
        '
        Me.buteditdelauthor.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdelauthor.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdelauthor.Location = New System.Drawing.Point(6, 55)
        Me.buteditdelauthor.Name = "buteditdelauthor"
        Me.buteditdelauthor.Size = New System.Drawing.Size(168, 28)
        Me.buteditdelauthor.TabIndex = 24
        Me.buteditdelauthor.Text = "Edit/Delete Author"
        Me.ToolTip1.SetToolTip(Me.buteditdelauthor, "Use this option to edit existing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "author details or delete a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "author.")
        Me.buteditdelauthor.UseVisualStyleBackColor = False
        '
        'butaddsection
        '
        Me.butaddsection.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butaddsection.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsection.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddsection.Location = New System.Drawing.Point(6, 24)
        Me.butaddsection.Name = "butaddsection"
        Me.butaddsection.Size = New System.Drawing.Size(168, 28)
        Me.butaddsection.TabIndex = 18
        Me.butaddsection.Text = "Add Section"
        Me.ToolTip1.SetToolTip(Me.butaddsection, "Use this option to create a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new section under class for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "which you assign c" &
        "andidates" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "at a later stage.")
        Me.butaddsection.UseVisualStyleBackColor = False
        '
        'buteditsec
        '
        Me.buteditsec.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditsec.Location = New System.Drawing.Point(6, 58)
        Me.buteditsec.Name = "buteditsec"
        Me.buteditsec.Size = New System.Drawing.Size(168, 28)
        Me.buteditsec.TabIndex = 18
        Me.buteditsec.Text = "Edit/Delete Section"
        Me.ToolTip1.SetToolTip(Me.buteditsec, "Use this option to edit section" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details or delete section. Please" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "note that if a section is removed," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candida" &
        "te records will still be available.")
        Me.buteditsec.UseVisualStyleBackColor = False
        '
        'butaddsubgroup
        '
        Me.butaddsubgroup.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butaddsubgroup.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsubgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddsubgroup.Location = New System.Drawing.Point(20, 24)
        Me.butaddsubgroup.Name = "butaddsubgroup"
        Me.butaddsubgroup.Size = New System.Drawing.Size(168, 28)
        Me.butaddsubgroup.TabIndex = 18
        Me.butaddsubgroup.Text = "Add Group"
        Me.ToolTip1.SetToolTip(Me.butaddsubgroup, "Use this option to create a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new group for which" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you assign candid" &
        "ates at a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "later stage.")
        Me.butaddsubgroup.UseVisualStyleBackColor = False
        '
        'buteditsubgroup
        '
        Me.buteditsubgroup.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsubgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditsubgroup.Location = New System.Drawing.Point(20, 58)
        Me.buteditsubgroup.Name = "buteditsubgroup"
        Me.buteditsubgroup.Size = New System.Drawing.Size(168, 28)
        Me.buteditsubgroup.TabIndex = 18
        Me.buteditsubgroup.Text = "Edit/Delete Group"
        Me.ToolTip1.SetToolTip(Me.buteditsubgroup, "Use this option to edit existing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candidate details " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name ,groups assigned etc..)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or to delete" &
        " a candidate.")
        Me.buteditsubgroup.UseVisualStyleBackColor = False
        '
        'butassigncontenttoclass
        '
        Me.butassigncontenttoclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butassigncontenttoclass.Location = New System.Drawing.Point(20, 92)
        Me.butassigncontenttoclass.Name = "butassigncontenttoclass"
        Me.butassigncontenttoclass.Size = New System.Drawing.Size(168, 28)
        Me.butassigncontenttoclass.TabIndex = 24
        Me.butassigncontenttoclass.Text = "Assign content to class"
        Me.ToolTip1.SetToolTip(Me.butassigncontenttoclass, "This option allows you to change level names, type," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and actual notes of already existing content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "It can also be used to remove any content" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "permanently.")
        Me.butassigncontenttoclass.UseVisualStyleBackColor = True
        Me.butassigncontenttoclass.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.mnuexamqboptions, Me.ExamModuleOptionsToolStripMenuItem, Me.GroupOptionsToolStripMenuItem, Me.SectionOptionsToolStripMenuItem, Me.GroupOptionsToolStripMenuItem1, Me.CandidateOptionsToolStripMenuItem, Me.AuthorOptionToolStripMenuItem, Me.mnucontentoptions, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1156, 28)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnubackup, Me.mnurestore, Me.mnuexit})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnubackup
        '
        Me.mnubackup.Name = "mnubackup"
        Me.mnubackup.Size = New System.Drawing.Size(128, 24)
        Me.mnubackup.Text = "Backup"
        '
        'mnurestore
        '
        Me.mnurestore.Name = "mnurestore"
        Me.mnurestore.Size = New System.Drawing.Size(128, 24)
        Me.mnurestore.Text = "Restore"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(128, 24)
        Me.mnuexit.Text = "Close"
        '
        'mnuexamqboptions
        '
        Me.mnuexamqboptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddnewexam, Me.mnueditdeleteexam, Me.mnuaddeditques, Me.mnuexportopdf, Me.mnucorrectppe})
        Me.mnuexamqboptions.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuexamqboptions.Name = "mnuexamqboptions"
        Me.mnuexamqboptions.Size = New System.Drawing.Size(139, 24)
        Me.mnuexamqboptions.Text = "Exam-QB Options"
        '
        'mnuaddnewexam
        '
        Me.mnuaddnewexam.Name = "mnuaddnewexam"
        Me.mnuaddnewexam.Size = New System.Drawing.Size(232, 24)
        Me.mnuaddnewexam.Text = "Create New Exam - QB"
        '
        'mnueditdeleteexam
        '
        Me.mnueditdeleteexam.Name = "mnueditdeleteexam"
        Me.mnueditdeleteexam.Size = New System.Drawing.Size(232, 24)
        Me.mnueditdeleteexam.Text = "Edit/Delete Exam - QB "
        '
        'mnuaddeditques
        '
        Me.mnuaddeditques.Name = "mnuaddeditques"
        Me.mnuaddeditques.Size = New System.Drawing.Size(232, 24)
        Me.mnuaddeditques.Text = "Add/Edit Questions"
        '
        'mnuexportopdf
        '
        Me.mnuexportopdf.Name = "mnuexportopdf"
        Me.mnuexportopdf.Size = New System.Drawing.Size(232, 24)
        Me.mnuexportopdf.Text = "Export to PDF"
        '
        'mnucorrectppe
        '
        Me.mnucorrectppe.Name = "mnucorrectppe"
        Me.mnucorrectppe.Size = New System.Drawing.Size(232, 24)
        Me.mnucorrectppe.Text = "Correct PPE Exam"
        '
        'ExamModuleOptionsToolStripMenuItem
        '
        Me.ExamModuleOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucreatetestmod, Me.mnuedittestmod, Me.mnuexportexamqb})
        Me.ExamModuleOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExamModuleOptionsToolStripMenuItem.Name = "ExamModuleOptionsToolStripMenuItem"
        Me.ExamModuleOptionsToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.ExamModuleOptionsToolStripMenuItem.Text = "Exam Module Options"
        '
        'mnucreatetestmod
        '
        Me.mnucreatetestmod.Name = "mnucreatetestmod"
        Me.mnucreatetestmod.Size = New System.Drawing.Size(219, 24)
        Me.mnucreatetestmod.Text = "Create Test Mod"
        '
        'mnuedittestmod
        '
        Me.mnuedittestmod.Name = "mnuedittestmod"
        Me.mnuedittestmod.Size = New System.Drawing.Size(219, 24)
        Me.mnuedittestmod.Text = "Edit/Delete Test Mod"
        '
        'mnuexportexamqb
        '
        Me.mnuexportexamqb.Name = "mnuexportexamqb"
        Me.mnuexportexamqb.Size = New System.Drawing.Size(219, 24)
        Me.mnuexportexamqb.Text = "Export Exam-QB/Test"
        '
        'GroupOptionsToolStripMenuItem
        '
        Me.GroupOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddgroup, Me.mnueditdelgroup, Me.mnuexamtogroup})
        Me.GroupOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupOptionsToolStripMenuItem.Name = "GroupOptionsToolStripMenuItem"
        Me.GroupOptionsToolStripMenuItem.Size = New System.Drawing.Size(110, 24)
        Me.GroupOptionsToolStripMenuItem.Text = "Class Options"
        '
        'mnuaddgroup
        '
        Me.mnuaddgroup.Name = "mnuaddgroup"
        Me.mnuaddgroup.Size = New System.Drawing.Size(216, 24)
        Me.mnuaddgroup.Text = "Add Class"
        '
        'mnueditdelgroup
        '
        Me.mnueditdelgroup.Name = "mnueditdelgroup"
        Me.mnueditdelgroup.Size = New System.Drawing.Size(216, 24)
        Me.mnueditdelgroup.Text = "Edit/Delete Class"
        '
        'mnuexamtogroup
        '
        Me.mnuexamtogroup.Name = "mnuexamtogroup"
        Me.mnuexamtogroup.Size = New System.Drawing.Size(216, 24)
        Me.mnuexamtogroup.Text = "Assign Exam to Class"
        '
        'SectionOptionsToolStripMenuItem
        '
        Me.SectionOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddsec, Me.mnueditsec})
        Me.SectionOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionOptionsToolStripMenuItem.Name = "SectionOptionsToolStripMenuItem"
        Me.SectionOptionsToolStripMenuItem.Size = New System.Drawing.Size(126, 24)
        Me.SectionOptionsToolStripMenuItem.Text = "Section Options"
        '
        'mnuaddsec
        '
        Me.mnuaddsec.Name = "mnuaddsec"
        Me.mnuaddsec.Size = New System.Drawing.Size(207, 24)
        Me.mnuaddsec.Text = "Add Section"
        '
        'mnueditsec
        '
        Me.mnueditsec.Name = "mnueditsec"
        Me.mnueditsec.Size = New System.Drawing.Size(207, 24)
        Me.mnueditsec.Text = "Edit/Delete Section"
        '
        'GroupOptionsToolStripMenuItem1
        '
        Me.GroupOptionsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddsubgroup, Me.mnueditsubgroup, Me.mnuviewlog})
        Me.GroupOptionsToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupOptionsToolStripMenuItem1.Name = "GroupOptionsToolStripMenuItem1"
        Me.GroupOptionsToolStripMenuItem1.Size = New System.Drawing.Size(118, 24)
        Me.GroupOptionsToolStripMenuItem1.Text = "Group Options"
        '
        'mnuaddsubgroup
        '
        Me.mnuaddsubgroup.Name = "mnuaddsubgroup"
        Me.mnuaddsubgroup.Size = New System.Drawing.Size(199, 24)
        Me.mnuaddsubgroup.Text = "Add Group"
        '
        'mnueditsubgroup
        '
        Me.mnueditsubgroup.Name = "mnueditsubgroup"
        Me.mnueditsubgroup.Size = New System.Drawing.Size(199, 24)
        Me.mnueditsubgroup.Text = "Edit/Delete Group"
        '
        'mnuviewlog
        '
        Me.mnuviewlog.Name = "mnuviewlog"
        Me.mnuviewlog.Size = New System.Drawing.Size(199, 24)
        Me.mnuviewlog.Text = "View Log"
        '
        'CandidateOptionsToolStripMenuItem
        '
        Me.CandidateOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddcandidate, Me.mnueditdeletecandidate, Me.mnuimportcandidate})
        Me.CandidateOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CandidateOptionsToolStripMenuItem.Name = "CandidateOptionsToolStripMenuItem"
        Me.CandidateOptionsToolStripMenuItem.Size = New System.Drawing.Size(145, 24)
        Me.CandidateOptionsToolStripMenuItem.Text = "Candidate Options"
        '
        'mnuaddcandidate
        '
        Me.mnuaddcandidate.Name = "mnuaddcandidate"
        Me.mnuaddcandidate.Size = New System.Drawing.Size(226, 24)
        Me.mnuaddcandidate.Text = "Add Candidate "
        '
        'mnueditdeletecandidate
        '
        Me.mnueditdeletecandidate.Name = "mnueditdeletecandidate"
        Me.mnueditdeletecandidate.Size = New System.Drawing.Size(226, 24)
        Me.mnueditdeletecandidate.Text = "Edit/Delete Candidate"
        '
        'mnuimportcandidate
        '
        Me.mnuimportcandidate.Name = "mnuimportcandidate"
        Me.mnuimportcandidate.Size = New System.Drawing.Size(226, 24)
        Me.mnuimportcandidate.Text = "Import Candidate"
        '
        'AuthorOptionToolStripMenuItem
        '
        Me.AuthorOptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddauthor, Me.mnueditdeleteauthor, Me.mnuexamtoauthor})
        Me.AuthorOptionToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AuthorOptionToolStripMenuItem.Name = "AuthorOptionToolStripMenuItem"
        Me.AuthorOptionToolStripMenuItem.Size = New System.Drawing.Size(122, 24)
        Me.AuthorOptionToolStripMenuItem.Text = "Author Options"
        '
        'mnuaddauthor
        '
        Me.mnuaddauthor.Name = "mnuaddauthor"
        Me.mnuaddauthor.Size = New System.Drawing.Size(228, 24)
        Me.mnuaddauthor.Text = "Add Author"
        '
        'mnueditdeleteauthor
        '
        Me.mnueditdeleteauthor.Name = "mnueditdeleteauthor"
        Me.mnueditdeleteauthor.Size = New System.Drawing.Size(228, 24)
        Me.mnueditdeleteauthor.Text = "Edit/Delete Author"
        '
        'mnuexamtoauthor
        '
        Me.mnuexamtoauthor.Name = "mnuexamtoauthor"
        Me.mnuexamtoauthor.Size = New System.Drawing.Size(228, 24)
        Me.mnuexamtoauthor.Text = "Assign Exam to Author"
        '
        'mnucontentoptions
        '
        Me.mnucontentoptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucreatecontent, Me.mnuexportcontent})
        Me.mnucontentoptions.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnucontentoptions.Name = "mnucontentoptions"
        Me.mnucontentoptions.Size = New System.Drawing.Size(129, 24)
        Me.mnucontentoptions.Text = "Content Options"
        '
        'mnucreatecontent
        '
        Me.mnucreatecontent.Name = "mnucreatecontent"
        Me.mnucreatecontent.Size = New System.Drawing.Size(177, 24)
        Me.mnucreatecontent.Text = "Create Content"
        '
        'mnuexportcontent
        '
        Me.mnuexportcontent.Name = "mnuexportcontent"
        Me.mnuexportcontent.Size = New System.Drawing.Size(177, 24)
        Me.mnuexportcontent.Text = "Export Content"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuflowchart, Me.mnudisclaimer, Me.mnucontents, Me.mnucheckhistory, Me.mnucheckforupdate, Me.mnuabout})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'mnuflowchart
        '
        Me.mnuflowchart.Name = "mnuflowchart"
        Me.mnuflowchart.Size = New System.Drawing.Size(201, 24)
        Me.mnuflowchart.Text = "Flow Chart"
        '
        'mnudisclaimer
        '
        Me.mnudisclaimer.Name = "mnudisclaimer"
        Me.mnudisclaimer.Size = New System.Drawing.Size(201, 24)
        Me.mnudisclaimer.Text = "Disclaimer"
        '
        'mnucontents
        '
        Me.mnucontents.Name = "mnucontents"
        Me.mnucontents.Size = New System.Drawing.Size(201, 24)
        Me.mnucontents.Text = "View Help"
        '
        'mnucheckhistory
        '
        Me.mnucheckhistory.Name = "mnucheckhistory"
        Me.mnucheckhistory.Size = New System.Drawing.Size(201, 24)
        Me.mnucheckhistory.Text = "Check History"
        '
        'mnucheckforupdate
        '
        Me.mnucheckforupdate.Name = "mnucheckforupdate"
        Me.mnucheckforupdate.Size = New System.Drawing.Size(201, 24)
        Me.mnucheckforupdate.Text = "Check For Updates"
        '
        'mnuabout
        '
        Me.mnuabout.Name = "mnuabout"
        Me.mnuabout.Size = New System.Drawing.Size(201, 24)
        Me.mnuabout.Text = "About"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.prgbackup)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 598)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1150, 23)
        Me.Panel2.TabIndex = 18
        '
        'prgbackup
        '
        Me.prgbackup.Location = New System.Drawing.Point(138, 3)
        Me.prgbackup.Name = "prgbackup"
        Me.prgbackup.Size = New System.Drawing.Size(174, 17)
        Me.prgbackup.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgbackup.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Version 2.0.0"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(797, -1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(345, 20)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Copyright © 2023 Ellerix.com. All rights reserved"
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(224, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 23
        Me.lblcurserver.Text = "Currently using:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1156, 624)
        Me.TableLayoutPanel1.TabIndex = 22
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 625.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 114)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1150, 478)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(619, 472)
        Me.Panel1.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 194.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 194.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 229.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox2, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox3, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox4, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox5, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.butbackup, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox6, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox7, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox8, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox9, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.butexit, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.butrestore, 1, 3)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 157.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(617, 470)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.butaddexam)
        Me.GroupBox1.Controls.Add(Me.buteditdeleteexam)
        Me.GroupBox1.Controls.Add(Me.buteditexam)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 131)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Exam-QB Options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.butcreatetestmod)
        Me.GroupBox2.Controls.Add(Me.buteditdeltestmod)
        Me.GroupBox2.Controls.Add(Me.butexport)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(197, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(188, 131)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Exam Module Options"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.butexportpdf)
        Me.GroupBox3.Controls.Add(Me.butcorrectPPEExam)
        Me.GroupBox3.Controls.Add(Me.txtdescription)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(391, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(223, 131)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Other Exam Options"
        '
        'txtdescription
        '
        Me.txtdescription.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescription.Location = New System.Drawing.Point(20, 92)
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(168, 28)
        Me.txtdescription.TabIndex = 36
        Me.txtdescription.Text = resources.GetString("txtdescription.Text")
        Me.txtdescription.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.butaddgroup)
        Me.GroupBox4.Controls.Add(Me.buteditgroup)
        Me.GroupBox4.Controls.Add(Me.butlinkcandtogroup)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 140)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(188, 131)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Class Options"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.buteditsec)
        Me.GroupBox5.Controls.Add(Me.butcandidatelog)
        Me.GroupBox5.Controls.Add(Me.butaddsection)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(197, 140)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(188, 131)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Section Options"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblviewlog)
        Me.GroupBox6.Controls.Add(Me.butaddsubgroup)
        Me.GroupBox6.Controls.Add(Me.buteditsubgroup)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(391, 140)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(223, 131)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Group Options"
        '
        'lblviewlog
        '
        Me.lblviewlog.AutoSize = True
        Me.lblviewlog.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblviewlog.Location = New System.Drawing.Point(21, 100)
        Me.lblviewlog.Name = "lblviewlog"
        Me.lblviewlog.Size = New System.Drawing.Size(61, 17)
        Me.lblviewlog.TabIndex = 19
        Me.lblviewlog.TabStop = True
        Me.lblviewlog.Text = "View Log"
        Me.ToolTip1.SetToolTip(Me.lblviewlog, "Use this option to view log files of exam created")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.butcanddetails)
        Me.GroupBox7.Controls.Add(Me.buteditcanddetails)
        Me.GroupBox7.Controls.Add(Me.butimportcandidate)
        Me.GroupBox7.Controls.Add(Me.lblcandexcelfile)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(3, 277)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(188, 151)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Candidate Options"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.butaddauthor)
        Me.GroupBox8.Controls.Add(Me.buteditdelauthor)
        Me.GroupBox8.Controls.Add(Me.butassignexamtoauthor)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(197, 277)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(188, 151)
        Me.GroupBox8.TabIndex = 8
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Author Options"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.butassigncontenttoclass)
        Me.GroupBox9.Controls.Add(Me.butaddnotes)
        Me.GroupBox9.Controls.Add(Me.butexportcontent)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(391, 277)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(223, 151)
        Me.GroupBox9.TabIndex = 9
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Content Options"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(628, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(519, 472)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.webdescription)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 35)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(513, 434)
        Me.Panel3.TabIndex = 0
        '
        'webdescription
        '
        Me.webdescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webdescription.Location = New System.Drawing.Point(0, 0)
        Me.webdescription.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webdescription.Name = "webdescription"
        Me.webdescription.Size = New System.Drawing.Size(511, 432)
        Me.webdescription.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.lblcurserver)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(513, 26)
        Me.Panel5.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 113)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1150, 1)
        Me.Panel4.TabIndex = 20
        '
        'frmaddexam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1156, 652)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmaddexam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRAVAVIO - Author"
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
