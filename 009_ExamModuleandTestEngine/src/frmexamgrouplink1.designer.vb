<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexamgrouplink1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexamgrouplink1))
        Me.butclose = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.dgaddcandgroup = New System.Windows.Forms.DataGridView()
        Me.colsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colcandname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colemailid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colinclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dggroupdetails = New System.Windows.Forms.DataGridView()
        Me.colgsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colgroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colginclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.cbosectioname = New System.Windows.Forms.ComboBox()
        Me.lblsecsec = New System.Windows.Forms.Label()
        Me.cboclassname = New System.Windows.Forms.ComboBox()
        Me.lblselclass = New System.Windows.Forms.Label()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dggroupdetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(383, 413)
        Me.butclose.Margin = New System.Windows.Forms.Padding(4)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(101, 34)
        Me.butclose.TabIndex = 29
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(274, 413)
        Me.butok.Margin = New System.Windows.Forms.Padding(4)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(101, 34)
        Me.butok.TabIndex = 27
        Me.butok.Text = "Save"
        Me.butok.UseVisualStyleBackColor = False
        '
        'dgaddcandgroup
        '
        Me.dgaddcandgroup.AllowUserToAddRows = False
        Me.dgaddcandgroup.AllowUserToDeleteRows = False
        Me.dgaddcandgroup.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dgaddcandgroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgaddcandgroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colsno, Me.colcandname, Me.colemailid, Me.colinclude})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Book Antiqua", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgaddcandgroup.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgaddcandgroup.Location = New System.Drawing.Point(772, 121)
        Me.dgaddcandgroup.Margin = New System.Windows.Forms.Padding(4)
        Me.dgaddcandgroup.Name = "dgaddcandgroup"
        Me.dgaddcandgroup.Size = New System.Drawing.Size(184, 86)
        Me.dgaddcandgroup.TabIndex = 26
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 190)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(288, 17)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Please click ""Include"" checkbox to select the group."
        '
        'dggroupdetails
        '
        Me.dggroupdetails.AllowUserToAddRows = False
        Me.dggroupdetails.AllowUserToDeleteRows = False
        Me.dggroupdetails.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dggroupdetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dggroupdetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colgsno, Me.Colgroup, Me.colginclude})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Book Antiqua", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dggroupdetails.DefaultCellStyle = DataGridViewCellStyle2
        Me.dggroupdetails.Location = New System.Drawing.Point(39, 218)
        Me.dggroupdetails.Margin = New System.Windows.Forms.Padding(4)
        Me.dggroupdetails.Name = "dggroupdetails"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dggroupdetails.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dggroupdetails.Size = New System.Drawing.Size(445, 176)
        Me.dggroupdetails.TabIndex = 31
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
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(116, 50)
        Me.lbltemptext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(265, 32)
        Me.lbltemptext.TabIndex = 32
        Me.lbltemptext.Text = "Assign Exams to Class"
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(257, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 57
        Me.lblcurserver.Text = "Currently using:"
        '
        'cbosectioname
        '
        Me.cbosectioname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosectioname.FormattingEnabled = True
        Me.cbosectioname.Location = New System.Drawing.Point(175, 144)
        Me.cbosectioname.Name = "cbosectioname"
        Me.cbosectioname.Size = New System.Drawing.Size(280, 28)
        Me.cbosectioname.TabIndex = 78
        '
        'lblsecsec
        '
        Me.lblsecsec.AutoSize = True
        Me.lblsecsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsecsec.Location = New System.Drawing.Point(57, 148)
        Me.lblsecsec.Name = "lblsecsec"
        Me.lblsecsec.Size = New System.Drawing.Size(100, 20)
        Me.lblsecsec.TabIndex = 77
        Me.lblsecsec.Text = "Select section"
        '
        'cboclassname
        '
        Me.cboclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboclassname.FormattingEnabled = True
        Me.cboclassname.Location = New System.Drawing.Point(175, 106)
        Me.cboclassname.Name = "cboclassname"
        Me.cboclassname.Size = New System.Drawing.Size(280, 28)
        Me.cboclassname.TabIndex = 76
        '
        'lblselclass
        '
        Me.lblselclass.AutoSize = True
        Me.lblselclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselclass.Location = New System.Drawing.Point(57, 109)
        Me.lblselclass.Name = "lblselclass"
        Me.lblselclass.Size = New System.Drawing.Size(86, 20)
        Me.lblselclass.TabIndex = 75
        Me.lblselclass.Text = "Select Class"
        '
        'frmexamgrouplink1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(528, 466)
        Me.Controls.Add(Me.cbosectioname)
        Me.Controls.Add(Me.lblsecsec)
        Me.Controls.Add(Me.cboclassname)
        Me.Controls.Add(Me.lblselclass)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.dggroupdetails)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.dgaddcandgroup)
        Me.Font = New System.Drawing.Font("Book Antiqua", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexamgrouplink1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Assign Exam to Group"
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dggroupdetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents dgaddcandgroup As System.Windows.Forms.DataGridView
    Friend WithEvents colsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcandname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colemailid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colinclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dggroupdetails As System.Windows.Forms.DataGridView
    Friend WithEvents colgsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colgroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colginclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents cbosectioname As System.Windows.Forms.ComboBox
    Friend WithEvents lblsecsec As System.Windows.Forms.Label
    Friend WithEvents cboclassname As System.Windows.Forms.ComboBox
    Friend WithEvents lblselclass As System.Windows.Forms.Label
End Class
