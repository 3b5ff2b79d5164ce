<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmauthoraddeditques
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
        Me.lblwelcome = New System.Windows.Forms.Label()
        Me.buteditexam = New System.Windows.Forms.Button()
        Me.butexport = New System.Windows.Forms.Button()
        Me.butexportpdf = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblwelcome
        '
        Me.lblwelcome.Location = New System.Drawing.Point(30, 20)
        Me.lblwelcome.Name = "lblwelcome"
        Me.lblwelcome.Size = New System.Drawing.Size(450, 25)
        Me.lblwelcome.TabIndex = 0
        Me.lblwelcome.Text = "Author options"
        Me.lblwelcome.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'buteditexam
        '
        Me.buteditexam.Location = New System.Drawing.Point(30, 70)
        Me.buteditexam.Name = "buteditexam"
        Me.buteditexam.Size = New System.Drawing.Size(200, 40)
        Me.buteditexam.TabIndex = 1
        Me.buteditexam.Text = "Add/Edit Questions"
        '
        'butexport
        '
        Me.butexport.Location = New System.Drawing.Point(280, 70)
        Me.butexport.Name = "butexport"
        Me.butexport.Size = New System.Drawing.Size(200, 40)
        Me.butexport.TabIndex = 2
        Me.butexport.Text = "Export Exam-QB/Test"
        '
        'butexportpdf
        '
        Me.butexportpdf.Location = New System.Drawing.Point(30, 130)
        Me.butexportpdf.Name = "butexportpdf"
        Me.butexportpdf.Size = New System.Drawing.Size(200, 40)
        Me.butexportpdf.TabIndex = 3
        Me.butexportpdf.Text = "Export to PDF"
        '
        'butclose
        '
        Me.butclose.Location = New System.Drawing.Point(280, 130)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(200, 40)
        Me.butclose.TabIndex = 4
        Me.butclose.Text = "Close"
        '
        'lblcurserver
        '
        Me.lblcurserver.Location = New System.Drawing.Point(30, 280)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(450, 20)
        Me.lblcurserver.TabIndex = 5
        Me.lblcurserver.Text = ""
        '
        'frmauthoraddeditques
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(520, 330)
        Me.Controls.Add(Me.lblwelcome)
        Me.Controls.Add(Me.buteditexam)
        Me.Controls.Add(Me.butexport)
        Me.Controls.Add(Me.butexportpdf)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.lblcurserver)
        Me.Name = "frmauthoraddeditques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRAVAVIO - Author"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblwelcome As System.Windows.Forms.Label
    Friend WithEvents buteditexam As System.Windows.Forms.Button
    Friend WithEvents butexport As System.Windows.Forms.Button
    Friend WithEvents butexportpdf As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
End Class
