''' <summary>
''' The half of PDFViewer that the WPF markup compiler generates from PDFViewer.xaml (a UserControl that
''' holds one PdfViewerControl named pdfViewer and calls UserControl_Loaded on Loaded). The XAML itself is
''' not built: its Syncfusion WPF assembly is not to be had (see README).
''' </summary>
Partial Public Class PDFViewer
    Inherits System.Windows.Controls.UserControl

    Friend WithEvents pdfViewer As Syncfusion.Windows.PdfViewer.PdfViewerControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub InitializeComponent()
        pdfViewer = New Syncfusion.Windows.PdfViewer.PdfViewerControl()
        Me.Content = pdfViewer
        AddHandler Me.Loaded, AddressOf UserControl_Loaded
    End Sub
End Class
