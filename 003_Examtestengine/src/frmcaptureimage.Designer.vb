<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcaptureimage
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
        Me.components = New System.ComponentModel.Container()
        Dim MessageBoxSettings1 As Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings = New Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings()
        Dim PdfViewerPrinterSettings1 As Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings = New Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcaptureimage))
        Dim TextSearchSettings1 As Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings = New Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picques = New System.Windows.Forms.PictureBox()
        Me.webques = New System.Windows.Forms.WebBrowser()
        Me.tmrcapture = New System.Windows.Forms.Timer(Me.components)
        Me.pdfvwques = New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(812, 567)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.pdfvwques)
        Me.Panel1.Controls.Add(Me.picques)
        Me.Panel1.Controls.Add(Me.webques)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(806, 561)
        Me.Panel1.TabIndex = 2
        '
        'picques
        '
        Me.picques.Location = New System.Drawing.Point(172, 22)
        Me.picques.Name = "picques"
        Me.picques.Size = New System.Drawing.Size(110, 48)
        Me.picques.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picques.TabIndex = 2
        Me.picques.TabStop = False
        Me.picques.Visible = False
        '
        'webques
        '
        Me.webques.Location = New System.Drawing.Point(9, 9)
        Me.webques.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webques.Name = "webques"
        Me.webques.Size = New System.Drawing.Size(110, 77)
        Me.webques.TabIndex = 0
        Me.webques.Visible = False
        '
        'tmrcapture
        '
        Me.tmrcapture.Interval = 2000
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
        Me.pdfvwques.Location = New System.Drawing.Point(19, 116)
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
        Me.pdfvwques.ShowToolBar = False
        Me.pdfvwques.ShowVerticalScrollBar = True
        Me.pdfvwques.Size = New System.Drawing.Size(100, 68)
        Me.pdfvwques.SpaceBetweenPages = 8
        Me.pdfvwques.TabIndex = 3
        Me.pdfvwques.Text = "PdfViewerControl1"
        TextSearchSettings1.CurrentInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(64, Byte), Integer))
        TextSearchSettings1.HighlightAllInstance = True
        TextSearchSettings1.OtherInstanceColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pdfvwques.TextSearchSettings = TextSearchSettings1
        Me.pdfvwques.VerticalScrollOffset = 0
        Me.pdfvwques.Visible = False
        Me.pdfvwques.VisualStyle = Syncfusion.Windows.Forms.PdfViewer.VisualStyle.Default
        Me.pdfvwques.ZoomMode = Syncfusion.Windows.Forms.PdfViewer.ZoomMode.Default
        '
        'frmcaptureimage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(812, 567)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcaptureimage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmcaptureimage"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents webques As WebBrowser
    Friend WithEvents tmrcapture As Timer
    Friend WithEvents picques As PictureBox
    Friend WithEvents pdfvwques As Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl
End Class
