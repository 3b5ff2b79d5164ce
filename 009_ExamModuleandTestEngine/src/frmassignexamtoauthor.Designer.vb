<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmassignexamtoauthor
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
        Me.cboauthor = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chklstexams = New System.Windows.Forms.CheckedListBox()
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
        Me.Label1.Text = "Author:"
        Me.Controls.Add(Me.Label1)
        Me.cboauthor.Location = New System.Drawing.Point(120, 32)
        Me.cboauthor.Name = "cboauthor"
        Me.cboauthor.Size = New System.Drawing.Size(280, 21)
        Me.cboauthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboauthor)
        Me.Label2.Location = New System.Drawing.Point(10, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Exams:"
        Me.Controls.Add(Me.Label2)
        Me.chklstexams.Location = New System.Drawing.Point(10, 85)
        Me.chklstexams.Name = "chklstexams"
        Me.chklstexams.Size = New System.Drawing.Size(390, 220)
        Me.chklstexams.CheckOnClick = True
        Me.Controls.Add(Me.chklstexams)
        Me.butok.Location = New System.Drawing.Point(200, 320)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(90, 28)
        Me.butok.Text = "OK"
        Me.Controls.Add(Me.butok)
        Me.butcancel.Location = New System.Drawing.Point(300, 320)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(90, 28)
        Me.butcancel.Text = "Cancel"
        Me.Controls.Add(Me.butcancel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 370)
        Me.Name = "frmassignexamtoauthor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Assign Exam to Author"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboauthor As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chklstexams As System.Windows.Forms.CheckedListBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
