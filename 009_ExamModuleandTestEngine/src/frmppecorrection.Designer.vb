<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmppecorrection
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblexam = New System.Windows.Forms.Label()
        Me.cboexam = New System.Windows.Forms.ComboBox()
        Me.dgresults = New System.Windows.Forms.DataGridView()
        Me.lblscore = New System.Windows.Forms.Label()
        Me.txtscore = New System.Windows.Forms.TextBox()
        Me.lblanssheet = New System.Windows.Forms.Label()
        Me.txtanssheet = New System.Windows.Forms.TextBox()
        Me.butbrowse = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblexam
        '
        Me.lblexam.Location = New System.Drawing.Point(20, 20)
        Me.lblexam.Name = "lblexam"
        Me.lblexam.Size = New System.Drawing.Size(120, 20)
        Me.lblexam.TabIndex = 0
        Me.lblexam.Text = "Paper pen exam"
        '
        'cboexam
        '
        Me.cboexam.Location = New System.Drawing.Point(150, 17)
        Me.cboexam.Name = "cboexam"
        Me.cboexam.Size = New System.Drawing.Size(300, 21)
        Me.cboexam.TabIndex = 1
        Me.cboexam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'dgresults
        '
        Me.dgresults.Location = New System.Drawing.Point(20, 55)
        Me.dgresults.Name = "dgresults"
        Me.dgresults.Size = New System.Drawing.Size(660, 260)
        Me.dgresults.TabIndex = 2
        Me.dgresults.AllowUserToAddRows = False
        Me.dgresults.AllowUserToDeleteRows = False
        Me.dgresults.ReadOnly = True
        Me.dgresults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgresults.MultiSelect = False
        Me.dgresults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        '
        'lblscore
        '
        Me.lblscore.Location = New System.Drawing.Point(20, 335)
        Me.lblscore.Name = "lblscore"
        Me.lblscore.Size = New System.Drawing.Size(120, 20)
        Me.lblscore.TabIndex = 3
        Me.lblscore.Text = "Score"
        '
        'txtscore
        '
        Me.txtscore.Location = New System.Drawing.Point(150, 332)
        Me.txtscore.Name = "txtscore"
        Me.txtscore.Size = New System.Drawing.Size(100, 20)
        Me.txtscore.TabIndex = 4
        '
        'lblanssheet
        '
        Me.lblanssheet.Location = New System.Drawing.Point(20, 370)
        Me.lblanssheet.Name = "lblanssheet"
        Me.lblanssheet.Size = New System.Drawing.Size(125, 20)
        Me.lblanssheet.TabIndex = 5
        Me.lblanssheet.Text = "Corrected answer sheet"
        '
        'txtanssheet
        '
        Me.txtanssheet.Location = New System.Drawing.Point(150, 367)
        Me.txtanssheet.Name = "txtanssheet"
        Me.txtanssheet.Size = New System.Drawing.Size(400, 20)
        Me.txtanssheet.TabIndex = 6
        Me.txtanssheet.ReadOnly = True
        '
        'butbrowse
        '
        Me.butbrowse.Location = New System.Drawing.Point(560, 363)
        Me.butbrowse.Name = "butbrowse"
        Me.butbrowse.Size = New System.Drawing.Size(120, 28)
        Me.butbrowse.TabIndex = 7
        Me.butbrowse.Text = "Browse"
        '
        'butsave
        '
        Me.butsave.Location = New System.Drawing.Point(440, 415)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(120, 35)
        Me.butsave.TabIndex = 8
        Me.butsave.Text = "Save Correction"
        '
        'butclose
        '
        Me.butclose.Location = New System.Drawing.Point(570, 415)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(110, 35)
        Me.butclose.TabIndex = 9
        Me.butclose.Text = "Close"
        '
        'frmppecorrection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(700, 470)
        Me.Controls.Add(Me.lblexam)
        Me.Controls.Add(Me.cboexam)
        Me.Controls.Add(Me.dgresults)
        Me.Controls.Add(Me.lblscore)
        Me.Controls.Add(Me.txtscore)
        Me.Controls.Add(Me.lblanssheet)
        Me.Controls.Add(Me.txtanssheet)
        Me.Controls.Add(Me.butbrowse)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.butclose)
        Me.Name = "frmppecorrection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Correct Paper Pen Exam"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblexam As System.Windows.Forms.Label
    Friend WithEvents cboexam As System.Windows.Forms.ComboBox
    Friend WithEvents dgresults As System.Windows.Forms.DataGridView
    Friend WithEvents lblscore As System.Windows.Forms.Label
    Friend WithEvents txtscore As System.Windows.Forms.TextBox
    Friend WithEvents lblanssheet As System.Windows.Forms.Label
    Friend WithEvents txtanssheet As System.Windows.Forms.TextBox
    Friend WithEvents butbrowse As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
