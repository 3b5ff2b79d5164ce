' Lets the user view and change one exam's settings: four yes/no options plus a maximum and a
' minimum time. The settings are kept in an XML file beside the application and copied to a
' database row. On load, the file is read into a DataSet, and its first table fills the checkboxes
' and text boxes. On update, the inputs are validated and written back into the matching table
' rows, the file is rewritten, and an UPDATE is sent for the AdminConfig row with Index 1. The
' table and exam name held in fields carry state from load to save, so loading must come first.
Imports System.Data.OleDb
Public Class frmpaperconf
    Dim dtexamconf As DataTable
    Dim dsqus As New DataSet
    ''' <summary>
    ''' Holds the examname of the last row read on load; saving changes only rows with this name.
    ''' </summary>
    Dim strexamname As String
    Private Sub frmpaperconf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        procto_readfrom_xmlfile()

    End Sub

    ''' <summary>
    ''' When the table has several rows, each one overwrites the controls, so the last row's values
    ''' are what the user sees.
    ''' </summary>
    Private Sub procto_readfrom_xmlfile()

        If IO.File.Exists(App_path() & "\exampaperconf.xml") Then
            dsqus.ReadXml(App_path() & "\exampaperconf.xml")
            dtexamconf = dsqus.Tables(0)
        End If
        ' Without the file the table stays Nothing and the controls keep their designer defaults.
        If dtexamconf Is Nothing Then Exit Sub

        ' These are declared outside the loop, so when a column is absent the value is the
        ' previous row's, or "" on the first row, which leaves the box unchecked.
        Dim geoloc As String = ""
        Dim otp As String = ""
        Dim imakecasting As String = ""
        Dim screenrec As String = ""
        For Each r As DataRow In dtexamconf.Rows
            strexamname = r.Item("examname")

            If dtexamconf.Columns.Contains("geoloc") Then
                ' A DBNull cell counts as "no"; only the exact lowercase text "yes" checks the
                ' box.
                geoloc = IIf(IsDBNull(r.Item("geoloc")), "no", r.Item("geoloc"))
            End If

            If geoloc = "yes" Then
                chkgeoloc.Checked = True
            Else
                chkgeoloc.Checked = False
            End If


            If dtexamconf.Columns.Contains("otp") Then
                otp = IIf(IsDBNull(r.Item("otp")), "no", r.Item("otp"))
            End If

            If otp = "yes" Then
                chkotp.Checked = True
            Else
                chkotp.Checked = False
            End If

            If dtexamconf.Columns.Contains("imagecasting") Then
                imakecasting = IIf(IsDBNull(r.Item("imagecasting")), "no", r.Item("imagecasting"))
            End If

            If imakecasting = "yes" Then
                chkimagecasting.Checked = True
            Else
                chkimagecasting.Checked = False
            End If


            If dtexamconf.Columns.Contains("screenrec") Then
                screenrec = IIf(IsDBNull(r.Item("screenrec")), "no", r.Item("screenrec"))
            End If

            If screenrec = "yes" Then
                chkvideocasting.Checked = True
            Else
                chkvideocasting.Checked = False
            End If
            ' maxtime is read without a column or null check, while mintime falls back to 0 when
            ' its column or value is missing.
            txtmaxtime.Text = r.Item("maxtime")

            If dtexamconf.Columns.Contains("mintime") Then
                txtmintime.Text = IIf(IsDBNull(r.Item("mintime")), 0, r.Item("mintime"))
            Else
                txtmintime.Text = 0
            End If

        Next
    End Sub

    ''' <summary>
    ''' If validation fails, the form stays open with focus on the field that failed.
    ''' </summary>
    Private Sub butupdateandclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butupdateandclose.Click
        If Not validate_data() Then
            Exit Sub
        End If
        Call update_examconfxmlfile()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each checkbox becomes "yes"/"no" text for the XML file and a Boolean for the database
    ''' columns.
    ''' </summary>
    Private Sub update_examconfxmlfile()

        Dim otp As String = ""
        Dim imagecaste As String = ""
        Dim screencast As String = ""
        Dim geoloc As String = ""
        Dim geolocbit As Boolean
        Dim otpbit As Boolean
        If chkotp.Checked = True Then
            otp = "yes"
            otpbit = True
        Else
            otp = "no"
            otpbit = False
        End If

        If chkgeoloc.Checked = True Then
            geoloc = "yes"
            geolocbit = True
        Else
            geoloc = "no"
            geolocbit = False
        End If

        Dim imagecastebit As Boolean
        Dim screencastbit As Boolean

        If chkimagecasting.Checked = True Then
            imagecaste = "yes"
            imagecastebit = True
        Else
            imagecaste = "no"
            imagecastebit = False
        End If

        If chkvideocasting.Checked = True Then
            screencast = "yes"
            screencastbit = True
        Else
            screencast = "no"
            screencastbit = False
        End If

        ' Val reads leading digits, so "90" gives 90 and an empty box gives 0.
        Dim maxtime As Integer = Val(txtmaxtime.Text)
        Dim mintime As Integer = Val(txtmintime.Text)

        For Each r As DataRow In dtexamconf.Rows
            ' Rows for other exams are written back to the file unchanged.
            If r.Item("examname") = strexamname Then
                If dtexamconf.Columns.Contains("geoloc") Then r.Item("geoloc") = geoloc
                If dtexamconf.Columns.Contains("otp") Then r.Item("otp") = otp
                If dtexamconf.Columns.Contains("imagecasting") Then r.Item("imagecasting") = imagecaste
                If dtexamconf.Columns.Contains("screenrec") Then r.Item("screenrec") = screencast
                r.Item("maxtime") = maxtime
                If dtexamconf.Columns.Contains("mintime") Then r.Item("mintime") = mintime
            End If
        Next

        ' The file is rewritten before the database command runs, so if the command throws, the
        ' file already holds the new values.
        dtexamconf.WriteXml(App_path() & "\exampaperconf.xml")
        ' OleDb binds ? placeholders by position and ignores the parameter names, so the order of
        ' the AddWithValue calls below must match the order of the columns here.
        Dim acd As New OleDbCommand("UPDATE AdminConfig SET MaxTime=?,MinTime=?,geolocation=?,otp=?,imagecasting=?,videocasting=? where [Index]=1 ", con)
        acd.Parameters.AddWithValue("@MaxTime", maxtime)
        acd.Parameters.AddWithValue("@MinTime", mintime)
        acd.Parameters.AddWithValue("@geolocation", geolocbit)
        acd.Parameters.AddWithValue("@otp", otpbit)
        acd.Parameters.AddWithValue("@imagecasting", imagecastebit)
        acd.Parameters.AddWithValue("@videocasting", screencastbit)
        acd.ExecuteNonQuery()
        MsgBox("Updated", MsgBoxStyle.Information, "Exam Configuration")

    End Sub

    ''' <summary>
    ''' When the close reason is UserClosing, the whole application exits instead of only this form.
    ''' </summary>
    Private Sub frmpaperconf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Application.Exit()
        End Select
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
   
    Private Sub txtmaxtime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxtime.KeyPress
        ' Control characters such as backspace pass so the user can still edit; any other
        ' non-digit key is dropped with a message.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, "Invalid digit")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Same digit-only filter as the maximum-time box.
    ''' </summary>
    Private Sub txtmintime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmintime.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, "Invalid digit")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message, usually clears the
    ''' bad field, and focuses it.
    ''' </summary>
    Private Function validate_data() As Boolean
        validate_data = True
        If txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Focus()
            Exit Function
        End If

        ' Maximum time must lie in 1..999; for example "1000" is rejected and cleared, and "0"
        ' fails the next branch.
        If Val(txtmaxtime.Text) > 999 Then
            MsgBox("Please Specify the Time Less than 1000 Minutes", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
            Exit Function

        ElseIf Val(txtmaxtime.Text) <= 0 Then
            MsgBox("Maximum time cannot be less than or equal to zero", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
            Exit Function
        End If

        ' Minimum time may equal but not exceed the maximum: with max 60, a min of 75 is rejected,
        ' while an empty min counts as 0 and passes.
        If Val(txtmintime.Text) > Val(txtmaxtime.Text) Then
            MsgBox("Please Specify the Time Less than or equal to maximum time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmintime.Text = ""
            txtmintime.Focus()
            Exit Function
        ElseIf Val(txtmintime.Text) < 0 Then
            MsgBox("Forced exam time cannot be less than zero", MsgBoxStyle.Information, "Forced Exam Time")
            validate_data = False
            txtmintime.Text = ""
            txtmintime.Focus()
            Exit Function
        End If

    End Function
End Class
