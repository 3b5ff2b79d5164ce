' Declares a Windows Forms form's controls: nested table layouts, record-navigation and editing
' buttons, answer and category panels, a question text box, status labels, a subcategory combo box
' and a tooltip. It also holds private editing state: per-item arrays of text boxes and check
' boxes, a current question index, working strings and a DataTable. The constructor builds the
' controls, and Dispose releases the components container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelans As System.Windows.Forms.Panel
    Friend WithEvents panelcategory As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butexhibit As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents lblcorans As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lbleditedby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lblsubcategory As System.Windows.Forms.Label
    Friend WithEvents cbosubcategory As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' These arrays have no size when declared, so they stay Nothing until code allocates them;
    ''' indexing them earlier throws.
    ''' </summary>
    Private txtans() As TextBox
    Private txtques() As TextBox
    Private chkanscor() As CheckBox

    ''' <summary>
    ''' Short caps the index at 32767.
    ''' </summary>
    Private curqind As Short 'Current Question Index
    Private IntPrevQuestionId As Short

    Private strtmpimgfiles() As String
    Private strtmpquesids As String
    Private strquesdet As String
    Private strtmpques() As String
    ''' <summary>
    ''' In Visual Basic, one As clause types every name in the list, so all four are String.
    ''' </summary>
    Private strenteredby, streditedby, strauthname, stradminname As String
    ''' <summary>
    ''' Only this string starts as ""; the other strings start as Nothing.
    ''' </summary>
    Private strexmessage As String = ""
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Private blnquessaved As Boolean

    Private dtques As DataTable

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so other managed objects
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base form is still disposed even if
            ' components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
