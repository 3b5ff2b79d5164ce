''' <summary>
''' Manual activation without a connection: shows the machine's product ID to send to support.
''' </summary>
Public Class Print
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents lblpid As TextBox
    Friend WithEvents cmdClose As Button

    Public Sub New()
        Label1 = New Label With {.Location = New Point(20, 15), .Size = New Size(440, 45), .Font = New Font("Segoe UI", 10.0!)}
        Label1.Text = "Send this Product ID with your order reference number to cs@registration.example to receive your activation key:"
        lblpid = New TextBox With {.ReadOnly = True, .Location = New Point(20, 65), .Size = New Size(440, 27), .Font = New Font("Segoe UI", 11.25!)}
        cmdClose = New Button With {.Text = "Close", .Location = New Point(370, 105), .Size = New Size(90, 30)}
        Me.Controls.AddRange(New Control() {Label1, lblpid, cmdClose})
        Me.ClientSize = New Size(480, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Manual Activation"
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Back to the licence choice, which hid itself when this form opened.
    ''' </summary>
    Private Sub Print_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Reg.Show()
    End Sub
End Class
