<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmode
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmode))
Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
Me.piclogo = New System.Windows.Forms.PictureBox()
Me.grpmode = New System.Windows.Forms.GroupBox()
Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
Me.lblselexammode = New System.Windows.Forms.Label()
Me.panelselexam = New System.Windows.Forms.Panel()
Me.lblselexam = New System.Windows.Forms.Label()
Me.Panel2 = New System.Windows.Forms.Panel()
Me.rdolearnmode = New System.Windows.Forms.RadioButton()
Me.rdoexammode = New System.Windows.Forms.RadioButton()
Me.lblrepconf = New System.Windows.Forms.Label()
Me.Panel1 = New System.Windows.Forms.Panel()
Me.lblhelp = New System.Windows.Forms.LinkLabel()
Me.butcandresults = New System.Windows.Forms.Button()
Me.buthelp = New System.Windows.Forms.Button()
Me.butexit = New System.Windows.Forms.Button()
Me.butnext = New System.Windows.Forms.Button()
Me.lblversion = New System.Windows.Forms.Label()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.TableLayoutPanel1.SuspendLayout()
CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
Me.grpmode.SuspendLayout()
Me.TableLayoutPanel2.SuspendLayout()
Me.panelselexam.SuspendLayout()
Me.Panel2.SuspendLayout()
Me.Panel1.SuspendLayout()
Me.SuspendLayout()
'
'TableLayoutPanel1
'
Me.TableLayoutPanel1.ColumnCount = 3
Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
Me.TableLayoutPanel1.Controls.Add(Me.grpmode, 1, 1)
Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 2)
Me.TableLayoutPanel1.Controls.Add(Me.lblversion, 1, 3)
Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
Me.TableLayoutPanel1.RowCount = 4
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
Me.TableLayoutPanel1.Size = New System.Drawing.Size(804, 485)
Me.TableLayoutPanel1.TabIndex = 11
'
'piclogo
'
Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.TableLayoutPanel1.SetColumnSpan(Me.piclogo, 3)
Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
Me.piclogo.Location = New System.Drawing.Point(3, 3)
Me.piclogo.Name = "piclogo"
Me.piclogo.Size = New System.Drawing.Size(798, 104)
Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
Me.piclogo.TabIndex = 7
Me.piclogo.TabStop = False
'
'grpmode
'
Me.grpmode.BackColor = System.Drawing.Color.GhostWhite
Me.grpmode.Controls.Add(Me.TableLayoutPanel2)
Me.grpmode.Dock = System.Windows.Forms.DockStyle.Fill
Me.grpmode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.grpmode.Location = New System.Drawing.Point(28, 113)
Me.grpmode.Name = "grpmode"
Me.grpmode.Size = New System.Drawing.Size(748, 290)
Me.grpmode.TabIndex = 1
Me.grpmode.TabStop = False
'
'TableLayoutPanel2
'
Me.TableLayoutPanel2.ColumnCount = 4
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 415.0!))
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
Me.TableLayoutPanel2.Controls.Add(Me.lblselexammode, 1, 0)
Me.TableLayoutPanel2.Controls.Add(Me.panelselexam, 1, 2)
Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 1, 1)
Me.TableLayoutPanel2.Controls.Add(Me.lblrepconf, 1, 3)
Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 18)
Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
Me.TableLayoutPanel2.RowCount = 4
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
Me.TableLayoutPanel2.Size = New System.Drawing.Size(742, 269)
Me.TableLayoutPanel2.TabIndex = 0
'
'lblselexammode
'
Me.lblselexammode.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.lblselexammode.AutoSize = True
Me.lblselexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblselexammode.Location = New System.Drawing.Point(29, 2)
Me.lblselexammode.Name = "lblselexammode"
Me.lblselexammode.Size = New System.Drawing.Size(136, 20)
Me.lblselexammode.TabIndex = 0
Me.lblselexammode.Text = "Select Exam Mode"
'
'panelselexam
'
Me.panelselexam.AutoScroll = True
Me.panelselexam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.TableLayoutPanel2.SetColumnSpan(Me.panelselexam, 2)
Me.panelselexam.Controls.Add(Me.lblselexam)
Me.panelselexam.Dock = System.Windows.Forms.DockStyle.Fill
Me.panelselexam.Location = New System.Drawing.Point(29, 65)
Me.panelselexam.Name = "panelselexam"
Me.panelselexam.Size = New System.Drawing.Size(685, 181)
Me.panelselexam.TabIndex = 10
'
'lblselexam
'
Me.lblselexam.AutoSize = True
Me.lblselexam.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblselexam.Location = New System.Drawing.Point(54, 13)
Me.lblselexam.Name = "lblselexam"
Me.lblselexam.Size = New System.Drawing.Size(81, 17)
Me.lblselexam.TabIndex = 10
Me.lblselexam.Text = "Select Exam"
'
'Panel2
'
Me.TableLayoutPanel2.SetColumnSpan(Me.Panel2, 2)
Me.Panel2.Controls.Add(Me.rdolearnmode)
Me.Panel2.Controls.Add(Me.rdoexammode)
Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
Me.Panel2.Location = New System.Drawing.Point(29, 28)
Me.Panel2.Name = "Panel2"
Me.Panel2.Size = New System.Drawing.Size(685, 31)
Me.Panel2.TabIndex = 11
'
'rdolearnmode
'
Me.rdolearnmode.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.rdolearnmode.AutoSize = True
Me.rdolearnmode.BackColor = System.Drawing.Color.GhostWhite
Me.rdolearnmode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.rdolearnmode.Location = New System.Drawing.Point(30, 7)
Me.rdolearnmode.Name = "rdolearnmode"
Me.rdolearnmode.Size = New System.Drawing.Size(106, 24)
Me.rdolearnmode.TabIndex = 1
Me.rdolearnmode.Text = "Learn Mode"
Me.ToolTip1.SetToolTip(Me.rdolearnmode, resources.GetString("rdolearnmode.ToolTip"))
Me.rdolearnmode.UseVisualStyleBackColor = False
'
'rdoexammode
'
Me.rdoexammode.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.rdoexammode.AutoSize = True
Me.rdoexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.rdoexammode.Location = New System.Drawing.Point(248, 7)
Me.rdoexammode.Name = "rdoexammode"
Me.rdoexammode.Size = New System.Drawing.Size(106, 24)
Me.rdoexammode.TabIndex = 2
Me.rdoexammode.Text = "Exam Mode"
Me.ToolTip1.SetToolTip(Me.rdoexammode, "Exam Mode gives you mock exams based on the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "given certification exam patt" &
        "ern." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
Me.rdoexammode.UseVisualStyleBackColor = True
'
'lblrepconf
'
Me.lblrepconf.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.lblrepconf.AutoSize = True
Me.TableLayoutPanel2.SetColumnSpan(Me.lblrepconf, 2)
Me.lblrepconf.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblrepconf.Location = New System.Drawing.Point(29, 250)
Me.lblrepconf.Name = "lblrepconf"
Me.lblrepconf.Size = New System.Drawing.Size(464, 17)
Me.lblrepconf.TabIndex = 12
Me.lblrepconf.Text = "Note: In Demo mode only Exam1 will be available, other options are not available."
Me.lblrepconf.Visible = False
'
'Panel1
'
Me.Panel1.Controls.Add(Me.lblhelp)
Me.Panel1.Controls.Add(Me.butcandresults)
Me.Panel1.Controls.Add(Me.buthelp)
Me.Panel1.Controls.Add(Me.butexit)
Me.Panel1.Controls.Add(Me.butnext)
Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
Me.Panel1.Location = New System.Drawing.Point(28, 409)
Me.Panel1.Name = "Panel1"
Me.Panel1.Size = New System.Drawing.Size(748, 38)
Me.Panel1.TabIndex = 8
'
'lblhelp
'
Me.lblhelp.AutoSize = True
Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblhelp.Location = New System.Drawing.Point(3, 17)
Me.lblhelp.Name = "lblhelp"
Me.lblhelp.Size = New System.Drawing.Size(35, 17)
Me.lblhelp.TabIndex = 11
Me.lblhelp.TabStop = True
Me.lblhelp.Text = "Help"
'
'butcandresults
'
Me.butcandresults.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.butcandresults.Location = New System.Drawing.Point(290, 7)
Me.butcandresults.Name = "butcandresults"
Me.butcandresults.Size = New System.Drawing.Size(77, 25)
Me.butcandresults.TabIndex = 12
Me.butcandresults.Text = "Button1"
Me.butcandresults.UseVisualStyleBackColor = True
Me.butcandresults.Visible = False
'
'buthelp
'
Me.buthelp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.buthelp.Location = New System.Drawing.Point(215, 5)
Me.buthelp.Name = "buthelp"
Me.buthelp.Size = New System.Drawing.Size(69, 29)
Me.buthelp.TabIndex = 11
Me.buthelp.Text = "&Help"
Me.buthelp.UseVisualStyleBackColor = True
Me.buthelp.Visible = False
'
'butexit
'
Me.butexit.Anchor = System.Windows.Forms.AnchorStyles.Right
Me.butexit.BackColor = System.Drawing.SystemColors.Control
Me.butexit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.butexit.Location = New System.Drawing.Point(567, 5)
Me.butexit.Name = "butexit"
Me.butexit.Size = New System.Drawing.Size(86, 29)
Me.butexit.TabIndex = 9
Me.butexit.Text = "E&xit"
Me.butexit.UseVisualStyleBackColor = False
'
'butnext
'
Me.butnext.Anchor = System.Windows.Forms.AnchorStyles.Right
Me.butnext.BackColor = System.Drawing.SystemColors.Control
Me.butnext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.butnext.Location = New System.Drawing.Point(659, 4)
Me.butnext.Name = "butnext"
Me.butnext.Size = New System.Drawing.Size(86, 29)
Me.butnext.TabIndex = 5
Me.butnext.Text = "&Next"
Me.butnext.UseVisualStyleBackColor = False
'
'lblversion
'
Me.lblversion.Anchor = System.Windows.Forms.AnchorStyles.Right
Me.lblversion.AutoSize = True
Me.lblversion.Font = New System.Drawing.Font("Segoe UI", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblversion.Location = New System.Drawing.Point(580, 459)
Me.lblversion.Name = "lblversion"
Me.lblversion.Size = New System.Drawing.Size(196, 17)
Me.lblversion.TabIndex = 10
Me.lblversion.Text = "Exam engine version no.: 2.0.0"
'
'ToolTip1
'
Me.ToolTip1.IsBalloon = True
'
'frmmode
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Window
Me.ClientSize = New System.Drawing.Size(804, 485)
Me.Controls.Add(Me.TableLayoutPanel1)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MinimumSize = New System.Drawing.Size(812, 523)
Me.Name = "frmmode"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Mode"
Me.TableLayoutPanel1.ResumeLayout(False)
Me.TableLayoutPanel1.PerformLayout()
CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
Me.grpmode.ResumeLayout(False)
Me.TableLayoutPanel2.ResumeLayout(False)
Me.TableLayoutPanel2.PerformLayout()
Me.panelselexam.ResumeLayout(False)
Me.panelselexam.PerformLayout()
Me.Panel2.ResumeLayout(False)
Me.Panel2.PerformLayout()
Me.Panel1.ResumeLayout(False)
Me.Panel1.PerformLayout()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents grpmode As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblselexammode As System.Windows.Forms.Label
    Friend WithEvents rdolearnmode As System.Windows.Forms.RadioButton
    Friend WithEvents rdoexammode As System.Windows.Forms.RadioButton
    Friend WithEvents panelselexam As System.Windows.Forms.Panel
    Friend WithEvents lblselexam As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblrepconf As System.Windows.Forms.Label
    Friend WithEvents buthelp As System.Windows.Forms.Button
    Friend WithEvents butcandresults As System.Windows.Forms.Button
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblversion As System.Windows.Forms.Label

End Class
