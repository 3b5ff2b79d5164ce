<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmpaperconf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmpaperconf))
        Me.panelexamconf = New System.Windows.Forms.Panel()
        Me.chkvideocasting = New System.Windows.Forms.CheckBox()
        Me.butclose = New System.Windows.Forms.Button()
        Me.chkimagecasting = New System.Windows.Forms.CheckBox()
        Me.butupdateandclose = New System.Windows.Forms.Button()
        Me.chkotp = New System.Windows.Forms.CheckBox()
        Me.chkgeoloc = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtmintime = New System.Windows.Forms.TextBox()
        Me.lblmintime = New System.Windows.Forms.Label()
        Me.txtmaxtime = New System.Windows.Forms.TextBox()
        Me.lblmaxtime = New System.Windows.Forms.Label()
        Me.panelexamconf.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelexamconf
        '
        Me.panelexamconf.BackColor = System.Drawing.Color.GhostWhite
        Me.panelexamconf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelexamconf.Controls.Add(Me.txtmintime)
        Me.panelexamconf.Controls.Add(Me.lblmintime)
        Me.panelexamconf.Controls.Add(Me.txtmaxtime)
        Me.panelexamconf.Controls.Add(Me.lblmaxtime)
        Me.panelexamconf.Controls.Add(Me.chkvideocasting)
        Me.panelexamconf.Controls.Add(Me.chkimagecasting)
        Me.panelexamconf.Controls.Add(Me.chkotp)
        Me.panelexamconf.Controls.Add(Me.chkgeoloc)
        Me.panelexamconf.Location = New System.Drawing.Point(12, 61)
        Me.panelexamconf.Name = "panelexamconf"
        Me.panelexamconf.Size = New System.Drawing.Size(601, 193)
        Me.panelexamconf.TabIndex = 57
        '
        'chkvideocasting
        '
        Me.chkvideocasting.AutoSize = True
        Me.chkvideocasting.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkvideocasting.Location = New System.Drawing.Point(151, 142)
        Me.chkvideocasting.Name = "chkvideocasting"
        Me.chkvideocasting.Size = New System.Drawing.Size(144, 24)
        Me.chkvideocasting.TabIndex = 3
        Me.chkvideocasting.Text = "Screen Recording"
        Me.chkvideocasting.UseVisualStyleBackColor = True
        '
        'butclose
        '
        Me.butclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(490, 266)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(123, 27)
        Me.butclose.TabIndex = 25
        Me.butclose.Text = "Cancel"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'chkimagecasting
        '
        Me.chkimagecasting.AutoSize = True
        Me.chkimagecasting.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkimagecasting.Location = New System.Drawing.Point(18, 142)
        Me.chkimagecasting.Name = "chkimagecasting"
        Me.chkimagecasting.Size = New System.Drawing.Size(121, 24)
        Me.chkimagecasting.TabIndex = 2
        Me.chkimagecasting.Text = "Image casting"
        Me.chkimagecasting.UseVisualStyleBackColor = True
        '
        'butupdateandclose
        '
        Me.butupdateandclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butupdateandclose.BackColor = System.Drawing.SystemColors.Control
        Me.butupdateandclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butupdateandclose.Location = New System.Drawing.Point(361, 266)
        Me.butupdateandclose.Name = "butupdateandclose"
        Me.butupdateandclose.Size = New System.Drawing.Size(123, 27)
        Me.butupdateandclose.TabIndex = 24
        Me.butupdateandclose.Text = "Update && Close"
        Me.butupdateandclose.UseVisualStyleBackColor = False
        '
        'chkotp
        '
        Me.chkotp.AutoSize = True
        Me.chkotp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkotp.Location = New System.Drawing.Point(151, 106)
        Me.chkotp.Name = "chkotp"
        Me.chkotp.Size = New System.Drawing.Size(54, 24)
        Me.chkotp.TabIndex = 1
        Me.chkotp.Text = "OTP"
        Me.chkotp.UseVisualStyleBackColor = True
        '
        'chkgeoloc
        '
        Me.chkgeoloc.AutoSize = True
        Me.chkgeoloc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkgeoloc.Location = New System.Drawing.Point(18, 106)
        Me.chkgeoloc.Name = "chkgeoloc"
        Me.chkgeoloc.Size = New System.Drawing.Size(116, 24)
        Me.chkgeoloc.TabIndex = 0
        Me.chkgeoloc.Text = "Geo Location"
        Me.chkgeoloc.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 32)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Exam Configuration"
        '
        'txtmintime
        '
        Me.txtmintime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmintime.Location = New System.Drawing.Point(115, 54)
        Me.txtmintime.Name = "txtmintime"
        Me.txtmintime.Size = New System.Drawing.Size(180, 27)
        Me.txtmintime.TabIndex = 29
        '
        'lblmintime
        '
        Me.lblmintime.AutoSize = True
        Me.lblmintime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmintime.Location = New System.Drawing.Point(14, 58)
        Me.lblmintime.Name = "lblmintime"
        Me.lblmintime.Size = New System.Drawing.Size(74, 20)
        Me.lblmintime.TabIndex = 28
        Me.lblmintime.Text = "Min Time:"
        '
        'txtmaxtime
        '
        Me.txtmaxtime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxtime.Location = New System.Drawing.Point(115, 16)
        Me.txtmaxtime.Name = "txtmaxtime"
        Me.txtmaxtime.Size = New System.Drawing.Size(180, 27)
        Me.txtmaxtime.TabIndex = 27
        '
        'lblmaxtime
        '
        Me.lblmaxtime.AutoSize = True
        Me.lblmaxtime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxtime.Location = New System.Drawing.Point(14, 19)
        Me.lblmaxtime.Name = "lblmaxtime"
        Me.lblmaxtime.Size = New System.Drawing.Size(74, 20)
        Me.lblmaxtime.TabIndex = 26
        Me.lblmaxtime.Text = "Max time:"
        '
        'frmpaperconf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(641, 313)
        Me.Controls.Add(Me.panelexamconf)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butupdateandclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmpaperconf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Paper Configuration"
        Me.panelexamconf.ResumeLayout(False)
        Me.panelexamconf.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panelexamconf As System.Windows.Forms.Panel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butupdateandclose As System.Windows.Forms.Button
    Friend WithEvents chkvideocasting As System.Windows.Forms.CheckBox
    Friend WithEvents chkimagecasting As System.Windows.Forms.CheckBox
    Friend WithEvents chkotp As System.Windows.Forms.CheckBox
    Friend WithEvents chkgeoloc As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtmintime As System.Windows.Forms.TextBox
    Friend WithEvents lblmintime As System.Windows.Forms.Label
    Friend WithEvents txtmaxtime As System.Windows.Forms.TextBox
    Friend WithEvents lblmaxtime As System.Windows.Forms.Label
End Class
