// Stand-in for Syncfusion's WinForms PDF viewer (Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl and the
// settings types and enums the form designers set; a paid library, not served). A plain control: it keeps the
// file Load was given and shows it plainly (file name, page count and the text drawn on each page).
using System;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using OutsideLibraries.PdfViewerText;

namespace Syncfusion.Windows.PdfViewer
{
    public enum PdfViewerPrintOrientation { Auto, Landscape, Portrait }
    public enum PdfViewerPrintSize { ActualSize, Fit, CustomScale }

    public class PdfViewerPrinterSettings
    {
        public PdfViewerPrintOrientation PageOrientation { get; set; }
        public PdfViewerPrintSize PageSize { get; set; }
        public PointF PrintLocation { get; set; }
        public bool ShowPrintStatusDialog { get; set; }
    }
}

namespace Syncfusion.Windows.Forms.PdfViewer
{
    public enum PdfViewerCursorMode { SelectTool, HandTool, MarqueeZoom }
    public enum VisualStyle { Default, Metro, Office2016Colorful, Office2016White, Office2016Black, Office2016DarkGray }
    public enum ZoomMode { Default, FitPage, FitWidth }

    public class MessageBoxSettings
    {
        public bool EnableNotification { get; set; } = true;
    }

    public class TextSearchSettings
    {
        public Color CurrentInstanceColor { get; set; }
        public bool HighlightAllInstance { get; set; }
        public Color OtherInstanceColor { get; set; }
    }

    public class ToolbarItem
    {
        public bool IsEnabled { get; set; } = true;
        public bool IsVisible { get; set; } = true;
    }

    public class DocumentToolbarSettings
    {
        public ToolbarItem SaveButton = new ToolbarItem();
        public ToolbarItem OpenButton = new ToolbarItem();
        public ToolbarItem PrintButton = new ToolbarItem();
    }

    public class PdfViewerControl : Control
    {
        private readonly Label header = new Label { Dock = DockStyle.Top, Height = 22, TextAlign = ContentAlignment.MiddleLeft };
        private readonly Panel pages = new Panel { AutoScroll = true, BackColor = Color.White, Dock = DockStyle.Fill };
        private readonly Label body = new Label { AutoSize = true, Location = new Point(8, 8), UseMnemonic = false };

        public PdfViewerControl()
        {
            pages.Controls.Add(body);
            Controls.Add(pages);
            Controls.Add(header);
        }

        /// <summary>The file the last Load was given; Nothing after Unload.</summary>
        public string LoadedDocumentPath { get; private set; }
        /// <summary>The number of pages of the loaded file.</summary>
        public int PageCount { get; private set; }

        public PdfViewerCursorMode CursorMode { get; set; }
        public bool EnableContextMenu { get; set; }
        public bool EnableNotificationBar { get; set; }
        public int HorizontalScrollOffset { get; set; }
        public bool IsBookmarkEnabled { get; set; }
        public bool IsTextSearchEnabled { get; set; }
        public bool IsTextSelectionEnabled { get; set; }
        public MessageBoxSettings MessageBoxSettings { get; set; } = new MessageBoxSettings();
        public int MinimumZoomPercentage { get; set; }
        public int PageBorderThickness { get; set; }
        public Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings PrinterSettings { get; set; } = new Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings();
        public string ReferencePath { get; set; }
        public int ScrollDisplacementValue { get; set; }
        public bool ShowHorizontalScrollBar { get; set; }
        public bool ShowVerticalScrollBar { get; set; }
        public int SpaceBetweenPages { get; set; }
        public TextSearchSettings TextSearchSettings { get; set; } = new TextSearchSettings();
        public string ThemeName { get; set; }
        public int VerticalScrollOffset { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public ZoomMode ZoomMode { get; set; }
        public DocumentToolbarSettings ToolbarSettings { get; } = new DocumentToolbarSettings();

        /// <summary>The toolbar is the header line with the file name.</summary>
        public bool ShowToolBar
        {
            get { return header.Visible; }
            set { header.Visible = value; }
        }

        /// <summary>Opens the PDF file and shows its name, page count and text.</summary>
        public void Load(string filePath)
        {
            string path = File.Exists(filePath) ? filePath : filePath.Replace('\\', '/');
            var reader = new iTextSharp.text.pdf.PdfReader(File.ReadAllBytes(path));
            var text = new StringBuilder();
            try
            {
                PageCount = reader.NumberOfPages;
                for (int i = 1; i <= PageCount; i++)
                {
                    text.Append("--- Page ").Append(i).Append(" ---\r\n");
                    text.Append(PdfText.FromContent(reader.GetPageContent(i))).Append("\r\n");
                }
            }
            finally
            {
                reader.Close();
            }
            LoadedDocumentPath = filePath;
            header.Text = Path.GetFileName(path) + "  (" + PageCount + (PageCount == 1 ? " page)" : " pages)");
            body.Text = text.ToString();
        }

        /// <summary>Closes the shown file.</summary>
        public void Unload()
        {
            LoadedDocumentPath = null;
            PageCount = 0;
            header.Text = "";
            body.Text = "";
        }
    }
}
