<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmstartexam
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
        Me.components = New System.ComponentModel.Container()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.lblcandname = New System.Windows.Forms.Label()
        Me.lbltime1 = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.lblquesno = New System.Windows.Forms.Label()
        Me.rtxtquestion = New System.Windows.Forms.RichTextBox()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butfinish = New System.Windows.Forms.Button()
        Me.tmrexamtime = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblexamname
        '
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(12, 9)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(560, 32)
        Me.lblexamname.TabIndex = 0
        '
        'lblcandname
        '
        Me.lblcandname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(14, 45)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(558, 23)
        Me.lblcandname.TabIndex = 1
        '
        'lbltime1
        '
        Me.lbltime1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime1.Location = New System.Drawing.Point(590, 14)
        Me.lbltime1.Name = "lbltime1"
        Me.lbltime1.Size = New System.Drawing.Size(90, 23)
        Me.lbltime1.TabIndex = 2
        Me.lbltime1.Text = "Time left:"
        '
        'lbltime
        '
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(680, 9)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(110, 30)
        Me.lbltime.TabIndex = 3
        '
        'lblquesno
        '
        Me.lblquesno.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquesno.Location = New System.Drawing.Point(14, 78)
        Me.lblquesno.Name = "lblquesno"
        Me.lblquesno.Size = New System.Drawing.Size(558, 23)
        Me.lblquesno.TabIndex = 4
        '
        'rtxtquestion
        '
        Me.rtxtquestion.BackColor = System.Drawing.Color.White
        Me.rtxtquestion.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtquestion.Location = New System.Drawing.Point(14, 106)
        Me.rtxtquestion.Name = "rtxtquestion"
        Me.rtxtquestion.ReadOnly = True
        Me.rtxtquestion.Size = New System.Drawing.Size(776, 330)
        Me.rtxtquestion.TabIndex = 5
        Me.rtxtquestion.Text = ""
        '
        'lblstatus
        '
        Me.lblstatus.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatus.Location = New System.Drawing.Point(14, 444)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(776, 40)
        Me.lblstatus.TabIndex = 6
        '
        'butprevious
        '
        Me.butprevious.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(14, 492)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(100, 30)
        Me.butprevious.TabIndex = 7
        Me.butprevious.Text = "&Previous"
        '
        'butnext
        '
        Me.butnext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(124, 492)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(100, 30)
        Me.butnext.TabIndex = 8
        Me.butnext.Text = "&Next"
        '
        'butfinish
        '
        Me.butfinish.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butfinish.Location = New System.Drawing.Point(660, 492)
        Me.butfinish.Name = "butfinish"
        Me.butfinish.Size = New System.Drawing.Size(130, 30)
        Me.butfinish.TabIndex = 9
        Me.butfinish.Text = "&Finish Exam"
        '
        'tmrexamtime
        '
        Me.tmrexamtime.Interval = 1000
        '
        'frmstartexam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(804, 534)
        Me.Controls.Add(Me.lblexamname)
        Me.Controls.Add(Me.lblcandname)
        Me.Controls.Add(Me.lbltime1)
        Me.Controls.Add(Me.lbltime)
        Me.Controls.Add(Me.lblquesno)
        Me.Controls.Add(Me.rtxtquestion)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.butprevious)
        Me.Controls.Add(Me.butnext)
        Me.Controls.Add(Me.butfinish)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmstartexam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Paper Exam"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents lblcandname As System.Windows.Forms.Label
    Friend WithEvents lbltime1 As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lblquesno As System.Windows.Forms.Label
    Friend WithEvents rtxtquestion As System.Windows.Forms.RichTextBox
    Friend WithEvents lblstatus As System.Windows.Forms.Label
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butfinish As System.Windows.Forms.Button
    Friend WithEvents tmrexamtime As System.Windows.Forms.Timer
End Class
