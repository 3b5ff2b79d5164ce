''' <summary>
''' Takes an explanation string in its constructor and, on load, shows it in txtexpln with each
''' doubled quote pair collapsed to a single quote and the caret set at the start; the close button
''' shuts the form.
''' </summary>
Public Class frmflashcard
    Dim strexpln As String
    Public Sub New(ByVal strexpl As String)
        MyBase.New()
        InitializeComponent()
        strexpln = strexpl
    End Sub
    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    Private Sub frmflashcard_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        strexpln = replace_doublequotes(strexpln)
        txtexpln.Text = strexpln
        txtexpln.SelectionStart = 0
    End Sub
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        ' A pair of adjacent quote characters becomes one, so He said ""hi"" is shown as He said
        ' "hi".
        Dim strreplacechar As String = ControlChars.Quote & ControlChars.Quote
        Dim strreplacewithchar As String = ControlChars.Quote
        strtmpstring = Replace(strtmpstring, strreplacechar, strreplacewithchar)
        Return strtmpstring
    End Function
End Class
