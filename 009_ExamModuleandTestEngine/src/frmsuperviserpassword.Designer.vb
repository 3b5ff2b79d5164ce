<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsuperviserpassword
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
        Me.txtfname = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtlname = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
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
        Me.Label1.Text = "First name:"
        Me.Controls.Add(Me.Label1)
        Me.txtfname.Location = New System.Drawing.Point(120, 32)
        Me.txtfname.Name = "txtfname"
        Me.txtfname.Size = New System.Drawing.Size(250, 22)
        Me.txtfname.Text = ""
        Me.Controls.Add(Me.txtfname)
        Me.Label2.Location = New System.Drawing.Point(10, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Last name:"
        Me.Controls.Add(Me.Label2)
        Me.txtlname.Location = New System.Drawing.Point(120, 62)
        Me.txtlname.Name = "txtlname"
        Me.txtlname.Size = New System.Drawing.Size(250, 22)
        Me.txtlname.Text = ""
        Me.Controls.Add(Me.txtlname)
        Me.Label3.Location = New System.Drawing.Point(10, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Text = "E-mail:"
        Me.Controls.Add(Me.Label3)
        Me.txtemail.Location = New System.Drawing.Point(120, 92)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(250, 22)
        Me.txtemail.Text = ""
        Me.Controls.Add(Me.txtemail)
        Me.Label4.Location = New System.Drawing.Point(10, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.Text = "Password:"
        Me.Controls.Add(Me.Label4)
        Me.txtpassword.Location = New System.Drawing.Point(120, 122)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(250, 22)
        Me.txtpassword.Text = ""
        Me.txtpassword.UseSystemPasswordChar = True
        Me.Controls.Add(Me.txtpassword)
        Me.butok.Location = New System.Drawing.Point(200, 175)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(90, 28)
        Me.butok.Text = "OK"
        Me.Controls.Add(Me.butok)
        Me.butcancel.Location = New System.Drawing.Point(300, 175)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(90, 28)
        Me.butcancel.Text = "Cancel"
        Me.Controls.Add(Me.butcancel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 230)
        Me.Name = "frmsuperviserpassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Supervisor"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtfname As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtlname As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
