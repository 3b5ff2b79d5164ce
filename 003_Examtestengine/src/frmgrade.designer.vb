Partial Class frmgrade
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmgrade))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblresanalysis = New System.Windows.Forms.Label()
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblcandname = New System.Windows.Forms.Label()
        Me.lblcname = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbldt = New System.Windows.Forms.Label()
        Me.lbldate = New System.Windows.Forms.Label()
        Me.lbltim = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.grpexamdet = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblexamtit = New System.Windows.Forms.Label()
        Me.lblexamtitle = New System.Windows.Forms.Label()
        Me.lblres = New System.Windows.Forms.Label()
        Me.lblexamcod = New System.Windows.Forms.Label()
        Me.lblexamcode = New System.Windows.Forms.Label()
        Me.lblresult = New System.Windows.Forms.Label()
        Me.grpscoredetails = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblperc = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.rtxtres = New System.Windows.Forms.RichTextBox()
        Me.rtxtscale = New System.Windows.Forms.RichTextBox()
        Me.txtpassscale = New System.Windows.Forms.TextBox()
        Me.rtxtnum = New System.Windows.Forms.RichTextBox()
        Me.lblmaxscore = New System.Windows.Forms.Label()
        Me.lblpassscore = New System.Windows.Forms.Label()
        Me.lblscoreobt = New System.Windows.Forms.Label()
        Me.lblcatwisescoring = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butrevincorques = New System.Windows.Forms.Button()
        Me.butsaveas = New System.Windows.Forms.Button()
        Me.butsaveres = New System.Windows.Forms.Button()
        Me.lblshowcategoryscore = New System.Windows.Forms.LinkLabel()
        Me.butprint = New System.Windows.Forms.Button()
        Me.panelcategory = New System.Windows.Forms.Panel()
        Me.dgcatwisescore = New System.Windows.Forms.DataGridView()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.catg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.scoreobt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcatwisescore1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblcategorypassed = New System.Windows.Forms.Label()
        Me.dgsubcatwisescore = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.grpexamdet.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grpscoredetails.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.panelcategory.SuspendLayout()
        CType(Me.dgcatwisescore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcatwisescore1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.dgsubcatwisescore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.21486!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.78514!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblresanalysis, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.grpexamdet, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grpscoredetails, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcatwisescoring, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.panelcategory, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 188.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(804, 529)
        Me.TableLayoutPanel1.TabIndex = 29
        'lblresanalysis
        Me.lblresanalysis.AutoSize = True
        Me.lblresanalysis.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblresanalysis.Location = New System.Drawing.Point(382, 342)
        Me.lblresanalysis.Name = "lblresanalysis"
        Me.lblresanalysis.Size = New System.Drawing.Size(370, 17)
        Me.lblresanalysis.TabIndex = 31
        Me.lblresanalysis.Text = "*Please double-click on any category to view  subcategory scores."
        'piclogo
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.piclogo, 2)
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(798, 104)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.piclogo.TabIndex = 2
        Me.piclogo.TabStop = False
        'Panel1
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 113)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(373, 38)
        Me.Panel1.TabIndex = 3
        'TableLayoutPanel2
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.03134!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.96866!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblcandname, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcname, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(373, 38)
        Me.TableLayoutPanel2.TabIndex = 0
        'lblcandname
        Me.lblcandname.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(14, 9)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(128, 20)
        Me.lblcandname.TabIndex = 1
        Me.lblcandname.Text = "Candidate Name :"
        'lblcname
        Me.lblcname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcname.AutoSize = True
        Me.lblcname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcname.Location = New System.Drawing.Point(148, 9)
        Me.lblcname.Name = "lblcname"
        Me.lblcname.Size = New System.Drawing.Size(63, 20)
        Me.lblcname.TabIndex = 3
        Me.lblcname.Text = "caname"
        'Panel2
        Me.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(382, 113)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(419, 38)
        Me.Panel2.TabIndex = 4
        'TableLayoutPanel3
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.7835!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.95876!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lbldt, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbldate, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbltim, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbltime, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(419, 38)
        Me.TableLayoutPanel3.TabIndex = 0
        'lbldt
        Me.lbldt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbldt.AutoSize = True
        Me.lbldt.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldt.Location = New System.Drawing.Point(23, 9)
        Me.lbldt.Name = "lbldt"
        Me.lbldt.Size = New System.Drawing.Size(48, 20)
        Me.lbldt.TabIndex = 4
        Me.lbldt.Text = "Date :"
        'lbldate
        Me.lbldate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbldate.AutoSize = True
        Me.lbldate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldate.Location = New System.Drawing.Point(77, 9)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(39, 20)
        Me.lbldate.TabIndex = 5
        Me.lbldate.Text = "date"
        'lbltim
        Me.lbltim.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbltim.AutoSize = True
        Me.lbltim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltim.Location = New System.Drawing.Point(265, 11)
        Me.lbltim.Name = "lbltim"
        Me.lbltim.Size = New System.Drawing.Size(45, 16)
        Me.lbltim.TabIndex = 6
        Me.lbltim.Text = "Time :"
        'lbltime
        Me.lbltime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(316, 9)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(39, 20)
        Me.lbltime.TabIndex = 7
        Me.lbltime.Text = "time"
        'grpexamdet
        Me.grpexamdet.BackColor = System.Drawing.Color.GhostWhite
        Me.grpexamdet.Controls.Add(Me.TableLayoutPanel5)
        Me.grpexamdet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpexamdet.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpexamdet.Location = New System.Drawing.Point(3, 157)
        Me.grpexamdet.Name = "grpexamdet"
        Me.grpexamdet.Size = New System.Drawing.Size(373, 182)
        Me.grpexamdet.TabIndex = 8
        Me.grpexamdet.TabStop = False
        Me.grpexamdet.Text = "Exam Details"
        'TableLayoutPanel5
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.56522!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.43478!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamtit, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamtitle, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblres, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamcod, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamcode, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblresult, 1, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 23)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.43478!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 49.56522!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(367, 156)
        Me.TableLayoutPanel5.TabIndex = 0
        'lblexamtit
        Me.lblexamtit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamtit.AutoSize = True
        Me.lblexamtit.Location = New System.Drawing.Point(3, 14)
        Me.lblexamtit.Name = "lblexamtit"
        Me.lblexamtit.Size = New System.Drawing.Size(85, 20)
        Me.lblexamtit.TabIndex = 0
        Me.lblexamtit.Text = "Exam Title :"
        'lblexamtitle
        Me.lblexamtitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamtitle.AutoSize = True
        Me.lblexamtitle.Location = New System.Drawing.Point(111, 14)
        Me.lblexamtitle.Name = "lblexamtitle"
        Me.lblexamtitle.Size = New System.Drawing.Size(38, 20)
        Me.lblexamtitle.TabIndex = 3
        Me.lblexamtitle.Text = "Title"
        'lblres
        Me.lblres.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblres.AutoSize = True
        Me.lblres.Location = New System.Drawing.Point(3, 62)
        Me.lblres.Name = "lblres"
        Me.lblres.Size = New System.Drawing.Size(56, 20)
        Me.lblres.TabIndex = 2
        Me.lblres.Text = "Result :"
        'lblexamcod
        Me.lblexamcod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamcod.AutoSize = True
        Me.lblexamcod.Location = New System.Drawing.Point(3, 116)
        Me.lblexamcod.Name = "lblexamcod"
        Me.lblexamcod.Size = New System.Drawing.Size(91, 20)
        Me.lblexamcod.TabIndex = 1
        Me.lblexamcod.Text = "Exam Code :"
        Me.lblexamcod.Visible = False
        'lblexamcode
        Me.lblexamcode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamcode.AutoSize = True
        Me.lblexamcode.Location = New System.Drawing.Point(111, 116)
        Me.lblexamcode.Name = "lblexamcode"
        Me.lblexamcode.Size = New System.Drawing.Size(42, 20)
        Me.lblexamcode.TabIndex = 4
        Me.lblexamcode.Text = "code"
        Me.lblexamcode.Visible = False
        'lblresult
        Me.lblresult.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblresult.AutoSize = True
        Me.lblresult.Location = New System.Drawing.Point(111, 62)
        Me.lblresult.Name = "lblresult"
        Me.lblresult.Size = New System.Drawing.Size(38, 20)
        Me.lblresult.TabIndex = 5
        Me.lblresult.Text = "pass"
        'grpscoredetails
        Me.grpscoredetails.BackColor = System.Drawing.Color.GhostWhite
        Me.grpscoredetails.Controls.Add(Me.TableLayoutPanel6)
        Me.grpscoredetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpscoredetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpscoredetails.Location = New System.Drawing.Point(382, 157)
        Me.grpscoredetails.Name = "grpscoredetails"
        Me.grpscoredetails.Size = New System.Drawing.Size(419, 182)
        Me.grpscoredetails.TabIndex = 9
        Me.grpscoredetails.TabStop = False
        Me.grpscoredetails.Text = "Score details"
        'TableLayoutPanel6
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblperc, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.SplitContainer1, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.lblmaxscore, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblpassscore, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblscoreobt, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 23)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.3871!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.6129!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(413, 156)
        Me.TableLayoutPanel6.TabIndex = 0
        'lblperc
        Me.lblperc.AutoSize = True
        Me.lblperc.Location = New System.Drawing.Point(3, 136)
        Me.lblperc.Name = "lblperc"
        Me.lblperc.Size = New System.Drawing.Size(116, 20)
        Me.lblperc.TabIndex = 4
        Me.lblperc.Text = "Percentage---->"
        'SplitContainer1
        Me.TableLayoutPanel6.SetColumnSpan(Me.SplitContainer1, 2)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 50)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        'SplitContainer1.Panel1
        Me.SplitContainer1.Panel1.Controls.Add(Me.rtxtres)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rtxtscale)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtpassscale)
        'SplitContainer1.Panel2
        Me.SplitContainer1.Panel2.Controls.Add(Me.rtxtnum)
        Me.SplitContainer1.Size = New System.Drawing.Size(407, 83)
        Me.SplitContainer1.SplitterDistance = 49
        Me.SplitContainer1.TabIndex = 3
        'rtxtres
        Me.rtxtres.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtres.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtres.Location = New System.Drawing.Point(6, 7)
        Me.rtxtres.Multiline = False
        Me.rtxtres.Name = "rtxtres"
        Me.rtxtres.ReadOnly = True
        Me.rtxtres.Size = New System.Drawing.Size(18, 10)
        Me.rtxtres.TabIndex = 5
        Me.rtxtres.Text = ""
        'rtxtscale
        Me.rtxtscale.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtscale.Location = New System.Drawing.Point(2, 21)
        Me.rtxtscale.Multiline = False
        Me.rtxtscale.Name = "rtxtscale"
        Me.rtxtscale.ReadOnly = True
        Me.rtxtscale.Size = New System.Drawing.Size(315, 25)
        Me.rtxtscale.TabIndex = 3
        Me.rtxtscale.Text = "|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|"
        'txtpassscale
        Me.txtpassscale.BackColor = System.Drawing.Color.MediumOrchid
        Me.txtpassscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpassscale.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassscale.Location = New System.Drawing.Point(207, -3)
        Me.txtpassscale.Multiline = True
        Me.txtpassscale.Name = "txtpassscale"
        Me.txtpassscale.Size = New System.Drawing.Size(3, 35)
        Me.txtpassscale.TabIndex = 17
        'rtxtnum
        Me.rtxtnum.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtnum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtnum.Location = New System.Drawing.Point(3, 3)
        Me.rtxtnum.Multiline = False
        Me.rtxtnum.Name = "rtxtnum"
        Me.rtxtnum.ReadOnly = True
        Me.rtxtnum.Size = New System.Drawing.Size(353, 24)
        Me.rtxtnum.TabIndex = 6
        Me.rtxtnum.Text = "0     10   20   30    40    50    60    70    80    90   100"
        'lblmaxscore
        Me.lblmaxscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Location = New System.Drawing.Point(3, 1)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(85, 20)
        Me.lblmaxscore.TabIndex = 5
        Me.lblmaxscore.Text = "Max Score: "
        'lblpassscore
        Me.lblpassscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblpassscore.AutoSize = True
        Me.lblpassscore.Location = New System.Drawing.Point(209, 1)
        Me.lblpassscore.Name = "lblpassscore"
        Me.lblpassscore.Size = New System.Drawing.Size(88, 20)
        Me.lblpassscore.TabIndex = 6
        Me.lblpassscore.Text = "Pass Score:  "
        'lblscoreobt
        Me.lblscoreobt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblscoreobt.AutoSize = True
        Me.lblscoreobt.Location = New System.Drawing.Point(3, 25)
        Me.lblscoreobt.Name = "lblscoreobt"
        Me.lblscoreobt.Size = New System.Drawing.Size(119, 20)
        Me.lblscoreobt.TabIndex = 7
        Me.lblscoreobt.Text = "Score Obtained: "
        'lblcatwisescoring
        Me.lblcatwisescoring.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcatwisescoring.AutoSize = True
        Me.lblcatwisescoring.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcatwisescoring.Location = New System.Drawing.Point(3, 343)
        Me.lblcatwisescoring.Name = "lblcatwisescoring"
        Me.lblcatwisescoring.Size = New System.Drawing.Size(156, 20)
        Me.lblcatwisescoring.TabIndex = 10
        Me.lblcatwisescoring.Text = "Category wise scores"
        'Panel3
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel3, 2)
        Me.Panel3.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 475)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(798, 51)
        Me.Panel3.TabIndex = 11
        'TableLayoutPanel4
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.9388!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.9388!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.23119!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.95242!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.9388!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblhelp, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butrevincorques, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsaveas, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsaveres, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblshowcategoryscore, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butprint, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(798, 51)
        Me.TableLayoutPanel4.TabIndex = 0
        'lblhelp
        Me.lblhelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(3, 35)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 16)
        Me.lblhelp.TabIndex = 33
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        'butclose
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(665, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(130, 29)
        Me.butclose.TabIndex = 0
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        'butrevincorques
        Me.butrevincorques.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butrevincorques.BackColor = System.Drawing.SystemColors.Control
        Me.butrevincorques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butrevincorques.Location = New System.Drawing.Point(466, 3)
        Me.butrevincorques.Name = "butrevincorques"
        Me.butrevincorques.Size = New System.Drawing.Size(193, 29)
        Me.butrevincorques.TabIndex = 27
        Me.butrevincorques.Text = "Review Incorrect questions"
        Me.butrevincorques.UseVisualStyleBackColor = False
        'butsaveas
        Me.butsaveas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsaveas.BackColor = System.Drawing.SystemColors.Control
        Me.butsaveas.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsaveas.Location = New System.Drawing.Point(138, 3)
        Me.butsaveas.Name = "butsaveas"
        Me.butsaveas.Size = New System.Drawing.Size(129, 29)
        Me.butsaveas.TabIndex = 30
        Me.butsaveas.Text = "Save &As..."
        Me.butsaveas.UseVisualStyleBackColor = False
        'butsaveres
        Me.butsaveres.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsaveres.BackColor = System.Drawing.SystemColors.Control
        Me.butsaveres.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsaveres.Location = New System.Drawing.Point(297, 3)
        Me.butsaveres.Name = "butsaveres"
        Me.butsaveres.Size = New System.Drawing.Size(138, 29)
        Me.butsaveres.TabIndex = 1
        Me.butsaveres.Text = "&Save results"
        Me.butsaveres.UseVisualStyleBackColor = False
        'lblshowcategoryscore
        Me.lblshowcategoryscore.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblshowcategoryscore, 2)
        Me.lblshowcategoryscore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblshowcategoryscore.Location = New System.Drawing.Point(138, 35)
        Me.lblshowcategoryscore.Name = "lblshowcategoryscore"
        Me.lblshowcategoryscore.Size = New System.Drawing.Size(242, 16)
        Me.lblshowcategoryscore.TabIndex = 34
        Me.lblshowcategoryscore.TabStop = True
        Me.lblshowcategoryscore.Text = "Show category and sub-category score"
        Me.lblshowcategoryscore.Visible = False
        'butprint
        Me.butprint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butprint.BackColor = System.Drawing.SystemColors.Control
        Me.butprint.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprint.Location = New System.Drawing.Point(3, 3)
        Me.butprint.Name = "butprint"
        Me.butprint.Size = New System.Drawing.Size(129, 29)
        Me.butprint.TabIndex = 2
        Me.butprint.Text = "&Print"
        Me.butprint.UseVisualStyleBackColor = False
        'panelcategory
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelcategory, 2)
        Me.panelcategory.Controls.Add(Me.dgcatwisescore)
        Me.panelcategory.Controls.Add(Me.dgcatwisescore1)
        Me.panelcategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelcategory.Location = New System.Drawing.Point(3, 367)
        Me.panelcategory.Name = "panelcategory"
        Me.panelcategory.Size = New System.Drawing.Size(798, 102)
        Me.panelcategory.TabIndex = 32
        'dgcatwisescore
        Me.dgcatwisescore.AllowUserToAddRows = False
        Me.dgcatwisescore.AllowUserToDeleteRows = False
        Me.dgcatwisescore.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcatwisescore.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgcatwisescore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgcatwisescore.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.catg, Me.scoreobt})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgcatwisescore.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgcatwisescore.Location = New System.Drawing.Point(10, 17)
        Me.dgcatwisescore.Name = "dgcatwisescore"
        Me.dgcatwisescore.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcatwisescore.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgcatwisescore.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgcatwisescore.Size = New System.Drawing.Size(643, 24)
        Me.dgcatwisescore.TabIndex = 3
        'sno
        Me.sno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.sno.HeaderText = "S.No."
        Me.sno.Name = "sno"
        Me.sno.ReadOnly = True
        'catg
        Me.catg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.catg.HeaderText = "Category"
        Me.catg.Name = "catg"
        Me.catg.ReadOnly = True
        'scoreobt
        Me.scoreobt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.scoreobt.HeaderText = "Score Obtained"
        Me.scoreobt.Name = "scoreobt"
        Me.scoreobt.ReadOnly = True
        'dgcatwisescore1
        Me.dgcatwisescore1.AllowUserToAddRows = False
        Me.dgcatwisescore1.AllowUserToDeleteRows = False
        Me.dgcatwisescore1.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcatwisescore1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgcatwisescore1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgcatwisescore1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column1})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgcatwisescore1.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgcatwisescore1.Location = New System.Drawing.Point(10, 56)
        Me.dgcatwisescore1.Name = "dgcatwisescore1"
        Me.dgcatwisescore1.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcatwisescore1.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgcatwisescore1.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgcatwisescore1.Size = New System.Drawing.Size(643, 24)
        Me.dgcatwisescore1.TabIndex = 30
        'DataGridViewTextBoxColumn1
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn1.FillWeight = 77.31959!
        Me.DataGridViewTextBoxColumn1.HeaderText = "S.No."
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        'DataGridViewTextBoxColumn2
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.FillWeight = 111.3402!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Category/Sub category"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        'DataGridViewTextBoxColumn3
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.FillWeight = 111.3402!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Score Obtained"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        'Column2
        Me.Column2.HeaderText = "Percentage obtained"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        'Column3
        Me.Column3.HeaderText = "Max Score"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        'Column4
        Me.Column4.HeaderText = "Pass Score"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        'Column5
        Me.Column5.HeaderText = "Must Pass"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        'Column1
        Me.Column1.HeaderText = "Result"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 75
        'TableLayoutPanel7
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.lblcategorypassed, 1, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.dgsubcatwisescore, 0, 2)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(797, 149)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(271, 118)
        Me.TableLayoutPanel7.TabIndex = 12
        Me.TableLayoutPanel7.Visible = False
        'lblcategorypassed
        Me.lblcategorypassed.AutoSize = True
        Me.lblcategorypassed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcategorypassed.Location = New System.Drawing.Point(138, 98)
        Me.lblcategorypassed.Name = "lblcategorypassed"
        Me.lblcategorypassed.Size = New System.Drawing.Size(49, 16)
        Me.lblcategorypassed.TabIndex = 30
        Me.lblcategorypassed.Text = "Label1"
        'dgsubcatwisescore
        Me.dgsubcatwisescore.AllowUserToAddRows = False
        Me.dgsubcatwisescore.AllowUserToDeleteRows = False
        Me.dgsubcatwisescore.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgsubcatwisescore.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgsubcatwisescore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgsubcatwisescore.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.DataGridViewTextBoxColumn7})
        Me.TableLayoutPanel7.SetColumnSpan(Me.dgsubcatwisescore, 2)
        Me.dgsubcatwisescore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgsubcatwisescore.Location = New System.Drawing.Point(3, 63)
        Me.dgsubcatwisescore.Name = "dgsubcatwisescore"
        Me.dgsubcatwisescore.ReadOnly = True
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsubcatwisescore.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgsubcatwisescore.Size = New System.Drawing.Size(265, 32)
        Me.dgsubcatwisescore.TabIndex = 30
        'DataGridViewTextBoxColumn4
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.FillWeight = 77.31959!
        Me.DataGridViewTextBoxColumn4.HeaderText = "S.No."
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        'DataGridViewTextBoxColumn5
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.FillWeight = 111.3402!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Sub-category"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        'DataGridViewTextBoxColumn6
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.FillWeight = 111.3402!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Score Obtained"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        'Column6
        Me.Column6.HeaderText = "Percentage Obtained"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        'Column7
        Me.Column7.HeaderText = "Max Score"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        'Column8
        Me.Column8.HeaderText = "Pass Score"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 75
        'Column9
        Me.Column9.HeaderText = "Must Pass"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 75
        'DataGridViewTextBoxColumn7
        Me.DataGridViewTextBoxColumn7.HeaderText = "Result"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 75
        'frmgrade
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(804, 529)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel7)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(766, 568)
        Me.Name = "frmgrade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grade"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.grpexamdet.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.grpscoredetails.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.panelcategory.ResumeLayout(False)
        CType(Me.dgcatwisescore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcatwisescore1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.dgsubcatwisescore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
