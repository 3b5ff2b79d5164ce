Partial Class frmcontent
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcontent))
        Dim MessageBoxSettings1 As Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings = New Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings()
        Dim PdfViewerPrinterSettings1 As Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings = New Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings()
        Dim TextSearchSettings1 As Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings = New Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuresetallnotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuclearallbookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuviewbookmerkednotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.popupmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuresetlabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubookmarklab = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuviewcontent = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picfullscreen = New System.Windows.Forms.PictureBox()
        Me.lblbokmarked = New System.Windows.Forms.Label()
        Me.lblnotviewed = New System.Windows.Forms.Label()
        Me.lblnotviewedblack = New System.Windows.Forms.Label()
        Me.lblviewed = New System.Windows.Forms.Label()
        Me.lblviewedgreen = New System.Windows.Forms.Label()
        Me.panelcontent = New System.Windows.Forms.Panel()
        Me.lblcontext = New System.Windows.Forms.TextBox()
        Me.pdfvwcontent = New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.webcontent = New System.Windows.Forms.WebBrowser()
        Me.piccontent = New System.Windows.Forms.PictureBox()
        Me.rtbcontent = New System.Windows.Forms.RichTextBox()
        Me.paneltrview = New System.Windows.Forms.Panel()
        Me.tvwnotes = New System.Windows.Forms.TreeView()
        Me.lblversion = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.popupmenu.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.picfullscreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelcontent.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.piccontent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paneltrview.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnufile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(734, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuresetallnotes, Me.mnuclearallbookmarks, Me.mnuviewbookmerkednotes, Me.mnuexit})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.Size = New System.Drawing.Size(37, 20)
        Me.mnufile.Text = "File"
        '
        'mnuresetallnotes
        '
        Me.mnuresetallnotes.Name = "mnuresetallnotes"
        Me.mnuresetallnotes.Size = New System.Drawing.Size(227, 22)
        Me.mnuresetallnotes.Text = "Reset all notes"
        '
        'mnuclearallbookmarks
        '
        Me.mnuclearallbookmarks.Name = "mnuclearallbookmarks"
        Me.mnuclearallbookmarks.Size = New System.Drawing.Size(227, 22)
        Me.mnuclearallbookmarks.Text = "Clear all bookmarks"
        '
        'mnuviewbookmerkednotes
        '
        Me.mnuviewbookmerkednotes.Name = "mnuviewbookmerkednotes"
        Me.mnuviewbookmerkednotes.Size = New System.Drawing.Size(227, 22)
        Me.mnuviewbookmerkednotes.Text = "View bookmarked notes only"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(227, 22)
        Me.mnuexit.Text = "Exit"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'popupmenu
        '
        Me.popupmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuresetlabs, Me.mnubookmarklab, Me.mnuviewcontent})
        Me.popupmenu.Name = "popupmenu"
        Me.popupmenu.Size = New System.Drawing.Size(245, 70)
        '
        'mnuresetlabs
        '
        Me.mnuresetlabs.Name = "mnuresetlabs"
        Me.mnuresetlabs.Size = New System.Drawing.Size(244, 22)
        Me.mnuresetlabs.Text = "Reset the notes to default values"
        '
        'mnubookmarklab
        '
        Me.mnubookmarklab.Name = "mnubookmarklab"
        Me.mnubookmarklab.Size = New System.Drawing.Size(244, 22)
        Me.mnubookmarklab.Text = "Bookmark notes"
        '
        'mnuviewcontent
        '
        Me.mnuviewcontent.Name = "mnuviewcontent"
        Me.mnuviewcontent.Size = New System.Drawing.Size(244, 22)
        Me.mnuviewcontent.Text = "View notes"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelcontent, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.paneltrview, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblversion, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(734, 576)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'piclogo
        '
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.piclogo, 2)
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(728, 96)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.piclogo.TabIndex = 1
        Me.piclogo.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.TextBox1, 2)
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(3, 105)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(728, 68)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.picfullscreen)
        Me.Panel1.Controls.Add(Me.lblbokmarked)
        Me.Panel1.Controls.Add(Me.lblnotviewed)
        Me.Panel1.Controls.Add(Me.lblnotviewedblack)
        Me.Panel1.Controls.Add(Me.lblviewed)
        Me.Panel1.Controls.Add(Me.lblviewedgreen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 179)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(728, 31)
        Me.Panel1.TabIndex = 13
        '
        'picfullscreen
        '
        Me.picfullscreen.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.picfullscreen.Image = CType(resources.GetObject("picfullscreen.Image"), System.Drawing.Image)
        Me.picfullscreen.Location = New System.Drawing.Point(684, 3)
        Me.picfullscreen.Name = "picfullscreen"
        Me.picfullscreen.Size = New System.Drawing.Size(24, 22)
        Me.picfullscreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picfullscreen.TabIndex = 15
        Me.picfullscreen.TabStop = False
        '
        'lblbokmarked
        '
        Me.lblbokmarked.AutoSize = True
        Me.lblbokmarked.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbokmarked.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblbokmarked.Location = New System.Drawing.Point(288, 7)
        Me.lblbokmarked.Name = "lblbokmarked"
        Me.lblbokmarked.Size = New System.Drawing.Size(201, 17)
        Me.lblbokmarked.TabIndex = 10
        Me.lblbokmarked.Text = "Notes bookmarked in bold text"
        '
        'lblnotviewed
        '
        Me.lblnotviewed.AutoSize = True
        Me.lblnotviewed.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnotviewed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblnotviewed.Location = New System.Drawing.Point(164, 7)
        Me.lblnotviewed.Name = "lblnotviewed"
        Me.lblnotviewed.Size = New System.Drawing.Size(118, 17)
        Me.lblnotviewed.TabIndex = 6
        Me.lblnotviewed.Text = "Notes not Viewed"
        '
        'lblnotviewedblack
        '
        Me.lblnotviewedblack.AutoSize = True
        Me.lblnotviewedblack.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnotviewedblack.ForeColor = System.Drawing.Color.Black
        Me.lblnotviewedblack.Location = New System.Drawing.Point(134, 3)
        Me.lblnotviewedblack.Name = "lblnotviewedblack"
        Me.lblnotviewedblack.Size = New System.Drawing.Size(29, 30)
        Me.lblnotviewedblack.TabIndex = 5
        Me.lblnotviewedblack.Text = "--"
        '
        'lblviewed
        '
        Me.lblviewed.AutoSize = True
        Me.lblviewed.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblviewed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblviewed.Location = New System.Drawing.Point(38, 7)
        Me.lblviewed.Name = "lblviewed"
        Me.lblviewed.Size = New System.Drawing.Size(93, 17)
        Me.lblviewed.TabIndex = 4
        Me.lblviewed.Text = "Notes Viewed"
        '
        'lblviewedgreen
        '
        Me.lblviewedgreen.AutoSize = True
        Me.lblviewedgreen.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblviewedgreen.ForeColor = System.Drawing.Color.Navy
        Me.lblviewedgreen.Location = New System.Drawing.Point(8, 3)
        Me.lblviewedgreen.Name = "lblviewedgreen"
        Me.lblviewedgreen.Size = New System.Drawing.Size(29, 30)
        Me.lblviewedgreen.TabIndex = 1
        Me.lblviewedgreen.Text = "--"
        '
        'panelcontent
        '
        Me.panelcontent.AutoScroll = True
        Me.panelcontent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelcontent.Controls.Add(Me.lblcontext)
        Me.panelcontent.Controls.Add(Me.pdfvwcontent)
        Me.panelcontent.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.panelcontent.Controls.Add(Me.webcontent)
        Me.panelcontent.Controls.Add(Me.piccontent)
        Me.panelcontent.Controls.Add(Me.rtbcontent)
        Me.panelcontent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelcontent.Location = New System.Drawing.Point(263, 216)
        Me.panelcontent.Name = "panelcontent"
        Me.panelcontent.Size = New System.Drawing.Size(468, 332)
        Me.panelcontent.TabIndex = 14
        '
        'lblcontext
        '
        Me.lblcontext.BackColor = System.Drawing.SystemColors.Window
        Me.lblcontext.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblcontext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcontext.Location = New System.Drawing.Point(11, 3)
        Me.lblcontext.Multiline = True
        Me.lblcontext.Name = "lblcontext"
        Me.lblcontext.ReadOnly = True
        Me.lblcontext.Size = New System.Drawing.Size(447, 100)
        Me.lblcontext.TabIndex = 15
        Me.lblcontext.Text = resources.GetString("lblcontext.Text")
        '
        'pdfvwcontent
        '
        Me.pdfvwcontent.CursorMode = Syncfusion.Windows.Forms.PdfViewer.PdfViewerCursorMode.SelectTool
        Me.pdfvwcontent.EnableContextMenu = True
        Me.pdfvwcontent.EnableNotificationBar = True
        Me.pdfvwcontent.HorizontalScrollOffset = 0
        Me.pdfvwcontent.IsBookmarkEnabled = True
        Me.pdfvwcontent.IsTextSearchEnabled = True
        Me.pdfvwcontent.IsTextSelectionEnabled = True
        Me.pdfvwcontent.Location = New System.Drawing.Point(316, 124)
        MessageBoxSettings1.EnableNotification = True
        Me.pdfvwcontent.MessageBoxSettings = MessageBoxSettings1
        Me.pdfvwcontent.MinimumZoomPercentage = 50
        Me.pdfvwcontent.Name = "pdfvwcontent"
        Me.pdfvwcontent.PageBorderThickness = 1
        PdfViewerPrinterSettings1.PageOrientation = Syncfusion.Windows.PdfViewer.PdfViewerPrintOrientation.[Auto]
        PdfViewerPrinterSettings1.PageSize = Syncfusion.Windows.PdfViewer.PdfViewerPrintSize.ActualSize
        PdfViewerPrinterSettings1.PrintLocation = CType(resources.GetObject("PdfViewerPrinterSettings1.PrintLocation"), System.Drawing.PointF)
        PdfViewerPrinterSettings1.ShowPrintStatusDialog = True
        Me.pdfvwcontent.PrinterSettings = PdfViewerPrinterSettings1
        Me.pdfvwcontent.ReferencePath = Nothing
        Me.pdfvwcontent.ScrollDisplacementValue = 0
        Me.pdfvwcontent.ShowHorizontalScrollBar = True
        Me.pdfvwcontent.ShowToolBar = True
        Me.pdfvwcontent.ShowVerticalScrollBar = True
        Me.pdfvwcontent.Size = New System.Drawing.Size(54, 53)
        Me.pdfvwcontent.SpaceBetweenPages = 8
        Me.pdfvwcontent.TabIndex = 13
        Me.pdfvwcontent.Text = "PdfViewerControl1"
        TextSearchSettings1.CurrentInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(64, Byte), Integer))
        TextSearchSettings1.HighlightAllInstance = True
        TextSearchSettings1.OtherInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pdfvwcontent.TextSearchSettings = TextSearchSettings1
        Me.pdfvwcontent.ThemeName = "Default"
        Me.pdfvwcontent.VerticalScrollOffset = 0
        Me.pdfvwcontent.VisualStyle = Syncfusion.Windows.Forms.PdfViewer.VisualStyle.[Default]
        Me.pdfvwcontent.ZoomMode = Syncfusion.Windows.Forms.PdfViewer.ZoomMode.[Default]
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(252, 225)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(128, 64)
        Me.AxWindowsMediaPlayer1.TabIndex = 12
        '
        'webcontent
        '
        Me.webcontent.Location = New System.Drawing.Point(176, 134)
        Me.webcontent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webcontent.Name = "webcontent"
        Me.webcontent.Size = New System.Drawing.Size(83, 52)
        Me.webcontent.TabIndex = 11
        '
        'piccontent
        '
        Me.piccontent.Location = New System.Drawing.Point(20, 134)
        Me.piccontent.Name = "piccontent"
        Me.piccontent.Size = New System.Drawing.Size(126, 54)
        Me.piccontent.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.piccontent.TabIndex = 10
        Me.piccontent.TabStop = False
        '
        'rtbcontent
        '
        Me.rtbcontent.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbcontent.Location = New System.Drawing.Point(20, 225)
        Me.rtbcontent.Name = "rtbcontent"
        Me.rtbcontent.Size = New System.Drawing.Size(163, 77)
        Me.rtbcontent.TabIndex = 9
        Me.rtbcontent.Text = ""
        '
        'paneltrview
        '
        Me.paneltrview.AutoScroll = True
        Me.paneltrview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paneltrview.Controls.Add(Me.tvwnotes)
        Me.paneltrview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.paneltrview.Location = New System.Drawing.Point(3, 216)
        Me.paneltrview.Name = "paneltrview"
        Me.paneltrview.Size = New System.Drawing.Size(254, 332)
        Me.paneltrview.TabIndex = 15
        '
        'tvwnotes
        '
        Me.tvwnotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwnotes.Location = New System.Drawing.Point(0, 0)
        Me.tvwnotes.Name = "tvwnotes"
        Me.tvwnotes.Size = New System.Drawing.Size(252, 330)
        Me.tvwnotes.TabIndex = 2
        '
        'lblversion
        '
        Me.lblversion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblversion.AutoSize = True
        Me.lblversion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblversion.Location = New System.Drawing.Point(513, 551)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.Size(218, 15)
        Me.lblversion.TabIndex = 18
        Me.lblversion.Text = "Content engine version no.: 2.0.0"
        '
        'frmcontent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(734, 600)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmcontent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Content Engine"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.popupmenu.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picfullscreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelcontent.ResumeLayout(False)
        Me.panelcontent.PerformLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.piccontent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paneltrview.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuresetallnotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuclearallbookmarks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuviewbookmerkednotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents popupmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuresetlabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubookmarklab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuviewcontent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
