' Declares the fields of a designer-generated Windows Forms class. These are its buttons, menu
' items, group boxes, layout panels, a progress bar, a text box, a web browser and a link label,
' plus form-level fields that keep state between calls. Because every control is declared
' WithEvents, handler methods can attach to it with Handles clauses.
Imports System.Data.OleDb
Imports System.IO.Compression

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method in the class bind to this control's events with a Handles clause,
    ''' and it rebinds those handlers whenever the field is assigned a new control.
    ''' </summary>
    Friend WithEvents butaddnotes As System.Windows.Forms.Button
    Friend WithEvents butexportcontent As System.Windows.Forms.Button
    Friend WithEvents mnucontentoptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucreatecontent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexportcontent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Sits alongside txtdescription, so the description has both a plain text control and an
    ''' HTML-rendering control.
    ''' </summary>
    Friend WithEvents webdescription As System.Windows.Forms.WebBrowser
    Friend WithEvents butexportpdf As System.Windows.Forms.Button
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A ProgressBar reports progress as Value between its Minimum and Maximum; setting Value
    ''' outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents prgbackup As System.Windows.Forms.ProgressBar
    Friend WithEvents butcorrectPPEExam As System.Windows.Forms.Button
    Friend WithEvents buteditdelauthor As System.Windows.Forms.Button
    Friend WithEvents mnueditdeleteauthor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexamqboptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddnewexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditdeleteexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddeditques As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents buteditsec As System.Windows.Forms.Button
    Friend WithEvents butaddsection As System.Windows.Forms.Button
    Friend WithEvents butaddsubgroup As System.Windows.Forms.Button
    Friend WithEvents buteditsubgroup As System.Windows.Forms.Button
    Friend WithEvents butassigncontenttoclass As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents SectionOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddsec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditsec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupOptionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddsubgroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditsubgroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuviewlog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexportopdf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucorrectppe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamModuleOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucreatetestmod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuedittestmod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexportexamqb As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A LinkLabel raises LinkClicked rather than relying only on Click, so handlers for it usually
    ''' attach to that event.
    ''' </summary>
    Friend WithEvents lblviewlog As System.Windows.Forms.LinkLabel

	''' <summary>
	''' Public, so other classes holding a reference to this form can read or set it; it is Nothing
	''' until assigned.
	''' </summary>
	Public DownloadedFileLink As String
	''' <summary>
	''' Both string fields start as Nothing, not an empty string, until code assigns them.
	''' </summary>
	Dim tval As String
	Dim strexmessage As String

	''' <summary>
	''' Starts False and stays so until set, so any check on it sees the "not skipping" case first.
	''' </summary>
	Dim blnskipoverwriteall As Boolean
	''' <summary>
	''' These start with one empty slot (the slot the loops never compare), so an account with no
	''' candidates on the server, which fills nothing, checks against an empty list.
	''' </summary>
	Dim strcanduseridarr(0) As String
	''' <summary>
	''' Sized like strcanduseridarr, with one element at index 0 that is initially Nothing.
	''' </summary>
	Dim strcandemailidarr(0) As String
	''' <summary>
	''' Declared without bounds, so the array is Nothing until ReDim or assignment; reading Length
	''' or indexing before then throws NullReferenceException.
	''' </summary>
	Dim strcanduseridarr1() As String
	Dim strcandemailidarr1() As String
	''' <summary>
	''' An Integer field that starts at 0 on each new form instance.
	''' </summary>
	Dim progcnt As Integer
End Class
