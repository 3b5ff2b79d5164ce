Partial Class frmTestModule
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestModule))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblcopyright = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdFullscreen = New System.Windows.Forms.Button()
        Me.cmdLogin = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabLessons = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.table2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdAddLessonLocal = New System.Windows.Forms.Button()
        Me.cmdAddLessonUrl = New System.Windows.Forms.Button()
        Me.tabTests = New System.Windows.Forms.TabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdImportTest = New System.Windows.Forms.Button()
        Me.cmdImportTestUrl = New System.Windows.Forms.Button()
        Me.tabCollab = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblJoinedMeet = New System.Windows.Forms.TextBox()
        Me.cmdJoinJitsi = New System.Windows.Forms.Button()
        Me.txtURLMeet = New System.Windows.Forms.TextBox()
        Me.lblJitsi = New System.Windows.Forms.Label()
        Me.tabPaperPen = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdPPELocal = New System.Windows.Forms.Button()
        Me.cmdPPEURL = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelQPaperTitle = New System.Windows.Forms.Panel()
        Me.PanelQuestionPaper = New System.Windows.Forms.Panel()
        Me.picBanner = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginAsAuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LessonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddLessonUrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddLessonLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveLessonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddTestModuleLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddTestModuleUrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveTestModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportPaperURLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportPaperLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemovePaperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportLessonURLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportLessonLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestAssessmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncResultsWithServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartJitsiMeetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullSceenModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalScreenModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewPreviousResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddCustomLogoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToDefaultLogoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginAsAuthorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisclaimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolnormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChangeLogoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabLessons.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.table2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tabTests.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.tabCollab.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.tabPaperPen.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.6601!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.80333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.53657!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.picBanner, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(995, 566)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel3, 3)
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 519)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(989, 44)
        Me.Panel3.TabIndex = 7
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 375.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 252.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdExit, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcopyright, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblVersion, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkHelp, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(987, 42)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdExit.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(759, 4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(203, 34)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "Exit Application"
        Me.ToolTip1.SetToolTip(Me.cmdExit, "Click to exit the application")
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lblcopyright
        '
        Me.lblcopyright.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblcopyright.AutoSize = True
        Me.lblcopyright.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcopyright.Location = New System.Drawing.Point(513, 11)
        Me.lblcopyright.Name = "lblcopyright"
        Me.lblcopyright.Size = New System.Drawing.Size(69, 20)
        Me.lblcopyright.TabIndex = 4
        Me.lblcopyright.Text = "copyright"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(183, 11)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(72, 20)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "lblVersion"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkHelp.AutoSize = True
        Me.lnkHelp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHelp.Location = New System.Drawing.Point(18, 11)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(41, 20)
        Me.lnkHelp.TabIndex = 5
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "Help"
        Me.ToolTip1.SetToolTip(Me.lnkHelp, "Open Web Help")
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel5, 3)
        Me.Panel5.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 91)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(989, 37)
        Me.Panel5.TabIndex = 9
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.78592!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.93548!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.290322!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 283.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.cmdFullscreen, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cmdLogin, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(989, 37)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'cmdFullscreen
        '
        Me.cmdFullscreen.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdFullscreen.BackgroundImage = CType(resources.GetObject("cmdFullscreen.BackgroundImage"), System.Drawing.Image)
        Me.cmdFullscreen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdFullscreen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFullscreen.ForeColor = System.Drawing.Color.GhostWhite
        Me.cmdFullscreen.Location = New System.Drawing.Point(655, 3)
        Me.cmdFullscreen.Name = "cmdFullscreen"
        Me.cmdFullscreen.Size = New System.Drawing.Size(33, 31)
        Me.cmdFullscreen.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmdFullscreen, "View JitSi Meet in full screen mode.")
        Me.cmdFullscreen.UseVisualStyleBackColor = True
        Me.cmdFullscreen.Visible = False
        '
        'cmdLogin
        '
        Me.cmdLogin.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdLogin.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLogin.Location = New System.Drawing.Point(847, 3)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(139, 31)
        Me.cmdLogin.TabIndex = 0
        Me.cmdLogin.Text = "Login"
        Me.ToolTip1.SetToolTip(Me.cmdLogin, "Priveleged login for Admin and Authors")
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(633, 37)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Visible = False
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.tabLessons)
        Me.TabControl1.Controls.Add(Me.tabTests)
        Me.TabControl1.Controls.Add(Me.tabCollab)
        Me.TabControl1.Controls.Add(Me.tabPaperPen)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(150, 30)
        Me.TabControl1.Location = New System.Drawing.Point(3, 134)
        Me.TabControl1.Name = "TabControl1"
        Me.TableLayoutPanel1.SetRowSpan(Me.TabControl1, 2)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(989, 379)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 10
        '
        'tabLessons
        '
        Me.tabLessons.BackColor = System.Drawing.Color.GhostWhite
        Me.tabLessons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLessons.Controls.Add(Me.TableLayoutPanel5)
        Me.tabLessons.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabLessons.Location = New System.Drawing.Point(4, 34)
        Me.tabLessons.Name = "tabLessons"
        Me.tabLessons.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLessons.Size = New System.Drawing.Size(981, 341)
        Me.tabLessons.TabIndex = 0
        Me.tabLessons.Text = "Lessons"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(973, 333)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel5.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.table2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(3, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(967, 269)
        Me.Panel1.TabIndex = 6
        '
        'table2
        '
        Me.table2.BackColor = System.Drawing.Color.GhostWhite
        Me.table2.ColumnCount = 1
        Me.table2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.table2.Controls.Add(Me.Panel9, 0, 1)
        Me.table2.Controls.Add(Me.Panel2, 0, 0)
        Me.table2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.table2.Location = New System.Drawing.Point(0, 0)
        Me.table2.Name = "table2"
        Me.table2.RowCount = 2
        Me.table2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.table2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.table2.Size = New System.Drawing.Size(967, 269)
        Me.table2.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(3, 43)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(961, 223)
        Me.Panel9.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(961, 34)
        Me.Panel2.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel5.SetColumnSpan(Me.Panel4, 2)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(967, 52)
        Me.Panel4.TabIndex = 7
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblTitle, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdAddLessonLocal, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdAddLessonUrl, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(965, 50)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(34, 14)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(323, 21)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Lessons Currently Installed On Your System"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdAddLessonLocal
        '
        Me.cmdAddLessonLocal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAddLessonLocal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddLessonLocal.Image = CType(resources.GetObject("cmdAddLessonLocal.Image"), System.Drawing.Image)
        Me.cmdAddLessonLocal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddLessonLocal.Location = New System.Drawing.Point(696, 8)
        Me.cmdAddLessonLocal.Name = "cmdAddLessonLocal"
        Me.cmdAddLessonLocal.Size = New System.Drawing.Size(250, 34)
        Me.cmdAddLessonLocal.TabIndex = 2
        Me.cmdAddLessonLocal.Text = "Import Lesson (Local)"
        Me.ToolTip1.SetToolTip(Me.cmdAddLessonLocal, "Click to add lesson from local system. File will have .auth extension.")
        Me.cmdAddLessonLocal.UseVisualStyleBackColor = True
        '
        'cmdAddLessonUrl
        '
        Me.cmdAddLessonUrl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAddLessonUrl.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddLessonUrl.Image = CType(resources.GetObject("cmdAddLessonUrl.Image"), System.Drawing.Image)
        Me.cmdAddLessonUrl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddLessonUrl.Location = New System.Drawing.Point(409, 8)
        Me.cmdAddLessonUrl.Name = "cmdAddLessonUrl"
        Me.cmdAddLessonUrl.Size = New System.Drawing.Size(250, 34)
        Me.cmdAddLessonUrl.TabIndex = 1
        Me.cmdAddLessonUrl.Text = "Import Lesson (URL)"
        Me.ToolTip1.SetToolTip(Me.cmdAddLessonUrl, "Click to add lesson from the web by providing the URL. File will have .auth extens" &
        "ion.")
        Me.cmdAddLessonUrl.UseVisualStyleBackColor = True
        '
        'tabTests
        '
        Me.tabTests.BackColor = System.Drawing.Color.GhostWhite
        Me.tabTests.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabTests.Controls.Add(Me.Panel6)
        Me.tabTests.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabTests.Location = New System.Drawing.Point(4, 34)
        Me.tabTests.Name = "tabTests"
        Me.tabTests.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTests.Size = New System.Drawing.Size(981, 341)
        Me.tabTests.TabIndex = 1
        Me.tabTests.Text = "Test & Assessment"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.TableLayoutPanel6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(973, 333)
        Me.Panel6.TabIndex = 0
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Panel7, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.PanelMain, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel8, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(973, 333)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 61)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(967, 34)
        Me.Panel7.TabIndex = 3
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.GhostWhite
        Me.PanelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(3, 101)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(967, 229)
        Me.PanelMain.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.PanelMain, "Test Module Options")
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.TableLayoutPanel7)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(967, 52)
        Me.Panel8.TabIndex = 5
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.cmdImportTest, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.cmdImportTestUrl, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(965, 50)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(363, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Test Modules Currently Installed On Your System"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdImportTest
        '
        Me.cmdImportTest.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdImportTest.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImportTest.Image = CType(resources.GetObject("cmdImportTest.Image"), System.Drawing.Image)
        Me.cmdImportTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImportTest.Location = New System.Drawing.Point(696, 8)
        Me.cmdImportTest.Name = "cmdImportTest"
        Me.cmdImportTest.Size = New System.Drawing.Size(250, 34)
        Me.cmdImportTest.TabIndex = 1
        Me.cmdImportTest.Text = "Import Test Module (Local)"
        Me.ToolTip1.SetToolTip(Me.cmdImportTest, "Click to add test module from local system. File will have .auth extension.")
        Me.cmdImportTest.UseVisualStyleBackColor = True
        '
        'cmdImportTestUrl
        '
        Me.cmdImportTestUrl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdImportTestUrl.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImportTestUrl.Image = CType(resources.GetObject("cmdImportTestUrl.Image"), System.Drawing.Image)
        Me.cmdImportTestUrl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImportTestUrl.Location = New System.Drawing.Point(409, 8)
        Me.cmdImportTestUrl.Name = "cmdImportTestUrl"
        Me.cmdImportTestUrl.Size = New System.Drawing.Size(250, 34)
        Me.cmdImportTestUrl.TabIndex = 7
        Me.cmdImportTestUrl.Text = "Import Test Module (URL)"
        Me.ToolTip1.SetToolTip(Me.cmdImportTestUrl, "Click to add test module from the web by providing the URL. File will have .auth e" &
        "xtension.")
        Me.cmdImportTestUrl.UseVisualStyleBackColor = True
        '
        'tabCollab
        '
        Me.tabCollab.Controls.Add(Me.TableLayoutPanel8)
        Me.tabCollab.Location = New System.Drawing.Point(4, 34)
        Me.tabCollab.Name = "tabCollab"
        Me.tabCollab.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCollab.Size = New System.Drawing.Size(981, 341)
        Me.tabCollab.TabIndex = 2
        Me.tabCollab.Text = "Collab"
        Me.tabCollab.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Panel11, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Panel12, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.Panel13, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(975, 335)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'Panel11
        '
        Me.Panel11.AutoScroll = True
        Me.Panel11.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(3, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(969, 220)
        Me.Panel11.TabIndex = 0
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.Label2)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(3, 280)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(969, 52)
        Me.Panel12.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(967, 50)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Controls.Add(Me.lblJoinedMeet)
        Me.Panel13.Controls.Add(Me.cmdJoinJitsi)
        Me.Panel13.Controls.Add(Me.txtURLMeet)
        Me.Panel13.Controls.Add(Me.lblJitsi)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(3, 229)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(969, 45)
        Me.Panel13.TabIndex = 2
        '
        'lblJoinedMeet
        '
        Me.lblJoinedMeet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJoinedMeet.BackColor = System.Drawing.Color.GhostWhite
        Me.lblJoinedMeet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblJoinedMeet.Enabled = False
        Me.lblJoinedMeet.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJoinedMeet.Location = New System.Drawing.Point(478, 3)
        Me.lblJoinedMeet.Multiline = True
        Me.lblJoinedMeet.Name = "lblJoinedMeet"
        Me.lblJoinedMeet.Size = New System.Drawing.Size(486, 37)
        Me.lblJoinedMeet.TabIndex = 3
        '
        'cmdJoinJitsi
        '
        Me.cmdJoinJitsi.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJoinJitsi.Location = New System.Drawing.Point(351, 9)
        Me.cmdJoinJitsi.Name = "cmdJoinJitsi"
        Me.cmdJoinJitsi.Size = New System.Drawing.Size(111, 29)
        Me.cmdJoinJitsi.TabIndex = 2
        Me.cmdJoinJitsi.Text = "Join Meeting"
        Me.cmdJoinJitsi.UseVisualStyleBackColor = True
        '
        'txtURLMeet
        '
        Me.txtURLMeet.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURLMeet.Location = New System.Drawing.Point(139, 10)
        Me.txtURLMeet.Name = "txtURLMeet"
        Me.txtURLMeet.Size = New System.Drawing.Size(206, 29)
        Me.txtURLMeet.TabIndex = 1
        '
        'lblJitsi
        '
        Me.lblJitsi.AutoSize = True
        Me.lblJitsi.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJitsi.Location = New System.Drawing.Point(3, 13)
        Me.lblJitsi.Name = "lblJitsi"
        Me.lblJitsi.Size = New System.Drawing.Size(130, 21)
        Me.lblJitsi.TabIndex = 0
        Me.lblJitsi.Text = "Jitsi Meeting URL"
        Me.lblJitsi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblJitsi, "Please enter the Jitsi meeting URL received in your email to jion the meeting.")
        '
        'tabPaperPen
        '
        Me.tabPaperPen.Controls.Add(Me.TableLayoutPanel9)
        Me.tabPaperPen.Location = New System.Drawing.Point(4, 34)
        Me.tabPaperPen.Name = "tabPaperPen"
        Me.tabPaperPen.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPaperPen.Size = New System.Drawing.Size(981, 341)
        Me.tabPaperPen.TabIndex = 3
        Me.tabPaperPen.Text = "Paper Pen Test"
        Me.tabPaperPen.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Panel10, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.PanelQPaperTitle, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.PanelQuestionPaper, 0, 2)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 3
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(975, 335)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.TableLayoutPanel10)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(3, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(969, 52)
        Me.Panel10.TabIndex = 1
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.64192!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.35808!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 294.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.cmdPPELocal, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.cmdPPEURL, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(967, 50)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'cmdPPELocal
        '
        Me.cmdPPELocal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdPPELocal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPPELocal.Image = CType(resources.GetObject("cmdPPELocal.Image"), System.Drawing.Image)
        Me.cmdPPELocal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPPELocal.Location = New System.Drawing.Point(694, 8)
        Me.cmdPPELocal.Name = "cmdPPELocal"
        Me.cmdPPELocal.Size = New System.Drawing.Size(250, 34)
        Me.cmdPPELocal.TabIndex = 0
        Me.cmdPPELocal.Text = "Import Paper (Local)"
        Me.ToolTip1.SetToolTip(Me.cmdPPELocal, "Click to import question paper from a URL shared by the examiner.")
        Me.cmdPPELocal.UseVisualStyleBackColor = True
        '
        'cmdPPEURL
        '
        Me.cmdPPEURL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdPPEURL.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPPEURL.Image = CType(resources.GetObject("cmdPPEURL.Image"), System.Drawing.Image)
        Me.cmdPPEURL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPPEURL.Location = New System.Drawing.Point(404, 8)
        Me.cmdPPEURL.Name = "cmdPPEURL"
        Me.cmdPPEURL.Size = New System.Drawing.Size(250, 34)
        Me.cmdPPEURL.TabIndex = 1
        Me.cmdPPEURL.Text = "Import Paper (URL)"
        Me.ToolTip1.SetToolTip(Me.cmdPPEURL, "Click here to import the question paper from a location on your system.")
        Me.cmdPPEURL.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label4.Location = New System.Drawing.Point(61, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(264, 21)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Question papers already imported."
        '
        'PanelQPaperTitle
        '
        Me.PanelQPaperTitle.BackColor = System.Drawing.Color.GhostWhite
        Me.PanelQPaperTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelQPaperTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelQPaperTitle.Location = New System.Drawing.Point(3, 61)
        Me.PanelQPaperTitle.Name = "PanelQPaperTitle"
        Me.PanelQPaperTitle.Size = New System.Drawing.Size(969, 34)
        Me.PanelQPaperTitle.TabIndex = 2
        '
        'PanelQuestionPaper
        '
        Me.PanelQuestionPaper.BackColor = System.Drawing.Color.GhostWhite
        Me.PanelQuestionPaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelQuestionPaper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelQuestionPaper.Location = New System.Drawing.Point(3, 101)
        Me.PanelQuestionPaper.Name = "PanelQuestionPaper"
        Me.PanelQuestionPaper.Size = New System.Drawing.Size(969, 231)
        Me.PanelQuestionPaper.TabIndex = 3
        '
        'picBanner
        '
        Me.picBanner.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.picBanner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.picBanner, 3)
        Me.picBanner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picBanner.Image = CType(resources.GetObject("picBanner.Image"), System.Drawing.Image)
        Me.picBanner.Location = New System.Drawing.Point(3, 3)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.Size = New System.Drawing.Size(989, 82)
        Me.picBanner.TabIndex = 11
        Me.picBanner.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem9, Me.TestAssessmentToolStripMenuItem, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.HelpToolStripMenuItem, Me.toolnormal})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(995, 25)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoginAsAuthorToolStripMenuItem, Me.LessonsToolStripMenuItem, Me.TestModuleToolStripMenuItem, Me.ToolStripMenuItem8, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(39, 21)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoginAsAuthorToolStripMenuItem
        '
        Me.LoginAsAuthorToolStripMenuItem.Name = "LoginAsAuthorToolStripMenuItem"
        Me.LoginAsAuthorToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.LoginAsAuthorToolStripMenuItem.Text = "Login As Author"
        Me.LoginAsAuthorToolStripMenuItem.ToolTipText = "Login as an Author/Admin to use the Author module."
        '
        'LessonsToolStripMenuItem
        '
        Me.LessonsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddLessonUrlToolStripMenuItem, Me.AddLessonLocalToolStripMenuItem, Me.RemoveLessonToolStripMenuItem})
        Me.LessonsToolStripMenuItem.Name = "LessonsToolStripMenuItem"
        Me.LessonsToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.LessonsToolStripMenuItem.Text = "Lessons"
        Me.LessonsToolStripMenuItem.ToolTipText = "Lesson Options"
        '
        'AddLessonUrlToolStripMenuItem
        '
        Me.AddLessonUrlToolStripMenuItem.Name = "AddLessonUrlToolStripMenuItem"
        Me.AddLessonUrlToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AddLessonUrlToolStripMenuItem.Text = "Import Lesson (URL)"
        Me.AddLessonUrlToolStripMenuItem.ToolTipText = "Click to add lesson from the web by providing the URL. File will have .auth extens" &
        "ion."
        '
        'AddLessonLocalToolStripMenuItem
        '
        Me.AddLessonLocalToolStripMenuItem.Name = "AddLessonLocalToolStripMenuItem"
        Me.AddLessonLocalToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AddLessonLocalToolStripMenuItem.Text = "Import Lesson (Local)"
        Me.AddLessonLocalToolStripMenuItem.ToolTipText = "Click to add lesson from local system. File will have .auth extension."
        '
        'RemoveLessonToolStripMenuItem
        '
        Me.RemoveLessonToolStripMenuItem.Name = "RemoveLessonToolStripMenuItem"
        Me.RemoveLessonToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RemoveLessonToolStripMenuItem.Text = "Remove Lesson"
        Me.RemoveLessonToolStripMenuItem.ToolTipText = "Click to remove the selected lesson"
        '
        'TestModuleToolStripMenuItem
        '
        Me.TestModuleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddTestModuleLocalToolStripMenuItem, Me.AddTestModuleUrlToolStripMenuItem, Me.RemoveTestModuleToolStripMenuItem})
        Me.TestModuleToolStripMenuItem.Name = "TestModuleToolStripMenuItem"
        Me.TestModuleToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.TestModuleToolStripMenuItem.Text = "Test && Assesment"
        Me.TestModuleToolStripMenuItem.ToolTipText = "Test Module Options"
        '
        'AddTestModuleLocalToolStripMenuItem
        '
        Me.AddTestModuleLocalToolStripMenuItem.Name = "AddTestModuleLocalToolStripMenuItem"
        Me.AddTestModuleLocalToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.AddTestModuleLocalToolStripMenuItem.Text = "Import Test Module (Local)"
        Me.AddTestModuleLocalToolStripMenuItem.ToolTipText = "Click to add test module from local system. File will have .auth extension."
        '
        'AddTestModuleUrlToolStripMenuItem
        '
        Me.AddTestModuleUrlToolStripMenuItem.Name = "AddTestModuleUrlToolStripMenuItem"
        Me.AddTestModuleUrlToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.AddTestModuleUrlToolStripMenuItem.Text = "Import Test Module (URL)"
        Me.AddTestModuleUrlToolStripMenuItem.ToolTipText = "Click to add test module from the web by providing the URL. File will have .auth e" &
    "xtension."
        '
        'RemoveTestModuleToolStripMenuItem
        '
        Me.RemoveTestModuleToolStripMenuItem.Name = "RemoveTestModuleToolStripMenuItem"
        Me.RemoveTestModuleToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.RemoveTestModuleToolStripMenuItem.Text = "Remove Test Module"
        Me.RemoveTestModuleToolStripMenuItem.ToolTipText = "Click to remove the selected exam"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportPaperURLToolStripMenuItem, Me.ImportPaperLocalToolStripMenuItem, Me.RemovePaperToolStripMenuItem})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem8.Text = "Paper Pen Test"
        '
        'ImportPaperURLToolStripMenuItem
        '
        Me.ImportPaperURLToolStripMenuItem.Name = "ImportPaperURLToolStripMenuItem"
        Me.ImportPaperURLToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ImportPaperURLToolStripMenuItem.Text = "Import Paper (Local)"
        Me.ImportPaperURLToolStripMenuItem.ToolTipText = "Click here to import the question paper from a location on your system." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File will have .auth extension."
        '
        'ImportPaperLocalToolStripMenuItem
        '
        Me.ImportPaperLocalToolStripMenuItem.Name = "ImportPaperLocalToolStripMenuItem"
        Me.ImportPaperLocalToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ImportPaperLocalToolStripMenuItem.Text = "Import Paper (URL)"
        Me.ImportPaperLocalToolStripMenuItem.ToolTipText = "Click to add question paper from the web by providing the URL. File will have .au" &
    "th extension."
        '
        'RemovePaperToolStripMenuItem
        '
        Me.RemovePaperToolStripMenuItem.Name = "RemovePaperToolStripMenuItem"
        Me.RemovePaperToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.RemovePaperToolStripMenuItem.Text = "Remove Paper"
        Me.RemovePaperToolStripMenuItem.ToolTipText = "Click to remove the selected paper."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ExitToolStripMenuItem.Text = "Exit Application"
        Me.ExitToolStripMenuItem.ToolTipText = "Click to exit the application"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportLessonURLToolStripMenuItem, Me.ImportLessonLocalToolStripMenuItem})
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(66, 21)
        Me.ToolStripMenuItem9.Text = "Lessons"
        '
        'ImportLessonURLToolStripMenuItem
        '
        Me.ImportLessonURLToolStripMenuItem.Name = "ImportLessonURLToolStripMenuItem"
        Me.ImportLessonURLToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ImportLessonURLToolStripMenuItem.Text = "Import Lesson(URL)"
        '
        'ImportLessonLocalToolStripMenuItem
        '
        Me.ImportLessonLocalToolStripMenuItem.Name = "ImportLessonLocalToolStripMenuItem"
        Me.ImportLessonLocalToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ImportLessonLocalToolStripMenuItem.Text = "Import Lesson(Local)"
        '
        'TestAssessmentToolStripMenuItem
        '
        Me.TestAssessmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem1, Me.PropertiesToolStripMenuItem, Me.StaToolStripMenuItem, Me.SyncResultsWithServerToolStripMenuItem})
        Me.TestAssessmentToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestAssessmentToolStripMenuItem.Name = "TestAssessmentToolStripMenuItem"
        Me.TestAssessmentToolStripMenuItem.Size = New System.Drawing.Size(129, 21)
        Me.TestAssessmentToolStripMenuItem.Text = "Test && Assessment"
        '
        'OptionsToolStripMenuItem1
        '
        Me.OptionsToolStripMenuItem1.Name = "OptionsToolStripMenuItem1"
        Me.OptionsToolStripMenuItem1.Size = New System.Drawing.Size(215, 22)
        Me.OptionsToolStripMenuItem1.Text = "Exam Configuration"
        Me.OptionsToolStripMenuItem1.ToolTipText = "Set exam configuration options (number of questions per exam, exam time, pass per" &
    "centage etc), " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "allowed exam modes (learn, exam), permitted buttons (review, pause timer, b" &
    "ookmarking etc)"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.PropertiesToolStripMenuItem.Text = "Exam Details"
        Me.PropertiesToolStripMenuItem.ToolTipText = "View selected exam details like number of questions, categories, pass percentage " &
    "etc."
        '
        'StaToolStripMenuItem
        '
        Me.StaToolStripMenuItem.Name = "StaToolStripMenuItem"
        Me.StaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.StaToolStripMenuItem.Text = "View Previous Results"
        Me.StaToolStripMenuItem.ToolTipText = "View saved results for selected exam."
        '
        'SyncResultsWithServerToolStripMenuItem
        '
        Me.SyncResultsWithServerToolStripMenuItem.Name = "SyncResultsWithServerToolStripMenuItem"
        Me.SyncResultsWithServerToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.SyncResultsWithServerToolStripMenuItem.Text = "Sync Results with Server"
        Me.SyncResultsWithServerToolStripMenuItem.ToolTipText = "Sync the results saved locally with server."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartJitsiMeetToolStripMenuItem, Me.FullSceenModeToolStripMenuItem, Me.NormalScreenModeToolStripMenuItem})
        Me.ToolStripMenuItem5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(57, 21)
        Me.ToolStripMenuItem5.Text = "Collab"
        '
        'StartJitsiMeetToolStripMenuItem
        '
        Me.StartJitsiMeetToolStripMenuItem.Name = "StartJitsiMeetToolStripMenuItem"
        Me.StartJitsiMeetToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.StartJitsiMeetToolStripMenuItem.Text = "Start Jitsi Meet"
        Me.StartJitsiMeetToolStripMenuItem.ToolTipText = "Start Video Conference meeting using jitsi collab software."
        '
        'FullSceenModeToolStripMenuItem
        '
        Me.FullSceenModeToolStripMenuItem.Enabled = False
        Me.FullSceenModeToolStripMenuItem.Name = "FullSceenModeToolStripMenuItem"
        Me.FullSceenModeToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.FullSceenModeToolStripMenuItem.Text = "Full Screen Mode"
        Me.FullSceenModeToolStripMenuItem.ToolTipText = "View JitSi Collab in full screen mode."
        '
        'NormalScreenModeToolStripMenuItem
        '
        Me.NormalScreenModeToolStripMenuItem.Enabled = False
        Me.NormalScreenModeToolStripMenuItem.Name = "NormalScreenModeToolStripMenuItem"
        Me.NormalScreenModeToolStripMenuItem.ShowShortcutKeys = False
        Me.NormalScreenModeToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.NormalScreenModeToolStripMenuItem.Text = "Normal Screen Mode"
        Me.NormalScreenModeToolStripMenuItem.ToolTipText = "View Jitsi Collab in Normal Screen mode."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExamConfigurationToolStripMenuItem, Me.ExamDetailsToolStripMenuItem, Me.ViewPreviousResultsToolStripMenuItem})
        Me.ToolStripMenuItem6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(106, 21)
        Me.ToolStripMenuItem6.Text = "Paper Pen Test"
        Me.ToolStripMenuItem6.ToolTipText = "Sync the results saved locally with server."
        '
        'ExamConfigurationToolStripMenuItem
        '
        Me.ExamConfigurationToolStripMenuItem.Name = "ExamConfigurationToolStripMenuItem"
        Me.ExamConfigurationToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ExamConfigurationToolStripMenuItem.Text = "Exam Configuration"
        Me.ExamConfigurationToolStripMenuItem.ToolTipText = "Set exam configuration options like geolocation capturing," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "image casting and screen reco" &
    "rding for exam duration."
        '
        'ExamDetailsToolStripMenuItem
        '
        Me.ExamDetailsToolStripMenuItem.Name = "ExamDetailsToolStripMenuItem"
        Me.ExamDetailsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ExamDetailsToolStripMenuItem.Text = "Exam Details"
        Me.ExamDetailsToolStripMenuItem.ToolTipText = "View selected exam details like number of questions, categories, pass percentage " &
    "etc."
        '
        'ViewPreviousResultsToolStripMenuItem
        '
        Me.ViewPreviousResultsToolStripMenuItem.Name = "ViewPreviousResultsToolStripMenuItem"
        Me.ViewPreviousResultsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ViewPreviousResultsToolStripMenuItem.Text = "View Previous Results"
        Me.ViewPreviousResultsToolStripMenuItem.ToolTipText = "View saved results for selected exam."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddCustomLogoToolStripMenuItem, Me.ResetToDefaultLogoToolStripMenuItem, Me.LoginAsAuthorToolStripMenuItem1})
        Me.ToolStripMenuItem7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(66, 21)
        Me.ToolStripMenuItem7.Text = "Options"
        '
        'AddCustomLogoToolStripMenuItem
        '
        Me.AddCustomLogoToolStripMenuItem.Name = "AddCustomLogoToolStripMenuItem"
        Me.AddCustomLogoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.AddCustomLogoToolStripMenuItem.Text = "Add Custom Logo"
        Me.AddCustomLogoToolStripMenuItem.ToolTipText = "Add your own logo as header image."
        '
        'ResetToDefaultLogoToolStripMenuItem
        '
        Me.ResetToDefaultLogoToolStripMenuItem.Name = "ResetToDefaultLogoToolStripMenuItem"
        Me.ResetToDefaultLogoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ResetToDefaultLogoToolStripMenuItem.Text = "Reset to Default Logo"
        Me.ResetToDefaultLogoToolStripMenuItem.ToolTipText = "Reset header image to application's default logo."
        '
        'LoginAsAuthorToolStripMenuItem1
        '
        Me.LoginAsAuthorToolStripMenuItem1.Name = "LoginAsAuthorToolStripMenuItem1"
        Me.LoginAsAuthorToolStripMenuItem1.Size = New System.Drawing.Size(203, 22)
        Me.LoginAsAuthorToolStripMenuItem1.Text = "Login"
        Me.LoginAsAuthorToolStripMenuItem1.ToolTipText = "Priveleged login for Admin and Authors"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FlowChartToolStripMenuItem, Me.DisclaimerToolStripMenuItem, Me.ViewHelpToolStripMenuItem, Me.VersionHistoryToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(47, 21)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'FlowChartToolStripMenuItem
        '
        Me.FlowChartToolStripMenuItem.Name = "FlowChartToolStripMenuItem"
        Me.FlowChartToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.FlowChartToolStripMenuItem.Text = "Quick Start"
        '
        'DisclaimerToolStripMenuItem
        '
        Me.DisclaimerToolStripMenuItem.Name = "DisclaimerToolStripMenuItem"
        Me.DisclaimerToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.DisclaimerToolStripMenuItem.Text = "Disclaimer"
        '
        'ViewHelpToolStripMenuItem
        '
        Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
        Me.ViewHelpToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ViewHelpToolStripMenuItem.Text = "View Help"
        '
        'VersionHistoryToolStripMenuItem
        '
        Me.VersionHistoryToolStripMenuItem.Name = "VersionHistoryToolStripMenuItem"
        Me.VersionHistoryToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VersionHistoryToolStripMenuItem.Text = "Version History"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check For Updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'toolnormal
        '
        Me.toolnormal.Image = CType(resources.GetObject("toolnormal.Image"), System.Drawing.Image)
        Me.toolnormal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolnormal.Name = "toolnormal"
        Me.toolnormal.ShortcutKeyDisplayString = "F10"
        Me.toolnormal.ShowShortcutKeys = False
        Me.toolnormal.Size = New System.Drawing.Size(124, 26)
        Me.toolnormal.Text = "Exit full screen"
        Me.toolnormal.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.toolnormal.ToolTipText = "Go back to normal screen size"
        Me.toolnormal.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeLogoToolStripMenuItem, Me.SetToToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(199, 48)
        '
        'ChangeLogoToolStripMenuItem
        '
        Me.ChangeLogoToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangeLogoToolStripMenuItem.Name = "ChangeLogoToolStripMenuItem"
        Me.ChangeLogoToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ChangeLogoToolStripMenuItem.Text = " Add custom logo"
        '
        'SetToToolStripMenuItem
        '
        Me.SetToToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetToToolStripMenuItem.Name = "SetToToolStripMenuItem"
        Me.SetToToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.SetToToolStripMenuItem.Text = "Reset to default logo"
        '
        'frmTestModule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(995, 591)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(1011, 630)
        Me.Name = "frmTestModule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Learning And Assessment Software (BRAVAVIO)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabLessons.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.table2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tabTests.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.tabCollab.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.tabPaperPen.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
