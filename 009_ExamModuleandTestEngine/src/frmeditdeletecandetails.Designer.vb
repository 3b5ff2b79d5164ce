<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeletecandetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmeditdeletecandetails))
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butedit = New System.Windows.Forms.Button()
        Me.dgeditreuseract = New System.Windows.Forms.DataGridView()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lbleditdel = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgeditreuseract, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(433, 351)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(86, 29)
        Me.butdelete.TabIndex = 15
        Me.butdelete.Text = "&Delete"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'butedit
        '
        Me.butedit.BackColor = System.Drawing.SystemColors.Control
        Me.butedit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butedit.Location = New System.Drawing.Point(341, 351)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(86, 29)
        Me.butedit.TabIndex = 14
        Me.butedit.Text = "&Edit"
        Me.butedit.UseVisualStyleBackColor = False
        '
        'dgeditreuseract
        '
        Me.dgeditreuseract.AllowUserToAddRows = False
        Me.dgeditreuseract.AllowUserToDeleteRows = False
        Me.dgeditreuseract.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgeditreuseract.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgeditreuseract.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgeditreuseract.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgeditreuseract.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgeditreuseract.Location = New System.Drawing.Point(23, 157)
        Me.dgeditreuseract.Name = "dgeditreuseract"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgeditreuseract.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgeditreuseract.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgeditreuseract.Size = New System.Drawing.Size(586, 180)
        Me.dgeditreuseract.TabIndex = 13
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(526, 351)
        Me.butclose.Margin = New System.Windows.Forms.Padding(4)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 12
        Me.butclose.Text = "&Cancel"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'lbleditdel
        '
        Me.lbleditdel.AutoSize = True
        Me.lbleditdel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditdel.Location = New System.Drawing.Point(20, 108)
        Me.lbleditdel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbleditdel.Name = "lbleditdel"
        Me.lbleditdel.Size = New System.Drawing.Size(491, 34)
        Me.lbleditdel.TabIndex = 11
        Me.lbleditdel.Text = "Please click ""Edit"" button to update the candidate details  or  ""Delete"" button" & _
    " to remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the user profile permanently"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(20, 352)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 21
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(153, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(294, 32)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Edit/Delete Candidate(s)"
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(349, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 49
        Me.lblcurserver.Text = "Currently using:"
        '
        'Column1
        '
        Me.Column1.HeaderText = "S.No."
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 165
        '
        'Column3
        '
        Me.Column3.HeaderText = "Email Id"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 250
        '
        'frmeditdeletecandetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(648, 400)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.butdelete)
        Me.Controls.Add(Me.butedit)
        Me.Controls.Add(Me.dgeditreuseract)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.lbleditdel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmeditdeletecandetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Remove Candidate Profile"
        CType(Me.dgeditreuseract, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents dgeditreuseract As System.Windows.Forms.DataGridView
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lbleditdel As System.Windows.Forms.Label
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
