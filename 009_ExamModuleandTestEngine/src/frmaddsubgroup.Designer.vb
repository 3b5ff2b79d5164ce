<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaddsubgroup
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
        Me.cboclass = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbosection = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtgroup = New System.Windows.Forms.TextBox()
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
        Me.Label1.Text = "Class:"
        Me.Controls.Add(Me.Label1)
        Me.cboclass.Location = New System.Drawing.Point(120, 32)
        Me.cboclass.Name = "cboclass"
        Me.cboclass.Size = New System.Drawing.Size(250, 21)
        Me.cboclass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboclass)
        Me.Label2.Location = New System.Drawing.Point(10, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Section:"
        Me.Controls.Add(Me.Label2)
        Me.cbosection.Location = New System.Drawing.Point(120, 67)
        Me.cbosection.Name = "cbosection"
        Me.cbosection.Size = New System.Drawing.Size(250, 21)
        Me.cbosection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cbosection)
        Me.Label3.Location = New System.Drawing.Point(10, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Text = "Group name:"
        Me.Controls.Add(Me.Label3)
        Me.txtgroup.Location = New System.Drawing.Point(120, 102)
        Me.txtgroup.Name = "txtgroup"
        Me.txtgroup.Size = New System.Drawing.Size(250, 22)
        Me.txtgroup.Text = ""
        Me.Controls.Add(Me.txtgroup)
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
        Me.Name = "frmaddsubgroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Group"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboclass As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbosection As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtgroup As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
