<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcreatesubtest
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboexam = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtsubtest = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtnoofques = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(400, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.Label1.Location = New System.Drawing.Point(10, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "Exam:"
        Me.Controls.Add(Me.Label1)
        Me.cboexam.Location = New System.Drawing.Point(130, 32)
        Me.cboexam.Name = "cboexam"
        Me.cboexam.Size = New System.Drawing.Size(250, 21)
        Me.cboexam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboexam)
        Me.Label2.Location = New System.Drawing.Point(10, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 20)
        Me.Label2.Text = "Test module name:"
        Me.Controls.Add(Me.Label2)
        Me.txtsubtest.Location = New System.Drawing.Point(130, 67)
        Me.txtsubtest.Name = "txtsubtest"
        Me.txtsubtest.Size = New System.Drawing.Size(250, 22)
        Me.txtsubtest.Text = ""
        Me.Controls.Add(Me.txtsubtest)
        Me.Label3.Location = New System.Drawing.Point(10, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 20)
        Me.Label3.Text = "No. of questions:"
        Me.Controls.Add(Me.Label3)
        Me.txtnoofques.Location = New System.Drawing.Point(130, 102)
        Me.txtnoofques.Name = "txtnoofques"
        Me.txtnoofques.Size = New System.Drawing.Size(60, 22)
        Me.txtnoofques.Text = ""
        Me.Controls.Add(Me.txtnoofques)
        Me.butok.Location = New System.Drawing.Point(200, 150)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(90, 28)
        Me.butok.Text = "OK"
        Me.Controls.Add(Me.butok)
        Me.butcancel.Location = New System.Drawing.Point(300, 150)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(90, 28)
        Me.butcancel.Text = "Cancel"
        Me.Controls.Add(Me.butcancel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 205)
        Me.Name = "frmcreatesubtest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Test Module"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboexam As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtsubtest As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtnoofques As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
