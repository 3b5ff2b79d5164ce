' Builds a printable score report in a rich text box from a '#'-separated result string and an
' array of '#'-separated category rows, then offers to save it as an RTF file. The constructor
' must store both inputs before Load runs, because Load builds the whole report in one pass. That
' pass fills labels from the result fields and sizes the percentage bar. It then pads each caption
' and value pair into two columns in a monospace font. A snapshot of the bar panel is pasted in as
' an image, then the category table is appended and a save dialog is shown.
Imports System
Public Class frmscorereportviewer
    ''' <summary>
    ''' Result fields in order: candidate name, date, time, exam number, grade, score obtained, max
    ''' score, pass score, percentage obtained, pass/fail text, pass percentage.
    ''' </summary>
    Dim strres As String
    ''' <summary>
    ''' Each element reads "serial#category#score"; both loops stop at UBound - 1, so the last
    ''' element is never read.
    ''' </summary>
    Dim strcatscore() As String
    Public Sub New(strures As String, strcatsc() As String)
        InitializeComponent()
        Me.strres = strures
        Me.strcatscore = strcatsc
    End Sub
    Private Sub frmscorereportviewer_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        display_content_inrichtextbox()
        Dispose(False)
    End Sub
    Private Sub display_content_inrichtextbox()
        Dim arrdata() As String
        Dim strval As String = ""

        arrdata = Split(strres, "#")
        ' The indexing below reaches index 10, so the string must carry at least eleven fields
        ' even though this test only needs two.
        If UBound(arrdata) > 0 Then
            lblcandname.Text = arrdata(0)
            lbldate.Text = arrdata(1)
            lbltime.Text = arrdata(2)
            lblexamnum.Text = arrdata(3)
            If lblexamnum.Text = "" Then
                lblexamnum.Text = "NA"
            End If

            lblgrade.Text = arrdata(4)
            lblscoreobt1.Text = arrdata(5)
            lblmaxscore1.Text = arrdata(6)
            lblpassscore1.Text = arrdata(7)
            lblexamname.Text = gstrExamName
            Dim strexnm As String = vbCrLf & vbCrLf & Space(30) & lblexamname.Text
            ' The column width is the longest caption-plus-value pair plus 3. If that pair is 30
            ' characters, the width is 33, and a 20-character pair gets 13 spaces, so every second
            ' caption starts at column 33.
            Dim whitespacelen As Integer = functoret_lenofdata()
            whitespacelen = whitespacelen + 3
            Dim lensum1 As Integer = Len(lblcandname.Text) + Len(lblcname.Text)
            Dim lensum2 As Integer = Len(lbltm.Text) + Len(lbltime.Text)
            Dim lensum3 As Integer = Len(lbldt.Text) + Len(lbldate.Text)
            Dim lensum4 As Integer = Len(lblexnum.Text) + Len(lblexamnum.Text)
            Dim lensum5 As Integer = Len(lblgrd.Text) + Len(lblgrade.Text)
            Dim lensum8 As Integer = Len(lblscoreobt.Text) + Len(lblscoreobt1.Text)
            Dim lensum6 As Integer = Len(lblpassscore.Text) + Len(lblpassscore1.Text)
            Dim lensum7 As Integer = Len(lblmaxscore.Text) + Len(lblmaxscore1.Text)
            ' Arguments go in the order percentage (8), pass percentage (10), result text (9). The
            ' first two are converted implicitly to Short and Integer, so non-numeric text throws.
            display_percentagescale(arrdata(8), arrdata(10), arrdata(9))
            strval = vbCrLf & vbCrLf & lblcname.Text & lblcandname.Text & Space(whitespacelen - lensum1) & lblexnum.Text & lblexamnum.Text & vbCrLf & vbCrLf & lbldt.Text & lbldate.Text & Space(whitespacelen - lensum3) & lbltm.Text & lbltime.Text & vbCrLf & vbCrLf & _
                lblmaxscore.Text & lblmaxscore1.Text & Space(whitespacelen - lensum7) & lblpassscore.Text & lblpassscore1.Text & vbCrLf & vbCrLf & lblscoreobt.Text & lblscoreobt1.Text & Space(whitespacelen - lensum8) & lblgrd.Text & lblgrade.Text & vbCrLf & vbCrLf
            Dim fntboldf As Font = New Font("segoe ui", 14, FontStyle.Bold)
            ' The start is recorded before appending, so only the newly appended heading gets the
            ' 14pt bold font.
            Dim startpos As Integer = Len(rtxtreport.Text)
            Dim numchar As Integer = Len(strexnm)

            rtxtreport.AppendText(strexnm)
            rtxtreport.Select(startpos, numchar)
            rtxtreport.SelectionFont = fntboldf

            Dim startpos1 As Integer = Len(rtxtreport.Text)
            Dim numchar1 As Integer = Len(strval)

            rtxtreport.AppendText(strval)
            rtxtreport.Select(startpos1, numchar1)

            ' The whole block is set in bold Courier New so the padded columns line up;
            ' proctochange_fontinrichtextbox then sets the captions back to regular.
            Dim fntboldf1 As Font = New Font("Courier New", 12, FontStyle.Bold)
            rtxtreport.SelectionFont = fntboldf1

            proctochange_fontinrichtextbox()
            save_image()
            ' The caret is moved to the end so the pasted bar image lands after the text; pasting
            ' goes through the clipboard and replaces its contents.
            rtxtreport.SelectionStart = Len(rtxtreport.Text)
            rtxtreport.SelectionLength = 0
            ' This reads the file save_image just wrote, so it fails if that save failed and no
            ' earlier file exists.
            Dim images As Image = Image.FromFile(IO.Path.GetFullPath(App_path() & "\percscale.png"))
            Clipboard.SetImage(images)
            rtxtreport.Paste()
            display_category_score()
            saveto_rtffile()
        End If

    End Sub
    Private Sub saveto_rtffile()
        ' The default file name follows the pattern score_history_yyyyMMdd_HHmmss. If the dialog
        ' is cancelled, nothing is written.
        Dim strtemp As String = Date.Now.ToString("yyyyMMdd")
        strtemp = Replace(strtemp, "/", "")
        Dim strtime As String = Date.Now.ToString("HHmmss")
        Dim sfd As New SaveFileDialog
        sfd.Title = "Save As"
        sfd.Filter = "RTF File(*.rtf)|*.rtf"
        sfd.FilterIndex = 1
        sfd.InitialDirectory = App_path() & "\results"
        sfd.DefaultExt = ".txt"
        sfd.FileName = "score_history_" & strtemp & "_" & strtime
        Dim sd As DialogResult = sfd.ShowDialog
        Dim SaveFile As String
        If sd = Windows.Forms.DialogResult.OK Then
            SaveFile = sfd.FileName
            If SaveFile <> "" Then
                ' RichTextBox.SaveFile with only a path writes RTF, so the fonts and the pasted
                ' image are kept.
                rtxtreport.SaveFile(SaveFile)
            End If
        End If
    End Sub
    Private Sub display_category_score()
        Dim k As Integer
        Dim lencat As Integer
        Dim i As Integer
        Dim strscores() As String
        Dim strcatres As String = vbCrLf & vbCrLf & "Category wise scores"
        Dim fntboldf3 As Font = New Font("segoe ui", 12, FontStyle.Bold)
        Dim lencatspace As Integer = functionto_retcatlength()
        Dim startpos2 As Integer = Len(rtxtreport.Text)
        Dim numchar2 As Integer = Len(strcatres)

        rtxtreport.AppendText(strcatres)
        rtxtreport.Select(startpos2, numchar2)
        rtxtreport.SelectionFont = fntboldf3

        ' "Category" is 8 characters, so padding by lencatspace - 8 puts "Score Obtained" in the
        ' same column as each row's score.
        Dim strcaterg As String = vbCrLf & vbCrLf & "S.No  Category" & Space(lencatspace - 8) & "Score Obtained"
        For i = 0 To UBound(strcatscore) - 1
            strscores = Split(strcatscore(i), "#")
            lencat = Len(strscores(1))
            ' The serial is padded to 6 characters to match "S.No  ", so a serial longer than 6
            ' characters makes Space throw. With lencatspace 17, the category "Physics" (7) gets
            ' 10 spaces.
            strcaterg = strcaterg & vbCrLf & vbCrLf & strscores(0) & Space(6 - Len(strscores(0))) & strscores(1) & Space(lencatspace - lencat) & strscores(2) & vbCrLf & vbCrLf
        Next
        Dim startpos3 As Integer = Len(rtxtreport.Text)
        Dim numchar3 As Integer = Len(strcaterg)

        rtxtreport.AppendText(strcaterg)
        rtxtreport.Select(startpos3, numchar3)

        Dim fntboldf3_regular As Font = New Font("Courier New", 12, FontStyle.Regular)
        rtxtreport.SelectionFont = fntboldf3_regular
    End Sub
    ''' <summary>
    ''' Returns the category column width. For example, a longest name of 12 gives 14, and a longest
    ''' name of 5, or no rows at all, falls back to 15 and gives 17.
    ''' </summary>
    Private Function functionto_retcatlength()
        Dim lencatname As Integer
        Dim maxlen As Integer
        Dim i As Integer
        Dim strscores() As String
        For i = 0 To UBound(strcatscore) - 1
            strscores = Split(strcatscore(i), "#")
            lencatname = Len(strscores(1))
            If lencatname >= maxlen Then
                maxlen = lencatname
            End If
        Next
        If maxlen > 0 Then

        Else
            maxlen = 15
        End If
        If maxlen < 8 Then
            maxlen = 15
        End If
        Return maxlen + 2
    End Function
    Private Sub proctochange_fontinrichtextbox()
        Dim smallfnt As Font = New Font("Courier New", 12, FontStyle.Regular)
        ' IndexOf finds the first match, so each literal must appear in the report text exactly as
        ' the caption labels show it. A missing caption yields -1, and Select then throws.
        rtxtreport.Select(rtxtreport.Text.IndexOf("Date:"), "Date:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Candidate Name:"), "Candidate Name:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Exam Number:"), "Exam Number:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Time:"), "Time:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Max Score:"), "Max Score:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Pass Score:"), "Pass Score:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Score Obtained:"), "Score Obtained:".Length)
        rtxtreport.SelectionFont = smallfnt
        rtxtreport.Select(rtxtreport.Text.IndexOf("Grade:"), "Grade:".Length)
        rtxtreport.SelectionFont = smallfnt
    End Sub
    Private Sub save_image()
        Try
            ' The panel holding the percentage bar is drawn into a bitmap and written to
            ' percscale.png in the application folder. Any error is ignored.
            Using bitmap As New Bitmap(Panel1.Width, Panel1.Height)
                Panel1.DrawToBitmap(bitmap, New Rectangle(0, 0, bitmap.Width, bitmap.Height))
                bitmap.Save(IO.Path.GetFullPath(App_path() & "\percscale.png"))
            End Using
        Catch ex As Exception

        End Try
    End Sub
    Private Sub display_percentagescale(ByVal mintperobt As Short, ByVal mintpasspercentage As Integer, ByVal mstres As String)
        ' The bar uses 3 pixels per percent. At 40, the width is 10 + 120 - 9 = 121. At 0 and 100
        ' it is pinned to the scale's start and end.
        If mintperobt = 0 Then
            rtxtres.Left = rtxtscale.Left
            rtxtres.Width = 5
        ElseIf mintperobt = 100 Then
            rtxtres.Width = rtxtscale.Width - 15
        Else
            rtxtres.Width = 10 + mintperobt * 3 - 9
        End If
        ' Only "Pass" and "Fail" change the color; any other text keeps the designer color.
        If mstres = "Pass" Then
            rtxtres.BackColor = Color.Green
        ElseIf mstres = "Fail" Then
            rtxtres.BackColor = Color.FromArgb(255, 106, 106)
        End If
        ' The pass marker sits on the same 3-pixel scale, so a pass mark of 60 puts it at left
        ' 185.
        txtpassscale.Left = 6 + mintpasspercentage * 3 - 1

    End Sub
    Private Function functoret_lenofdata() As Integer
        Dim maxlen As Integer = 0
        Dim lensum1 As Integer = Len(lblcandname.Text) + Len(lblcname.Text)
        Dim lensum2 As Integer = Len(lbltm.Text) + Len(lbltime.Text)
        Dim lensum3 As Integer = Len(lbldt.Text) + Len(lbldate.Text)
        Dim lensum4 As Integer = Len(lblexnum.Text) + Len(lblexamnum.Text)
        Dim lensum5 As Integer = Len(lblgrd.Text) + Len(lblgrade.Text)
        Dim lensum8 As Integer = Len(lblscoreobt.Text) + Len(lblscoreobt1.Text)
        Dim lensum6 As Integer = Len(lblpassscore.Text) + Len(lblpassscore1.Text)
        Dim lensum7 As Integer = Len(lblmaxscore.Text) + Len(lblmaxscore1.Text)
        ' The other pairs are only compared inside this If, so an empty name-and-caption pair
        ' makes the result 0.
        If lensum1 > maxlen Then
            maxlen = lensum1
            If lensum2 > maxlen Then
                maxlen = lensum2
            End If
            If lensum3 > maxlen Then
                maxlen = lensum3
            End If
            If lensum4 > maxlen Then
                maxlen = lensum4
            End If
            If lensum5 > maxlen Then
                maxlen = lensum5
            End If
            If lensum8 > maxlen Then
                maxlen = lensum8
            End If
            If lensum6 > maxlen Then
                maxlen = lensum6
            End If
            If lensum7 > maxlen Then
                maxlen = lensum7
            End If

        End If
        Return maxlen
    End Function
End Class
