<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmcsahtmleditor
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
        Me.lblqid = New System.Windows.Forms.Label()
        Me.lbltype = New System.Windows.Forms.Label()
        Me.cboquesttype = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbolevel = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbocategory = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbosubcategory = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtscore = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtaudiovideo = New System.Windows.Forms.TextBox()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.butremoveexhibit = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtExpln = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtaudiovideoexpln = New System.Windows.Forms.TextBox()
        Me.butaudioexpln = New System.Windows.Forms.Button()
        Me.lblenteredby = New System.Windows.Forms.Label()
        Me.lbleditedby = New System.Windows.Forms.Label()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcurserver.Location = New System.Drawing.Point(10, 5)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(500, 20)
        Me.lblcurserver.Text = ""
        Me.Controls.Add(Me.lblcurserver)
        Me.Label1.Location = New System.Drawing.Point(10, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Text = "Question ID:"
        Me.Controls.Add(Me.Label1)
        Me.lblqid.Location = New System.Drawing.Point(95, 30)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(80, 20)
        Me.lblqid.Text = ""
        Me.Controls.Add(Me.lblqid)
        Me.lbltype.Location = New System.Drawing.Point(600, 30)
        Me.lbltype.Name = "lbltype"
        Me.lbltype.Size = New System.Drawing.Size(80, 20)
        Me.lbltype.Text = "Answer type:"
        Me.Controls.Add(Me.lbltype)
        Me.cboquesttype.Location = New System.Drawing.Point(690, 27)
        Me.cboquesttype.Name = "cboquesttype"
        Me.cboquesttype.Size = New System.Drawing.Size(80, 21)
        Me.cboquesttype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboquesttype)
        Me.Label2.Location = New System.Drawing.Point(10, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Text = "Question:"
        Me.Controls.Add(Me.Label2)
        Me.txtquestion.Location = New System.Drawing.Point(10, 78)
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.Size = New System.Drawing.Size(860, 90)
        Me.txtquestion.Text = ""
        Me.txtquestion.Multiline = True
        Me.txtquestion.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Controls.Add(Me.txtquestion)
        Me.Label5.Location = New System.Drawing.Point(10, 383)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 20)
        Me.Label5.Text = "Level:"
        Me.Controls.Add(Me.Label5)
        Me.cbolevel.Location = New System.Drawing.Point(60, 380)
        Me.cbolevel.Name = "cbolevel"
        Me.cbolevel.Size = New System.Drawing.Size(150, 21)
        Me.cbolevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cbolevel)
        Me.Label6.Location = New System.Drawing.Point(230, 383)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 20)
        Me.Label6.Text = "Category:"
        Me.Controls.Add(Me.Label6)
        Me.cbocategory.Location = New System.Drawing.Point(295, 380)
        Me.cbocategory.Name = "cbocategory"
        Me.cbocategory.Size = New System.Drawing.Size(200, 21)
        Me.cbocategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cbocategory)
        Me.Label7.Location = New System.Drawing.Point(510, 383)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 20)
        Me.Label7.Text = "Subcategory:"
        Me.Controls.Add(Me.Label7)
        Me.cbosubcategory.Location = New System.Drawing.Point(590, 380)
        Me.cbosubcategory.Name = "cbosubcategory"
        Me.cbosubcategory.Size = New System.Drawing.Size(200, 21)
        Me.cbosubcategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cbosubcategory)
        Me.Label8.Location = New System.Drawing.Point(10, 418)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 20)
        Me.Label8.Text = "Score:"
        Me.Controls.Add(Me.Label8)
        Me.txtscore.Location = New System.Drawing.Point(60, 415)
        Me.txtscore.Name = "txtscore"
        Me.txtscore.Size = New System.Drawing.Size(60, 22)
        Me.txtscore.Text = ""
        Me.Controls.Add(Me.txtscore)
        Me.Label9.Location = New System.Drawing.Point(140, 418)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 20)
        Me.Label9.Text = "Exhibit:"
        Me.Controls.Add(Me.Label9)
        Me.txtaudiovideo.Location = New System.Drawing.Point(195, 415)
        Me.txtaudiovideo.Name = "txtaudiovideo"
        Me.txtaudiovideo.Size = New System.Drawing.Size(400, 22)
        Me.txtaudiovideo.Text = ""
        Me.txtaudiovideo.ReadOnly = True
        Me.Controls.Add(Me.txtaudiovideo)
        Me.butexhibit.Location = New System.Drawing.Point(605, 413)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(100, 28)
        Me.butexhibit.Text = "Add Exhibit"
        Me.Controls.Add(Me.butexhibit)
        Me.butremoveexhibit.Location = New System.Drawing.Point(710, 413)
        Me.butremoveexhibit.Name = "butremoveexhibit"
        Me.butremoveexhibit.Size = New System.Drawing.Size(110, 28)
        Me.butremoveexhibit.Text = "Remove Exhibit"
        Me.Controls.Add(Me.butremoveexhibit)
        Me.Label10.Location = New System.Drawing.Point(10, 448)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 20)
        Me.Label10.Text = "Explanation:"
        Me.Controls.Add(Me.Label10)
        Me.txtExpln.Location = New System.Drawing.Point(10, 468)
        Me.txtExpln.Name = "txtExpln"
        Me.txtExpln.Size = New System.Drawing.Size(760, 50)
        Me.txtExpln.Text = ""
        Me.txtExpln.Multiline = True
        Me.txtExpln.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Controls.Add(Me.txtExpln)
        Me.Label11.Location = New System.Drawing.Point(10, 528)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 20)
        Me.Label11.Text = "Audio/video explanation:"
        Me.Controls.Add(Me.Label11)
        Me.txtaudiovideoexpln.Location = New System.Drawing.Point(155, 525)
        Me.txtaudiovideoexpln.Name = "txtaudiovideoexpln"
        Me.txtaudiovideoexpln.Size = New System.Drawing.Size(500, 22)
        Me.txtaudiovideoexpln.Text = ""
        Me.txtaudiovideoexpln.ReadOnly = True
        Me.Controls.Add(Me.txtaudiovideoexpln)
        Me.butaudioexpln.Location = New System.Drawing.Point(665, 523)
        Me.butaudioexpln.Name = "butaudioexpln"
        Me.butaudioexpln.Size = New System.Drawing.Size(90, 28)
        Me.butaudioexpln.Text = "Browse"
        Me.Controls.Add(Me.butaudioexpln)
        Me.lblenteredby.Location = New System.Drawing.Point(10, 555)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(400, 20)
        Me.lblenteredby.Text = ""
        Me.Controls.Add(Me.lblenteredby)
        Me.lbleditedby.Location = New System.Drawing.Point(420, 555)
        Me.lbleditedby.Name = "lbleditedby"
        Me.lbleditedby.Size = New System.Drawing.Size(400, 20)
        Me.lbleditedby.Text = ""
        Me.Controls.Add(Me.lbleditedby)
        Me.butprevious.Location = New System.Drawing.Point(10, 585)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(90, 28)
        Me.butprevious.Text = "Previous"
        Me.Controls.Add(Me.butprevious)
        Me.butnext.Location = New System.Drawing.Point(105, 585)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(90, 28)
        Me.butnext.Text = "Next"
        Me.Controls.Add(Me.butnext)
        Me.butaddnew.Location = New System.Drawing.Point(200, 585)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(90, 28)
        Me.butaddnew.Text = "Add New"
        Me.Controls.Add(Me.butaddnew)
        Me.butsave.Location = New System.Drawing.Point(295, 585)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(90, 28)
        Me.butsave.Text = "Save"
        Me.Controls.Add(Me.butsave)
        Me.butinsert.Location = New System.Drawing.Point(390, 585)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(100, 28)
        Me.butinsert.Text = "Insert Record"
        Me.Controls.Add(Me.butinsert)
        Me.butins.Location = New System.Drawing.Point(495, 585)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(90, 28)
        Me.butins.Text = "Insert"
        Me.butins.Visible = False
        Me.Controls.Add(Me.butins)
        Me.butdelete.Location = New System.Drawing.Point(590, 585)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(90, 28)
        Me.butdelete.Text = "Delete"
        Me.Controls.Add(Me.butdelete)
        Me.butclose.Location = New System.Drawing.Point(780, 585)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 625)
        Me.Name = "frmmcsahtmleditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HTML type question"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbltype As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtscore As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents butexhibit As System.Windows.Forms.Button
    Friend WithEvents butremoveexhibit As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents butaudioexpln As System.Windows.Forms.Button
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lbleditedby As System.Windows.Forms.Label
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
