''' <summary>
''' Asks what to do with a record of an import that already exists: gstrdialogtext becomes
''' "overwrite", "skip", "overwriteall" or "skipall"; closing without a choice leaves it "".
''' </summary>
Public Class frmdialog

    Public Sub New(ByVal strmessage As String)
        InitializeComponent()
        lblmessage.Text = strmessage
        gstrdialogtext = ""
    End Sub

    Private Sub butchoice_Click(sender As Object, e As EventArgs) Handles butoverwrite.Click, butskip.Click, butoverwriteall.Click, butskipall.Click
        gstrdialogtext = CType(sender, Button).Name.Substring(3)
        Me.Close()
    End Sub
End Class
