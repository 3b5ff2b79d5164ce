' Declares the designer part of a content form, with its controls (a notes tree view, a web
' browser, a rich text box, a picture box and a Syncfusion PDF viewer) and form-level state for
' node details, notes and a database command.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents piclogo As PictureBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents picfullscreen As PictureBox
    Friend WithEvents lblbokmarked As Label
    Friend WithEvents lblnotviewed As Label
    Friend WithEvents lblnotviewedblack As Label
    Friend WithEvents lblviewed As Label
    Friend WithEvents lblviewedgreen As Label
    Friend WithEvents panelcontent As Panel
    Friend WithEvents webcontent As WebBrowser
    Friend WithEvents piccontent As PictureBox
    Friend WithEvents rtbcontent As RichTextBox
    Friend WithEvents paneltrview As Panel
    Friend WithEvents tvwnotes As TreeView
    Friend WithEvents lblversion As Label
    Friend WithEvents pdfvwcontent As Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl
    Friend WithEvents lblcontext As TextBox

    Dim dtnodedtls As New DataTable
    Dim dsnodedtls As New DataSet
    Dim strcontarr() As String
    Dim strnotesvalue As String
    Dim strnotestype As String
    ''' <summary>
    ''' Starts as an empty string, not Nothing, unlike the other string fields.
    ''' </summary>
    Dim strparentnode As String = ""
    Dim strchildnode As String
    Dim NodesThatMatch As New List(Of TreeNode)
    Dim previousparentnodevalue As String
    Dim previousnotescont As String
    ''' <summary>
    ''' The OLE DB command is created without a connection or command text, and it needs both before
    ''' it can run.
    ''' </summary>
    Dim cmdsel As New OleDb.OleDbCommand
    Dim ds As New DataSet
    Dim blnsel As Boolean

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other member uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is released only during explicit disposal, and it may be
            ' Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still cleans up if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
