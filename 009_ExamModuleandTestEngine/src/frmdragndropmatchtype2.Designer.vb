<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmdragndropmatchtype2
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmdragndropmatchtype2))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbleditedby = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblenteredby = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butenter = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelquesans = New System.Windows.Forms.Panel()
        Me.lblanswers = New System.Windows.Forms.Label()
        Me.lblquestions = New System.Windows.Forms.Label()
        Me.panelcategory = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblsubcategory = New System.Windows.Forms.Label()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.cbosubcategory = New System.Windows.Forms.ComboBox()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.txtExhibitPath = New System.Windows.Forms.TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.panelquesans.SuspendLayout()
        Me.panelcategory.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(774, 496)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lbleditedby, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblenteredby, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurserver, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblqid, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(768, 71)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lbleditedby
        '
        Me.lbleditedby.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbleditedby.AutoSize = True
        Me.lbleditedby.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditedby.Location = New System.Drawing.Point(707, 51)
        Me.lbleditedby.Name = "lbleditedby"
        Me.lbleditedby.Size = New System.Drawing.Size(58, 17)
        Me.lbleditedby.TabIndex = 68
        Me.lbleditedby.Text = "editedby"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(223, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Drag and Drop (Matchtype2) questions"
        '
        'lblenteredby
        '
        Me.lblenteredby.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblenteredby.AutoSize = True
        Me.lblenteredby.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblenteredby.Location = New System.Drawing.Point(700, 6)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(65, 17)
        Me.lblenteredby.TabIndex = 67
        Me.lblenteredby.Text = "enteredby"
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(505, 4)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(130, 21)
        Me.lblcurserver.TabIndex = 69
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(62, 51)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(27, 17)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Qid:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.93117!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 89.06882!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtquestion, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 80)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(768, 55)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Question:"
        '
        'txtquestion
        '
        Me.txtquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtquestion.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquestion.Location = New System.Drawing.Point(86, 3)
        Me.txtquestion.Multiline = True
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtquestion.Size = New System.Drawing.Size(679, 49)
        Me.txtquestion.TabIndex = 2
        Me.txtquestion.WordWrap = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 9
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.40378!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.16765!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.82443!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.51908!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.96183!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.79389!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 198.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 8, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprevious, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butdelete, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsave, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butins, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butinsert, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butaddnew, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butenter, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 462)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(768, 31)
        Me.TableLayoutPanel4.TabIndex = 4
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(569, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(74, 24)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(484, 3)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(79, 24)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butprevious
        '
        Me.butprevious.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(403, 3)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(75, 24)
        Me.butprevious.TabIndex = 4
        Me.butprevious.Text = "Previous"
        Me.butprevious.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(331, 3)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(66, 24)
        Me.butdelete.TabIndex = 3
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(271, 3)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(54, 24)
        Me.butsave.TabIndex = 16
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(209, 3)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(56, 24)
        Me.butins.TabIndex = 2
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(140, 3)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(63, 24)
        Me.butinsert.TabIndex = 1
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butaddnew
        '
        Me.butaddnew.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(72, 3)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(62, 24)
        Me.butaddnew.TabIndex = 0
        Me.butaddnew.Text = "&AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'butenter
        '
        Me.butenter.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(3, 3)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(63, 23)
        Me.butenter.TabIndex = 17
        Me.butenter.Text = "Enter"
        Me.butenter.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.84375!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.15625!))
        Me.TableLayoutPanel5.Controls.Add(Me.panelquesans, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.panelcategory, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 141)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(768, 315)
        Me.TableLayoutPanel5.TabIndex = 5
        '
        'panelquesans
        '
        Me.panelquesans.AutoScroll = True
        Me.panelquesans.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelquesans.Controls.Add(Me.lblanswers)
        Me.panelquesans.Controls.Add(Me.lblquestions)
        Me.panelquesans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelquesans.Location = New System.Drawing.Point(3, 3)
        Me.panelquesans.Name = "panelquesans"
        Me.panelquesans.Size = New System.Drawing.Size(492, 309)
        Me.panelquesans.TabIndex = 0
        '
        'lblanswers
        '
        Me.lblanswers.AutoSize = True
        Me.lblanswers.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblanswers.Location = New System.Drawing.Point(203, 15)
        Me.lblanswers.Name = "lblanswers"
        Me.lblanswers.Size = New System.Drawing.Size(136, 18)
        Me.lblanswers.TabIndex = 1
        Me.lblanswers.Text = "Correct Answer order"
        '
        'lblquestions
        '
        Me.lblquestions.AutoSize = True
        Me.lblquestions.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquestions.Location = New System.Drawing.Point(40, 15)
        Me.lblquestions.Name = "lblquestions"
        Me.lblquestions.Size = New System.Drawing.Size(63, 18)
        Me.lblquestions.TabIndex = 0
        Me.lblquestions.Text = "Question"
        '
        'panelcategory
        '
        Me.panelcategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelcategory.Controls.Add(Me.TableLayoutPanel6)
        Me.panelcategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelcategory.Location = New System.Drawing.Point(501, 3)
        Me.panelcategory.Name = "panelcategory"
        Me.panelcategory.Size = New System.Drawing.Size(264, 309)
        Me.panelcategory.TabIndex = 1
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.79105!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.20895!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblsubcategory, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.lblLevel, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cbosubcategory, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.cboLevel, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butexhibit, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.txtExhibitPath, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.lblPath, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.txtexpln, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.lblCategory, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.lblScore, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.cboCategory, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtScore, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 8
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(262, 307)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'lblsubcategory
        '
        Me.lblsubcategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsubcategory.AutoSize = True
        Me.lblsubcategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcategory.Location = New System.Drawing.Point(3, 99)
        Me.lblsubcategory.Name = "lblsubcategory"
        Me.lblsubcategory.Size = New System.Drawing.Size(88, 17)
        Me.lblsubcategory.TabIndex = 29
        Me.lblsubcategory.Text = "Sub Category:"
        '
        'lblLevel
        '
        Me.lblLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(3, 8)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(97, 17)
        Me.lblLevel.TabIndex = 10
        Me.lblLevel.Text = "Difficulty Level"
        '
        'cbosubcategory
        '
        Me.cbosubcategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubcategory.FormattingEnabled = True
        Me.cbosubcategory.Location = New System.Drawing.Point(112, 97)
        Me.cbosubcategory.Name = "cbosubcategory"
        Me.cbosubcategory.Size = New System.Drawing.Size(147, 25)
        Me.cbosubcategory.TabIndex = 30
        '
        'cboLevel
        '
        Me.cboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLevel.Location = New System.Drawing.Point(112, 3)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLevel.Size = New System.Drawing.Size(147, 25)
        Me.cboLevel.TabIndex = 11
        '
        'butexhibit
        '
        Me.butexhibit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butexhibit.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexhibit.Location = New System.Drawing.Point(112, 153)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(147, 24)
        Me.butexhibit.TabIndex = 20
        Me.butexhibit.Text = "Add Exhibit"
        Me.butexhibit.UseVisualStyleBackColor = True
        '
        'txtExhibitPath
        '
        Me.txtExhibitPath.AcceptsReturn = True
        Me.txtExhibitPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtExhibitPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExhibitPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExhibitPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExhibitPath.Location = New System.Drawing.Point(112, 125)
        Me.txtExhibitPath.MaxLength = 0
        Me.txtExhibitPath.Multiline = True
        Me.txtExhibitPath.Name = "txtExhibitPath"
        Me.txtExhibitPath.ReadOnly = True
        Me.txtExhibitPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExhibitPath.Size = New System.Drawing.Size(147, 22)
        Me.txtExhibitPath.TabIndex = 17
        '
        'lblPath
        '
        Me.lblPath.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPath.AutoSize = True
        Me.lblPath.BackColor = System.Drawing.SystemColors.Window
        Me.lblPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPath.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(3, 127)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(61, 17)
        Me.lblPath.TabIndex = 16
        Me.lblPath.Text = "Exhibit  *"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(3, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Explanation"
        '
        'txtexpln
        '
        Me.txtexpln.AcceptsReturn = True
        Me.txtexpln.BackColor = System.Drawing.SystemColors.Window
        Me.txtexpln.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtexpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtexpln.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpln.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtexpln.Location = New System.Drawing.Point(112, 183)
        Me.txtexpln.MaxLength = 0
        Me.txtexpln.Multiline = True
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel6.SetRowSpan(Me.txtexpln, 2)
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtexpln.Size = New System.Drawing.Size(147, 126)
        Me.txtexpln.TabIndex = 49
        Me.txtexpln.WordWrap = False
        '
        'lblCategory
        '
        Me.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(3, 70)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategory.Size = New System.Drawing.Size(60, 17)
        Me.lblCategory.TabIndex = 12
        Me.lblCategory.Text = "Category"
        '
        'lblScore
        '
        Me.lblScore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblScore.AutoSize = True
        Me.lblScore.BackColor = System.Drawing.SystemColors.Window
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(3, 40)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScore.Size = New System.Drawing.Size(39, 17)
        Me.lblScore.TabIndex = 14
        Me.lblScore.Text = "Score"
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
        Me.cboCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCategory.Location = New System.Drawing.Point(112, 67)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(147, 25)
        Me.cboCategory.TabIndex = 13
        '
        'txtScore
        '
        Me.txtScore.AcceptsReturn = True
        Me.txtScore.BackColor = System.Drawing.SystemColors.Window
        Me.txtScore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScore.Location = New System.Drawing.Point(112, 36)
        Me.txtScore.MaxLength = 0
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScore.Size = New System.Drawing.Size(147, 24)
        Me.txtScore.TabIndex = 15
        '
        'frmdragndropmatchtype2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(774, 496)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmdragndropmatchtype2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drag and Drop (Match Type2)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.panelquesans.ResumeLayout(False)
        Me.panelquesans.PerformLayout()
        Me.panelcategory.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelquesans As System.Windows.Forms.Panel
    Friend WithEvents panelcategory As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents butexhibit As System.Windows.Forms.Button
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Public WithEvents txtExhibitPath As System.Windows.Forms.TextBox
    Public WithEvents lblPath As System.Windows.Forms.Label
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtexpln As System.Windows.Forms.TextBox
    Friend WithEvents lblanswers As System.Windows.Forms.Label
    Friend WithEvents lblquestions As System.Windows.Forms.Label
    Friend WithEvents lbleditedby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lblsubcategory As System.Windows.Forms.Label
    Friend WithEvents cbosubcategory As System.Windows.Forms.ComboBox
End Class
