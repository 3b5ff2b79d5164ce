<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmcandresults
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcandresults))
        Me.lblcandres = New System.Windows.Forms.Label()
        Me.dgcandres = New System.Windows.Forms.DataGridView()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butsendrep = New System.Windows.Forms.Button()
        Me.butview = New System.Windows.Forms.Button()
        Me.lblview = New System.Windows.Forms.Label()
        CType(Me.dgcandres, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcandres
        '
        Me.lblcandres.AutoSize = True
        Me.lblcandres.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandres.ForeColor = System.Drawing.Color.DimGray
        Me.lblcandres.Location = New System.Drawing.Point(181, 9)
        Me.lblcandres.Name = "lblcandres"
        Me.lblcandres.Size = New System.Drawing.Size(218, 32)
        Me.lblcandres.TabIndex = 1
        Me.lblcandres.Text = "Candidate Results"
        '
        'dgcandres
        '
        Me.dgcandres.AllowUserToAddRows = False
        Me.dgcandres.AllowUserToDeleteRows = False
        Me.dgcandres.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcandres.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgcandres.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgcandres.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgcandres.Location = New System.Drawing.Point(28, 54)
        Me.dgcandres.Name = "dgcandres"
        Me.dgcandres.ReadOnly = True
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgcandres.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgcandres.Size = New System.Drawing.Size(492, 168)
        Me.dgcandres.TabIndex = 2
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(414, 237)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(106, 29)
        Me.butclose.TabIndex = 8
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'butsendrep
        '
        Me.butsendrep.BackColor = System.Drawing.SystemColors.Control
        Me.butsendrep.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsendrep.Location = New System.Drawing.Point(28, 237)
        Me.butsendrep.Name = "butsendrep"
        Me.butsendrep.Size = New System.Drawing.Size(106, 29)
        Me.butsendrep.TabIndex = 7
        Me.butsendrep.Text = "&Send Report"
        Me.butsendrep.UseVisualStyleBackColor = False
        '
        'butview
        '
        Me.butview.BackColor = System.Drawing.SystemColors.Control
        Me.butview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butview.Location = New System.Drawing.Point(302, 237)
        Me.butview.Name = "butview"
        Me.butview.Size = New System.Drawing.Size(106, 29)
        Me.butview.TabIndex = 6
        Me.butview.Text = "&View"
        Me.butview.UseVisualStyleBackColor = False
        '
        'lblview
        '
        Me.lblview.AutoSize = True
        Me.lblview.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblview.Location = New System.Drawing.Point(25, 279)
        Me.lblview.Name = "lblview"
        Me.lblview.Size = New System.Drawing.Size(493, 17)
        Me.lblview.TabIndex = 9
        Me.lblview.Text = "Note: Please click ""view"" to view the consolidated test results of the particular" & _
    " candidate"
        '
        'frmcandresults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(553, 301)
        Me.Controls.Add(Me.lblview)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.butsendrep)
        Me.Controls.Add(Me.butview)
        Me.Controls.Add(Me.dgcandres)
        Me.Controls.Add(Me.lblcandres)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcandresults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Candidate Reports"
        CType(Me.dgcandres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcandres As System.Windows.Forms.Label
    Friend WithEvents dgcandres As System.Windows.Forms.DataGridView
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butsendrep As System.Windows.Forms.Button
    Friend WithEvents butview As System.Windows.Forms.Button
    Friend WithEvents lblview As System.Windows.Forms.Label
End Class
