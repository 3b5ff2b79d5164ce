Partial Class frmexam
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim MessageBoxSettings1 As Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings = New Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings()
        Dim PdfViewerPrinterSettings1 As Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings = New Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexam))
        Dim TextSearchSettings1 As Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings = New Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings()
        Dim TextShadower1 As gCursorLib.TextShadower = New gCursorLib.TextShadower()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.lblexamtitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.qusbutpanel = New System.Windows.Forms.Panel()
        Me.panelques = New System.Windows.Forms.Panel()
        Me.pdfvwques = New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.webques = New System.Windows.Forms.WebBrowser()
        Me.lblcaption = New System.Windows.Forms.Label()
        Me.pichsclk = New System.Windows.Forms.PictureBox()
        Me.picdragdropcorans1 = New System.Windows.Forms.PictureBox()
        Me.picdragdropcorans = New System.Windows.Forms.PictureBox()
        Me.pictestletques = New System.Windows.Forms.PictureBox()
        Me.panelansoption = New System.Windows.Forms.Panel()
        Me.lblselquesnum = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.butaudflashcard = New System.Windows.Forms.Button()
        Me.lblqidslno = New System.Windows.Forms.Label()
        Me.butflashcard = New System.Windows.Forms.Button()
        Me.butpausetime = New System.Windows.Forms.Button()
        Me.lblansstatus = New System.Windows.Forms.Label()
        Me.lblquestionid = New System.Windows.Forms.Label()
        Me.panelfontsize = New System.Windows.Forms.Panel()
        Me.picdeffont = New System.Windows.Forms.PictureBox()
        Me.butfont14 = New System.Windows.Forms.Button()
        Me.butfont12 = New System.Windows.Forms.Button()
        Me.butfont10 = New System.Windows.Forms.Button()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.lblqussrno = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.panelincorstatus = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblincor = New System.Windows.Forms.Label()
        Me.txtgreencor = New System.Windows.Forms.TextBox()
        Me.txtredincor = New System.Windows.Forms.TextBox()
        Me.chkbookmarkques = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pictogglecolor = New System.Windows.Forms.PictureBox()
        Me.picfullscreen = New System.Windows.Forms.PictureBox()
        Me.panelnavigation = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butexit = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butreview = New System.Windows.Forms.Button()
        Me.butprev = New System.Windows.Forms.Button()
        Me.butshowans = New System.Windows.Forms.Button()
        Me.butsimulator = New System.Windows.Forms.Button()
        Me.butnotes = New System.Windows.Forms.Button()
        Me.butreset = New System.Windows.Forms.Button()
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrexamtime = New System.Windows.Forms.Timer(Me.components)
        Me.GCursorLabel = New gCursorLib.gCursor(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelques.SuspendLayout()
        CType(Me.pichsclk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picdragdropcorans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picdragdropcorans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictestletques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelansoption.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.panelfontsize.SuspendLayout()
        CType(Me.picdeffont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelincorstatus.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.pictogglecolor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picfullscreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelnavigation.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.24366!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.75634!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblhelp, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblexamtitle, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavigation, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(828, 529)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(3, 506)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 33
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'lblexamtitle
        '
        Me.lblexamtitle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblexamtitle.AutoSize = True
        Me.lblexamtitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamtitle.Location = New System.Drawing.Point(754, 507)
        Me.lblexamtitle.Name = "lblexamtitle"
        Me.lblexamtitle.Size = New System.Drawing.Size(71, 20)
        Me.lblexamtitle.TabIndex = 15
        Me.lblexamtitle.Text = "examtitle"
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 224)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 227)
        Me.Panel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.qusbutpanel, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.panelques, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.panelansoption, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.91304!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.08696!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(822, 227)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'qusbutpanel
        '
        Me.qusbutpanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.qusbutpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.qusbutpanel.Location = New System.Drawing.Point(671, 3)
        Me.qusbutpanel.Name = "qusbutpanel"
        Me.TableLayoutPanel2.SetRowSpan(Me.qusbutpanel, 2)
        Me.qusbutpanel.Size = New System.Drawing.Size(148, 221)
        Me.qusbutpanel.TabIndex = 13
        '
        'panelques
        '
        Me.panelques.AutoScroll = True
        Me.panelques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelques.Controls.Add(Me.pdfvwques)
        Me.panelques.Controls.Add(Me.WebBrowser2)
        Me.panelques.Controls.Add(Me.webques)
        Me.panelques.Controls.Add(Me.lblcaption)
        Me.panelques.Controls.Add(Me.pichsclk)
        Me.panelques.Controls.Add(Me.picdragdropcorans1)
        Me.panelques.Controls.Add(Me.picdragdropcorans)
        Me.panelques.Controls.Add(Me.pictestletques)
        Me.panelques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelques.Location = New System.Drawing.Point(3, 3)
        Me.panelques.Name = "panelques"
        Me.panelques.Size = New System.Drawing.Size(662, 116)
        Me.panelques.TabIndex = 0
        '
        'pdfvwques
        '
        Me.pdfvwques.CursorMode = Syncfusion.Windows.Forms.PdfViewer.PdfViewerCursorMode.SelectTool
        Me.pdfvwques.EnableContextMenu = True
        Me.pdfvwques.EnableNotificationBar = True
        Me.pdfvwques.HorizontalScrollOffset = 0
        Me.pdfvwques.IsBookmarkEnabled = True
        Me.pdfvwques.IsTextSearchEnabled = True
        Me.pdfvwques.IsTextSelectionEnabled = True
        Me.pdfvwques.Location = New System.Drawing.Point(515, 80)
        MessageBoxSettings1.EnableNotification = True
        Me.pdfvwques.MessageBoxSettings = MessageBoxSettings1
        Me.pdfvwques.MinimumZoomPercentage = 50
        Me.pdfvwques.Name = "pdfvwques"
        Me.pdfvwques.PageBorderThickness = 1
        PdfViewerPrinterSettings1.PageOrientation = Syncfusion.Windows.PdfViewer.PdfViewerPrintOrientation.Auto
        PdfViewerPrinterSettings1.PageSize = Syncfusion.Windows.PdfViewer.PdfViewerPrintSize.ActualSize
        PdfViewerPrinterSettings1.PrintLocation = CType(resources.GetObject("PdfViewerPrinterSettings1.PrintLocation"), System.Drawing.PointF)
        PdfViewerPrinterSettings1.ShowPrintStatusDialog = True
        Me.pdfvwques.PrinterSettings = PdfViewerPrinterSettings1
        Me.pdfvwques.ReferencePath = Nothing
        Me.pdfvwques.ScrollDisplacementValue = 0
        Me.pdfvwques.ShowHorizontalScrollBar = True
        Me.pdfvwques.ShowToolBar = True
        Me.pdfvwques.ShowVerticalScrollBar = True
        Me.pdfvwques.Size = New System.Drawing.Size(77, 46)
        Me.pdfvwques.SpaceBetweenPages = 8
        Me.pdfvwques.TabIndex = 14
        Me.pdfvwques.Text = "PdfViewerControl1"
        TextSearchSettings1.CurrentInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(64, Byte), Integer))
        TextSearchSettings1.HighlightAllInstance = True
        TextSearchSettings1.OtherInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pdfvwques.TextSearchSettings = TextSearchSettings1
        Me.pdfvwques.ThemeName = "Default"
        Me.pdfvwques.VerticalScrollOffset = 0
        Me.pdfvwques.VisualStyle = Syncfusion.Windows.Forms.PdfViewer.VisualStyle.[Default]
        Me.pdfvwques.ZoomMode = Syncfusion.Windows.Forms.PdfViewer.ZoomMode.[Default]
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(507, 22)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(54, 37)
        Me.WebBrowser2.TabIndex = 13
        '
        'webques
        '
        Me.webques.Location = New System.Drawing.Point(345, 98)
        Me.webques.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webques.Name = "webques"
        Me.webques.Size = New System.Drawing.Size(51, 29)
        Me.webques.TabIndex = 12
        '
        'lblcaption
        '
        Me.lblcaption.AutoSize = True
        Me.lblcaption.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcaption.Location = New System.Drawing.Point(5, 6)
        Me.lblcaption.Name = "lblcaption"
        Me.lblcaption.Size = New System.Drawing.Size(53, 20)
        Me.lblcaption.TabIndex = 10
        Me.lblcaption.Text = "Label1"
        Me.lblcaption.Visible = False
        '
        'pichsclk
        '
        Me.pichsclk.BackColor = System.Drawing.SystemColors.Window
        Me.pichsclk.Location = New System.Drawing.Point(429, 50)
        Me.pichsclk.Name = "pichsclk"
        Me.pichsclk.Size = New System.Drawing.Size(48, 34)
        Me.pichsclk.TabIndex = 8
        Me.pichsclk.TabStop = False
        '
        'picdragdropcorans1
        '
        Me.picdragdropcorans1.BackColor = System.Drawing.SystemColors.Window
        Me.picdragdropcorans1.Location = New System.Drawing.Point(345, 51)
        Me.picdragdropcorans1.Name = "picdragdropcorans1"
        Me.picdragdropcorans1.Size = New System.Drawing.Size(48, 34)
        Me.picdragdropcorans1.TabIndex = 7
        Me.picdragdropcorans1.TabStop = False
        '
        'picdragdropcorans
        '
        Me.picdragdropcorans.BackColor = System.Drawing.SystemColors.Window
        Me.picdragdropcorans.Location = New System.Drawing.Point(280, 48)
        Me.picdragdropcorans.Name = "picdragdropcorans"
        Me.picdragdropcorans.Size = New System.Drawing.Size(53, 38)
        Me.picdragdropcorans.TabIndex = 6
        Me.picdragdropcorans.TabStop = False
        '
        'pictestletques
        '
        Me.pictestletques.Location = New System.Drawing.Point(23, 22)
        Me.pictestletques.Name = "pictestletques"
        Me.pictestletques.Size = New System.Drawing.Size(221, 54)
        Me.pictestletques.TabIndex = 4
        Me.pictestletques.TabStop = False
        '
        'panelansoption
        '
        Me.panelansoption.AutoScroll = True
        Me.panelansoption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelansoption.Controls.Add(Me.lblselquesnum)
        Me.panelansoption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelansoption.Location = New System.Drawing.Point(3, 125)
        Me.panelansoption.Name = "panelansoption"
        Me.panelansoption.Size = New System.Drawing.Size(662, 99)
        Me.panelansoption.TabIndex = 1
        '
        'lblselquesnum
        '
        Me.lblselquesnum.AutoSize = True
        Me.lblselquesnum.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselquesnum.Location = New System.Drawing.Point(20, 14)
        Me.lblselquesnum.Name = "lblselquesnum"
        Me.lblselquesnum.Size = New System.Drawing.Size(158, 17)
        Me.lblselquesnum.TabIndex = 3
        Me.lblselquesnum.Text = "Select Question Number"
        Me.lblselquesnum.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 2)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 113)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(822, 105)
        Me.Panel2.TabIndex = 16
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.98442!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.5733!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.44227!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.butaudflashcard, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqidslno, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.butflashcard, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.butpausetime, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblansstatus, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblquestionid, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.panelfontsize, 7, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lbltime, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqussrno, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqid, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.panelincorstatus, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkbookmarkques, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 6, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.45631!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.54369!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(820, 103)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'butaudflashcard
        '
        Me.butaudflashcard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaudflashcard.AutoSize = True
        Me.butaudflashcard.BackColor = System.Drawing.SystemColors.Control
        Me.butaudflashcard.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaudflashcard.Location = New System.Drawing.Point(487, 55)
        Me.butaudflashcard.MinimumSize = New System.Drawing.Size(97, 29)
        Me.butaudflashcard.Name = "butaudflashcard"
        Me.butaudflashcard.Size = New System.Drawing.Size(103, 45)
        Me.butaudflashcard.TabIndex = 8
        Me.butaudflashcard.Text = "Audio/Video" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Flashcard"
        Me.ToolTip1.SetToolTip(Me.butaudflashcard, "Click this button to view the Audio/Video" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Explanation for the current question." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butaudflashcard.UseVisualStyleBackColor = False
        '
        'lblqidslno
        '
        Me.lblqidslno.AutoSize = True
        Me.lblqidslno.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqidslno.Location = New System.Drawing.Point(111, 52)
        Me.lblqidslno.Name = "lblqidslno"
        Me.lblqidslno.Size = New System.Drawing.Size(36, 20)
        Me.lblqidslno.TabIndex = 9
        Me.lblqidslno.Text = "slno"
        '
        'butflashcard
        '
        Me.butflashcard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butflashcard.AutoSize = True
        Me.butflashcard.BackColor = System.Drawing.SystemColors.Control
        Me.butflashcard.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butflashcard.Location = New System.Drawing.Point(490, 11)
        Me.butflashcard.MinimumSize = New System.Drawing.Size(97, 29)
        Me.butflashcard.Name = "butflashcard"
        Me.butflashcard.Size = New System.Drawing.Size(97, 30)
        Me.butflashcard.TabIndex = 6
        Me.butflashcard.Text = "Flash Card"
        Me.ToolTip1.SetToolTip(Me.butflashcard, "Clicking this button will open" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the flash card which provides" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "explanation for the current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "question.")
        Me.butflashcard.UseVisualStyleBackColor = False
        '
        'butpausetime
        '
        Me.butpausetime.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butpausetime.BackColor = System.Drawing.SystemColors.Control
        Me.butpausetime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butpausetime.Location = New System.Drawing.Point(596, 11)
        Me.butpausetime.MinimumSize = New System.Drawing.Size(97, 29)
        Me.butpausetime.Name = "butpausetime"
        Me.butpausetime.Size = New System.Drawing.Size(98, 29)
        Me.butpausetime.TabIndex = 7
        Me.butpausetime.Text = "Pause Timer"
        Me.ToolTip1.SetToolTip(Me.butpausetime, "Clicking this button will " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pause the timer for the exam," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "clicking it again will start timer again.")
        Me.butpausetime.UseVisualStyleBackColor = False
        '
        'lblansstatus
        '
        Me.lblansstatus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblansstatus.AutoSize = True
        Me.lblansstatus.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblansstatus.Location = New System.Drawing.Point(225, 67)
        Me.lblansstatus.Name = "lblansstatus"
        Me.lblansstatus.Size = New System.Drawing.Size(145, 20)
        Me.lblansstatus.TabIndex = 13
        Me.lblansstatus.Text = "Incorrectly answered"
        Me.lblansstatus.Visible = False
        '
        'lblquestionid
        '
        Me.lblquestionid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblquestionid.AutoSize = True
        Me.lblquestionid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquestionid.Location = New System.Drawing.Point(3, 16)
        Me.lblquestionid.Name = "lblquestionid"
        Me.lblquestionid.Size = New System.Drawing.Size(86, 20)
        Me.lblquestionid.TabIndex = 0
        Me.lblquestionid.Text = "QuestionID:"
        '
        'panelfontsize
        '
        Me.panelfontsize.Controls.Add(Me.picdeffont)
        Me.panelfontsize.Controls.Add(Me.butfont14)
        Me.panelfontsize.Controls.Add(Me.butfont12)
        Me.panelfontsize.Controls.Add(Me.butfont10)
        Me.panelfontsize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelfontsize.Location = New System.Drawing.Point(701, 55)
        Me.panelfontsize.Name = "panelfontsize"
        Me.panelfontsize.Size = New System.Drawing.Size(116, 45)
        Me.panelfontsize.TabIndex = 11
        '
        'picdeffont
        '
        Me.picdeffont.Image = CType(resources.GetObject("picdeffont.Image"), System.Drawing.Image)
        Me.picdeffont.Location = New System.Drawing.Point(6, 13)
        Me.picdeffont.Name = "picdeffont"
        Me.picdeffont.Size = New System.Drawing.Size(23, 20)
        Me.picdeffont.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picdeffont.TabIndex = 3
        Me.picdeffont.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picdeffont, "Sets a Default Font (12)")
        '
        'butfont14
        '
        Me.butfont14.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butfont14.Location = New System.Drawing.Point(79, 11)
        Me.butfont14.Name = "butfont14"
        Me.butfont14.Size = New System.Drawing.Size(19, 31)
        Me.butfont14.TabIndex = 2
        Me.butfont14.Text = "A"
        Me.ToolTip1.SetToolTip(Me.butfont14, "Sets a font size 14")
        Me.butfont14.UseVisualStyleBackColor = True
        '
        'butfont12
        '
        Me.butfont12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butfont12.Location = New System.Drawing.Point(56, 13)
        Me.butfont12.Name = "butfont12"
        Me.butfont12.Size = New System.Drawing.Size(17, 27)
        Me.butfont12.TabIndex = 1
        Me.butfont12.Text = "A"
        Me.ToolTip1.SetToolTip(Me.butfont12, "Sets a font size 12")
        Me.butfont12.UseVisualStyleBackColor = True
        '
        'butfont10
        '
        Me.butfont10.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butfont10.Location = New System.Drawing.Point(35, 13)
        Me.butfont10.Name = "butfont10"
        Me.butfont10.Size = New System.Drawing.Size(15, 23)
        Me.butfont10.TabIndex = 0
        Me.butfont10.Text = "A"
        Me.ToolTip1.SetToolTip(Me.butfont10, "Sets a font size 10")
        Me.butfont10.UseVisualStyleBackColor = True
        '
        'lbltime
        '
        Me.lbltime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.ForeColor = System.Drawing.Color.MediumBlue
        Me.lbltime.Location = New System.Drawing.Point(769, 15)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(48, 21)
        Me.lbltime.TabIndex = 5
        Me.lbltime.Text = "Time"
        '
        'lblqussrno
        '
        Me.lblqussrno.AutoSize = True
        Me.lblqussrno.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqussrno.Location = New System.Drawing.Point(3, 52)
        Me.lblqussrno.Name = "lblqussrno"
        Me.lblqussrno.Size = New System.Drawing.Size(73, 20)
        Me.lblqussrno.TabIndex = 8
        Me.lblqussrno.Text = "Serial No:"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(111, 16)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(31, 20)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'panelincorstatus
        '
        Me.panelincorstatus.Controls.Add(Me.Label1)
        Me.panelincorstatus.Controls.Add(Me.lblincor)
        Me.panelincorstatus.Controls.Add(Me.txtgreencor)
        Me.panelincorstatus.Controls.Add(Me.txtredincor)
        Me.panelincorstatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelincorstatus.Location = New System.Drawing.Point(376, 3)
        Me.panelincorstatus.Name = "panelincorstatus"
        Me.TableLayoutPanel3.SetRowSpan(Me.panelincorstatus, 2)
        Me.panelincorstatus.Size = New System.Drawing.Size(100, 97)
        Me.panelincorstatus.TabIndex = 12
        Me.panelincorstatus.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Correct"
        '
        'lblincor
        '
        Me.lblincor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblincor.AutoSize = True
        Me.lblincor.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblincor.Location = New System.Drawing.Point(29, 9)
        Me.lblincor.Name = "lblincor"
        Me.lblincor.Size = New System.Drawing.Size(67, 20)
        Me.lblincor.TabIndex = 2
        Me.lblincor.Text = "Incorrect"
        '
        'txtgreencor
        '
        Me.txtgreencor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtgreencor.BackColor = System.Drawing.Color.PaleGreen
        Me.txtgreencor.Location = New System.Drawing.Point(3, 46)
        Me.txtgreencor.Name = "txtgreencor"
        Me.txtgreencor.ReadOnly = True
        Me.txtgreencor.Size = New System.Drawing.Size(20, 20)
        Me.txtgreencor.TabIndex = 1
        '
        'txtredincor
        '
        Me.txtredincor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtredincor.BackColor = System.Drawing.Color.LightCoral
        Me.txtredincor.Location = New System.Drawing.Point(3, 9)
        Me.txtredincor.Name = "txtredincor"
        Me.txtredincor.ReadOnly = True
        Me.txtredincor.Size = New System.Drawing.Size(20, 20)
        Me.txtredincor.TabIndex = 0
        '
        'chkbookmarkques
        '
        Me.chkbookmarkques.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkbookmarkques.AutoSize = True
        Me.chkbookmarkques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbookmarkques.Location = New System.Drawing.Point(187, 14)
        Me.chkbookmarkques.Name = "chkbookmarkques"
        Me.chkbookmarkques.Size = New System.Drawing.Size(183, 24)
        Me.chkbookmarkques.TabIndex = 2
        Me.chkbookmarkques.Text = "Bookmark this question"
        Me.ToolTip1.SetToolTip(Me.chkbookmarkques, "Check (select) this option to add" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current question to bookmarked" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "question list.Uncheck (deselect)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to remove bookmarking.")
        Me.chkbookmarkques.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.pictogglecolor)
        Me.Panel3.Controls.Add(Me.picfullscreen)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(596, 55)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(99, 45)
        Me.Panel3.TabIndex = 16
        '
        'pictogglecolor
        '
        Me.pictogglecolor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pictogglecolor.Image = CType(resources.GetObject("pictogglecolor.Image"), System.Drawing.Image)
        Me.pictogglecolor.Location = New System.Drawing.Point(5, 14)
        Me.pictogglecolor.Name = "pictogglecolor"
        Me.pictogglecolor.Size = New System.Drawing.Size(46, 24)
        Me.pictogglecolor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictogglecolor.TabIndex = 15
        Me.pictogglecolor.TabStop = False
        '
        'picfullscreen
        '
        Me.picfullscreen.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picfullscreen.Image = CType(resources.GetObject("picfullscreen.Image"), System.Drawing.Image)
        Me.picfullscreen.Location = New System.Drawing.Point(65, 14)
        Me.picfullscreen.Name = "picfullscreen"
        Me.picfullscreen.Size = New System.Drawing.Size(24, 22)
        Me.picfullscreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picfullscreen.TabIndex = 14
        Me.picfullscreen.TabStop = False
        '
        'panelnavigation
        '
        Me.panelnavigation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelnavigation, 2)
        Me.panelnavigation.Controls.Add(Me.TableLayoutPanel4)
        Me.panelnavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavigation.Location = New System.Drawing.Point(3, 457)
        Me.panelnavigation.Name = "panelnavigation"
        Me.panelnavigation.Size = New System.Drawing.Size(822, 46)
        Me.panelnavigation.TabIndex = 17
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.7468!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.30609!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.44151!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.44151!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.44151!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.18109!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.44151!))
        Me.TableLayoutPanel4.Controls.Add(Me.butexit, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butreview, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprev, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butshowans, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsimulator, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnotes, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butreset, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(820, 44)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'butexit
        '
        Me.butexit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexit.AutoSize = True
        Me.butexit.BackColor = System.Drawing.SystemColors.Control
        Me.butexit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butexit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(727, 6)
        Me.butexit.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butexit.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(86, 31)
        Me.butexit.TabIndex = 5
        Me.butexit.Text = "End Exam"
        Me.ToolTip1.SetToolTip(Me.butexit, "Click this button to end the exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and see the performance summary" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Grade screen.")
        Me.butexit.UseVisualStyleBackColor = False
        '
        'butnext
        '
        Me.butnext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butnext.AutoSize = True
        Me.butnext.BackColor = System.Drawing.SystemColors.Control
        Me.butnext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(535, 6)
        Me.butnext.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butnext.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(86, 31)
        Me.butnext.TabIndex = 4
        Me.butnext.Text = "Next"
        Me.ToolTip1.SetToolTip(Me.butnext, "Click this button to view the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Next question")
        Me.butnext.UseVisualStyleBackColor = False
        '
        'butreview
        '
        Me.butreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butreview.BackColor = System.Drawing.SystemColors.Control
        Me.butreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butreview.Location = New System.Drawing.Point(630, 6)
        Me.butreview.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butreview.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butreview.Name = "butreview"
        Me.butreview.Size = New System.Drawing.Size(86, 31)
        Me.butreview.TabIndex = 2
        Me.butreview.Text = "Review"
        Me.ToolTip1.SetToolTip(Me.butreview, "Click this button to review all the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "questions in current Exam.")
        Me.butreview.UseVisualStyleBackColor = False
        '
        'butprev
        '
        Me.butprev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butprev.AutoSize = True
        Me.butprev.BackColor = System.Drawing.SystemColors.Control
        Me.butprev.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprev.Location = New System.Drawing.Point(440, 6)
        Me.butprev.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butprev.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butprev.Name = "butprev"
        Me.butprev.Size = New System.Drawing.Size(86, 31)
        Me.butprev.TabIndex = 3
        Me.butprev.Text = "Previous"
        Me.ToolTip1.SetToolTip(Me.butprev, "Click this button to view the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "previous question")
        Me.butprev.UseVisualStyleBackColor = False
        '
        'butshowans
        '
        Me.butshowans.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butshowans.AutoSize = True
        Me.butshowans.BackColor = System.Drawing.SystemColors.Control
        Me.butshowans.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowans.Location = New System.Drawing.Point(112, 6)
        Me.butshowans.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butshowans.MinimumSize = New System.Drawing.Size(86, 31)
        Me.butshowans.Name = "butshowans"
        Me.butshowans.Size = New System.Drawing.Size(107, 31)
        Me.butshowans.TabIndex = 0
        Me.butshowans.Text = "Show Answer"
        Me.ToolTip1.SetToolTip(Me.butshowans, "Click this button to view the correct answer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the current question.This option is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "disabled in Exam Mode")
        Me.butshowans.UseVisualStyleBackColor = False
        '
        'butsimulator
        '
        Me.butsimulator.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsimulator.BackColor = System.Drawing.SystemColors.Control
        Me.butsimulator.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsimulator.Location = New System.Drawing.Point(4, 6)
        Me.butsimulator.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butsimulator.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butsimulator.Name = "butsimulator"
        Me.butsimulator.Size = New System.Drawing.Size(98, 31)
        Me.butsimulator.TabIndex = 7
        Me.butsimulator.Text = "Simulator"
        Me.butsimulator.UseVisualStyleBackColor = False
        '
        'butnotes
        '
        Me.butnotes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butnotes.AutoSize = True
        Me.butnotes.BackColor = System.Drawing.SystemColors.Control
        Me.butnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnotes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butnotes.Location = New System.Drawing.Point(345, 6)
        Me.butnotes.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butnotes.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butnotes.Name = "butnotes"
        Me.butnotes.Size = New System.Drawing.Size(86, 31)
        Me.butnotes.TabIndex = 1
        Me.butnotes.Text = "Notes"
        Me.ToolTip1.SetToolTip(Me.butnotes, "Click this button to add notes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the question.")
        Me.butnotes.UseVisualStyleBackColor = False
        '
        'butreset
        '
        Me.butreset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butreset.BackColor = System.Drawing.SystemColors.Control
        Me.butreset.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butreset.Location = New System.Drawing.Point(234, 6)
        Me.butreset.MinimumSize = New System.Drawing.Size(97, 29)
        Me.butreset.Name = "butreset"
        Me.butreset.Size = New System.Drawing.Size(98, 31)
        Me.butreset.TabIndex = 10
        Me.butreset.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.butreset, "Click this button to clear any" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected answer.")
        Me.butreset.UseVisualStyleBackColor = False
        '
        'piclogo
        '
        Me.piclogo.BackColor = System.Drawing.SystemColors.Window
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.piclogo, 2)
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(822, 104)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.piclogo.TabIndex = 1
        Me.piclogo.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'tmrexamtime
        '
        Me.tmrexamtime.Enabled = True
        Me.tmrexamtime.Interval = 1000
        '
        'GCursorLabel
        '
        Me.GCursorLabel.gBlackBitBack = False
        Me.GCursorLabel.gBoxShadow = True
        Me.GCursorLabel.gCursorImage = CType(resources.GetObject("GCursorLabel.gCursorImage"), System.Drawing.Bitmap)
        Me.GCursorLabel.gEffect = gCursorLib.gCursor.eEffect.No
        Me.GCursorLabel.gFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GCursorLabel.gHotSpot = System.Drawing.ContentAlignment.MiddleCenter
        Me.GCursorLabel.gIBTransp = 80
        Me.GCursorLabel.gImage = Nothing
        Me.GCursorLabel.gImageBorderColor = System.Drawing.Color.Black
        Me.GCursorLabel.gImageBox = New System.Drawing.Size(75, 56)
        Me.GCursorLabel.gImageBoxColor = System.Drawing.Color.White
        Me.GCursorLabel.gITransp = 0
        Me.GCursorLabel.gScrolling = gCursorLib.gCursor.eScrolling.No
        Me.GCursorLabel.gShowImageBox = False
        Me.GCursorLabel.gShowTextBox = False
        Me.GCursorLabel.gTBTransp = 80
        Me.GCursorLabel.gText = ""
        Me.GCursorLabel.gTextAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.GCursorLabel.gTextAutoFit = gCursorLib.gCursor.eTextAutoFit.None
        Me.GCursorLabel.gTextBorderColor = System.Drawing.Color.Red
        Me.GCursorLabel.gTextBox = New System.Drawing.Size(100, 30)
        Me.GCursorLabel.gTextBoxColor = System.Drawing.Color.Blue
        Me.GCursorLabel.gTextColor = System.Drawing.Color.Blue
        Me.GCursorLabel.gTextFade = gCursorLib.gCursor.eTextFade.Solid
        Me.GCursorLabel.gTextMultiline = False
        Me.GCursorLabel.gTextShadow = False
        Me.GCursorLabel.gTextShadowColor = System.Drawing.Color.Black
        TextShadower1.Alignment = System.Drawing.ContentAlignment.MiddleCenter
        TextShadower1.Blur = 2.0!
        TextShadower1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        TextShadower1.Offset = CType(resources.GetObject("TextShadower1.Offset"), System.Drawing.PointF)
        TextShadower1.Padding = New System.Windows.Forms.Padding(0)
        TextShadower1.ShadowColor = System.Drawing.Color.Black
        TextShadower1.ShadowTransp = 128
        TextShadower1.Text = "Drop Shadow"
        TextShadower1.TextColor = System.Drawing.Color.Blue
        Me.GCursorLabel.gTextShadower = TextShadower1
        Me.GCursorLabel.gTTransp = 0
        Me.GCursorLabel.gType = gCursorLib.gCursor.eType.Text
        '
        'frmexam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(828, 529)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(804, 567)
        Me.Name = "frmexam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.panelques.ResumeLayout(False)
        Me.panelques.PerformLayout()
        CType(Me.pichsclk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picdragdropcorans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picdragdropcorans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictestletques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelansoption.ResumeLayout(False)
        Me.panelansoption.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.panelfontsize.ResumeLayout(False)
        Me.panelfontsize.PerformLayout()
        CType(Me.picdeffont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelincorstatus.ResumeLayout(False)
        Me.panelincorstatus.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.pictogglecolor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picfullscreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelnavigation.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
