<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexaminfo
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
       Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexaminfo))
       Me.lblexamname = New System.Windows.Forms.Label()
       Me.lblexamnumber = New System.Windows.Forms.Label()
       Me.lblauthorname = New System.Windows.Forms.Label()
       Me.lblcompanyname = New System.Windows.Forms.Label()
       Me.txtexamname = New System.Windows.Forms.TextBox()
       Me.txtexamnumber = New System.Windows.Forms.TextBox()
       Me.txtauthorname = New System.Windows.Forms.TextBox()
       Me.txtcompanyname = New System.Windows.Forms.TextBox()
       Me.butok = New System.Windows.Forms.Button()
       Me.butcancel = New System.Windows.Forms.Button()
       Me.Label4 = New System.Windows.Forms.Label()
       Me.Label5 = New System.Windows.Forms.Label()
       Me.Panel1 = New System.Windows.Forms.Panel()
       Me.lblexammode = New System.Windows.Forms.Label()
       Me.rdooffline = New System.Windows.Forms.RadioButton()
       Me.butselcandforexam = New System.Windows.Forms.Button()
       Me.rdoonline = New System.Windows.Forms.RadioButton()
       Me.lblhelp = New System.Windows.Forms.LinkLabel()
       Me.lbltemptext = New System.Windows.Forms.Label()
       Me.lblcurserver = New System.Windows.Forms.Label()
       Me.Panel1.SuspendLayout()
       Me.SuspendLayout()
       '
       'lblexamname
       '
       Me.lblexamname.AutoSize = True
       Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblexamname.Location = New System.Drawing.Point(71, 75)
       Me.lblexamname.Name = "lblexamname"
       Me.lblexamname.Size = New System.Drawing.Size(92, 20)
       Me.lblexamname.TabIndex = 0
       Me.lblexamname.Text = "Exam Name:"
       '
       'lblexamnumber
       '
       Me.lblexamnumber.AutoSize = True
       Me.lblexamnumber.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblexamnumber.Location = New System.Drawing.Point(74, 120)
       Me.lblexamnumber.Name = "lblexamnumber"
       Me.lblexamnumber.Size = New System.Drawing.Size(116, 20)
       Me.lblexamnumber.TabIndex = 1
       Me.lblexamnumber.Text = "Exam Number: *"
       '
       'lblauthorname
       '
       Me.lblauthorname.AutoSize = True
       Me.lblauthorname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblauthorname.Location = New System.Drawing.Point(74, 164)
       Me.lblauthorname.Name = "lblauthorname"
       Me.lblauthorname.Size = New System.Drawing.Size(101, 20)
       Me.lblauthorname.TabIndex = 2
       Me.lblauthorname.Text = "Author Name:"
       '
       'lblcompanyname
       '
       Me.lblcompanyname.AutoSize = True
       Me.lblcompanyname.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblcompanyname.Location = New System.Drawing.Point(259, 288)
       Me.lblcompanyname.Name = "lblcompanyname"
       Me.lblcompanyname.Size = New System.Drawing.Size(133, 20)
       Me.lblcompanyname.TabIndex = 3
       Me.lblcompanyname.Text = "Company Name: *"
       Me.lblcompanyname.Visible = False
       '
       'txtexamname
       '
       Me.txtexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txtexamname.Location = New System.Drawing.Point(232, 72)
       Me.txtexamname.MaxLength = 25
       Me.txtexamname.Name = "txtexamname"
       Me.txtexamname.Size = New System.Drawing.Size(354, 27)
       Me.txtexamname.TabIndex = 4
       '
       'txtexamnumber
       '
       Me.txtexamnumber.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txtexamnumber.Location = New System.Drawing.Point(232, 118)
       Me.txtexamnumber.MaxLength = 25
       Me.txtexamnumber.Name = "txtexamnumber"
       Me.txtexamnumber.Size = New System.Drawing.Size(354, 27)
       Me.txtexamnumber.TabIndex = 5
       '
       'txtauthorname
       '
       Me.txtauthorname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txtauthorname.Location = New System.Drawing.Point(232, 164)
       Me.txtauthorname.MaxLength = 25
       Me.txtauthorname.Name = "txtauthorname"
       Me.txtauthorname.Size = New System.Drawing.Size(354, 27)
       Me.txtauthorname.TabIndex = 6
       '
       'txtcompanyname
       '
       Me.txtcompanyname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txtcompanyname.Location = New System.Drawing.Point(263, 290)
       Me.txtcompanyname.MaxLength = 25
       Me.txtcompanyname.Name = "txtcompanyname"
       Me.txtcompanyname.Size = New System.Drawing.Size(354, 22)
       Me.txtcompanyname.TabIndex = 7
       Me.txtcompanyname.Visible = False
       '
       'butok
       '
       Me.butok.BackColor = System.Drawing.SystemColors.Control
       Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.butok.Location = New System.Drawing.Point(470, 206)
       Me.butok.Name = "butok"
       Me.butok.Size = New System.Drawing.Size(86, 29)
       Me.butok.TabIndex = 8
       Me.butok.Text = "OK"
       Me.butok.UseVisualStyleBackColor = False
       '
       'butcancel
       '
       Me.butcancel.BackColor = System.Drawing.SystemColors.Control
       Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.butcancel.Location = New System.Drawing.Point(562, 206)
       Me.butcancel.Name = "butcancel"
       Me.butcancel.Size = New System.Drawing.Size(86, 29)
       Me.butcancel.TabIndex = 9
       Me.butcancel.Text = "Cancel"
       Me.butcancel.UseVisualStyleBackColor = False
       '
       'Label4
       '
       Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
       Me.Label4.AutoSize = True
       Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.Label4.Location = New System.Drawing.Point(33, 211)
       Me.Label4.Name = "Label4"
       Me.Label4.Size = New System.Drawing.Size(42, 17)
       Me.Label4.TabIndex = 18
       Me.Label4.Text = "Note:"
       '
       'Label5
       '
       Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
       Me.Label5.AutoSize = True
       Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.Label5.Location = New System.Drawing.Point(81, 211)
       Me.Label5.Name = "Label5"
       Me.Label5.Size = New System.Drawing.Size(104, 17)
       Me.Label5.TabIndex = 19
       Me.Label5.Text = "* Optional field"
       '
       'Panel1
       '
       Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
       Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.Panel1.Controls.Add(Me.lblexammode)
       Me.Panel1.Controls.Add(Me.rdooffline)
       Me.Panel1.Controls.Add(Me.rdoonline)
       Me.Panel1.Controls.Add(Me.lblexamname)
       Me.Panel1.Controls.Add(Me.Label5)
       Me.Panel1.Controls.Add(Me.txtexamname)
       Me.Panel1.Controls.Add(Me.Label4)
       Me.Panel1.Controls.Add(Me.lblexamnumber)
       Me.Panel1.Controls.Add(Me.butcancel)
       Me.Panel1.Controls.Add(Me.txtexamnumber)
       Me.Panel1.Controls.Add(Me.butok)
       Me.Panel1.Controls.Add(Me.lblauthorname)
       Me.Panel1.Controls.Add(Me.txtcompanyname)
       Me.Panel1.Controls.Add(Me.txtauthorname)
       Me.Panel1.Controls.Add(Me.lblcompanyname)
       Me.Panel1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.Panel1.Location = New System.Drawing.Point(38, 79)
       Me.Panel1.Name = "Panel1"
       Me.Panel1.Size = New System.Drawing.Size(717, 262)
       Me.Panel1.TabIndex = 20
       '
       'lblexammode
       '
       Me.lblexammode.AutoSize = True
       Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblexammode.Location = New System.Drawing.Point(71, 23)
       Me.lblexammode.Name = "lblexammode"
       Me.lblexammode.Size = New System.Drawing.Size(83, 20)
       Me.lblexammode.TabIndex = 59
       Me.lblexammode.Text = "Exam Type:"
       '
       'rdooffline
       '
       Me.rdooffline.AutoSize = True
       Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.rdooffline.Location = New System.Drawing.Point(328, 23)
       Me.rdooffline.Name = "rdooffline"
       Me.rdooffline.Size = New System.Drawing.Size(131, 24)
       Me.rdooffline.TabIndex = 61
       Me.rdooffline.TabStop = True
       Me.rdooffline.Text = "Paper Pen Exam"
       Me.rdooffline.UseVisualStyleBackColor = True
       '
       'butselcandforexam
       '
       Me.butselcandforexam.BackColor = System.Drawing.SystemColors.Control
       Me.butselcandforexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.butselcandforexam.Location = New System.Drawing.Point(150, 350)
       Me.butselcandforexam.Name = "butselcandforexam"
       Me.butselcandforexam.Size = New System.Drawing.Size(217, 29)
       Me.butselcandforexam.TabIndex = 20
       Me.butselcandforexam.Text = "Select Candidates for exam"
       Me.butselcandforexam.UseVisualStyleBackColor = False
       Me.butselcandforexam.Visible = False
       '
       'rdoonline
       '
       Me.rdoonline.AutoSize = True
       Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.rdoonline.Location = New System.Drawing.Point(232, 23)
       Me.rdoonline.Name = "rdoonline"
       Me.rdoonline.Size = New System.Drawing.Size(70, 24)
       Me.rdoonline.TabIndex = 60
       Me.rdoonline.TabStop = True
       Me.rdoonline.Text = "Online"
       Me.rdoonline.UseVisualStyleBackColor = True
       '
       'lblhelp
       '
       Me.lblhelp.AutoSize = True
       Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblhelp.Location = New System.Drawing.Point(35, 356)
       Me.lblhelp.Name = "lblhelp"
       Me.lblhelp.Size = New System.Drawing.Size(35, 17)
       Me.lblhelp.TabIndex = 21
       Me.lblhelp.TabStop = True
       Me.lblhelp.Text = "Help"
       '
       'lbltemptext
       '
       Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.None
       Me.lbltemptext.AutoSize = True
       Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lbltemptext.Location = New System.Drawing.Point(298, 37)
       Me.lbltemptext.Name = "lbltemptext"
       Me.lbltemptext.Size = New System.Drawing.Size(188, 32)
       Me.lbltemptext.TabIndex = 24
       Me.lbltemptext.Text = "Add New Exam"
       '
       'lblcurserver
       '
       Me.lblcurserver.AutoSize = True
       Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.lblcurserver.Location = New System.Drawing.Point(500, 9)
       Me.lblcurserver.Name = "lblcurserver"
       Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
       Me.lblcurserver.TabIndex = 58
       Me.lblcurserver.Text = "Currently using:"
       '
       'frmexaminfo
       '
       Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
       Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
       Me.BackColor = System.Drawing.SystemColors.Window
       Me.ClientSize = New System.Drawing.Size(790, 389)
       Me.Controls.Add(Me.lblcurserver)
       Me.Controls.Add(Me.lbltemptext)
       Me.Controls.Add(Me.butselcandforexam)
       Me.Controls.Add(Me.lblhelp)
       Me.Controls.Add(Me.Panel1)
       Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
       Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
       Me.MaximizeBox = False
       Me.MinimizeBox = False
       Me.Name = "frmexaminfo"
       Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
       Me.Text = "Add New Exam"
       Me.Panel1.ResumeLayout(False)
       Me.Panel1.PerformLayout()
       Me.ResumeLayout(False)
       Me.PerformLayout()

    End Sub
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents lblexamnumber As System.Windows.Forms.Label
    Friend WithEvents lblauthorname As System.Windows.Forms.Label
    Friend WithEvents lblcompanyname As System.Windows.Forms.Label
    Friend WithEvents txtexamname As System.Windows.Forms.TextBox
    Friend WithEvents txtexamnumber As System.Windows.Forms.TextBox
    Friend WithEvents txtauthorname As System.Windows.Forms.TextBox
    Friend WithEvents txtcompanyname As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butselcandforexam As System.Windows.Forms.Button
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
End Class
