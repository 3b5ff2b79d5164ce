' Partial designer half of the exam window: it declares the form's controls and their disposal,
' plus the question, timer, drag, cursor, video and keyboard-hook state that the class's members
' share. Dispose runs when the form closes and frees the designer's components container before
' the base form, so the fields and controls here live exactly as long as the window. The Win32
' declarations let the class find and reposition top-level windows, install and remove a keyboard
' hook, and poll key states.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base form is still disposed, and its window handle released,
        ' even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects must
            ' not be touched. Components is Nothing when the designer added no component that
            ' needs the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these fields, so renaming or removing
    ''' one means updating every handler that names it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblexamtitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelques As System.Windows.Forms.Panel
    Friend WithEvents pictestletques As System.Windows.Forms.PictureBox
    Friend WithEvents panelansoption As System.Windows.Forms.Panel
    Friend WithEvents lblselquesnum As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblqidslno As System.Windows.Forms.Label
    Friend WithEvents butflashcard As System.Windows.Forms.Button
    Friend WithEvents butpausetime As System.Windows.Forms.Button
    Friend WithEvents lblansstatus As System.Windows.Forms.Label
    Friend WithEvents lblquestionid As System.Windows.Forms.Label
    Friend WithEvents panelfontsize As System.Windows.Forms.Panel
    Friend WithEvents butfont14 As System.Windows.Forms.Button
    Friend WithEvents butfont12 As System.Windows.Forms.Button
    Friend WithEvents butfont10 As System.Windows.Forms.Button
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lblqussrno As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents panelincorstatus As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblincor As System.Windows.Forms.Label
    Friend WithEvents txtgreencor As System.Windows.Forms.TextBox
    Friend WithEvents txtredincor As System.Windows.Forms.TextBox
    Friend WithEvents chkbookmarkques As System.Windows.Forms.CheckBox
    Friend WithEvents picfullscreen As System.Windows.Forms.PictureBox
    Friend WithEvents pictogglecolor As System.Windows.Forms.PictureBox
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butreview As System.Windows.Forms.Button
    Friend WithEvents butprev As System.Windows.Forms.Button
    Friend WithEvents butshowans As System.Windows.Forms.Button
    Friend WithEvents butsimulator As System.Windows.Forms.Button
    Friend WithEvents butnotes As System.Windows.Forms.Button
    Friend WithEvents butreset As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GCursorLabel As gCursorLib.gCursor
    Friend WithEvents pichsclk As System.Windows.Forms.PictureBox
    Friend WithEvents picdragdropcorans1 As System.Windows.Forms.PictureBox
    Friend WithEvents picdragdropcorans As System.Windows.Forms.PictureBox
    Friend WithEvents lblcaption As System.Windows.Forms.Label
    Friend WithEvents picdeffont As System.Windows.Forms.PictureBox
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents qusbutpanel As System.Windows.Forms.Panel
    Friend WithEvents webques As System.Windows.Forms.WebBrowser
    Friend WithEvents butaudflashcard As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents pdfvwques As Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl

#Region "Decalare public constants"

    ''' <summary>
    ''' Constants declared without As take their type from the literal, so these are Integer.
    ''' </summary>
    Const SC_RESTORE As Integer = 0

    ''' <summary>
    ''' WM_SIZE is the message sent after a window's size changes. Its wParam equals SIZE_MINIMIZED
    ''' or SIZE_MAXIMIZED when the window was minimized or maximized.
    ''' </summary>
    Const WM_SIZE = &H5
    Const SIZE_MINIMIZED = 1
    Const SIZE_MAXIMIZED = 2

    ''' <summary>
    ''' Public, unlike the other state here, so code outside this form can read or set the current
    ''' question index. Short caps it at 32767.
    ''' </summary>
    Public mintCurQuesInd As Short

#End Region

