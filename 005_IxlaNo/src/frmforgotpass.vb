Imports System.Data.OleDb

Public Class frmforgotpass
    ''' <summary>
    ''' An empty box stops here with focus returned. Otherwise an empty string from
    ''' functoretuserpass means no row matched, and the form stays open for another try. A non-empty
    ''' result is shown and the form then closes.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        Dim returnassword As String = ""
        If txtemailid.Text = "" Then
            MsgBox("Please enter the email id", vbInformation, "Email-id")
            txtemailid.Focus()
        Else
            returnassword = functoretuserpass() ''call func

            If returnassword <> "" Then
                MsgBox("Your password is: " & returnassword)
            ElseIf returnassword = "" Then
                MsgBox("Please check your Email-id", vbInformation, "Check Email-id")
                Return
            End If

            Me.Close()

        End If

    End Sub

    Private Function functoretuserpass() As String
        Dim emailid As String = ""
        Dim candpassword As String = ""
        Dim sqlgetpass As OleDbCommand
        Dim dbread As OleDbDataReader

        emailid = txtemailid.Text
        emailid = Trim(emailid) ''trim blank spaces if any 
        sqlgetpass = New System.Data.OleDb.OleDbCommand("select * from Cand_Details where candemailid=?", con) 'run command
        sqlgetpass.Parameters.AddWithValue("@candemailid", emailid)
        dbread = sqlgetpass.ExecuteReader()

        If dbread.HasRows = True Then
            dbread.Read()
            candpassword = base64Decode(dbread.Item("candpassword"))
        End If
        ' The reader is closed on both the found and not-found paths, so con is free for the next
        ' command.
        dbread.Close()

        Return candpassword


    End Function

End Class
