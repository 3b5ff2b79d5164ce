Imports System.IO
''' <summary>
''' Exam configuration: the settings of the exam's AdminConfig.xml (number of questions, pass
''' percentage, max score and time, level scores, modes, ...) in a grid; Save posts them to the
''' server with AuthorCandOperations op 18, as the exam picker does.
''' </summary>
Public Class frmexamconf
    Dim dtconf As DataTable
    ''' <summary>The authoring screen in use: the one shown when this opens (editors leave older ones hidden).</summary>
    Dim frmauthorinuse As Frmauthor = Application.OpenForms.OfType(Of Frmauthor)().LastOrDefault(Function(f) f.Visible)

    Private Sub frmexamconf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblexamname.Text = "Exam: " & gfoldername & "      Currently using: " & functo_display_domainname()
        dgconf.Columns.Add("colsetting", "Setting")
        dgconf.Columns.Add("colvalue", "Value")
        dgconf.Columns(0).ReadOnly = True
        Dim strlocal As String = App_path() & "\AdminConfig.xml"
        If Not functo_downloadfile(functoret_examfolder() & "/AdminConfig.xml", strlocal) Then
            MsgBox("Exam configuration not found on the server", MsgBoxStyle.Information, "Exam configuration")
            butsave.Enabled = False
            Exit Sub
        End If
        Dim ds As New DataSet
        ds.ReadXml(strlocal)
        dtconf = ds.Tables(0)
        For Each col As DataColumn In dtconf.Columns
            dgconf.Rows.Add(col.ColumnName, dtconf.Rows(0)(col) & "")
        Next
    End Sub

    ''' <summary>The value shown for a setting, or "" when the file lacks it.</summary>
    Private Function functoret_value(ByVal strname As String) As String
        For Each row As DataGridViewRow In dgconf.Rows
            If String.Equals(row.Cells(0).Value, strname, StringComparison.OrdinalIgnoreCase) Then Return Trim(row.Cells(1).Value & "")
        Next
        Return ""
    End Function

    ''' <summary>"" when the numbers are valid, else the message.</summary>
    Public Function validate_data() As String
        For Each strname As String In {"NofQues", "PassPercentage", "MaxScore", "MaxTime", "BeginScore", "IntScore", "ExpScore"}
            Dim strval As String = functoret_value(strname)
            If strval <> "" AndAlso Not IsNumeric(strval) Then Return strname & " must be a number"
        Next
        If Val(functoret_value("PassPercentage")) > 100 Then Return "PassPercentage cannot be more than 100"
        Return ""
    End Function

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        Dim strmsg As String = validate_data()
        If strmsg <> "" Then
            MsgBox(strmsg, MsgBoxStyle.Information, "Exam configuration")
            Exit Sub
        End If
        Dim strpost As String = "&op=18&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&adminid=" & gstradminid
        For Each strpair As String() In {({"NofQues", "NofQues"}), ({"Passpercentage", "PassPercentage"}), ({"MaxScore", "MaxScore"}), ({"MaxTime", "MaxTime"}),
                ({"BeginScore", "BeginScore"}), ({"IntScore", "IntScore"}), ({"ExpScore", "ExpScore"}), ({"Exams", "Exams"}), ({"LearnMode", "LearnMode"}),
                ({"ExamMode", "ExamMode"}), ({"Previous", "Previous"}), ({"Review", "Review"}), ({"BookmarkDef", "BookmarkDef"}), ({"Pausetimerdef", "Pausetimerdef"}),
                ({"default_user", "default_user"}), ({"MinTime", "MinTime"}), ({"videocasting", "videocasting"}), ({"imagecasting", "imagecasting"}),
                ({"geolocation", "geolocation"}), ({"otp", "otp"}), ({"examstatus", "ExamStatus"}), ({"catenabled", "CatEnabled"}), ({"addqtype", "AddQType"})}
            strpost = strpost & "&" & strpair(0) & "=" & Uri.EscapeDataString(functoret_value(strpair(1)))
        Next
        Me.Cursor = Cursors.WaitCursor
        Dim strresult As String = functo_posttoserver("AuthorCandOperations.php", strpost)
        Me.Cursor = Cursors.Default
        If strresult = "" Then
            MsgBox("Unable to connect to the server, please try later", MsgBoxStyle.Information, "Exam configuration")
        Else
            MsgBox("Exam configuration saved", MsgBoxStyle.Information, "Exam configuration")
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>Back to the authoring screen that opened this one and hid itself.</summary>
    Private Sub frmexamconf_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim frm As Frmauthor = frmauthorinuse
        If frm Is Nothing Then frm = New Frmauthor
        frm.Show()
    End Sub
End Class
