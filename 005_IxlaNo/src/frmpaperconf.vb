''' <summary>
''' Loads one exam's settings from an XML file beside the application into four check boxes and two
''' minute fields, then writes the edited values back both to that file and to the AdminConfig
''' database row. The table read at load time is kept in a field and reused on save, so loading must
''' come before the save button can work. On save, the input is checked first, then the matching XML
''' rows are updated, the file is rewritten, and the database row is updated with the same values.
''' Closing the form by the user ends the whole application.
''' </summary>
Public Class frmpaperconf
    ''' <summary>
    ''' Holds the first table of the XML file. It stays Nothing when the file is missing at load
    ''' time.
    ''' </summary>
    Dim dtexamconf As DataTable
    Dim dsqus As New DataSet
    ''' <summary>
    ''' Holds the exam name of the last row read at load time. It selects which rows the save step
    ''' changes.
    ''' </summary>
    Dim strexamname As String
    Private Sub frmpaperconf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        procto_readfrom_xmlfile()
    End Sub
    Private Sub procto_readfrom_xmlfile()
        'exampaperconf.xml
        Dim geoloc As String = ""
        Dim otp As String = ""
        Dim imagecasting As String = ""
        Dim screenrec As String = ""
        ' When the file is absent, the method returns early, leaving every control at its designer
        ' value.
        If System.IO.File.Exists(App_path() & "\exampaperconf.xml") = True Then
            dsqus.ReadXml(App_path() & "\exampaperconf.xml")
            dtexamconf = dsqus.Tables(0)
        Else
            Exit Sub
        End If
        ' Each row overwrites the same controls and exam name, so with several rows the last row's
        ' values are what the form shows.
        For Each dr As DataRow In dtexamconf.Rows
            strexamname = dr("examname")
            If dtexamconf.Columns.Contains("geoloc") Then
                ' An absent column leaves the flag at "", and a null value becomes "no". Either
                ' way the box is unchecked, because only the exact text "yes" checks it.
                geoloc = IIf(IsDBNull(dr("geoloc")), "no", dr("geoloc"))
            End If
            If geoloc = "yes" Then
                chkgeoloc.Checked = True
            Else
                chkgeoloc.Checked = False
            End If
            If dtexamconf.Columns.Contains("otp") Then
                otp = IIf(IsDBNull(dr("otp")), "no", dr("otp"))
            End If
            If otp = "yes" Then
                chkotp.Checked = True
            Else
                chkotp.Checked = False
            End If
            If dtexamconf.Columns.Contains("imagecasting") Then
                imagecasting = IIf(IsDBNull(dr("imagecasting")), "no", dr("imagecasting"))
            End If
            If imagecasting = "yes" Then
                chkimagecasting.Checked = True
            Else
                chkimagecasting.Checked = False
            End If
            If dtexamconf.Columns.Contains("screenrec") Then
                screenrec = IIf(IsDBNull(dr("screenrec")), "no", dr("screenrec"))
            End If
            If screenrec = "yes" Then
                chkvideocasting.Checked = True
            Else
                chkvideocasting.Checked = False
            End If
            ' maxtime has no column or null check, unlike the other fields, so each row must carry
            ' it.
            txtmaxtime.Text = dr("maxtime")
            If dtexamconf.Columns.Contains("mintime") Then
                ' A missing column or a null value shows 0, so the save step later writes 0 rather
                ' than an empty value.
                txtmintime.Text = IIf(IsDBNull(dr("mintime")), 0, dr("mintime"))
            Else
                txtmintime.Text = 0
            End If
        Next
    End Sub

    Private Sub butupdateandclose_Click(sender As Object, e As EventArgs) Handles butupdateandclose.Click
        If validate_data() = False Then
            Exit Sub
        End If
        ' Runs only after validate_data passes; the form then closes.
        update_examconfxmlfile()
        Me.Close()
    End Sub
    Private Sub update_examconfxmlfile()
        'use the dt and from the value of examname get row and update the exam conf information.   
        Dim strotp As String = ""
        Dim blnotp As Boolean
        Dim strimagecasting As String = ""
        Dim blnimagecasting As Boolean
        Dim strscreenrec As String = ""
        Dim blnscreenrec As Boolean
        Dim stringgeoloc As String = ""
        Dim boolgeoloc As Boolean
        Dim cmd As OleDb.OleDbCommand
        If chkotp.Checked = True Then
            strotp = "yes"
            blnotp = True
        Else
            strotp = "no"
            blnotp = False
        End If
        If chkgeoloc.Checked = True Then
            stringgeoloc = "yes"
            boolgeoloc = True
        Else
            stringgeoloc = "no"
            boolgeoloc = False
        End If
        If chkimagecasting.Checked = True Then
            strimagecasting = "yes"
            blnimagecasting = True
        Else
            strimagecasting = "no"
            blnimagecasting = False
        End If
        If chkvideocasting.Checked = True Then
            strscreenrec = "yes"
            blnscreenrec = True
        Else
            strscreenrec = "no"
            blnscreenrec = False
        End If
        ' Val reads leading digits and yields 0 for empty text. For example, an empty minimum
        ' field becomes 0, which the validation also accepts.
        Dim maxtime As Integer = Val(txtmaxtime.Text)
        Dim mintime As Integer = Val(txtmintime.Text)
        ' Adds any flag or mintime column that an older file lacked, so the row assignments below
        ' do not fail on a missing column.
        For Each strcol As String In {"geoloc", "otp", "imagecasting", "screenrec", "mintime"}
            If Not dtexamconf.Columns.Contains(strcol) Then dtexamconf.Columns.Add(strcol)
        Next
        For Each dr As DataRow In dtexamconf.Rows
            ' Only rows whose examname equals the name remembered at load are changed. Other rows
            ' are written back unchanged.
            If dr("examname") = strexamname Then
                dr("geoloc") = stringgeoloc
                dr("otp") = strotp
                dr("imagecasting") = strimagecasting
                dr("screenrec") = strscreenrec
                dr("maxtime") = maxtime
                dr("mintime") = mintime
            End If
        Next
        ' Rewrites the whole file from the table, including any columns added above.
        dtexamconf.WriteXml(App_path() & "\exampaperconf.xml")
        ' OleDb binds "?" markers by position, not by name, so the AddWithValue calls must stay in
        ' this exact order. The flags are sent as Booleans here, while the XML stores "yes" or
        ' "no".
        cmd = New OleDb.OleDbCommand("UPDATE AdminConfig SET MaxTime=?,MinTime=?,geolocation=?,otp=?,imagecasting=?,videocasting=? where [Index]=1 ", con)
        cmd.Parameters.AddWithValue("@MaxTime", maxtime)
        cmd.Parameters.AddWithValue("@MinTime", mintime)
        cmd.Parameters.AddWithValue("@geolocation", boolgeoloc)
        cmd.Parameters.AddWithValue("@otp", blnotp)
        cmd.Parameters.AddWithValue("@imagecasting", blnimagecasting)
        cmd.Parameters.AddWithValue("@videocasting", blnscreenrec)
        cmd.ExecuteNonQuery()
        MsgBox("Updated", MsgBoxStyle.Information, "Exam Configuration")
    End Sub
    Private Sub frmpaperconf_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel is read before any change and written back unchanged, so the close itself still
        ' proceeds.
        Dim Cancel As Boolean = e.Cancel
        Dim CloseReason As CloseReason = e.CloseReason
        Select Case CloseReason
            Case CloseReason.UserClosing
                ' A user-initiated close ends the application, not just this form.
                Application.Exit()
                e.Cancel = Cancel
        End Select
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub txtmaxtime_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmaxtime.KeyPress
        ' Blocks any key that is neither a digit nor a control key such as backspace. Blocked keys
        ' are rejected with a message and never reach the box.
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
            Exit Sub
        Else

        End If
    End Sub

    Private Sub txtmintime_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmintime.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
            Exit Sub
        Else

        End If
    End Sub
    ''' <summary>
    ''' Returns True only when every check passes. Each Exit Function leaves the implicit return
    ''' value at False, clears the bad field and focuses it.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim status As Boolean = True
        If txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", MsgBoxStyle.Information, "Exam Time")
            status = False
            txtmaxtime.Focus()
            Exit Function
        Else
            ' Valid maximum times are 1 to 999 minutes; for example, 1000 or 0 are refused.
            If Val(txtmaxtime.Text) > 999 Then
                MsgBox("Please Specify the Time Less than 1000 Minutes", MsgBoxStyle.Information, "Exam Time")
                status = False
                txtmaxtime.Text = ""
                txtmaxtime.Focus()
                Exit Function
            ElseIf Val(txtmaxtime.Text) <= 0 Then
                MsgBox("Maximum time cannot be less than or equal to zero", MsgBoxStyle.Information, "Exam Time")
                status = False
                txtmaxtime.Text = ""
                txtmaxtime.Focus()
                Exit Function
            End If
            ' The minimum may equal the maximum but not exceed it. For example, a maximum of 60
            ' with a minimum of 75 is refused, and an empty minimum counts as 0.
            If Val(txtmintime.Text) > Val(txtmaxtime.Text) Then
                MsgBox("Please Specify the Time Less than or equal to maximum time", MsgBoxStyle.Information, "Exam Time")
                status = False
                txtmintime.Text = ""
                txtmintime.Focus()
                Exit Function

            ElseIf Val(txtmintime.Text) < 0 Then
                MsgBox("Forced exam time cannot be less than zero", MsgBoxStyle.Information, "Forced Exam Time")
                status = False
                txtmintime.Text = ""
                txtmintime.Focus()
                Exit Function
            End If
        End If
        Return status
    End Function
End Class
