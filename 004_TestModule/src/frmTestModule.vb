Option Strict Off
Option Explicit On
Imports CefSharp.WinForms
Imports CefSharp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each list keeps its own count pair, so changing the exam values leaves the ppe values
    ''' untouched and the other way round.
    ''' </summary>
    Dim NumberOfExams As Integer
    ''' <summary>
    ''' Being a plain Integer beside the arrays, it does not follow the length of rdoExamPPE or
    ''' ButtonInstallPPE by itself, so any code that resizes those arrays has to set it too.
    ''' </summary>
    Dim NumberOfExamsppe As Integer
    ''' <summary>
    ''' Public and not WithEvents, so a Handles clause cannot target it, and its events need
    ''' AddHandler. It is Nothing until a ChromiumWebBrowser is created and assigned, and like any
    ''' control it shows only after being added to a parent's Controls collection.
    ''' </summary>
    Public browser As ChromiumWebBrowser
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until ReDim or an assignment gives them storage.
    ''' Indexing them or reading Length before that throws NullReferenceException.
    ''' </summary>
    Dim rdoExam() As RadioButton
    Dim rdoExamPPE() As RadioButton
    Dim LblExam() As Label
    Dim ButtonInstall() As Button
    ''' <summary>
    ''' Array elements cannot be declared WithEvents, so a Click handler for each button must be
    ''' attached with AddHandler when the button is created. Each new control also has to be added
    ''' to a container's Controls to appear.
    ''' </summary>
    Dim ButtonInstallPPE() As Button
    ''' <summary>
    ''' Fields of a value type start at their default: False for Boolean and 0 for Integer. DwLink
    ''' and helpfile start as Nothing, not as an empty string.
    ''' </summary>
    Dim fullver As Boolean
    Dim Browse As Boolean
    ''' <summary>
    ''' ReDim takes the upper bound, not the length: for NumberOfLessons = 3, ReDim rdoLesson(2)
    ''' gives indices 0 to 2, while ReDim rdoLesson(3) would leave a fourth element set to Nothing.
    ''' </summary>
    Dim NumberOfLessons As Integer
    Dim rdoLesson() As RadioButton
    Dim LblLesson() As Label
    Dim ButtonStartLesson() As Button

    ''' <summary>
    ''' Holds non-visual components; it stays Nothing unless assigned, so code that disposes it must
    ''' check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new object to one of these fields detaches Handles-clause
    ''' handlers from the old object and attaches them to the new one. While a field is Nothing, its
    ''' handlers never run.
    ''' </summary>
    Friend WithEvents NormalScreenModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportPaperURLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportPaperLocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemovePaperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewPreviousResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' With no pages its SelectedIndex is -1; once pages are added, the first one is selected by
    ''' default.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabLessons As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents table2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdAddLessonLocal As System.Windows.Forms.Button
    Friend WithEvents tabTests As System.Windows.Forms.TabPage
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdImportTest As System.Windows.Forms.Button
    Friend WithEvents cmdImportTestUrl As System.Windows.Forms.Button
    Friend WithEvents tabCollab As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Declared as a TextBox, not a Label, so its text can be selected and copied and, unless
    ''' ReadOnly is set, edited by the user.
    ''' </summary>
    Friend WithEvents lblJoinedMeet As System.Windows.Forms.TextBox
    Friend WithEvents cmdJoinJitsi As System.Windows.Forms.Button
    Friend WithEvents txtURLMeet As System.Windows.Forms.TextBox
    Friend WithEvents lblJitsi As System.Windows.Forms.Label
    Friend WithEvents tabPaperPen As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdPPELocal As System.Windows.Forms.Button
    Friend WithEvents cmdPPEURL As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelQPaperTitle As System.Windows.Forms.Panel
    Friend WithEvents PanelQuestionPaper As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdAddLessonUrl As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportLessonURLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportLessonLocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolnormal As System.Windows.Forms.ToolStripMenuItem

End Class
