' Hosts a PDF viewer that loads a file relative to the application folder. When pdf_annotation is
' True the file opens with annotation enabled. Otherwise it opens read-only, with annotation and
' file tools hidden. PDF_Filepath and pdf_annotation must be set before the control's Loaded event
' fires. save_pdf writes the document to a corrected_anspaper subfolder under the same relative
' name.
Imports System.Windows
Imports Syncfusion.Windows.PdfViewer

Public Class PDFViewer
    Dim strpdffilepath As String
    Dim blnann As Boolean
    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        Dim strfilename As String = ""
        If blnann Then
            ' In this branch the annotation mode is set before the file loads. In the other
            ' branch, the read-only settings are applied after loading.
            pdfViewer.AnnotationMode = CType(1, PdfDocumentView.PdfViewerAnnotationMode)
            strfilename = App_path() & "\" & strpdffilepath
            pdfViewer.Load(strfilename)
        Else
            strfilename = App_path() & "\" & strpdffilepath
            pdfViewer.Load(strfilename)
            pdfViewer.AnnotationMode = PdfDocumentView.PdfViewerAnnotationMode.None
            pdfViewer.ToolbarSettings.ShowAnnotationTools = False
            pdfViewer.ToolbarSettings.ShowFileTools = False
        End If

    End Sub

    Private Sub pdfViewer_FreeTextAnnotationChanged(sender As Object, e As Syncfusion.Windows.PdfViewer.FreeTextAnnotationChangedEventArgs)

    End Sub

    Public Sub save_pdf()
        ' For example, PDF_Filepath "a.pdf" loads App_path()\a.pdf and saves it to
        ' App_path()\corrected_anspaper\a.pdf.
        Dim strfile As String = App_path() & "\corrected_anspaper\" & strpdffilepath
        pdfViewer.Save(strfile)
    End Sub


    Public Property PDF_Filepath As String
        Get
            Return strpdffilepath
        End Get
        Set(ByVal value As String)
            strpdffilepath = value
        End Set
    End Property

    Public Property pdf_annotation As Boolean
        Get
            Return blnann
        End Get
        Set(value As Boolean)
            blnann = value
        End Set
    End Property
End Class
