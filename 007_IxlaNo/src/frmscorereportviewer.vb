' Builds a score report from one '#'-delimited result string given to the constructor and saves it
' as an RTF file. On load, the fields fill labels, a heading and a body block in the rich text
' box, and the pass/fail bar on Panel1 is sized. Panel1 is then captured to percscale.png in the
' application folder and pasted into the report through the clipboard. The user picks a file name,
' and the form is disposed straight after. Order matters: appended ranges get bold fonts first,
' then caption words are set back to regular.
Imports System.ComponentModel
Imports System.Drawing.Text
Imports SD = System.Drawing
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.IO
Public Class frmscorereportviewer
    Private strres As String
    ''' <summary>
    ''' Each entry is read as number#category#score by the category table; loops stop one short of
    ''' the upper bound, so the last element is never read.
    ''' </summary>
    Private strcatscore() As String

    Public Sub New(ByVal strures As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        strres = strures
    End Sub
    Private Function app_path() As String
        app_path = My.Application.Info.DirectoryPath
    End Function
    Private Sub frmscorereportviewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        display_content_inrichtextbox()
        ' The form is disposed as soon as the report has been built and the save dialog has
        ' closed.
        Me.Dispose()
    End Sub
    Private Sub display_content_inrichtextbox()
        Dim strtempscore() As String
        Dim strexamname As String
        Dim strshow As String = ""

        ' Field order is name, date, time, exam name, grade, score obtained, max score, pass
        ' score, percentage obtained, result text, pass percentage, exam number, so indices 0 to
        ' 11 must all exist.
        strtempscore = Split(strres, "#")
        If UBound(strtempscore) > 0 Then
            lblcandname.Text = strtempscore(0)
            lbldate.Text = strtempscore(1)
            lbltime.Text = strtempscore(2)
            strexamname = strtempscore(3)
            lblgrade.Text = strtempscore(4)
            lblscoreobt.Text = strtempscore(5)
            lblmaxscore.Text = strtempscore(6)
            lblpassscore.Text = strtempscore(7)
            Dim examnum As String = strtempscore(11)
            lblexamnum.Text = examnum
            Dim stmseheading As String = vbCrLf & vbCrLf & Space(30) & strexamname

            ' Fields 8 and 10 are converted implicitly to Short and Integer, so non-numeric text
            ' there throws.
            display_percentagescale(strtempscore(8), strtempscore(10), strtempscore(9))

            strshow = vbCrLf & vbCrLf & lblcname.Text & Space(2) & lblcandname.Text & Space(8) & lblexnum.Text & Space(2) & lblexamnum.Text & vbCrLf & vbCrLf & lbldt.Text & Space(2) & lbldate.Text & Space(30) & lbltm.Text & Space(2) & lbltime.Text & vbCrLf & vbCrLf & lblmaxscore.Text & Space(37) & lblpassscore.Text & vbCrLf & vbCrLf & lblscoreobt.Text & Space(31) & lblgrd.Text & Space(2) & lblgrade.Text & vbCrLf & vbCrLf
            Dim newFont As New Drawing.Font("segoe ui", 14, FontStyle.Bold)
            With rtxtreport
                Dim start As Integer
                Dim lenghtofstr As Integer
                ' The start is taken before appending, so Select covers only the newly added text
                ' and earlier formatting is kept.
                start = Len(rtxtreport.Text)
                lenghtofstr = Len(stmseheading)
                .AppendText(stmseheading)
                .Select(start, lenghtofstr)
                .SelectionFont = newFont
            End With

            With rtxtreport
                Dim start As Integer
                Dim lenghtofstr As Integer
                start = Len(rtxtreport.Text)
                lenghtofstr = Len(strshow)
                .AppendText(strshow)
                .Select(start, lenghtofstr)
                Dim newFonttt As New Drawing.Font("segoe ui", 10, FontStyle.Bold)
                .SelectionFont = newFonttt
            End With
            ' This runs after the bold body is applied, so only the caption words become regular.
            proctochange_fontinrichtextbox()
            save_image()
            rtxtreport.SelectionStart = Len(rtxtreport.Text)
            rtxtreport.SelectionLength = 0
            ' Image.FromFile keeps the PNG locked until Dispose, which lets the next capture
            ' overwrite it; the paste also replaces the user's clipboard contents.
            Dim fromImage As Image
            fromImage = Image.FromFile(IO.Path.Combine(app_path(), "percscale.png"))
            Clipboard.SetImage(fromImage)
            rtxtreport.Paste()
            fromImage.Dispose()
            saveto_rtffile()
        End If
    End Sub
    Private Sub saveto_rtffile()
        Dim s As New SaveFileDialog
        Dim utcDate As String = DateTime.Now.ToString("MMdd")
        utcDate = Replace(utcDate, "/", "")
        ' The hour is in 12-hour form, so 14:05:09 on 15 March gives score_history_0315_020509.
        Dim utcTime As String = DateTime.Now.ToString("hhmmss")
        Dim strpath As String
        With s
            .Title = "Save As"
            .Filter = "RTF File(*.rtf)|*.rtf"
            .FilterIndex = 1
            .InitialDirectory = app_path() & "\results"
            .DefaultExt = ".txt"
            .FileName = "score_history_" & utcDate & "_" & utcTime
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                strpath = .FileName
                If strpath <> "" Then
                    ' With no type given, SaveFile writes RTF; cancelling the dialog saves
                    ' nothing.
                    rtxtreport.SaveFile(strpath)
                End If
            End If
        End With
    End Sub
    Private Sub display_category_score()
        Dim j As Integer
        Dim strarr() As String
        Dim strdisplay As String
        Dim tmplen As Integer
        Dim maxlenght As Integer

        strdisplay = vbCrLf & vbCrLf & "Category wise scores"
        Dim heading1 As New Drawing.Font("segoe ui", 12, FontStyle.Bold)

        With rtxtreport
            Dim start As Integer
            Dim lenghtofstr As Integer
            maxlenght = functionto_retcatlength()
            start = Len(rtxtreport.Text)
            lenghtofstr = Len(strdisplay)
            .AppendText(strdisplay)
            .Select(start, lenghtofstr)
            .SelectionFont = heading1
        End With

        ' The header's first column is six characters wide and its category column is maxlenght
        ' wide, matching the row padding below; Courier New keeps these columns aligned.
        Dim catdisplay As String = vbCrLf & vbCrLf & "S.No " & " " & "Category" & Space(maxlenght - 8) & "Score Obtained"
        For j = 0 To UBound(strcatscore) - 1
            strarr = Split(strcatscore(j), "#")
            tmplen = Len(strarr(1))
            ' For "1#Math#40" with maxlenght 17, this gives "1", five spaces, "Math", thirteen
            ' spaces, then "40"; a serial longer than six characters makes Space throw.
            catdisplay = catdisplay & vbCrLf & vbCrLf & strarr(0) & Space(6 - Len(strarr(0))) & strarr(1) & Space(maxlenght - tmplen) & strarr(2) & vbCrLf & vbCrLf
        Next
        With rtxtreport
            Dim start As Integer
            Dim lenghtofstr As Integer

            start = Len(rtxtreport.Text)

            lenghtofstr = Len(catdisplay)

            .AppendText(catdisplay)
            .Select(start, lenghtofstr)
            Dim mycontentFont As New Drawing.Font("Courier New", 10, FontStyle.Regular)
            .SelectionFont = mycontentFont
        End With

    End Sub
    ''' <summary>
    ''' Returns two more than the longest category name, with any length under 8 counted as 15:
    ''' "Math" and "Reading" give 17.
    ''' </summary>
    Private Function functionto_retcatlength()
        Dim catnamelength As Integer
        Dim maxlength As Integer
        Dim strarr() As String
        Dim j As Integer

        For j = 0 To UBound(strcatscore) - 1
            strarr = Split(strcatscore(j), "#")
            catnamelength = Len(strarr(1))
            If (catnamelength >= maxlength) Then
                maxlength = catnamelength
            End If
        Next
        If maxlength > 0 Then

        Else
            maxlength = 15
        End If
        If (maxlength < 8) Then
            maxlength = 15
        End If

        Return maxlength + 2
    End Function
    Private Sub proctochange_fontinrichtextbox()

        Dim newFont As New Drawing.Font("segoe ui", 10, FontStyle.Regular)

        ' IndexOf gives -1 when a caption is missing, and Select rejects a negative start. The
        ' max, pass and obtained score lines print only fields 6, 7 and 5, so those captions must
        ' be found in that data.
        rtxtreport.Select(rtxtreport.Text.IndexOf("Date:"), "Date:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Candidate Name:"), "Candidate Name:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Exam Number:"), "Exam Number:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Time:"), "Time:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Max Score:"), "Max Score:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Pass Score:"), "Pass Score:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Score Obtained:"), "Score Obtained:".Length)
        rtxtreport.SelectionFont = newFont

        rtxtreport.Select(rtxtreport.Text.IndexOf("Grade:"), "Grade:".Length)
        rtxtreport.SelectionFont = newFont
    End Sub
    Private Sub save_image()
        Try
            ' The panel is drawn at its current size; on failure a message is shown and the
            ' exception is rethrown, stopping the report.
            Using Bmp As New Drawing.Bitmap(Panel1.Width, Panel1.Height)
                Panel1.DrawToBitmap(Bmp, New Rectangle(0, 0, Bmp.Width, Bmp.Height))
                Bmp.Save(IO.Path.Combine(app_path(), "percscale.png"))
            End Using
        Catch
            MessageBox.Show("Error.....")
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' The scale uses three pixels per percentage point.
    ''' </summary>
    Private Sub display_percentagescale(ByVal mintperobt As Short, ByVal mintpasspercentage As Integer, ByVal mstres As String)
        If mintperobt = 0 Then
            rtxtres.Left = rtxtscale.Left
            rtxtres.Width = 5
        ElseIf mintperobt = 100 Then
            rtxtres.Width = rtxtscale.Width - 15
        Else
            ' For 60 percent, the width is 10 + 180 - 9 = 181 pixels.
            rtxtres.Width = 10 + (mintperobt * 3) - 9
        End If
        ' Result text other than exactly "Pass" or "Fail" leaves the bar colour unchanged.
        If mstres = "Pass" Then
            rtxtres.BackColor = Drawing.Color.Green
        ElseIf mstres = "Fail" Then
            rtxtres.BackColor = Color.FromArgb(255, 106, 106)
        End If
        ' For a pass mark of 40 percent, the marker is placed at 6 + 120 - 1 = 125 pixels.
        txtpassscale.Left = 6 + (mintpasspercentage * 3) - 1
    End Sub

End Class
