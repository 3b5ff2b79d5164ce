<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmscoresheet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmscoresheet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblcandname = New System.Windows.Forms.Label()
        Me.lblcname = New System.Windows.Forms.Label()
        Me.piclogo = New System.Windows.Forms.PictureBox()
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
        Me.lblmaxscore = New System.Windows.Forms.Label()
        Me.lblperc = New System.Windows.Forms.Label()
        Me.lblpassscore = New System.Windows.Forms.Label()
        Me.lblscoreobt = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.rtxtres = New System.Windows.Forms.RichTextBox()
        Me.rtxtscale = New System.Windows.Forms.RichTextBox()
        Me.txtpassscale = New System.Windows.Forms.TextBox()
        Me.rtxtnum = New System.Windows.Forms.RichTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butviewanssheet = New System.Windows.Forms.Button()
        Me.butprint = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butsaveas = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbldt = New System.Windows.Forms.Label()
        Me.lbldate = New System.Windows.Forms.Label()
        Me.lbltim = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpexamdet.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grpscoredetails.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.27!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.73!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpexamdet, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grpscoredetails, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 276.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(728, 528)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.4557!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.5443!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblcandname, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcname, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 153)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(330, 39)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'lblcandname
        '
        Me.lblcandname.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(9, 9)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(124, 20)
        Me.lblcandname.TabIndex = 1
        Me.lblcandname.Text = "Candidate Name:"
        '
        'lblcname
        '
        Me.lblcname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcname.AutoSize = True
        Me.lblcname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcname.Location = New System.Drawing.Point(139, 9)
        Me.lblcname.Name = "lblcname"
        Me.lblcname.Size = New System.Drawing.Size(63, 20)
        Me.lblcname.TabIndex = 3
        Me.lblcname.Text = "caname"
        '
        'piclogo
        '
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.piclogo, 2)
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(722, 144)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.piclogo.TabIndex = 3
        Me.piclogo.TabStop = False
        '
        'grpexamdet
        '
        Me.grpexamdet.BackColor = System.Drawing.SystemColors.Window
        Me.grpexamdet.Controls.Add(Me.TableLayoutPanel5)
        Me.grpexamdet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpexamdet.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpexamdet.Location = New System.Drawing.Point(3, 198)
        Me.grpexamdet.Name = "grpexamdet"
        Me.grpexamdet.Size = New System.Drawing.Size(330, 270)
        Me.grpexamdet.TabIndex = 9
        Me.grpexamdet.TabStop = False
        Me.grpexamdet.Text = "Exam Details"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.96774!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 69.03226!))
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
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(324, 244)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblexamtit
        '
        Me.lblexamtit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamtit.AutoSize = True
        Me.lblexamtit.Location = New System.Drawing.Point(3, 20)
        Me.lblexamtit.Name = "lblexamtit"
        Me.lblexamtit.Size = New System.Drawing.Size(81, 20)
        Me.lblexamtit.TabIndex = 0
        Me.lblexamtit.Text = "Exam Title:"
        '
        'lblexamtitle
        '
        Me.lblexamtitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamtitle.AutoSize = True
        Me.lblexamtitle.Location = New System.Drawing.Point(103, 20)
        Me.lblexamtitle.Name = "lblexamtitle"
        Me.lblexamtitle.Size = New System.Drawing.Size(38, 20)
        Me.lblexamtitle.TabIndex = 3
        Me.lblexamtitle.Text = "Title"
        '
        'lblres
        '
        Me.lblres.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblres.AutoSize = True
        Me.lblres.Location = New System.Drawing.Point(3, 80)
        Me.lblres.Name = "lblres"
        Me.lblres.Size = New System.Drawing.Size(52, 20)
        Me.lblres.TabIndex = 2
        Me.lblres.Text = "Result:"
        '
        'lblexamcod
        '
        Me.lblexamcod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamcod.AutoSize = True
        Me.lblexamcod.Location = New System.Drawing.Point(3, 172)
        Me.lblexamcod.Name = "lblexamcod"
        Me.lblexamcod.Size = New System.Drawing.Size(87, 20)
        Me.lblexamcod.TabIndex = 1
        Me.lblexamcod.Text = "Exam Code:"
        Me.lblexamcod.Visible = False
        '
        'lblexamcode
        '
        Me.lblexamcode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamcode.AutoSize = True
        Me.lblexamcode.Location = New System.Drawing.Point(103, 172)
        Me.lblexamcode.Name = "lblexamcode"
        Me.lblexamcode.Size = New System.Drawing.Size(42, 20)
        Me.lblexamcode.TabIndex = 4
        Me.lblexamcode.Text = "code"
        Me.lblexamcode.Visible = False
        '
        'lblresult
        '
        Me.lblresult.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblresult.AutoSize = True
        Me.lblresult.Location = New System.Drawing.Point(103, 80)
        Me.lblresult.Name = "lblresult"
        Me.lblresult.Size = New System.Drawing.Size(38, 20)
        Me.lblresult.TabIndex = 5
        Me.lblresult.Text = "pass"
        '
        'grpscoredetails
        '
        Me.grpscoredetails.BackColor = System.Drawing.SystemColors.Window
        Me.grpscoredetails.Controls.Add(Me.TableLayoutPanel6)
        Me.grpscoredetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpscoredetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpscoredetails.Location = New System.Drawing.Point(339, 198)
        Me.grpscoredetails.Name = "grpscoredetails"
        Me.grpscoredetails.Size = New System.Drawing.Size(386, 270)
        Me.grpscoredetails.TabIndex = 10
        Me.grpscoredetails.TabStop = False
        Me.grpscoredetails.Text = "Score details"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblmaxscore, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblperc, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.lblpassscore, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblscoreobt, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.SplitContainer1, 0, 2)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 23)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 56.45161!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 43.54839!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(380, 244)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'lblmaxscore
        '
        Me.lblmaxscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Location = New System.Drawing.Point(3, 3)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(85, 20)
        Me.lblmaxscore.TabIndex = 0
        Me.lblmaxscore.Text = "Max Score: "
        '
        'lblperc
        '
        Me.lblperc.AutoSize = True
        Me.lblperc.Location = New System.Drawing.Point(3, 178)
        Me.lblperc.Name = "lblperc"
        Me.lblperc.Size = New System.Drawing.Size(116, 20)
        Me.lblperc.TabIndex = 4
        Me.lblperc.Text = "Percentage---->"
        '
        'lblpassscore
        '
        Me.lblpassscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblpassscore.AutoSize = True
        Me.lblpassscore.Location = New System.Drawing.Point(193, 3)
        Me.lblpassscore.Name = "lblpassscore"
        Me.lblpassscore.Size = New System.Drawing.Size(88, 20)
        Me.lblpassscore.TabIndex = 1
        Me.lblpassscore.Text = "Pass Score:  "
        '
        'lblscoreobt
        '
        Me.lblscoreobt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblscoreobt.AutoSize = True
        Me.lblscoreobt.Location = New System.Drawing.Point(3, 26)
        Me.lblscoreobt.Name = "lblscoreobt"
        Me.lblscoreobt.Size = New System.Drawing.Size(119, 20)
        Me.lblscoreobt.TabIndex = 2
        Me.lblscoreobt.Text = "Score Obtained: "
        '
        'SplitContainer1
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.SplitContainer1, 2)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.rtxtres)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rtxtscale)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtpassscale)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.rtxtnum)
        Me.SplitContainer1.Size = New System.Drawing.Size(374, 126)
        Me.SplitContainer1.SplitterDistance = 76
        Me.SplitContainer1.TabIndex = 3
        '
        'rtxtres
        '
        Me.rtxtres.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtres.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtres.Location = New System.Drawing.Point(6, 7)
        Me.rtxtres.Multiline = False
        Me.rtxtres.Name = "rtxtres"
        Me.rtxtres.ReadOnly = True
        Me.rtxtres.Size = New System.Drawing.Size(18, 10)
        Me.rtxtres.TabIndex = 5
        Me.rtxtres.Text = ""
        '
        'rtxtscale
        '
        Me.rtxtscale.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtscale.Location = New System.Drawing.Point(2, 40)
        Me.rtxtscale.Multiline = False
        Me.rtxtscale.Name = "rtxtscale"
        Me.rtxtscale.ReadOnly = True
        Me.rtxtscale.Size = New System.Drawing.Size(328, 25)
        Me.rtxtscale.TabIndex = 3
        Me.rtxtscale.Text = "|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|," &
    ",,,,,,,|,,,,,,,,,|"
        '
        'txtpassscale
        '
        Me.txtpassscale.BackColor = System.Drawing.Color.MediumOrchid
        Me.txtpassscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpassscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassscale.Location = New System.Drawing.Point(203, 9)
        Me.txtpassscale.Multiline = True
        Me.txtpassscale.Name = "txtpassscale"
        Me.txtpassscale.Size = New System.Drawing.Size(3, 35)
        Me.txtpassscale.TabIndex = 17
        '
        'rtxtnum
        '
        Me.rtxtnum.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtnum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtnum.Location = New System.Drawing.Point(3, 3)
        Me.rtxtnum.Multiline = False
        Me.rtxtnum.Name = "rtxtnum"
        Me.rtxtnum.ReadOnly = True
        Me.rtxtnum.Size = New System.Drawing.Size(330, 24)
        Me.rtxtnum.TabIndex = 6
        Me.rtxtnum.Text = "0     10    20    30    40    50    60    70   80   90   100"
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.butviewanssheet)
        Me.Panel1.Controls.Add(Me.butprint)
        Me.Panel1.Controls.Add(Me.butclose)
        Me.Panel1.Controls.Add(Me.butsaveas)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 474)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(722, 51)
        Me.Panel1.TabIndex = 11
        '
        'butviewanssheet
        '
        Me.butviewanssheet.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butviewanssheet.BackColor = System.Drawing.SystemColors.Control
        Me.butviewanssheet.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butviewanssheet.Location = New System.Drawing.Point(77, 13)
        Me.butviewanssheet.Name = "butviewanssheet"
        Me.butviewanssheet.Size = New System.Drawing.Size(148, 29)
        Me.butviewanssheet.TabIndex = 33
        Me.butviewanssheet.Text = "View Answer Sheet"
        Me.butviewanssheet.UseVisualStyleBackColor = False
        '
        'butprint
        '
        Me.butprint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butprint.BackColor = System.Drawing.SystemColors.Control
        Me.butprint.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprint.Location = New System.Drawing.Point(385, 14)
        Me.butprint.Name = "butprint"
        Me.butprint.Size = New System.Drawing.Size(148, 29)
        Me.butprint.TabIndex = 31
        Me.butprint.Text = "&Print"
        Me.butprint.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(539, 13)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(148, 29)
        Me.butclose.TabIndex = 30
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'butsaveas
        '
        Me.butsaveas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsaveas.BackColor = System.Drawing.SystemColors.Control
        Me.butsaveas.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsaveas.Location = New System.Drawing.Point(231, 13)
        Me.butsaveas.Name = "butsaveas"
        Me.butsaveas.Size = New System.Drawing.Size(148, 29)
        Me.butsaveas.TabIndex = 32
        Me.butsaveas.Text = "Save &As..."
        Me.butsaveas.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel3
        '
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
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(339, 153)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(386, 39)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'lbldt
        '
        Me.lbldt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbldt.AutoSize = True
        Me.lbldt.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldt.Location = New System.Drawing.Point(21, 9)
        Me.lbldt.Name = "lbldt"
        Me.lbldt.Size = New System.Drawing.Size(44, 20)
        Me.lbldt.TabIndex = 4
        Me.lbldt.Text = "Date:"
        '
        'lbldate
        '
        Me.lbldate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbldate.AutoSize = True
        Me.lbldate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldate.Location = New System.Drawing.Point(71, 9)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(39, 20)
        Me.lbldate.TabIndex = 5
        Me.lbldate.Text = "date"
        '
        'lbltim
        '
        Me.lbltim.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbltim.AutoSize = True
        Me.lbltim.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltim.Location = New System.Drawing.Point(239, 9)
        Me.lbltim.Name = "lbltim"
        Me.lbltim.Size = New System.Drawing.Size(45, 20)
        Me.lbltim.TabIndex = 6
        Me.lbltim.Text = "Time:"
        '
        'lbltime
        '
        Me.lbltime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(290, 9)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(39, 20)
        Me.lbltime.TabIndex = 7
        Me.lbltime.Text = "time"
        '
        'frmscoresheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(728, 528)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmscoresheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Score"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents grpscoredetails As GroupBox
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents lblmaxscore As Label
    Friend WithEvents lblperc As Label
    Friend WithEvents lblpassscore As Label
    Friend WithEvents lblscoreobt As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents rtxtres As RichTextBox
    Friend WithEvents rtxtscale As RichTextBox
    Friend WithEvents txtpassscale As TextBox
    Friend WithEvents rtxtnum As RichTextBox
    Friend WithEvents grpexamdet As GroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents lblexamtit As Label
    Friend WithEvents lblexamtitle As Label
    Friend WithEvents lblres As Label
    Friend WithEvents lblexamcod As Label
    Friend WithEvents lblexamcode As Label
    Friend WithEvents lblresult As Label
    Friend WithEvents piclogo As PictureBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents lbldt As Label
    Friend WithEvents lbldate As Label
    Friend WithEvents lbltim As Label
    Friend WithEvents lbltime As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents butprint As Button
    Friend WithEvents butclose As Button
    Friend WithEvents butsaveas As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblcandname As Label
    Friend WithEvents lblcname As Label
    Friend WithEvents butviewanssheet As Button
End Class
