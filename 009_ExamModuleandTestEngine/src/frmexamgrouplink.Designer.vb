<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexamgrouplink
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexamgrouplink))
        Me.dgaddcandgroup = New System.Windows.Forms.DataGridView()
        Me.colsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colcandname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colemailid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colinclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboexamname = New System.Windows.Forms.ComboBox()
        Me.butclose = New System.Windows.Forms.Button()
        Me.dggroupdetails = New System.Windows.Forms.DataGridView()
        Me.colgsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colgroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colginclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.lblsubtest = New System.Windows.Forms.Label()
        Me.cbosubtest = New System.Windows.Forms.ComboBox()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        Me.cbosectioname = New System.Windows.Forms.ComboBox()
        Me.lblsecsec = New System.Windows.Forms.Label()
        Me.cboclassname = New System.Windows.Forms.ComboBox()
        Me.lblselclass = New System.Windows.Forms.Label()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dggroupdetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgaddcandgroup
        '
        Me.dgaddcandgroup.AllowUserToAddRows = False
        Me.dgaddcandgroup.AllowUserToDeleteRows = False
        Me.dgaddcandgroup.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgaddcandgroup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgaddcandgroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgaddcandgroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colsno, Me.colcandname, Me.colemailid, Me.colinclude})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgaddcandgroup.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgaddcandgroup.Location = New System.Drawing.Point(627, 39)
        Me.dgaddcandgroup.Name = "dgaddcandgroup"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgaddcandgroup.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgaddcandgroup.Size = New System.Drawing.Size(375, 57)
        Me.dgaddcandgroup.TabIndex = 19
        '
        'colsno
        '
        Me.colsno.HeaderText = "S.No."
        Me.colsno.Name = "colsno"
        '
        'colcandname
        '
        Me.colcandname.HeaderText = "Candidate Name"
        Me.colcandname.Name = "colcandname"
        Me.colcandname.Width = 200
        '
        'colemailid
        '
        Me.colemailid.HeaderText = "Email-id"
        Me.colemailid.Name = "colemailid"
        Me.colemailid.Width = 175
        '
        'colinclude
        '
        Me.colinclude.HeaderText = "Include"
        Me.colinclude.Name = "colinclude"
        Me.colinclude.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colinclude.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(211, 477)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 22
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        Me.butcancel.Visible = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(302, 477)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 21
        Me.butok.Text = "Save"
        Me.butok.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 20)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Select the Exam: "
        '
        'cboexamname
        '
        Me.cboexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboexamname.FormattingEnabled = True
        Me.cboexamname.Location = New System.Drawing.Point(164, 135)
        Me.cboexamname.Name = "cboexamname"
        Me.cboexamname.Size = New System.Drawing.Size(280, 28)
        Me.cboexamname.TabIndex = 24
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(394, 477)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 25
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'dggroupdetails
        '
        Me.dggroupdetails.AllowUserToAddRows = False
        Me.dggroupdetails.AllowUserToDeleteRows = False
        Me.dggroupdetails.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dggroupdetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dggroupdetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dggroupdetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colgsno, Me.Colgroup, Me.colginclude})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dggroupdetails.DefaultCellStyle = DataGridViewCellStyle5
        Me.dggroupdetails.Location = New System.Drawing.Point(24, 320)
        Me.dggroupdetails.Name = "dggroupdetails"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dggroupdetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dggroupdetails.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dggroupdetails.Size = New System.Drawing.Size(451, 147)
        Me.dggroupdetails.TabIndex = 26
        '
        'colgsno
        '
        Me.colgsno.HeaderText = "S.No."
        Me.colgsno.Name = "colgsno"
        Me.colgsno.ReadOnly = True
        '
        'Colgroup
        '
        Me.Colgroup.HeaderText = "Group Name"
        Me.Colgroup.Name = "Colgroup"
        Me.Colgroup.ReadOnly = True
        Me.Colgroup.Width = 200
        '
        'colginclude
        '
        Me.colginclude.HeaderText = "Include"
        Me.colginclude.Name = "colginclude"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(25, 288)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 18)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Please click ""Include"" checkbox to select the group"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(21, 483)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 28
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'lblsubtest
        '
        Me.lblsubtest.AutoSize = True
        Me.lblsubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtest.Location = New System.Drawing.Point(37, 174)
        Me.lblsubtest.Name = "lblsubtest"
        Me.lblsubtest.Size = New System.Drawing.Size(107, 20)
        Me.lblsubtest.TabIndex = 29
        Me.lblsubtest.Text = "Select SubTest:"
        '
        'cbosubtest
        '
        Me.cbosubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubtest.FormattingEnabled = True
        Me.cbosubtest.Location = New System.Drawing.Point(164, 169)
        Me.cbosubtest.Name = "cbosubtest"
        Me.cbosubtest.Size = New System.Drawing.Size(280, 28)
        Me.cbosubtest.TabIndex = 30
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(112, 41)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(265, 32)
        Me.lbltemptext.TabIndex = 34
        Me.lbltemptext.Text = "Assign Exams to Class"
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(207, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 56
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(61, 93)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(83, 20)
        Me.lblexammode.TabIndex = 68
        Me.lblexammode.Text = "Exam Type:"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(257, 91)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(131, 24)
        Me.rdooffline.TabIndex = 70
        Me.rdooffline.TabStop = True
        Me.rdooffline.Text = "Paper Pen Exam"
        Me.rdooffline.UseVisualStyleBackColor = True
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(157, 91)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(70, 24)
        Me.rdoonline.TabIndex = 69
        Me.rdoonline.TabStop = True
        Me.rdoonline.Text = "Online"
        Me.rdoonline.UseVisualStyleBackColor = True
        '
        'cbosectioname
        '
        Me.cbosectioname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosectioname.FormattingEnabled = True
        Me.cbosectioname.Location = New System.Drawing.Point(164, 242)
        Me.cbosectioname.Name = "cbosectioname"
        Me.cbosectioname.Size = New System.Drawing.Size(280, 28)
        Me.cbosectioname.TabIndex = 74
        '
        'lblsecsec
        '
        Me.lblsecsec.AutoSize = True
        Me.lblsecsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsecsec.Location = New System.Drawing.Point(46, 246)
        Me.lblsecsec.Name = "lblsecsec"
        Me.lblsecsec.Size = New System.Drawing.Size(100, 20)
        Me.lblsecsec.TabIndex = 73
        Me.lblsecsec.Text = "Select section"
        '
        'cboclassname
        '
        Me.cboclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboclassname.FormattingEnabled = True
        Me.cboclassname.Location = New System.Drawing.Point(164, 204)
        Me.cboclassname.Name = "cboclassname"
        Me.cboclassname.Size = New System.Drawing.Size(280, 28)
        Me.cboclassname.TabIndex = 72
        '
        'lblselclass
        '
        Me.lblselclass.AutoSize = True
        Me.lblselclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselclass.Location = New System.Drawing.Point(46, 209)
        Me.lblselclass.Name = "lblselclass"
        Me.lblselclass.Size = New System.Drawing.Size(86, 20)
        Me.lblselclass.TabIndex = 71
        Me.lblselclass.Text = "Select Class"
        '
        'frmexamgrouplink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(504, 527)
        Me.Controls.Add(Me.cbosectioname)
        Me.Controls.Add(Me.lblsecsec)
        Me.Controls.Add(Me.cboclassname)
        Me.Controls.Add(Me.lblselclass)
        Me.Controls.Add(Me.lblexammode)
        Me.Controls.Add(Me.rdooffline)
        Me.Controls.Add(Me.rdoonline)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.cbosubtest)
        Me.Controls.Add(Me.lblsubtest)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dggroupdetails)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboexamname)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.dgaddcandgroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexamgrouplink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Assign Exam to group"
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dggroupdetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgaddcandgroup As System.Windows.Forms.DataGridView
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboexamname As System.Windows.Forms.ComboBox
    Friend WithEvents colsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcandname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colemailid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colinclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents dggroupdetails As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents colgsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colgroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colginclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblsubtest As Label
    Friend WithEvents cbosubtest As ComboBox
    Friend WithEvents lbltemptext As Label
    Friend WithEvents lblcurserver As Label
    Friend WithEvents lblexammode As Label
    Friend WithEvents rdooffline As RadioButton
    Friend WithEvents rdoonline As RadioButton
    Friend WithEvents cbosectioname As ComboBox
    Friend WithEvents lblsecsec As Label
    Friend WithEvents cboclassname As ComboBox
    Friend WithEvents lblselclass As Label
End Class
