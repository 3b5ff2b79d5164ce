<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmauthorpenpaper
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
        Me.lblexam = New System.Windows.Forms.Label()
        Me.rdomcsa = New System.Windows.Forms.RadioButton()
        Me.rdohtmltype = New System.Windows.Forms.RadioButton()
        Me.rdopdftype = New System.Windows.Forms.RadioButton()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.buteditdelete = New System.Windows.Forms.Button()
        Me.butreview = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(400, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.lblexam.Location = New System.Drawing.Point(10, 30)
        Me.lblexam.Name = "lblexam"
        Me.lblexam.Size = New System.Drawing.Size(400, 20)
        Me.lblexam.Text = ""
        Me.Controls.Add(Me.lblexam)
        Me.rdomcsa.Location = New System.Drawing.Point(20, 60)
        Me.rdomcsa.Name = "rdomcsa"
        Me.rdomcsa.Size = New System.Drawing.Size(200, 24)
        Me.rdomcsa.Text = "Single choice (S)"
        Me.rdomcsa.Checked = True
        Me.Controls.Add(Me.rdomcsa)
        Me.rdohtmltype.Location = New System.Drawing.Point(20, 90)
        Me.rdohtmltype.Name = "rdohtmltype"
        Me.rdohtmltype.Size = New System.Drawing.Size(200, 24)
        Me.rdohtmltype.Text = "HTML type (HT)"
        Me.Controls.Add(Me.rdohtmltype)
        Me.rdopdftype.Location = New System.Drawing.Point(20, 120)
        Me.rdopdftype.Name = "rdopdftype"
        Me.rdopdftype.Size = New System.Drawing.Size(200, 24)
        Me.rdopdftype.Text = "PDF type (PDF)"
        Me.Controls.Add(Me.rdopdftype)
        Me.butaddnew.Location = New System.Drawing.Point(250, 60)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(130, 28)
        Me.butaddnew.Text = "Add New/Insert"
        Me.Controls.Add(Me.butaddnew)
        Me.buteditdelete.Location = New System.Drawing.Point(250, 95)
        Me.buteditdelete.Name = "buteditdelete"
        Me.buteditdelete.Size = New System.Drawing.Size(130, 28)
        Me.buteditdelete.Text = "Edit/Delete"
        Me.Controls.Add(Me.buteditdelete)
        Me.butreview.Location = New System.Drawing.Point(250, 130)
        Me.butreview.Name = "butreview"
        Me.butreview.Size = New System.Drawing.Size(130, 28)
        Me.butreview.Text = "Review"
        Me.Controls.Add(Me.butreview)
        Me.butclose.Location = New System.Drawing.Point(250, 175)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(130, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 215)
        Me.Name = "frmauthorpenpaper"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Paper Pen Exam - Author/Question Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lblexam As System.Windows.Forms.Label
    Friend WithEvents rdomcsa As System.Windows.Forms.RadioButton
    Friend WithEvents rdohtmltype As System.Windows.Forms.RadioButton
    Friend WithEvents rdopdftype As System.Windows.Forms.RadioButton
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents buteditdelete As System.Windows.Forms.Button
    Friend WithEvents butreview As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
