''' <summary>
''' Shows one of two local HTML pages in a browser control: the constructor stores a one-letter
''' code, and Load opens the flow chart for "f" or the EULA for "d", retitling the window.
''' </summary>
Public Class Frmflowchartanddisclaimer
    Dim strtext As String
    Public Sub New(ByVal strtmptext As String)
        InitializeComponent()
        strtext = strtmptext
    End Sub

    Private Sub Frmflowchartanddisclaimer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If strtext = "f" Then
            webpage.Navigate(My.Application.Info.DirectoryPath & "\flowchart.html")
            Me.Text = "Flow Chart"
        ElseIf strtext = "d" Then
            webpage.Navigate(My.Application.Info.DirectoryPath & "\EULA.html")
            Me.Text = "Disclaimer"
        End If
    End Sub
End Class
