' Declares the controls and state of a Windows Forms window for exam grading, and overrides
' Dispose so the designer's component container is released before the base form tears itself
' down. The labels, grids, rich text boxes, buttons and links are declared WithEvents, so any
' method with a Handles clause on one of them is wired to that control's events. The remaining
' fields hold score counts, file writers, a bitmap and per-category string arrays, shared by
' whatever form code reads or writes them.
Imports System.IO
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmgrade
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), not
            ' during finalization. The Nothing check covers a form whose designer never created
            ' the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases its window handle and child controls, so this call must not
            ' be skipped.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend gives code anywhere in the assembly access to these controls. WithEvents lets Handles
    ''' clauses bind to them, and reassigning a field moves those bindings to the new control.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblcandname As System.Windows.Forms.Label
    Friend WithEvents lblcname As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbldt As System.Windows.Forms.Label
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents lbltim As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents grpexamdet As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblresult As System.Windows.Forms.Label
    Friend WithEvents lblexamtit As System.Windows.Forms.Label
    Friend WithEvents lblexamtitle As System.Windows.Forms.Label
    Friend WithEvents lblexamcode As System.Windows.Forms.Label
    Friend WithEvents lblres As System.Windows.Forms.Label
    Friend WithEvents lblexamcod As System.Windows.Forms.Label
    Friend WithEvents grpscoredetails As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblperc As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents rtxtres As System.Windows.Forms.RichTextBox
    Friend WithEvents rtxtscale As System.Windows.Forms.RichTextBox
    Friend WithEvents txtpassscale As System.Windows.Forms.TextBox
    Friend WithEvents rtxtnum As System.Windows.Forms.RichTextBox
    Friend WithEvents dgcatwisescore As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The three named columns belong to the category grid; the numbered DataGridViewTextBoxColumn
    ''' and ColumnN fields below are grid columns too, in unnamed order.
    ''' </summary>
    Friend WithEvents sno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents catg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents scoreobt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblcatwisescoring As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butrevincorques As System.Windows.Forms.Button
    Friend WithEvents butsaveres As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butprint As System.Windows.Forms.Button
    Friend WithEvents lblmaxscore As System.Windows.Forms.Label
    Friend WithEvents lblpassscore As System.Windows.Forms.Label
    Friend WithEvents lblscoreobt As System.Windows.Forms.Label
    Friend WithEvents butsaveas As System.Windows.Forms.Button
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblshowcategoryscore As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgsubcatwisescore As System.Windows.Forms.DataGridView
    Friend WithEvents dgcatwisescore1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblresanalysis As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblcategorypassed As System.Windows.Forms.Label
    Friend WithEvents panelcategory As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These are Single rather than Integer, so they can hold fractional values.
    ''' </summary>
    Private CorAnswers As Single
    Private CatCorAns As Single

    '************ Public Variables Used for Grading ************************
    Public mintScoreObt As Integer
    ''' <summary>
    ''' Percentages and scores below are Short, limited to -32768..32767. Narrowing a larger Integer
    ''' such as mintScoreObt into one of them throws an OverflowException rather than wrapping.
    ''' </summary>
    Private mintpasspercentage As Integer
    ''' <summary>
    ''' Public fields can be set by any code holding a reference to the form, so callers may fill
    ''' them before the form uses them.
    ''' </summary>
    Public mintPerObt As Short
    Public mintMaxScore As Short
    Public mintPassScore As Short
    Private TotalQues As Short
    Private mstres As String
    '************************* End *****************************************

    Private strfilename As String
    ''' <summary>
    ''' The writers live as fields, so they outlive the method that opens them. Dispose above does
    ''' not close them, so whoever opens one must also flush and close it.
    ''' </summary>
    Private objwriter As StreamWriter
    Private objwriter2 As StreamWriter

    'Variables used for print
    Private bmp As Bitmap


    'for catwise Score
    Dim strcatgradearr As String()
    ''' <summary>
    ''' Class-level Dim fields are Private, and these arrays stay Nothing until assigned, so they
    ''' must be checked or filled before being indexed.
    ''' </summary>
    Dim strsubcatgradearr As String()
    Dim strsubcatresarr As String()

    ''' <summary>
    ''' Defaults to False, and intcatrownum defaults to zero, until form code sets them.
    ''' </summary>
    Private blnviewcatscore As Boolean
    Private intcatrownum As Integer
    Private strtempcatsubcatscore As String
    Private strtempsubcatdet As String
    ''' <summary>
    ''' Like the other string arrays, this is Nothing until assigned, and the two strings above
    ''' start as Nothing too.
    ''' </summary>
    Private strgridcolarr As String()

End Class
