' Declares the controls and per-form state of a Windows Forms form as a partial class. The
' constructor calls InitializeComponent to create the controls held in the WithEvents fields, and
' the other fields hold working values. Dispose releases the components container before the base
' form cleans up.
Imports dllConvertDBLesson.clsConvertDBLesson
Imports dllConvertDB.clsConvertDB
Imports Syncfusion.Windows.Forms.Tools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls. Friend scope lets
    ''' other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents rtxtquest As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelans As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelcategory As System.Windows.Forms.Panel
    Friend WithEvents panelqid As System.Windows.Forms.Panel
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents panelnote As System.Windows.Forms.Panel
    Friend WithEvents butexhibit As System.Windows.Forms.Button
    Friend WithEvents lblsubcategory As System.Windows.Forms.Label
    Friend WithEvents cbosubcategory As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lbleditedby As System.Windows.Forms.Label

    ''' <summary>
    ''' These arrays have no declared size, so they stay Nothing until assigned or sized with ReDim.
    ''' Indexing them earlier throws.
    ''' </summary>
    Dim txtansopt() As TextBox
    Dim lblansopt() As Label
    ''' <summary>
    ''' Short holds at most 32767, so storing a larger value here overflows.
    ''' </summary>
    Dim curqind As Short
    Dim IntPrevQuestionId As Short
    Dim intcountspecialchar As Short
    Dim strtmpimgfiles() As String
    Dim strtmpquesids As String
    Dim strquesdet As String
    Dim strtmpques() As String
    Dim strtmpans() As String
    Dim intansopt As Integer
    Dim strenteredby As String
    Dim streditedby As String
    Dim strauthname As String
    Dim stradminname As String
    ''' <summary>
    ''' Unlike the other String fields, which start as Nothing, this one starts empty, so it can be
    ''' concatenated or compared without a null check.
    ''' </summary>
    Dim strexmessage As String = ""
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Dim blnquessaved As Boolean

    ''' <summary>
    ''' Every control field is Nothing until InitializeComponent runs, so any setup code must come
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' When disposing is False, other managed objects are left alone. components is Nothing
            ' if the container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
