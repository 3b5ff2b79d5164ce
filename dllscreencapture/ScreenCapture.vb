Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Saves a picture of a window as it is on the screen: its whole rectangle, frame included.
''' </summary>
Public Class ScreenCapture

    <StructLayout(LayoutKind.Sequential)>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    <DllImport("user32.dll")>
    Private Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function

    ''' <summary>Captures the window to an image file of the given format.</summary>
    Public Sub CaptureWindowToFile(ByVal handle As IntPtr, ByVal filename As String, ByVal format As ImageFormat)
        Using img As Image = CaptureWindow(handle)
            If Path.DirectorySeparatorChar = "/"c Then filename = filename.Replace("\"c, "/"c)
            img.Save(filename, format)
        End Using
    End Sub

    ''' <summary>Returns a picture of the window's screen rectangle.</summary>
    Public Function CaptureWindow(ByVal handle As IntPtr) As Image
        Dim bounds As Rectangle = WindowBounds(handle)
        Dim bmp As New Bitmap(Math.Max(1, bounds.Width), Math.Max(1, bounds.Height))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(bounds.Location, Point.Empty, bmp.Size)
        End Using
        Return bmp
    End Function

    Private Function WindowBounds(ByVal handle As IntPtr) As Rectangle
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Dim r As RECT
            If GetWindowRect(handle, r) Then Return Rectangle.FromLTRB(r.Left, r.Top, r.Right, r.Bottom)
        End If
        ' Elsewhere the window is one of this program's own forms or controls.
        Dim ctl As Control = Control.FromHandle(handle)
        If ctl Is Nothing Then Throw New ArgumentException("No window has this handle.", NameOf(handle))
        If ctl.Parent Is Nothing Then Return ctl.Bounds
        Return ctl.Parent.RectangleToScreen(ctl.Bounds)
    End Function
End Class
