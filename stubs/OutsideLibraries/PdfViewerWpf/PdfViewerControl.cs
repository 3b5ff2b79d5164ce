// Stand-in for Syncfusion's WPF PDF viewer (Syncfusion.Windows.PdfViewer.PdfViewerControl in the assembly
// Syncfusion.PdfViewer.WPF; a paid library, not served), with the members 005's PDFViewer.xaml and its code call. A
// plain control: it keeps the file Load was given, shows its name, page count and text, and Save writes it out.
using System;
using System.IO;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using OutsideLibraries.PdfViewerText;

namespace Syncfusion.Windows.PdfViewer
{
    public class PdfDocumentView : Control
    {
        public enum PdfViewerAnnotationMode { None }
    }

    public class FreeTextAnnotationChangedEventArgs : EventArgs
    {
    }

    public class ToolbarSettings
    {
        public bool ShowAnnotationTools { get; set; } = true;
        public bool ShowFileTools { get; set; } = true;
    }

    public class PdfViewerControl : ContentControl
    {
        private readonly TextBlock body = new TextBlock { Margin = new Thickness(8) };
        private byte[] document;

        public PdfViewerControl()
        {
            Content = new ScrollViewer { Content = body, HorizontalScrollBarVisibility = ScrollBarVisibility.Auto };
        }

        public PdfDocumentView.PdfViewerAnnotationMode AnnotationMode { get; set; }
        public ToolbarSettings ToolbarSettings { get; } = new ToolbarSettings();
        /// <summary>The file the last Load was given.</summary>
        public string LoadedDocumentPath { get; private set; }

        /// <summary>Opens the PDF file and shows its name, page count and text.</summary>
        public void Load(string filePath)
        {
            string path = File.Exists(filePath) ? filePath : filePath.Replace('\\', '/');
            var bytes = File.ReadAllBytes(path);
            var reader = new iTextSharp.text.pdf.PdfReader(bytes);
            var text = new StringBuilder(Path.GetFileName(path));
            try
            {
                text.Append("  (").Append(reader.NumberOfPages).Append(reader.NumberOfPages == 1 ? " page)" : " pages)").Append("\r\n");
                for (int i = 1; i <= reader.NumberOfPages; i++)
                    text.Append("--- Page ").Append(i).Append(" ---\r\n").Append(PdfText.FromContent(reader.GetPageContent(i))).Append("\r\n");
            }
            finally
            {
                reader.Close();
            }
            document = bytes;
            LoadedDocumentPath = filePath;
            body.Text = text.ToString();
        }

        /// <summary>Writes the loaded document to the file.</summary>
        public void Save(string filePath)
        {
            if (document == null) throw new InvalidOperationException("No document is loaded.");
            File.WriteAllBytes(Path.DirectorySeparatorChar == '/' ? filePath.Replace('\\', '/') : filePath, document);
        }
    }
}
