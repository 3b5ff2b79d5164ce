<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmscorereport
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim MessageBoxSettings1 As Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings = New Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings()
        Dim PdfViewerPrinterSettings1 As Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings = New Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmscorereport))
        Dim TextSearchSettings4 As Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings = New Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pdfvwgradesheet = New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rtxtnum = New System.Windows.Forms.TextBox()
        Me.rtxtscale = New System.Windows.Forms.TextBox()
        Me.rtxtres = New System.Windows.Forms.TextBox()
        Me.lblperc = New System.Windows.Forms.Label()
        Me.txtpassscale = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1118, 661)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pdfvwgradesheet)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1112, 376)
        Me.Panel1.TabIndex = 39
        '
        'pdfvwgradesheet
        '
        Me.pdfvwgradesheet.CursorMode = Syncfusion.Windows.Forms.PdfViewer.PdfViewerCursorMode.SelectTool
        Me.pdfvwgradesheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pdfvwgradesheet.EnableContextMenu = True
        Me.pdfvwgradesheet.EnableNotificationBar = True
        Me.pdfvwgradesheet.HorizontalScrollOffset = 0
        Me.pdfvwgradesheet.IsBookmarkEnabled = True
        Me.pdfvwgradesheet.IsTextSearchEnabled = True
        Me.pdfvwgradesheet.IsTextSelectionEnabled = True
        Me.pdfvwgradesheet.Location = New System.Drawing.Point(0, 0)
        MessageBoxSettings1.EnableNotification = True
        Me.pdfvwgradesheet.MessageBoxSettings = MessageBoxSettings1
        Me.pdfvwgradesheet.MinimumZoomPercentage = 50
        Me.pdfvwgradesheet.Name = "pdfvwgradesheet"
        Me.pdfvwgradesheet.PageBorderThickness = 1
        PdfViewerPrinterSettings1.PageOrientation = Syncfusion.Windows.PdfViewer.PdfViewerPrintOrientation.Auto
        PdfViewerPrinterSettings1.PageSize = Syncfusion.Windows.PdfViewer.PdfViewerPrintSize.ActualSize
        PdfViewerPrinterSettings1.PrintLocation = CType(resources.GetObject("PdfViewerPrinterSettings1.PrintLocation"), System.Drawing.PointF)
        PdfViewerPrinterSettings1.ShowPrintStatusDialog = True
        Me.pdfvwgradesheet.PrinterSettings = PdfViewerPrinterSettings1
        Me.pdfvwgradesheet.ReferencePath = Nothing
        Me.pdfvwgradesheet.ScrollDisplacementValue = 0
        Me.pdfvwgradesheet.ShowHorizontalScrollBar = True
        Me.pdfvwgradesheet.ShowToolBar = True
        Me.pdfvwgradesheet.ShowVerticalScrollBar = True
        Me.pdfvwgradesheet.Size = New System.Drawing.Size(1110, 374)
        Me.pdfvwgradesheet.SpaceBetweenPages = 8
        Me.pdfvwgradesheet.TabIndex = 0
        Me.pdfvwgradesheet.Text = "PdfViewerControl1"
        TextSearchSettings4.CurrentInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(64, Byte), Integer))
        TextSearchSettings4.HighlightAllInstance = True
        TextSearchSettings4.OtherInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pdfvwgradesheet.TextSearchSettings = TextSearchSettings4
        Me.pdfvwgradesheet.ThemeName = "Default"
        Me.pdfvwgradesheet.VerticalScrollOffset = 0
        Me.pdfvwgradesheet.VisualStyle = Syncfusion.Windows.Forms.PdfViewer.VisualStyle.Default
        Me.pdfvwgradesheet.ZoomMode = Syncfusion.Windows.Forms.PdfViewer.ZoomMode.Default
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.piclogo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 510)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1112, 148)
        Me.Panel3.TabIndex = 42
        '
        'piclogo
        '
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Location = New System.Drawing.Point(0, 0)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(1112, 148)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.piclogo.TabIndex = 1
        Me.piclogo.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.Controls.Add(Me.rtxtnum)
        Me.Panel2.Controls.Add(Me.rtxtscale)
        Me.Panel2.Controls.Add(Me.rtxtres)
        Me.Panel2.Controls.Add(Me.lblperc)
        Me.Panel2.Controls.Add(Me.txtpassscale)
        Me.Panel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(3, 385)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(347, 119)
        Me.Panel2.TabIndex = 40
        '
        'rtxtnum
        '
        Me.rtxtnum.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtnum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtnum.Location = New System.Drawing.Point(3, 68)
        Me.rtxtnum.Name = "rtxtnum"
        Me.rtxtnum.Size = New System.Drawing.Size(333, 20)
        Me.rtxtnum.TabIndex = 40
        Me.rtxtnum.Text = "0     10    20    30    40   50   60   70    80    90   100"
        '
        'rtxtscale
        '
        Me.rtxtscale.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtscale.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxtscale.Location = New System.Drawing.Point(4, 45)
        Me.rtxtscale.Name = "rtxtscale"
        Me.rtxtscale.Size = New System.Drawing.Size(322, 20)
        Me.rtxtscale.TabIndex = 41
        Me.rtxtscale.Text = "|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|"
        '
        'rtxtres
        '
        Me.rtxtres.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtres.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxtres.Location = New System.Drawing.Point(6, 17)
        Me.rtxtres.Name = "rtxtres"
        Me.rtxtres.ReadOnly = True
        Me.rtxtres.Size = New System.Drawing.Size(11, 27)
        Me.rtxtres.TabIndex = 41
        '
        'lblperc
        '
        Me.lblperc.AutoSize = True
        Me.lblperc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblperc.Location = New System.Drawing.Point(3, 97)
        Me.lblperc.Name = "lblperc"
        Me.lblperc.Size = New System.Drawing.Size(116, 20)
        Me.lblperc.TabIndex = 23
        Me.lblperc.Text = "Percentage---->"
        '
        'txtpassscale
        '
        Me.txtpassscale.BackColor = System.Drawing.Color.MediumOrchid
        Me.txtpassscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpassscale.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassscale.Location = New System.Drawing.Point(196, 11)
        Me.txtpassscale.Multiline = True
        Me.txtpassscale.Name = "txtpassscale"
        Me.txtpassscale.Size = New System.Drawing.Size(3, 29)
        Me.txtpassscale.TabIndex = 18
        '
        'frmscorereport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1118, 661)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmscorereport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grade Sheet"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pdfvwgradesheet As Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rtxtnum As System.Windows.Forms.TextBox
    Friend WithEvents rtxtscale As System.Windows.Forms.TextBox
    Friend WithEvents rtxtres As System.Windows.Forms.TextBox
    Friend WithEvents lblperc As System.Windows.Forms.Label
    Friend WithEvents txtpassscale As System.Windows.Forms.TextBox
End Class
