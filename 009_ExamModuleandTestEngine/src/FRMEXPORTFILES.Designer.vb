<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexportfiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexportfiles))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        Me.txtfilename = New System.Windows.Forms.TextBox()
        Me.lblfilename = New System.Windows.Forms.Label()
        Me.cbosubtest = New System.Windows.Forms.ComboBox()
        Me.lblsubtest = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.cboexamname = New System.Windows.Forms.ComboBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.dgaddcandgroup = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.prgexport = New System.Windows.Forms.ProgressBar()
        Me.Panel1.SuspendLayout()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblexammode)
        Me.Panel1.Controls.Add(Me.rdooffline)
        Me.Panel1.Controls.Add(Me.rdoonline)
        Me.Panel1.Controls.Add(Me.txtfilename)
        Me.Panel1.Controls.Add(Me.lblfilename)
        Me.Panel1.Controls.Add(Me.cbosubtest)
        Me.Panel1.Controls.Add(Me.lblsubtest)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Controls.Add(Me.cboexamname)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Location = New System.Drawing.Point(33, 175)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 202)
        Me.Panel1.TabIndex = 5
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(70, 18)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(83, 20)
        Me.lblexammode.TabIndex = 65
        Me.lblexammode.Text = "Exam Type:"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(288, 16)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(131, 24)
        Me.rdooffline.TabIndex = 67
        Me.rdooffline.TabStop = True
        Me.rdooffline.Text = "Paper Pen Exam"
        Me.rdooffline.UseVisualStyleBackColor = True
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(201, 16)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(70, 24)
        Me.rdoonline.TabIndex = 66
        Me.rdoonline.TabStop = True
        Me.rdoonline.Text = "Online"
        Me.rdoonline.UseVisualStyleBackColor = True
        '
        'txtfilename
        '
        Me.txtfilename.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfilename.Location = New System.Drawing.Point(201, 118)
        Me.txtfilename.Name = "txtfilename"
        Me.txtfilename.Size = New System.Drawing.Size(280, 27)
        Me.txtfilename.TabIndex = 17
        '
        'lblfilename
        '
        Me.lblfilename.AutoSize = True
        Me.lblfilename.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfilename.Location = New System.Drawing.Point(70, 121)
        Me.lblfilename.Name = "lblfilename"
        Me.lblfilename.Size = New System.Drawing.Size(79, 20)
        Me.lblfilename.TabIndex = 16
        Me.lblfilename.Text = "File Name:"
        '
        'cbosubtest
        '
        Me.cbosubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubtest.FormattingEnabled = True
        Me.cbosubtest.Location = New System.Drawing.Point(201, 84)
        Me.cbosubtest.Name = "cbosubtest"
        Me.cbosubtest.Size = New System.Drawing.Size(280, 28)
        Me.cbosubtest.TabIndex = 5
        '
        'lblsubtest
        '
        Me.lblsubtest.AutoSize = True
        Me.lblsubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtest.Location = New System.Drawing.Point(70, 87)
        Me.lblsubtest.Name = "lblsubtest"
        Me.lblsubtest.Size = New System.Drawing.Size(73, 20)
        Me.lblsubtest.TabIndex = 4
        Me.lblsubtest.Text = "Test Mod:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(70, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Exam-QB:"
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(381, 162)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(132, 29)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'cboexamname
        '
        Me.cboexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboexamname.FormattingEnabled = True
        Me.cboexamname.Location = New System.Drawing.Point(201, 50)
        Me.cboexamname.Name = "cboexamname"
        Me.cboexamname.Size = New System.Drawing.Size(280, 28)
        Me.cboexamname.TabIndex = 1
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(243, 162)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(132, 29)
        Me.butok.TabIndex = 2
        Me.butok.Text = "Export && Close"
        Me.butok.UseVisualStyleBackColor = False
        '
        'dgaddcandgroup
        '
        Me.dgaddcandgroup.AllowUserToAddRows = False
        Me.dgaddcandgroup.AllowUserToDeleteRows = False
        Me.dgaddcandgroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgaddcandgroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.dgaddcandgroup.Location = New System.Drawing.Point(862, 92)
        Me.dgaddcandgroup.Name = "dgaddcandgroup"
        Me.dgaddcandgroup.Size = New System.Drawing.Size(35, 52)
        Me.dgaddcandgroup.TabIndex = 11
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
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(30, 392)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 19
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(112, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(353, 32)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Export Exam-QB/Test Module"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(35, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(512, 51)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(321, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 59
        Me.lblcurserver.Text = "Currently using:"
        '
        'prgexport
        '
        Me.prgexport.Location = New System.Drawing.Point(84, 392)
        Me.prgexport.Name = "prgexport"
        Me.prgexport.Size = New System.Drawing.Size(210, 21)
        Me.prgexport.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgexport.TabIndex = 60
        Me.prgexport.Visible = False
        '
        'frmexportfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(633, 419)
        Me.Controls.Add(Me.prgexport)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.dgaddcandgroup)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexportfiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Exam-QB/Test"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents cboexamname As System.Windows.Forms.ComboBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents dgaddcandgroup As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cbosubtest As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubtest As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtfilename As System.Windows.Forms.TextBox
    Friend WithEvents lblfilename As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents prgexport As System.Windows.Forms.ProgressBar
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
End Class
