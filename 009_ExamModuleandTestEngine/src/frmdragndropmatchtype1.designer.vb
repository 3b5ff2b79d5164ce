Partial Class frmdragndropmatchtype1
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmdragndropmatchtype1))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butenter = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelans = New System.Windows.Forms.Panel()
        Me.lblcorans = New System.Windows.Forms.Label()
        Me.panelcategory = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblsubcategory = New System.Windows.Forms.Label()
        Me.cbosubcategory = New System.Windows.Forms.ComboBox()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.txtExhibitPath = New System.Windows.Forms.TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbleditedby = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblenteredby = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.panelans.SuspendLayout()
        Me.panelcategory.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(774, 496)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 9
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 8, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprevious, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butdelete, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsave, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butins, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butinsert, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butaddnew, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butenter, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 459)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(768, 34)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(676, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(72, 28)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(592, 3)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(72, 28)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butprevious
        '
        Me.butprevious.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(514, 3)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(72, 28)
        Me.butprevious.TabIndex = 4
        Me.butprevious.Text = "Previous"
        Me.butprevious.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(427, 3)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(72, 28)
        Me.butdelete.TabIndex = 3
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(349, 3)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(72, 28)
        Me.butsave.TabIndex = 16
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(264, 3)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(79, 28)
        Me.butins.TabIndex = 2
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(179, 3)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(79, 28)
        Me.butinsert.TabIndex = 1
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butaddnew
        '
        Me.butaddnew.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(91, 3)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(79, 28)
        Me.butaddnew.TabIndex = 0
        Me.butaddnew.Text = "&AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'butenter
        '
        Me.butenter.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(3, 3)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(82, 28)
        Me.butenter.TabIndex = 17
        Me.butenter.Text = "Enter"
        Me.ToolTip1.SetToolTip(Me.butenter, "Click this button to enter number of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "question an" &
        "d answer option controls." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Minimum 2 and Maximum 6 controls " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "allowed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butenter.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.71354!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.28646!))
        Me.TableLayoutPanel3.Controls.Add(Me.panelans, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.panelcategory, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 119)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(768, 334)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'panelans
        '
        Me.panelans.AutoScroll = True
        Me.panelans.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelans.Controls.Add(Me.lblcorans)
        Me.panelans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelans.Location = New System.Drawing.Point(3, 3)
        Me.panelans.Name = "panelans"
        Me.panelans.Size = New System.Drawing.Size(490, 320)
        Me.panelans.TabIndex = 0
        '
        'lblcorans
        '
        Me.lblcorans.AutoSize = True
        Me.lblcorans.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcorans.Location = New System.Drawing.Point(173, 10)
        Me.lblcorans.Name = "lblcorans"
        Me.lblcorans.Size = New System.Drawing.Size(64, 20)
        Me.lblcorans.TabIndex = 0
        Me.lblcorans.Text = "Cor Ans"
        '
        'panelcategory
        '
        Me.panelcategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelcategory.Controls.Add(Me.TableLayoutPanel5)
        Me.panelcategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelcategory.Location = New System.Drawing.Point(499, 3)
        Me.panelcategory.Name = "panelcategory"
        Me.panelcategory.Size = New System.Drawing.Size(266, 320)
        Me.panelcategory.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.07576!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 54.92424!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblsubcategory, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.cbosubcategory, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblLevel, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboLevel, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblCategory, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cboCategory, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.butexhibit, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.txtExhibitPath, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.lblPath, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.txtexpln, 1, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.lblScore, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtScore, 1, 3)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 8
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(264, 318)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblsubcategory
        '
        Me.lblsubcategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsubcategory.AutoSize = True
        Me.lblsubcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcategory.Location = New System.Drawing.Point(3, 68)
        Me.lblsubcategory.Name = "lblsubcategory"
        Me.lblsubcategory.Size = New System.Drawing.Size(101, 20)
        Me.lblsubcategory.TabIndex = 27
        Me.lblsubcategory.Text = "Sub Category:"
        '
        'cbosubcategory
        '
        Me.cbosubcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubcategory.FormattingEnabled = True
        Me.cbosubcategory.Location = New System.Drawing.Point(122, 67)
        Me.cbosubcategory.Name = "cbosubcategory"
        Me.cbosubcategory.Size = New System.Drawing.Size(139, 28)
        Me.cbosubcategory.TabIndex = 28
        '
        'lblLevel
        '
        Me.lblLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(3, 6)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(107, 20)
        Me.lblLevel.TabIndex = 10
        Me.lblLevel.Text = "Difficulty Level"
        '
        'cboLevel
        '
        Me.cboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLevel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLevel.Location = New System.Drawing.Point(122, 3)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLevel.Size = New System.Drawing.Size(139, 28)
        Me.cboLevel.TabIndex = 11
        '
        'lblCategory
        '
        Me.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(3, 38)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategory.Size = New System.Drawing.Size(69, 20)
        Me.lblCategory.TabIndex = 12
        Me.lblCategory.Text = "Category"
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
        Me.cboCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCategory.Location = New System.Drawing.Point(122, 36)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(139, 28)
        Me.cboCategory.TabIndex = 13
        '
        'butexhibit
        '
        Me.butexhibit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butexhibit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexhibit.Location = New System.Drawing.Point(122, 161)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(139, 25)
        Me.butexhibit.TabIndex = 20
        Me.butexhibit.Text = "Add Exhibit"
        Me.butexhibit.UseVisualStyleBackColor = True
        '
        'txtExhibitPath
        '
        Me.txtExhibitPath.AcceptsReturn = True
        Me.txtExhibitPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtExhibitPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExhibitPath.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExhibitPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExhibitPath.Location = New System.Drawing.Point(122, 127)
        Me.txtExhibitPath.MaxLength = 0
        Me.txtExhibitPath.Multiline = True
        Me.txtExhibitPath.Name = "txtExhibitPath"
        Me.txtExhibitPath.ReadOnly = True
        Me.txtExhibitPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExhibitPath.Size = New System.Drawing.Size(139, 25)
        Me.txtExhibitPath.TabIndex = 17
        '
        'lblPath
        '
        Me.lblPath.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPath.AutoSize = True
        Me.lblPath.BackColor = System.Drawing.SystemColors.Window
        Me.lblPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPath.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(3, 131)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(68, 20)
        Me.lblPath.TabIndex = 16
        Me.lblPath.Text = "Exhibit  *"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(87, 20)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Explanation"
        '
        'txtexpln
        '
        Me.txtexpln.AcceptsReturn = True
        Me.txtexpln.BackColor = System.Drawing.SystemColors.Window
        Me.txtexpln.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtexpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtexpln.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpln.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtexpln.Location = New System.Drawing.Point(122, 192)
        Me.txtexpln.MaxLength = 0
        Me.txtexpln.Multiline = True
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel5.SetRowSpan(Me.txtexpln, 2)
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtexpln.Size = New System.Drawing.Size(139, 123)
        Me.txtexpln.TabIndex = 49
        Me.txtexpln.WordWrap = False
        '
        'lblScore
        '
        Me.lblScore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblScore.AutoSize = True
        Me.lblScore.BackColor = System.Drawing.SystemColors.Window
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(3, 98)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScore.Size = New System.Drawing.Size(46, 20)
        Me.lblScore.TabIndex = 14
        Me.lblScore.Text = "Score"
        '
        'txtScore
        '
        Me.txtScore.AcceptsReturn = True
        Me.txtScore.BackColor = System.Drawing.SystemColors.Window
        Me.txtScore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScore.Location = New System.Drawing.Point(122, 96)
        Me.txtScore.MaxLength = 0
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScore.Size = New System.Drawing.Size(139, 27)
        Me.txtScore.TabIndex = 15
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 438.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 197.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lbleditedby, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurserver, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblenteredby, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtquestion, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblqid, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 52.94118!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 47.05882!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(768, 110)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'lbleditedby
        '
        Me.lbleditedby.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbleditedby.AutoSize = True
        Me.lbleditedby.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditedby.Location = New System.Drawing.Point(704, 46)
        Me.lbleditedby.Name = "lbleditedby"
        Me.lbleditedby.Size = New System.Drawing.Size(68, 20)
        Me.lbleditedby.TabIndex = 7
        Me.lbleditedby.Text = "editedby"
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(457, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 66
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblenteredby
        '
        Me.lblenteredby.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblenteredby.AutoSize = True
        Me.lblenteredby.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblenteredby.Location = New System.Drawing.Point(696, 9)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(76, 20)
        Me.lblenteredby.TabIndex = 6
        Me.lblenteredby.Text = "enteredby"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Question:"
        '
        'txtquestion
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtquestion, 2)
        Me.txtquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtquestion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquestion.Location = New System.Drawing.Point(88, 77)
        Me.txtquestion.Multiline = True
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.Size = New System.Drawing.Size(487, 30)
        Me.txtquestion.TabIndex = 4
        Me.txtquestion.WordWrap = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "QID:"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(97, 46)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(31, 20)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(146, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(425, 35)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Drag and Drop Type(Match Type 1) question"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmdragndropmatchtype1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(774, 496)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmdragndropmatchtype1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drag and Drop (Match Type1)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.panelans.ResumeLayout(False)
        Me.panelans.PerformLayout()
        Me.panelcategory.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
