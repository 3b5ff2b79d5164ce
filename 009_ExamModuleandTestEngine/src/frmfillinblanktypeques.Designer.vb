Partial Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblqi = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.lblquestion = New System.Windows.Forms.Label()
        Me.rtxtquest = New System.Windows.Forms.TextBox()
        Me.cmdAnswer = New System.Windows.Forms.Button()
        Me.lbldrag = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelans = New System.Windows.Forms.Panel()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblsubcategory = New System.Windows.Forms.Label()
        Me.cbosubcategory = New System.Windows.Forms.ComboBox()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.txtExhibitPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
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
        Me.lblqi.Location = New System.Drawing.Point(10, 30)
        Me.lblqi.Name = "lblqi"
        Me.lblqi.Size = New System.Drawing.Size(85, 20)
        Me.lblqi.Text = "Question ID:"
        Me.Controls.Add(Me.lblqi)
        Me.lblqid.Location = New System.Drawing.Point(100, 30)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(80, 20)
        Me.lblqid.Text = ""
        Me.Controls.Add(Me.lblqid)
        Me.lblquestion.Location = New System.Drawing.Point(10, 55)
        Me.lblquestion.Name = "lblquestion"
        Me.lblquestion.Size = New System.Drawing.Size(300, 20)
        Me.lblquestion.Text = "Question (type ** for each blank):"
        Me.Controls.Add(Me.lblquestion)
        Me.rtxtquest.Location = New System.Drawing.Point(10, 75)
        Me.rtxtquest.Name = "rtxtquest"
        Me.rtxtquest.Size = New System.Drawing.Size(860, 100)
        Me.rtxtquest.Text = ""
        Me.rtxtquest.Multiline = True
        Me.rtxtquest.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Controls.Add(Me.rtxtquest)
        Me.cmdAnswer.Location = New System.Drawing.Point(10, 182)
        Me.cmdAnswer.Name = "cmdAnswer"
        Me.cmdAnswer.Size = New System.Drawing.Size(110, 28)
        Me.cmdAnswer.Text = "Enter Answer"
        Me.Controls.Add(Me.cmdAnswer)
        Me.lbldrag.Location = New System.Drawing.Point(130, 188)
        Me.lbldrag.Name = "lbldrag"
        Me.lbldrag.Size = New System.Drawing.Size(500, 20)
        Me.lbldrag.Text = ""
        Me.Controls.Add(Me.lbldrag)
        Me.Label1.Location = New System.Drawing.Point(10, 217)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "Answers:"
        Me.Controls.Add(Me.Label1)
        Me.panelans.Location = New System.Drawing.Point(10, 237)
        Me.panelans.Name = "panelans"
        Me.panelans.Size = New System.Drawing.Size(860, 275)
        Me.panelans.AutoScroll = True
        Me.panelans.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.panelans)
        Me.lblLevel.Location = New System.Drawing.Point(10, 525)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(45, 20)
        Me.lblLevel.Text = "Level:"
        Me.Controls.Add(Me.lblLevel)
        Me.cboLevel.Location = New System.Drawing.Point(60, 522)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(150, 21)
        Me.Controls.Add(Me.cboLevel)
        Me.lblCategory.Location = New System.Drawing.Point(225, 525)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(65, 20)
        Me.lblCategory.Text = "Category:"
        Me.Controls.Add(Me.lblCategory)
        Me.cboCategory.Location = New System.Drawing.Point(295, 522)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(200, 21)
        Me.Controls.Add(Me.cboCategory)
        Me.lblsubcategory.Location = New System.Drawing.Point(510, 525)
        Me.lblsubcategory.Name = "lblsubcategory"
        Me.lblsubcategory.Size = New System.Drawing.Size(80, 20)
        Me.lblsubcategory.Text = "Subcategory:"
        Me.Controls.Add(Me.lblsubcategory)
        Me.cbosubcategory.Location = New System.Drawing.Point(595, 522)
        Me.cbosubcategory.Name = "cbosubcategory"
        Me.cbosubcategory.Size = New System.Drawing.Size(200, 21)
        Me.Controls.Add(Me.cbosubcategory)
        Me.lblScore.Location = New System.Drawing.Point(10, 558)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.Size = New System.Drawing.Size(45, 20)
        Me.lblScore.Text = "Score:"
        Me.Controls.Add(Me.lblScore)
        Me.txtScore.Location = New System.Drawing.Point(60, 555)
        Me.txtScore.Name = "txtScore"
        Me.txtScore.Size = New System.Drawing.Size(60, 22)
        Me.txtScore.Text = ""
        Me.Controls.Add(Me.txtScore)
        Me.butexhibit.Location = New System.Drawing.Point(140, 553)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(100, 28)
        Me.butexhibit.Text = "Add Exhibit"
        Me.Controls.Add(Me.butexhibit)
        Me.txtExhibitPath.Location = New System.Drawing.Point(250, 555)
        Me.txtExhibitPath.Name = "txtExhibitPath"
        Me.txtExhibitPath.Size = New System.Drawing.Size(400, 22)
        Me.txtExhibitPath.Text = ""
        Me.txtExhibitPath.ReadOnly = True
        Me.Controls.Add(Me.txtExhibitPath)
        Me.Label4.Location = New System.Drawing.Point(10, 588)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.Text = "Explanation:"
        Me.Controls.Add(Me.Label4)
        Me.txtexpln.Location = New System.Drawing.Point(10, 608)
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.Size = New System.Drawing.Size(860, 50)
        Me.txtexpln.Text = ""
        Me.txtexpln.Multiline = True
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Controls.Add(Me.txtexpln)
        Me.lblenteredby.Location = New System.Drawing.Point(10, 663)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(400, 20)
        Me.lblenteredby.Text = ""
        Me.Controls.Add(Me.lblenteredby)
        Me.lbleditedby.Location = New System.Drawing.Point(420, 663)
        Me.lbleditedby.Name = "lbleditedby"
        Me.lbleditedby.Size = New System.Drawing.Size(400, 20)
        Me.lbleditedby.Text = ""
        Me.Controls.Add(Me.lbleditedby)
        Me.butprevious.Location = New System.Drawing.Point(10, 688)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(90, 28)
        Me.butprevious.Text = "Previous"
        Me.Controls.Add(Me.butprevious)
        Me.butnext.Location = New System.Drawing.Point(105, 688)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(90, 28)
        Me.butnext.Text = "Next"
        Me.Controls.Add(Me.butnext)
        Me.butaddnew.Location = New System.Drawing.Point(200, 688)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(90, 28)
        Me.butaddnew.Text = "Add New"
        Me.Controls.Add(Me.butaddnew)
        Me.butsave.Location = New System.Drawing.Point(295, 688)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(90, 28)
        Me.butsave.Text = "Save"
        Me.Controls.Add(Me.butsave)
        Me.butinsert.Location = New System.Drawing.Point(390, 688)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(100, 28)
        Me.butinsert.Text = "Insert Record"
        Me.Controls.Add(Me.butinsert)
        Me.butins.Location = New System.Drawing.Point(495, 688)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(90, 28)
        Me.butins.Text = "Insert"
        Me.butins.Visible = False
        Me.Controls.Add(Me.butins)
        Me.butdelete.Location = New System.Drawing.Point(590, 688)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(90, 28)
        Me.butdelete.Text = "Delete"
        Me.Controls.Add(Me.butdelete)
        Me.butclose.Location = New System.Drawing.Point(780, 688)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(90, 28)
        Me.butclose.Text = "Close"
        Me.Controls.Add(Me.butclose)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 725)
        Me.Name = "Frmfillinblanktypeques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fill-in-Blank type question"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
