' Defines helper types for the exam form: a borderless text box drawn with only a thin black
' underline, and the structure and delegate shapes for a Windows low-level keyboard hook callback.
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


    Public Class derivedTextBox
        Inherits System.Windows.Forms.TextBox
        Sub New()
            MyBase.new()
            MyBase.BorderStyle = Windows.Forms.BorderStyle.None
            AutoSize = False
            ' The one-pixel black label docked at the bottom stands in for the removed border as
            ' an underline.
            Controls.Add(New Label() With {.Height = 1, .Dock = DockStyle.Bottom, .BackColor = Color.Black})
        End Sub
    End Class

    Public Structure KBDLLHOOKSTRUCT
        Dim vkCode As Integer
        Dim scanCode As Integer
        Dim flags As Integer
        Dim time As Integer
        Dim dwExtraInfo As Integer
    End Structure
    ''' <summary>
    ''' Passing lParam ByRef lets interop fill the structure from the pointer the hook hands over.
    ''' </summary>
    Private Delegate Function KeyboardHookDelegate(ByVal Code As Integer, ByVal wParam As Integer, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
#End Region
End Class