#Region "Decalre global variables"

    Private IntPrevQuestionId As Int16
    Private strQuestType As String
    Private subqtype As String

    Private mxquswt As Integer
    Private mxqusht As Integer
    Private mxanswt As Integer
    Private mxansht As Integer

    Private dragarrayname() As String
    Private dragarray() As String

    Private simsubqtyp As String
    Private blnprevdisabled As Boolean

    Private strsize As Integer
    Private prevstrsize As Integer

    Private inttotrevqus As Integer
    Private mintrevquessno As Integer
    Private scsubqid As Integer
    Private intansopt As Integer

    ''' <summary>
    ''' All three names in this one statement share the Int16 type, each ranging from -32768 to
    ''' 32767.
    ''' </summary>
    Private mintExamHrs, mintExamMins, mintExamSec As Int16
    ''' <summary>
    ''' These Boolean flags start False until something sets them.
    ''' </summary>
    Private mblnExhClk As Boolean
    Private mblnRevClk As Boolean
    Private mblnFlashClk As Boolean
    Private mblnnotesclk As Boolean

    Private strexhibitpath As String
    Private nooftestqus As Integer
    Private scsubqname As String
    Private expconf As String
    Private blnenvideo As Boolean

#End Region


#Region "Decalre gCursor variables"

    Private Source As Control
    Private HotSpot As ContentAlignment
    Private TextAlign As ContentAlignment
    Private TextAutoFit As gCursorLib.gCursor.eTextAutoFit
    Private TextType As gCursorLib.gCursor.eType
    Private TextFill As gCursorLib.gCursor.eTextFade
    ''' <summary>
    ''' Color is a structure, so each of these is Color.Empty until assigned.
    ''' </summary>
    Private TextColor, TextShadowColor, TextBoxColor, TextBorderColor, ImageBoxColor, ImageBorderColor As Color
    Private TextFont As Font

    Private IntDragNo As Int16
    Private lblfillctltop As Integer
    Private lblfillctlht As Int32
    Private Intcountvbcrlf As Int32

    Private intforcedexamtime As Int16

    Private blnshans As Boolean
    Private blnexpln As Boolean
    Private blnreset As Boolean

    Private strtemparr() As String
    Private strsubquestype As String

#End Region


#Region "Decalre backgroundworker variables"

#End Region


#Region "Decalre videodevice variables"

    ''' <summary>
    ''' In AForge, a FilterInfoCollection built for the video input category lists the DirectShow
    ''' capture devices present. VideoCaptureDeviceForm is the library's dialog for picking one of
    ''' them.
    ''' </summary>
    Private VideoCaptureDevices As AForge.Video.DirectShow.FilterInfoCollection
    Private captureDevice As AForge.Video.DirectShow.VideoCaptureDeviceForm
    Private strcamdevnamearr() As String
    Private intcntviddevices As Integer
    Private blnvidcasting As Boolean
    Private blnimagecasting As Boolean
    Private strvideofilepath As String
    Private blnscrrec As Boolean
#End Region


#Region "Decalre keyboard hook variables"

    Public Const SWP_HIDEWINDOW As Integer = &H80
    Public Const SWP_SHOWWINDOW As Integer = &H40

    ''' <summary>
    ''' These are the wParam values a low-level keyboard hook receives. The SYS variants arrive when
    ''' Alt is held or F10 is pressed. WM_KEYDOWN alone is Short, but comparing it with Integer
    ''' values still works through widening.
    ''' </summary>
    Private Const WM_KEYUP = &H101
    Private Const WM_KEYDOWN As Short = &H100S
    Private Const WM_SYSKEYDOWN = &H104
    Private Const WM_SYSKEYUP = &H105

    ''' <summary>
    ''' The callback field keeps the delegate referenced for as long as the hook is installed.
    ''' Native code holds only a function pointer, and if the garbage collector reclaims the
    ''' delegate the next keystroke calls into freed memory.
    ''' </summary>
    Private KeyboardHandle As IntPtr
    Private callback As KeyboardHookDelegate

#End Region

#Region "Define the necessary declartions for dll (key and window declarations)"

    ''' <summary>
    ''' The ANSI FindWindowA returns 0 when no top-level window matches. Passing Nothing for either
    ''' argument matches any class or title.
    ''' </summary>
    Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Takes the handle that SetWindowsHookEx returned and returns nonzero on success. The callback
    ''' stays referenced until this call succeeds.
    ''' </summary>
    Private Declare Function UnhookWindowsHookEx Lib "user32" (ByVal hHook As Int32) As Int32
    ''' <summary>
    ''' Returns 0 on failure. The delegate argument is marshaled to a native function pointer that
    ''' Windows calls for each keyboard event.
    ''' </summary>
    Private Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As KeyboardHookDelegate, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
    ''' <summary>
    ''' The high-order bit of the result is set while the key is physically down at the moment of
    ''' the call. For example, And &amp;H8000 tests whether Ctrl or Alt is held during a hook
    ''' callback.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Int32) As Int32
    ''' <summary>
    ''' Passes the event to the next hook in the chain. A hook procedure that returns nonzero
    ''' without calling this swallows the keystroke.
    ''' </summary>
    Private Declare Function CallNextHookEx Lib "user32" (ByVal hHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As KBDLLHOOKSTRUCT) As Integer

#End Region


End Class
