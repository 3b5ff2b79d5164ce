''' <summary>
''' Opens one of three local HTML pages from the application folder in the webpage browser control,
''' chosen by a one-letter code passed to the constructor, and titles the window to match.
''' </summary>
Public Class Frmflowchartanddisclaimer
    Dim strtext As String
    Public Sub New(ByVal strtmptext As String)
        MyBase.New()
        InitializeComponent()
        strtext = strtmptext
    End Sub
    Private Sub Frmflowchartanddisclaimer_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Any code other than f, d or h loads no page and keeps the designer's title.
        If strtext = "f" Then
            webpage.Navigate(My.Application.Info.DirectoryPath & "\flowchart.html")
            Me.Text = "Flow Chart"
        ElseIf strtext = "d" Then
            webpage.Navigate(My.Application.Info.DirectoryPath & "\EULA.html")
            Me.Text = "Disclaimer"
        ElseIf strtext = "h" Then
            webpage.Navigate(My.Application.Info.DirectoryPath & "\checklist.html")
            Me.Text = "Checkhistory"
        End If
    End Sub

End Class
