<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcategory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcategory))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkcatmustpass = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtcatpassscore = New System.Windows.Forms.TextBox()
        Me.lblcatpassscore = New System.Windows.Forms.Label()
        Me.txtcatmaxscore = New System.Windows.Forms.TextBox()
        Me.lblcatmaxscore = New System.Windows.Forms.Label()
        Me.lblmaincategory = New System.Windows.Forms.Label()
        Me.butadd = New System.Windows.Forms.Button()
        Me.txtCatName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkeditcatmustpass = New System.Windows.Forms.CheckBox()
        Me.lbleditcatmustpass = New System.Windows.Forms.Label()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.txteditcatpassscore = New System.Windows.Forms.TextBox()
        Me.lbleditcatpassscore = New System.Windows.Forms.Label()
        Me.butedit = New System.Windows.Forms.Button()
        Me.txteditcatmaxscore = New System.Windows.Forms.TextBox()
        Me.lbleditcatmaxscore = New System.Windows.Forms.Label()
        Me.txtCat = New System.Windows.Forms.TextBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbleditcategory = New System.Windows.Forms.Label()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.butaddsubcat = New System.Windows.Forms.Button()
        Me.chksubcatmustpass = New System.Windows.Forms.CheckBox()
        Me.lblsubcatmustpass = New System.Windows.Forms.Label()
        Me.txtsubcatpassscore = New System.Windows.Forms.TextBox()
        Me.lblsubcatpassscore = New System.Windows.Forms.Label()
        Me.txtsubcatmaxscore = New System.Windows.Forms.TextBox()
        Me.lblsubcatmaxscore = New System.Windows.Forms.Label()
        Me.cbomaincatname = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtsubcatname = New System.Windows.Forms.TextBox()
        Me.lblsubcategory = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkesubcatmustpass = New System.Windows.Forms.CheckBox()
        Me.lblesubcatmustpass = New System.Windows.Forms.Label()
        Me.butdelsubcat = New System.Windows.Forms.Button()
        Me.txtesubcatpassscore = New System.Windows.Forms.TextBox()
        Me.lblesubcatpassscore = New System.Windows.Forms.Label()
        Me.txtesubcatmaxscore = New System.Windows.Forms.TextBox()
        Me.lblesubcatmaxscore = New System.Windows.Forms.Label()
        Me.buteditsubcat = New System.Windows.Forms.Button()
        Me.cbomaincat1name = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txteditsubcatname = New System.Windows.Forms.TextBox()
        Me.cbosubcatname = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox1.Controls.Add(Me.chkcatmustpass)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtcatpassscore)
        Me.GroupBox1.Controls.Add(Me.lblcatpassscore)
        Me.GroupBox1.Controls.Add(Me.txtcatmaxscore)
        Me.GroupBox1.Controls.Add(Me.lblcatmaxscore)
        Me.GroupBox1.Controls.Add(Me.lblmaincategory)
        Me.GroupBox1.Controls.Add(Me.butadd)
        Me.GroupBox1.Controls.Add(Me.txtCatName)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 206)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Add New Category"
        '
        'chkcatmustpass
        '
        Me.chkcatmustpass.AutoSize = True
        Me.chkcatmustpass.Location = New System.Drawing.Point(141, 145)
        Me.chkcatmustpass.Name = "chkcatmustpass"
        Me.chkcatmustpass.Size = New System.Drawing.Size(15, 14)
        Me.chkcatmustpass.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.chkcatmustpass, "If this category must be passed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in order to consider the over" &
        "all" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "result as passed, check this box.")
        Me.chkcatmustpass.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 20)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Must Pass:*"
        '
        'txtcatpassscore
        '
        Me.txtcatpassscore.Location = New System.Drawing.Point(141, 111)
        Me.txtcatpassscore.Name = "txtcatpassscore"
        Me.txtcatpassscore.Size = New System.Drawing.Size(239, 27)
        Me.txtcatpassscore.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtcatpassscore, "Set the passing score that must be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "obtained by the candidate taking" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "an exam in order for this category" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be considered pa" &
        "ssed in this field.")
        '
        'lblcatpassscore
        '
        Me.lblcatpassscore.AutoSize = True
        Me.lblcatpassscore.Location = New System.Drawing.Point(9, 107)
        Me.lblcatpassscore.Name = "lblcatpassscore"
        Me.lblcatpassscore.Size = New System.Drawing.Size(86, 20)
        Me.lblcatpassscore.TabIndex = 5
        Me.lblcatpassscore.Text = "Pass Score:*"
        '
        'txtcatmaxscore
        '
        Me.txtcatmaxscore.Location = New System.Drawing.Point(141, 71)
        Me.txtcatmaxscore.Name = "txtcatmaxscore"
        Me.txtcatmaxscore.Size = New System.Drawing.Size(239, 27)
        Me.txtcatmaxscore.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtcatmaxscore, "Set the maximum score that" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can be obtained in this catego" &
        "ry" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when the candidate takes the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exam using this fiel" &
        "d.")
        '
        'lblcatmaxscore
        '
        Me.lblcatmaxscore.AutoSize = True
        Me.lblcatmaxscore.Location = New System.Drawing.Point(9, 71)
        Me.lblcatmaxscore.Name = "lblcatmaxscore"
        Me.lblcatmaxscore.Size = New System.Drawing.Size(87, 20)
        Me.lblcatmaxscore.TabIndex = 3
        Me.lblcatmaxscore.Text = "Max Score:*"
        '
        'lblmaincategory
        '
        Me.lblmaincategory.AutoSize = True
        Me.lblmaincategory.Location = New System.Drawing.Point(9, 32)
        Me.lblmaincategory.Name = "lblmaincategory"
        Me.lblmaincategory.Size = New System.Drawing.Size(113, 20)
        Me.lblmaincategory.TabIndex = 0
        Me.lblmaincategory.Text = "Category Name"
        '
        'butadd
        '
        Me.butadd.BackColor = System.Drawing.SystemColors.Control
        Me.butadd.Location = New System.Drawing.Point(294, 158)
        Me.butadd.Name = "butadd"
        Me.butadd.Size = New System.Drawing.Size(86, 29)
        Me.butadd.TabIndex = 1
        Me.butadd.Text = "Add"
        Me.butadd.UseVisualStyleBackColor = False
        '
        'txtCatName
        '
        Me.txtCatName.Location = New System.Drawing.Point(141, 33)
        Me.txtCatName.Name = "txtCatName"
        Me.txtCatName.Size = New System.Drawing.Size(241, 27)
        Me.txtCatName.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCatName, "In this field, type the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name of the category")
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox2.Controls.Add(Me.chkeditcatmustpass)
        Me.GroupBox2.Controls.Add(Me.lbleditcatmustpass)
        Me.GroupBox2.Controls.Add(Me.butdelete)
        Me.GroupBox2.Controls.Add(Me.txteditcatpassscore)
        Me.GroupBox2.Controls.Add(Me.lbleditcatpassscore)
        Me.GroupBox2.Controls.Add(Me.butedit)
        Me.GroupBox2.Controls.Add(Me.txteditcatmaxscore)
        Me.GroupBox2.Controls.Add(Me.lbleditcatmaxscore)
        Me.GroupBox2.Controls.Add(Me.txtCat)
        Me.GroupBox2.Controls.Add(Me.cboCategory)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lbleditcategory)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(439, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(422, 206)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Edit Category"
        '
        'chkeditcatmustpass
        '
        Me.chkeditcatmustpass.AutoSize = True
        Me.chkeditcatmustpass.Location = New System.Drawing.Point(142, 173)
        Me.chkeditcatmustpass.Name = "chkeditcatmustpass"
        Me.chkeditcatmustpass.Size = New System.Drawing.Size(15, 14)
        Me.chkeditcatmustpass.TabIndex = 14
        Me.chkeditcatmustpass.UseVisualStyleBackColor = True
        '
        'lbleditcatmustpass
        '
        Me.lbleditcatmustpass.AutoSize = True
        Me.lbleditcatmustpass.Location = New System.Drawing.Point(8, 167)
        Me.lbleditcatmustpass.Name = "lbleditcatmustpass"
        Me.lbleditcatmustpass.Size = New System.Drawing.Size(81, 20)
        Me.lbleditcatmustpass.TabIndex = 13
        Me.lbleditcatmustpass.Text = "Must Pass:*"
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Location = New System.Drawing.Point(293, 167)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(86, 29)
        Me.butdelete.TabIndex = 4
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'txteditcatpassscore
        '
        Me.txteditcatpassscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteditcatpassscore.Location = New System.Drawing.Point(142, 130)
        Me.txteditcatpassscore.Name = "txteditcatpassscore"
        Me.txteditcatpassscore.Size = New System.Drawing.Size(250, 27)
        Me.txteditcatpassscore.TabIndex = 12
        '
        'lbleditcatpassscore
        '
        Me.lbleditcatpassscore.AutoSize = True
        Me.lbleditcatpassscore.Location = New System.Drawing.Point(8, 132)
        Me.lbleditcatpassscore.Name = "lbleditcatpassscore"
        Me.lbleditcatpassscore.Size = New System.Drawing.Size(86, 20)
        Me.lbleditcatpassscore.TabIndex = 11
        Me.lbleditcatpassscore.Text = "Pass Score:*"
        '
        'butedit
        '
        Me.butedit.BackColor = System.Drawing.SystemColors.Control
        Me.butedit.Location = New System.Drawing.Point(201, 167)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(86, 29)
        Me.butedit.TabIndex = 3
        Me.butedit.Text = "Edit"
        Me.butedit.UseVisualStyleBackColor = False
        '
        'txteditcatmaxscore
        '
        Me.txteditcatmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteditcatmaxscore.Location = New System.Drawing.Point(142, 97)
        Me.txteditcatmaxscore.Name = "txteditcatmaxscore"
        Me.txteditcatmaxscore.Size = New System.Drawing.Size(250, 27)
        Me.txteditcatmaxscore.TabIndex = 10
        '
        'lbleditcatmaxscore
        '
        Me.lbleditcatmaxscore.AutoSize = True
        Me.lbleditcatmaxscore.Location = New System.Drawing.Point(8, 99)
        Me.lbleditcatmaxscore.Name = "lbleditcatmaxscore"
        Me.lbleditcatmaxscore.Size = New System.Drawing.Size(87, 20)
        Me.lbleditcatmaxscore.TabIndex = 9
        Me.lbleditcatmaxscore.Text = "Max Score:*"
        '
        'txtCat
        '
        Me.txtCat.AcceptsReturn = True
        Me.txtCat.BackColor = System.Drawing.SystemColors.Window
        Me.txtCat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCat.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCat.Location = New System.Drawing.Point(142, 66)
        Me.txtCat.MaxLength = 0
        Me.txtCat.Multiline = True
        Me.txtCat.Name = "txtCat"
        Me.txtCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCat.Size = New System.Drawing.Size(250, 25)
        Me.txtCat.TabIndex = 7
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
        Me.cboCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCategory.Location = New System.Drawing.Point(142, 33)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(250, 28)
        Me.cboCategory.TabIndex = 6
        Me.cboCategory.Text = "[SELECT]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Edit Category"
        '
        'lbleditcategory
        '
        Me.lbleditcategory.AutoSize = True
        Me.lbleditcategory.Location = New System.Drawing.Point(8, 31)
        Me.lbleditcategory.Name = "lbleditcategory"
        Me.lbleditcategory.Size = New System.Drawing.Size(113, 20)
        Me.lbleditcategory.TabIndex = 1
        Me.lbleditcategory.Text = "Select Category"
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(710, 7)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 5
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(10, 15)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 21
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox3.Controls.Add(Me.butaddsubcat)
        Me.GroupBox3.Controls.Add(Me.chksubcatmustpass)
        Me.GroupBox3.Controls.Add(Me.lblsubcatmustpass)
        Me.GroupBox3.Controls.Add(Me.txtsubcatpassscore)
        Me.GroupBox3.Controls.Add(Me.lblsubcatpassscore)
        Me.GroupBox3.Controls.Add(Me.txtsubcatmaxscore)
        Me.GroupBox3.Controls.Add(Me.lblsubcatmaxscore)
        Me.GroupBox3.Controls.Add(Me.cbomaincatname)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtsubcatname)
        Me.GroupBox3.Controls.Add(Me.lblsubcategory)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 350)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(430, 228)
        Me.GroupBox3.TabIndex = 22
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add Sub Category"
        '
        'butaddsubcat
        '
        Me.butaddsubcat.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsubcat.Location = New System.Drawing.Point(309, 168)
        Me.butaddsubcat.Name = "butaddsubcat"
        Me.butaddsubcat.Size = New System.Drawing.Size(86, 29)
        Me.butaddsubcat.TabIndex = 9
        Me.butaddsubcat.Text = "Add"
        Me.butaddsubcat.UseVisualStyleBackColor = False
        '
        'chksubcatmustpass
        '
        Me.chksubcatmustpass.AutoSize = True
        Me.chksubcatmustpass.Location = New System.Drawing.Point(154, 168)
        Me.chksubcatmustpass.Name = "chksubcatmustpass"
        Me.chksubcatmustpass.Size = New System.Drawing.Size(15, 14)
        Me.chksubcatmustpass.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.chksubcatmustpass, "If this sub category must be passed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in order to consider the o" &
        "verall" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "category as passed, check this box." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chksubcatmustpass.UseVisualStyleBackColor = True
        '
        'lblsubcatmustpass
        '
        Me.lblsubcatmustpass.AutoSize = True
        Me.lblsubcatmustpass.Location = New System.Drawing.Point(4, 164)
        Me.lblsubcatmustpass.Name = "lblsubcatmustpass"
        Me.lblsubcatmustpass.Size = New System.Drawing.Size(81, 20)
        Me.lblsubcatmustpass.TabIndex = 13
        Me.lblsubcatmustpass.Text = "Must Pass:*"
        '
        'txtsubcatpassscore
        '
        Me.txtsubcatpassscore.Location = New System.Drawing.Point(154, 128)
        Me.txtsubcatpassscore.Name = "txtsubcatpassscore"
        Me.txtsubcatpassscore.Size = New System.Drawing.Size(241, 27)
        Me.txtsubcatpassscore.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtsubcatpassscore, "Set the passing score that must be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "obtained by the candidate tak" &
        "ing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "an exam in order for this sub category" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be con" &
        "sidered passed in this field." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lblsubcatpassscore
        '
        Me.lblsubcatpassscore.AutoSize = True
        Me.lblsubcatpassscore.Location = New System.Drawing.Point(3, 128)
        Me.lblsubcatpassscore.Name = "lblsubcatpassscore"
        Me.lblsubcatpassscore.Size = New System.Drawing.Size(86, 20)
        Me.lblsubcatpassscore.TabIndex = 11
        Me.lblsubcatpassscore.Text = "Pass Score:*"
        '
        'txtsubcatmaxscore
        '
        Me.txtsubcatmaxscore.Location = New System.Drawing.Point(154, 94)
        Me.txtsubcatmaxscore.Name = "txtsubcatmaxscore"
        Me.txtsubcatmaxscore.Size = New System.Drawing.Size(241, 27)
        Me.txtsubcatmaxscore.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtsubcatmaxscore, "Set the maximum score that" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can be obtained in this sub cat" &
        "egory" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when the candidate takes the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exam using this fiel" &
        "d." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lblsubcatmaxscore
        '
        Me.lblsubcatmaxscore.AutoSize = True
        Me.lblsubcatmaxscore.Location = New System.Drawing.Point(5, 97)
        Me.lblsubcatmaxscore.Name = "lblsubcatmaxscore"
        Me.lblsubcatmaxscore.Size = New System.Drawing.Size(87, 20)
        Me.lblsubcatmaxscore.TabIndex = 9
        Me.lblsubcatmaxscore.Text = "Max Score:*"
        '
        'cbomaincatname
        '
        Me.cbomaincatname.BackColor = System.Drawing.SystemColors.Window
        Me.cbomaincatname.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbomaincatname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbomaincatname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbomaincatname.Location = New System.Drawing.Point(154, 28)
        Me.cbomaincatname.Name = "cbomaincatname"
        Me.cbomaincatname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbomaincatname.Size = New System.Drawing.Size(241, 28)
        Me.cbomaincatname.TabIndex = 8
        Me.cbomaincatname.Text = "[SELECT]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Select Category"
        '
        'txtsubcatname
        '
        Me.txtsubcatname.Location = New System.Drawing.Point(154, 61)
        Me.txtsubcatname.Name = "txtsubcatname"
        Me.txtsubcatname.Size = New System.Drawing.Size(241, 27)
        Me.txtsubcatname.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtsubcatname, "In this field, type the name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the subcategory.")
        '
        'lblsubcategory
        '
        Me.lblsubcategory.AutoSize = True
        Me.lblsubcategory.Location = New System.Drawing.Point(3, 65)
        Me.lblsubcategory.Name = "lblsubcategory"
        Me.lblsubcategory.Size = New System.Drawing.Size(145, 20)
        Me.lblsubcategory.TabIndex = 0
        Me.lblsubcategory.Text = "Sub Category Name:"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox4.Controls.Add(Me.chkesubcatmustpass)
        Me.GroupBox4.Controls.Add(Me.lblesubcatmustpass)
        Me.GroupBox4.Controls.Add(Me.butdelsubcat)
        Me.GroupBox4.Controls.Add(Me.txtesubcatpassscore)
        Me.GroupBox4.Controls.Add(Me.lblesubcatpassscore)
        Me.GroupBox4.Controls.Add(Me.txtesubcatmaxscore)
        Me.GroupBox4.Controls.Add(Me.lblesubcatmaxscore)
        Me.GroupBox4.Controls.Add(Me.buteditsubcat)
        Me.GroupBox4.Controls.Add(Me.cbomaincat1name)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txteditsubcatname)
        Me.GroupBox4.Controls.Add(Me.cbosubcatname)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(439, 350)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(422, 228)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Edit Sub Category"
        '
        'chkesubcatmustpass
        '
        Me.chkesubcatmustpass.AutoSize = True
        Me.chkesubcatmustpass.Location = New System.Drawing.Point(145, 189)
        Me.chkesubcatmustpass.Name = "chkesubcatmustpass"
        Me.chkesubcatmustpass.Size = New System.Drawing.Size(15, 14)
        Me.chkesubcatmustpass.TabIndex = 20
        Me.chkesubcatmustpass.UseVisualStyleBackColor = True
        '
        'lblesubcatmustpass
        '
        Me.lblesubcatmustpass.AutoSize = True
        Me.lblesubcatmustpass.Location = New System.Drawing.Point(8, 185)
        Me.lblesubcatmustpass.Name = "lblesubcatmustpass"
        Me.lblesubcatmustpass.Size = New System.Drawing.Size(81, 20)
        Me.lblesubcatmustpass.TabIndex = 19
        Me.lblesubcatmustpass.Text = "Must Pass:*"
        '
        'butdelsubcat
        '
        Me.butdelsubcat.BackColor = System.Drawing.SystemColors.Control
        Me.butdelsubcat.Location = New System.Drawing.Point(306, 195)
        Me.butdelsubcat.Name = "butdelsubcat"
        Me.butdelsubcat.Size = New System.Drawing.Size(86, 29)
        Me.butdelsubcat.TabIndex = 4
        Me.butdelsubcat.Text = "Delete"
        Me.butdelsubcat.UseVisualStyleBackColor = False
        '
        'txtesubcatpassscore
        '
        Me.txtesubcatpassscore.Location = New System.Drawing.Point(162, 155)
        Me.txtesubcatpassscore.Name = "txtesubcatpassscore"
        Me.txtesubcatpassscore.Size = New System.Drawing.Size(241, 27)
        Me.txtesubcatpassscore.TabIndex = 18
        '
        'lblesubcatpassscore
        '
        Me.lblesubcatpassscore.AutoSize = True
        Me.lblesubcatpassscore.Location = New System.Drawing.Point(8, 155)
        Me.lblesubcatpassscore.Name = "lblesubcatpassscore"
        Me.lblesubcatpassscore.Size = New System.Drawing.Size(86, 20)
        Me.lblesubcatpassscore.TabIndex = 17
        Me.lblesubcatpassscore.Text = "Pass Score:*"
        '
        'txtesubcatmaxscore
        '
        Me.txtesubcatmaxscore.Location = New System.Drawing.Point(162, 122)
        Me.txtesubcatmaxscore.Name = "txtesubcatmaxscore"
        Me.txtesubcatmaxscore.Size = New System.Drawing.Size(241, 27)
        Me.txtesubcatmaxscore.TabIndex = 16
        '
        'lblesubcatmaxscore
        '
        Me.lblesubcatmaxscore.AutoSize = True
        Me.lblesubcatmaxscore.Location = New System.Drawing.Point(8, 122)
        Me.lblesubcatmaxscore.Name = "lblesubcatmaxscore"
        Me.lblesubcatmaxscore.Size = New System.Drawing.Size(87, 20)
        Me.lblesubcatmaxscore.TabIndex = 15
        Me.lblesubcatmaxscore.Text = "Max Score:*"
        '
        'buteditsubcat
        '
        Me.buteditsubcat.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsubcat.Location = New System.Drawing.Point(214, 195)
        Me.buteditsubcat.Name = "buteditsubcat"
        Me.buteditsubcat.Size = New System.Drawing.Size(86, 29)
        Me.buteditsubcat.TabIndex = 3
        Me.buteditsubcat.Text = "Edit"
        Me.buteditsubcat.UseVisualStyleBackColor = False
        '
        'cbomaincat1name
        '
        Me.cbomaincat1name.BackColor = System.Drawing.SystemColors.Window
        Me.cbomaincat1name.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbomaincat1name.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbomaincat1name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbomaincat1name.Location = New System.Drawing.Point(160, 23)
        Me.cbomaincat1name.Name = "cbomaincat1name"
        Me.cbomaincat1name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbomaincat1name.Size = New System.Drawing.Size(241, 28)
        Me.cbomaincat1name.TabIndex = 10
        Me.cbomaincat1name.Text = "[SELECT]"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select Category"
        '
        'txteditsubcatname
        '
        Me.txteditsubcatname.AcceptsReturn = True
        Me.txteditsubcatname.BackColor = System.Drawing.SystemColors.Window
        Me.txteditsubcatname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txteditsubcatname.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteditsubcatname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txteditsubcatname.Location = New System.Drawing.Point(162, 91)
        Me.txteditsubcatname.MaxLength = 0
        Me.txteditsubcatname.Multiline = True
        Me.txteditsubcatname.Name = "txteditsubcatname"
        Me.txteditsubcatname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txteditsubcatname.Size = New System.Drawing.Size(241, 25)
        Me.txteditsubcatname.TabIndex = 7
        '
        'cbosubcatname
        '
        Me.cbosubcatname.BackColor = System.Drawing.SystemColors.Window
        Me.cbosubcatname.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbosubcatname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubcatname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbosubcatname.Location = New System.Drawing.Point(160, 59)
        Me.cbosubcatname.Name = "cbosubcatname"
        Me.cbosubcatname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbosubcatname.Size = New System.Drawing.Size(243, 28)
        Me.cbosubcatname.TabIndex = 6
        Me.cbosubcatname.Text = "[SELECT]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Edit Category*"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 20)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Select Sub Category"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(477, 30)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Add/Edit/Delete Categories and Sub Categories"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.55762!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.44238!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 212.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 234.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(864, 628)
        Me.TableLayoutPanel1.TabIndex = 26
        '
        'Panel3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel3, 2)
        Me.Panel3.Controls.Add(Me.lblhelp)
        Me.Panel3.Controls.Add(Me.butclose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 584)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(858, 41)
        Me.Panel3.TabIndex = 23
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.52681!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.47319!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurserver, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(858, 129)
        Me.TableLayoutPanel2.TabIndex = 24
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(487, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(130, 21)
        Me.lblcurserver.TabIndex = 43
        Me.lblcurserver.Text = "Currently using:"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox1, 2)
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(3, 38)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(852, 88)
        Me.TextBox1.TabIndex = 26
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmcategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(864, 628)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Category"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCatName As System.Windows.Forms.TextBox
    Friend WithEvents butadd As System.Windows.Forms.Button
    Friend WithEvents lblmaincategory As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtCat As System.Windows.Forms.TextBox
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbleditcategory As System.Windows.Forms.Label
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtsubcatname As System.Windows.Forms.TextBox
    Friend WithEvents lblsubcategory As System.Windows.Forms.Label
    Public WithEvents cbomaincatname As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents butaddsubcat As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents txteditsubcatname As System.Windows.Forms.TextBox
    Public WithEvents cbosubcatname As System.Windows.Forms.ComboBox
    Friend WithEvents butdelsubcat As System.Windows.Forms.Button
    Friend WithEvents buteditsubcat As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cbomaincat1name As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkcatmustpass As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtcatpassscore As System.Windows.Forms.TextBox
    Friend WithEvents lblcatpassscore As System.Windows.Forms.Label
    Friend WithEvents txtcatmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents lblcatmaxscore As System.Windows.Forms.Label
    Friend WithEvents chksubcatmustpass As System.Windows.Forms.CheckBox
    Friend WithEvents lblsubcatmustpass As System.Windows.Forms.Label
    Friend WithEvents txtsubcatpassscore As System.Windows.Forms.TextBox
    Friend WithEvents lblsubcatpassscore As System.Windows.Forms.Label
    Friend WithEvents txtsubcatmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents lblsubcatmaxscore As System.Windows.Forms.Label
    Friend WithEvents chkeditcatmustpass As System.Windows.Forms.CheckBox
    Friend WithEvents lbleditcatmustpass As System.Windows.Forms.Label
    Friend WithEvents txteditcatpassscore As System.Windows.Forms.TextBox
    Friend WithEvents lbleditcatpassscore As System.Windows.Forms.Label
    Friend WithEvents txteditcatmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents lbleditcatmaxscore As System.Windows.Forms.Label
    Friend WithEvents chkesubcatmustpass As System.Windows.Forms.CheckBox
    Friend WithEvents lblesubcatmustpass As System.Windows.Forms.Label
    Friend WithEvents txtesubcatpassscore As System.Windows.Forms.TextBox
    Friend WithEvents lblesubcatpassscore As System.Windows.Forms.Label
    Friend WithEvents txtesubcatmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents lblesubcatmaxscore As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
End Class
