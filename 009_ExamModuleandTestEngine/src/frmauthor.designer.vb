Partial Class Frmauthor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmauthor))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtdescription = New System.Windows.Forms.TextBox()
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdopdftype = New System.Windows.Forms.RadioButton()
        Me.rdohtmltype = New System.Windows.Forms.RadioButton()
        Me.RdoFillnblanktype1 = New System.Windows.Forms.RadioButton()
        Me.dgaddcandgroup = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rdohotspot = New System.Windows.Forms.RadioButton()
        Me.rdodndtype3 = New System.Windows.Forms.RadioButton()
        Me.rdodndtype2 = New System.Windows.Forms.RadioButton()
        Me.rdodndtype1 = New System.Windows.Forms.RadioButton()
        Me.rdomcma = New System.Windows.Forms.RadioButton()
        Me.rdomcsa = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.butviewlog = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.lbldownloadexcelfile = New System.Windows.Forms.LinkLabel()
        Me.butimportques = New System.Windows.Forms.Button()
        Me.butexportques = New System.Windows.Forms.Button()
        Me.butdeleteduplicates = New System.Windows.Forms.Button()
        Me.butexamconf = New System.Windows.Forms.Button()
        Me.butreview = New System.Windows.Forms.Button()
        Me.butpreview = New System.Windows.Forms.Button()
        Me.butcategory = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.buteditdelete = New System.Windows.Forms.Button()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblcurexam = New System.Windows.Forms.Label()
        Me.rdotestlet = New System.Windows.Forms.RadioButton()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtdescription, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(903, 517)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtdescription
        '
        Me.txtdescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtdescription.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescription.Location = New System.Drawing.Point(3, 398)
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtdescription.Size = New System.Drawing.Size(897, 116)
        Me.txtdescription.TabIndex = 25
        Me.txtdescription.Text = resources.GetString("txtdescription.Text")
        '
        'piclogo
        '
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(897, 104)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.piclogo.TabIndex = 3
        Me.piclogo.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.25529!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.74471!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 113)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(897, 279)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rdopdftype)
        Me.Panel1.Controls.Add(Me.rdohtmltype)
        Me.Panel1.Controls.Add(Me.RdoFillnblanktype1)
        Me.Panel1.Controls.Add(Me.dgaddcandgroup)
        Me.Panel1.Controls.Add(Me.rdohotspot)
        Me.Panel1.Controls.Add(Me.rdodndtype3)
        Me.Panel1.Controls.Add(Me.rdodndtype2)
        Me.Panel1.Controls.Add(Me.rdodndtype1)
        Me.Panel1.Controls.Add(Me.rdomcma)
        Me.Panel1.Controls.Add(Me.rdomcsa)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(381, 273)
        Me.Panel1.TabIndex = 1
        '
        'rdopdftype
        '
        Me.rdopdftype.AutoSize = True
        Me.rdopdftype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdopdftype.Location = New System.Drawing.Point(95, 156)
        Me.rdopdftype.Name = "rdopdftype"
        Me.rdopdftype.Size = New System.Drawing.Size(88, 24)
        Me.rdopdftype.TabIndex = 6
        Me.rdopdftype.TabStop = True
        Me.rdopdftype.Text = "PDF Type"
        Me.rdopdftype.UseVisualStyleBackColor = True
        '
        'rdohtmltype
        '
        Me.rdohtmltype.AutoSize = True
        Me.rdohtmltype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdohtmltype.Location = New System.Drawing.Point(95, 120)
        Me.rdohtmltype.Name = "rdohtmltype"
        Me.rdohtmltype.Size = New System.Drawing.Size(101, 24)
        Me.rdohtmltype.TabIndex = 5
        Me.rdohtmltype.TabStop = True
        Me.rdohtmltype.Text = "HTML Type"
        Me.rdohtmltype.UseVisualStyleBackColor = True
        '
        'RdoFillnblanktype1
        '
        Me.RdoFillnblanktype1.AutoSize = True
        Me.RdoFillnblanktype1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoFillnblanktype1.Location = New System.Drawing.Point(95, 226)
        Me.RdoFillnblanktype1.Name = "RdoFillnblanktype1"
        Me.RdoFillnblanktype1.Size = New System.Drawing.Size(200, 24)
        Me.RdoFillnblanktype1.TabIndex = 11
        Me.RdoFillnblanktype1.TabStop = True
        Me.RdoFillnblanktype1.Text = "Fill-in-Blank type question"
        Me.RdoFillnblanktype1.UseVisualStyleBackColor = True
        '
        'dgaddcandgroup
        '
        Me.dgaddcandgroup.AllowUserToAddRows = False
        Me.dgaddcandgroup.AllowUserToDeleteRows = False
        Me.dgaddcandgroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgaddcandgroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.dgaddcandgroup.Location = New System.Drawing.Point(301, 371)
        Me.dgaddcandgroup.Name = "dgaddcandgroup"
        Me.dgaddcandgroup.Size = New System.Drawing.Size(104, 53)
        Me.dgaddcandgroup.TabIndex = 10
        Me.dgaddcandgroup.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "sno"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "candname"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "candemailid"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "candpass"
        Me.Column4.Name = "Column4"
        '
        'rdohotspot
        '
        Me.rdohotspot.AutoSize = True
        Me.rdohotspot.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdohotspot.Location = New System.Drawing.Point(95, 296)
        Me.rdohotspot.Name = "rdohotspot"
        Me.rdohotspot.Size = New System.Drawing.Size(85, 24)
        Me.rdohotspot.TabIndex = 8
        Me.rdohotspot.TabStop = True
        Me.rdohotspot.Text = "Hotspot"
        Me.rdohotspot.UseVisualStyleBackColor = True
        Me.rdohotspot.Visible = False
        '
        'rdodndtype3
        '
        Me.rdodndtype3.AutoSize = True
        Me.rdodndtype3.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype3.Location = New System.Drawing.Point(95, 266)
        Me.rdodndtype3.Name = "rdodndtype3"
        Me.rdodndtype3.Size = New System.Drawing.Size(282, 24)
        Me.rdodndtype3.TabIndex = 6
        Me.rdodndtype3.TabStop = True
        Me.rdodndtype3.Text = "Drag and Drop Type3 (Text based2)"
        Me.rdodndtype3.UseVisualStyleBackColor = True
        Me.rdodndtype3.Visible = False
        '
        'rdodndtype2
        '
        Me.rdodndtype2.AutoSize = True
        Me.rdodndtype2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype2.Location = New System.Drawing.Point(95, 189)
        Me.rdodndtype2.Name = "rdodndtype2"
        Me.rdodndtype2.Size = New System.Drawing.Size(255, 24)
        Me.rdodndtype2.TabIndex = 24
        Me.rdodndtype2.TabStop = True
        Me.rdodndtype2.Text = "Drag and Drop Type1 (Text based)"
        Me.rdodndtype2.UseVisualStyleBackColor = True
        '
        'rdodndtype1
        '
        Me.rdodndtype1.AutoSize = True
        Me.rdodndtype1.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype1.Location = New System.Drawing.Point(95, 330)
        Me.rdodndtype1.Name = "rdodndtype1"
        Me.rdodndtype1.Size = New System.Drawing.Size(282, 24)
        Me.rdodndtype1.TabIndex = 4
        Me.rdodndtype1.TabStop = True
        Me.rdodndtype1.Text = "Drag and Drop Type1 (Image Type)"
        Me.rdodndtype1.UseVisualStyleBackColor = True
        Me.rdodndtype1.Visible = False
        '
        'rdomcma
        '
        Me.rdomcma.AutoSize = True
        Me.rdomcma.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcma.Location = New System.Drawing.Point(95, 85)
        Me.rdomcma.Name = "rdomcma"
        Me.rdomcma.Size = New System.Drawing.Size(242, 24)
        Me.rdomcma.TabIndex = 4
        Me.rdomcma.TabStop = True
        Me.rdomcma.Text = "Multiple Choice Multiple Answer"
        Me.rdomcma.UseVisualStyleBackColor = True
        '
        'rdomcsa
        '
        Me.rdomcsa.AutoSize = True
        Me.rdomcsa.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcsa.Location = New System.Drawing.Point(95, 55)
        Me.rdomcsa.Name = "rdomcsa"
        Me.rdomcsa.Size = New System.Drawing.Size(228, 24)
        Me.rdomcsa.TabIndex = 3
        Me.rdomcsa.TabStop = True
        Me.rdomcsa.Text = "Multiple Choice Single Answer"
        Me.rdomcsa.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(72, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Choose Question Type"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(390, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(504, 273)
        Me.Panel3.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 186.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblexamname, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.butviewlog, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.butcancel, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.lbldownloadexcelfile, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.butimportques, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.butexportques, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.butdeleteduplicates, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.butexamconf, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.butreview, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.butpreview, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.butcategory, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butaddnew, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.buteditdelete, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblcurserver, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblcurexam, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.rdotestlet, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.lblhelp, 0, 6)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 7
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(502, 271)
        Me.TableLayoutPanel4.TabIndex = 23
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblexamname, 2)
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(161, 217)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(82, 20)
        Me.lblexamname.TabIndex = 21
        Me.lblexamname.Text = "examname"
        '
        'butviewlog
        '
        Me.butviewlog.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butviewlog.BackColor = System.Drawing.SystemColors.Control
        Me.butviewlog.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butviewlog.Location = New System.Drawing.Point(6, 178)
        Me.butviewlog.Name = "butviewlog"
        Me.butviewlog.Size = New System.Drawing.Size(146, 29)
        Me.butviewlog.TabIndex = 17
        Me.butviewlog.Text = "View Exam Log"
        Me.butviewlog.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(161, 178)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(144, 29)
        Me.butcancel.TabIndex = 18
        Me.butcancel.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butcancel, "Cancels the changes and exits from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the current window")
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'lbldownloadexcelfile
        '
        Me.lbldownloadexcelfile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbldownloadexcelfile.AutoSize = True
        Me.lbldownloadexcelfile.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldownloadexcelfile.Location = New System.Drawing.Point(319, 173)
        Me.lbldownloadexcelfile.Name = "lbldownloadexcelfile"
        Me.lbldownloadexcelfile.Size = New System.Drawing.Size(174, 40)
        Me.lbldownloadexcelfile.TabIndex = 19
        Me.lbldownloadexcelfile.TabStop = True
        Me.lbldownloadexcelfile.Text = "Download Sample Excel File"
        Me.ToolTip1.SetToolTip(Me.lbldownloadexcelfile, "Allows to download a sample" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "excel file.")
        '
        'butimportques
        '
        Me.butimportques.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butimportques.BackColor = System.Drawing.SystemColors.Control
        Me.butimportques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butimportques.Location = New System.Drawing.Point(6, 130)
        Me.butimportques.Name = "butimportques"
        Me.butimportques.Size = New System.Drawing.Size(146, 29)
        Me.butimportques.TabIndex = 14
        Me.butimportques.Text = "Import Questions"
        Me.ToolTip1.SetToolTip(Me.butimportques, "Click to import the question" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database from excel." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butimportques.UseVisualStyleBackColor = False
        '
        'butexportques
        '
        Me.butexportques.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butexportques.BackColor = System.Drawing.SystemColors.Control
        Me.butexportques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexportques.Location = New System.Drawing.Point(161, 130)
        Me.butexportques.Name = "butexportques"
        Me.butexportques.Size = New System.Drawing.Size(144, 29)
        Me.butexportques.TabIndex = 15
        Me.butexportques.Text = "Export Questions"
        Me.ToolTip1.SetToolTip(Me.butexportques, "Click this button to export questions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entered by author")
        Me.butexportques.UseVisualStyleBackColor = False
        '
        'butdeleteduplicates
        '
        Me.butdeleteduplicates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butdeleteduplicates.BackColor = System.Drawing.SystemColors.Control
        Me.butdeleteduplicates.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdeleteduplicates.Location = New System.Drawing.Point(319, 130)
        Me.butdeleteduplicates.Name = "butdeleteduplicates"
        Me.butdeleteduplicates.Size = New System.Drawing.Size(146, 29)
        Me.butdeleteduplicates.TabIndex = 16
        Me.butdeleteduplicates.Text = "Delete Duplicates"
        Me.ToolTip1.SetToolTip(Me.butdeleteduplicates, "Click this to delete any duplicates" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "questions.")
        Me.butdeleteduplicates.UseVisualStyleBackColor = False
        '
        'butexamconf
        '
        Me.butexamconf.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexamconf.BackColor = System.Drawing.SystemColors.Control
        Me.butexamconf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexamconf.Location = New System.Drawing.Point(6, 82)
        Me.butexamconf.Name = "butexamconf"
        Me.butexamconf.Size = New System.Drawing.Size(146, 29)
        Me.butexamconf.TabIndex = 11
        Me.butexamconf.Text = "Exam configuration"
        Me.ToolTip1.SetToolTip(Me.butexamconf, "Allows changing the exam parameters" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "like No. of exams, No. of questions per" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exam, Pass percentage, Max time e" &
        "tc.")
        Me.butexamconf.UseVisualStyleBackColor = False
        '
        'butreview
        '
        Me.butreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butreview.BackColor = System.Drawing.SystemColors.Control
        Me.butreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butreview.Location = New System.Drawing.Point(161, 82)
        Me.butreview.Name = "butreview"
        Me.butreview.Size = New System.Drawing.Size(144, 29)
        Me.butreview.TabIndex = 12
        Me.butreview.Text = "Review"
        Me.ToolTip1.SetToolTip(Me.butreview, "Click to view all questions at once" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in a list and provides option to edit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and delete a question.")
        Me.butreview.UseVisualStyleBackColor = False
        '
        'butpreview
        '
        Me.butpreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butpreview.BackColor = System.Drawing.SystemColors.Control
        Me.butpreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butpreview.Location = New System.Drawing.Point(319, 82)
        Me.butpreview.Name = "butpreview"
        Me.butpreview.Size = New System.Drawing.Size(146, 29)
        Me.butpreview.TabIndex = 13
        Me.butpreview.Text = "Preview"
        Me.ToolTip1.SetToolTip(Me.butpreview, "Option allows to view the questions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "already present in the database and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "useful for author to view how th" &
        "e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "questions entered by him will be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "shown in Exam Engine.")
        Me.butpreview.UseVisualStyleBackColor = False
        '
        'butcategory
        '
        Me.butcategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butcategory.BackColor = System.Drawing.SystemColors.Control
        Me.butcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcategory.Location = New System.Drawing.Point(3, 34)
        Me.butcategory.Name = "butcategory"
        Me.butcategory.Size = New System.Drawing.Size(146, 29)
        Me.butcategory.TabIndex = 8
        Me.butcategory.Text = "Category"
        Me.ToolTip1.SetToolTip(Me.butcategory, "Click to enter various categories" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(topics) covered in exam")
        Me.butcategory.UseVisualStyleBackColor = False
        '
        'butaddnew
        '
        Me.butaddnew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butaddnew.BackColor = System.Drawing.SystemColors.Control
        Me.butaddnew.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(161, 34)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(144, 29)
        Me.butaddnew.TabIndex = 9
        Me.butaddnew.Text = "Add New/Insert"
        Me.ToolTip1.SetToolTip(Me.butaddnew, "Click to add or insert questions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to question database")
        Me.butaddnew.UseVisualStyleBackColor = False
        '
        'buteditdelete
        '
        Me.buteditdelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.buteditdelete.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdelete.Location = New System.Drawing.Point(319, 34)
        Me.buteditdelete.Name = "buteditdelete"
        Me.buteditdelete.Size = New System.Drawing.Size(146, 29)
        Me.buteditdelete.TabIndex = 10
        Me.buteditdelete.Text = "Edit/Delete"
        Me.ToolTip1.SetToolTip(Me.buteditdelete, "Click to edit or delete existing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "questions")
        Me.buteditdelete.UseVisualStyleBackColor = False
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurserver.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblcurserver, 2)
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(381, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 22
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblcurexam
        '
        Me.lblcurexam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurexam.AutoSize = True
        Me.lblcurexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurexam.Location = New System.Drawing.Point(6, 217)
        Me.lblcurexam.Name = "lblcurexam"
        Me.lblcurexam.Size = New System.Drawing.Size(149, 20)
        Me.lblcurexam.TabIndex = 20
        Me.lblcurexam.Text = "Currently working on:"
        '
        'rdotestlet
        '
        Me.rdotestlet.AutoSize = True
        Me.rdotestlet.Enabled = False
        Me.rdotestlet.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdotestlet.Location = New System.Drawing.Point(161, 245)
        Me.rdotestlet.Name = "rdotestlet"
        Me.rdotestlet.Size = New System.Drawing.Size(75, 23)
        Me.rdotestlet.TabIndex = 25
        Me.rdotestlet.TabStop = True
        Me.rdotestlet.Text = "Testlet"
        Me.rdotestlet.UseVisualStyleBackColor = True
        Me.rdotestlet.Visible = False
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(3, 242)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 7
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "E:\SetExam\ExamModuleandTestEngine\AuthorExamModule\bin\Debug\author.chm"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Frmauthor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(903, 517)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frmauthor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Author/Question Type"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
