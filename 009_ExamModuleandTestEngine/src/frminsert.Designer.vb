<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frminsert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frminsert))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdopdftype = New System.Windows.Forms.RadioButton()
        Me.rdohtmltype = New System.Windows.Forms.RadioButton()
        Me.rdofillinblanktype1 = New System.Windows.Forms.RadioButton()
        Me.rdohotspot = New System.Windows.Forms.RadioButton()
        Me.rdotestlet = New System.Windows.Forms.RadioButton()
        Me.rdodndtype3 = New System.Windows.Forms.RadioButton()
        Me.rdodndtype2 = New System.Windows.Forms.RadioButton()
        Me.rdodndtype1 = New System.Windows.Forms.RadioButton()
        Me.rdomcma = New System.Windows.Forms.RadioButton()
        Me.rdomcsa = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butselandclose = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rdopdftype)
        Me.Panel1.Controls.Add(Me.rdohtmltype)
        Me.Panel1.Controls.Add(Me.rdofillinblanktype1)
        Me.Panel1.Controls.Add(Me.rdohotspot)
        Me.Panel1.Controls.Add(Me.rdotestlet)
        Me.Panel1.Controls.Add(Me.rdodndtype3)
        Me.Panel1.Controls.Add(Me.rdodndtype2)
        Me.Panel1.Controls.Add(Me.rdodndtype1)
        Me.Panel1.Controls.Add(Me.rdomcma)
        Me.Panel1.Controls.Add(Me.rdomcsa)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(29, 71)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 194)
        Me.Panel1.TabIndex = 1
        '
        'rdopdftype
        '
        Me.rdopdftype.AutoSize = True
        Me.rdopdftype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdopdftype.Location = New System.Drawing.Point(30, 168)
        Me.rdopdftype.Name = "rdopdftype"
        Me.rdopdftype.Size = New System.Drawing.Size(88, 24)
        Me.rdopdftype.TabIndex = 25
        Me.rdopdftype.TabStop = True
        Me.rdopdftype.Text = "PDF Type"
        Me.rdopdftype.UseVisualStyleBackColor = True
        '
        'rdohtmltype
        '
        Me.rdohtmltype.AutoSize = True
        Me.rdohtmltype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdohtmltype.Location = New System.Drawing.Point(30, 138)
        Me.rdohtmltype.Name = "rdohtmltype"
        Me.rdohtmltype.Size = New System.Drawing.Size(101, 24)
        Me.rdohtmltype.TabIndex = 24
        Me.rdohtmltype.TabStop = True
        Me.rdohtmltype.Text = "HTML Type"
        Me.rdohtmltype.UseVisualStyleBackColor = True
        '
        'rdofillinblanktype1
        '
        Me.rdofillinblanktype1.AutoSize = True
        Me.rdofillinblanktype1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdofillinblanktype1.Location = New System.Drawing.Point(30, 355)
        Me.rdofillinblanktype1.Name = "rdofillinblanktype1"
        Me.rdofillinblanktype1.Size = New System.Drawing.Size(180, 21)
        Me.rdofillinblanktype1.TabIndex = 23
        Me.rdofillinblanktype1.TabStop = True
        Me.rdofillinblanktype1.Text = "FillinBlankType1 question"
        Me.rdofillinblanktype1.UseVisualStyleBackColor = True
        Me.rdofillinblanktype1.Visible = False
        '
        'rdohotspot
        '
        Me.rdohotspot.AutoSize = True
        Me.rdohotspot.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdohotspot.Location = New System.Drawing.Point(30, 328)
        Me.rdohotspot.Name = "rdohotspot"
        Me.rdohotspot.Size = New System.Drawing.Size(73, 21)
        Me.rdohotspot.TabIndex = 18
        Me.rdohotspot.TabStop = True
        Me.rdohotspot.Text = "Hotspot"
        Me.rdohotspot.UseVisualStyleBackColor = True
        Me.rdohotspot.Visible = False
        '
        'rdotestlet
        '
        Me.rdotestlet.AutoSize = True
        Me.rdotestlet.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdotestlet.Location = New System.Drawing.Point(30, 292)
        Me.rdotestlet.Name = "rdotestlet"
        Me.rdotestlet.Size = New System.Drawing.Size(64, 21)
        Me.rdotestlet.TabIndex = 17
        Me.rdotestlet.TabStop = True
        Me.rdotestlet.Text = "Testlet"
        Me.rdotestlet.UseVisualStyleBackColor = True
        Me.rdotestlet.Visible = False
        '
        'rdodndtype3
        '
        Me.rdodndtype3.AutoSize = True
        Me.rdodndtype3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype3.Location = New System.Drawing.Point(30, 265)
        Me.rdodndtype3.Name = "rdodndtype3"
        Me.rdodndtype3.Size = New System.Drawing.Size(233, 21)
        Me.rdodndtype3.TabIndex = 16
        Me.rdodndtype3.TabStop = True
        Me.rdodndtype3.Text = "Drag and Drop Type3 (Text based2)"
        Me.rdodndtype3.UseVisualStyleBackColor = True
        Me.rdodndtype3.Visible = False
        '
        'rdodndtype2
        '
        Me.rdodndtype2.AutoSize = True
        Me.rdodndtype2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype2.Location = New System.Drawing.Point(28, 227)
        Me.rdodndtype2.Name = "rdodndtype2"
        Me.rdodndtype2.Size = New System.Drawing.Size(233, 21)
        Me.rdodndtype2.TabIndex = 15
        Me.rdodndtype2.TabStop = True
        Me.rdodndtype2.Text = "Drag and Drop Type2 (Text based1)"
        Me.rdodndtype2.UseVisualStyleBackColor = True
        Me.rdodndtype2.Visible = False
        '
        'rdodndtype1
        '
        Me.rdodndtype1.AutoSize = True
        Me.rdodndtype1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype1.Location = New System.Drawing.Point(28, 190)
        Me.rdodndtype1.Name = "rdodndtype1"
        Me.rdodndtype1.Size = New System.Drawing.Size(231, 21)
        Me.rdodndtype1.TabIndex = 14
        Me.rdodndtype1.TabStop = True
        Me.rdodndtype1.Text = "Drag and Drop Type1 (Image Type)"
        Me.rdodndtype1.UseVisualStyleBackColor = True
        Me.rdodndtype1.Visible = False
        '
        'rdomcma
        '
        Me.rdomcma.AutoSize = True
        Me.rdomcma.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcma.Location = New System.Drawing.Point(30, 100)
        Me.rdomcma.Name = "rdomcma"
        Me.rdomcma.Size = New System.Drawing.Size(242, 24)
        Me.rdomcma.TabIndex = 12
        Me.rdomcma.TabStop = True
        Me.rdomcma.Text = "Multiple Choice Multiple Answer"
        Me.rdomcma.UseVisualStyleBackColor = True
        '
        'rdomcsa
        '
        Me.rdomcsa.AutoSize = True
        Me.rdomcsa.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcsa.Location = New System.Drawing.Point(30, 60)
        Me.rdomcsa.Name = "rdomcsa"
        Me.rdomcsa.Size = New System.Drawing.Size(228, 24)
        Me.rdomcsa.TabIndex = 11
        Me.rdomcsa.TabStop = True
        Me.rdomcsa.Text = "Multiple Choice Single Answer"
        Me.rdomcsa.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(437, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the question type for which you want to insert question"
        '
        'butselandclose
        '
        Me.butselandclose.BackColor = System.Drawing.SystemColors.Control
        Me.butselandclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butselandclose.Location = New System.Drawing.Point(383, 282)
        Me.butselandclose.Name = "butselandclose"
        Me.butselandclose.Size = New System.Drawing.Size(118, 29)
        Me.butselandclose.TabIndex = 21
        Me.butselandclose.Text = "Select and Close"
        Me.butselandclose.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(507, 282)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(118, 29)
        Me.butcancel.TabIndex = 22
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(220, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(203, 32)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Insert Questions"
        '
        'frminsert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(653, 329)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butselandclose)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frminsert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Insert Questions"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdotestlet As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcma As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcsa As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butselandclose As System.Windows.Forms.Button
    Friend WithEvents rdohotspot As System.Windows.Forms.RadioButton
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents rdofillinblanktype1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdohtmltype As System.Windows.Forms.RadioButton
    Friend WithEvents rdopdftype As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As Label
End Class
