''' <summary>
''' Turns a '#'-delimited result string into a formatted rich-text score report and offers to save
''' it as an RTF file. On load, the string's fields fill the labels and size and colour a percentage
''' bar in Panel1. That panel is then captured to percscale.png beside the executable, and the image
''' is pasted into the report through the clipboard before the save dialog opens. Each block of
''' report text is styled by recording where it starts, appending it, and then selecting exactly
''' that range.
''' </summary>
Public Class frmscorereportviewer

    ''' <summary>
    ''' Raw result string from the constructor, parsed when the form loads.
    ''' </summary>
    Dim strres As String
    ''' <summary>
    ''' Each element splits on '#' into serial number, category name and score; the loops stop at
    ''' UBound - 1, so the last element is never read.
    ''' </summary>
    Dim strcatscore() As String


    ''' <summary>
    ''' Only stores the string; nothing is parsed until Load.
    ''' </summary>
    Public Sub New(ByVal strures As String)
        InitializeComponent()
        strres = strures

    End Sub

    Private Function app_path() As String

        app_path = My.Application.Info.DirectoryPath

    End Function

    ''' <summary>
    ''' The whole report, including the save dialog, is built here before the form is first shown.
    ''' </summary>
    Private Sub frmscorereportviewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        display_content_inrichtextbox()
        Me.Dispose(False)

    End Sub

    ''' <summary>
    ''' Field order in strres: 0 name, 1 date, 2 time, 3 exam name, 4 grade, 5 score obtained, 6 max
    ''' score, 7 pass score, 8 percentage obtained, 9 "Pass"/"Fail", 10 pass percentage, 11 exam
    ''' number.
    ''' </summary>
    Private Sub display_content_inrichtextbox()

        Dim strttlmesg As String
        Dim arrstrscore() As String
        Dim strmesg As String = ""

        Dim font_name As New Font("segoe ui", 14, FontStyle.Bold)

        arrstrscore = Split(strres, "#")
        ' This only checks for at least one '#', but the indexes below need twelve fields; a
        ' shorter string throws IndexOutOfRangeException.
        If UBound(arrstrscore) > 0 Then

            lblcandname.Text = arrstrscore(0)
            lbldate.Text = arrstrscore(1)
            lbltime.Text = arrstrscore(2)
            Dim strexamname As String = arrstrscore(3)
            lblgrade.Text = arrstrscore(4)
            lblscoreobt.Text = arrstrscore(5)
            lblmaxscore.Text = arrstrscore(6)
            lblpassscore.Text = arrstrscore(7)


            Dim strexamnum As String = arrstrscore(11)
            lblexamnum.Text = strexamnum
            strttlmesg = vbCrLf & vbCrLf & Space(30) & strexamname

            ' Fields 8 and 10 must be numeric, or the conversion throws.
            display_percentagescale(CType(arrstrscore(8), Short), CInt(arrstrscore(10)), arrstrscore(9))
            strmesg = vbCrLf & vbCrLf & lblcname.Text & Space(2) & lblcandname.Text & Space(8) & lblexnum.Text & Space(2) & lblexamnum.Text & vbCrLf & vbCrLf &
                lbldt.Text & Space(2) & lbldate.Text & Space(30) & lbltm.Text & Space(2) & lbltime.Text & vbCrLf & vbCrLf &
                    lblmaxscore.Text & Space(37) & lblpassscore.Text & vbCrLf & vbCrLf & lblscoreobt.Text & Space(31) & lblgrd.Text & Space(2) &
                    lblgrade.Text & vbCrLf & vbCrLf

            ' The start is taken before appending, so Select covers only the new title text.
            Dim intst As Integer = Len(rtxtreport.Text)
            Dim intend As Integer = Len(strttlmesg)
            rtxtreport.AppendText(strttlmesg)
            rtxtreport.Select(intst, intend)
            rtxtreport.SelectionFont = font_name

            Dim intsg As Integer = Len(rtxtreport.Text)
            Dim intendd As Integer = Len(strmesg)
            rtxtreport.AppendText(strmesg)
            rtxtreport.Select(intsg, intendd)
            Dim font_name1 As New Font("segoe ui", 10, FontStyle.Bold)
            rtxtreport.SelectionFont = font_name1

            ' Runs after the bold block so the captions inside it are set back to regular.
            proctochange_fontinrichtextbox()
            ' Must run before Image.FromFile below, which reads the file this writes.
            save_image()
            ' The caret moves to the end so Paste puts the image after all the text.
            rtxtreport.SelectionStart = Len(rtxtreport.Text)
            rtxtreport.SelectionLength = 0


            ' Using releases the file handle, so the next save_image can overwrite percscale.png.
            Using img As Image = Image.FromFile(app_path() + "\percscale.png")
                Clipboard.SetImage(img)

                rtxtreport.Paste()
            End Using

            saveto_rtffile()
        End If

    End Sub

    Private Sub saveto_rtffile()
        Dim strdate As String
        Dim strtime As String
        strdate = DateTime.Now.ToString("MMdd")
        strdate = Replace(strdate, "/", "")
        ' "hh" is a 12-hour clock, so 15:05:09 and 03:05:09 both give "030509".
        strtime = DateTime.Now.ToString("hhmmss")
        Dim strsavepath As String
        Dim strsave As New SaveFileDialog
        strsave.Title = "Save As"
        strsave.Filter = "RTF File(*.rtf)|*.rtf"
        strsave.FilterIndex = 1
        strsave.InitialDirectory = app_path() + "\results"
        strsave.DefaultExt = ".txt"
        strsave.FileName = "score_history_" + strdate + "_" + strtime
        If strsave.ShowDialog = DialogResult.OK Then
            strsavepath = strsave.FileName
            If strsavepath <> "" Then

                ' With no format argument, SaveFile writes RTF.
                rtxtreport.SaveFile(strsavepath)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Courier New is fixed-width, so padding with spaces lines up the columns.
    ''' </summary>
    Private Sub display_category_score()
        Dim inti As Integer
        Dim arrstrcatvalue() As String
        Dim font_name As New Font("segoe ui", 12, FontStyle.Bold)
        Dim strscoredspl As String = vbCrLf & vbCrLf & "Category wise scores"
        Dim strsx As Integer
        Dim intcatlength As Integer = CInt(functionto_retcatlength())

        strsx = Len(rtxtreport.Text)
        Dim intines As Integer = Len(strscoredspl)
        rtxtreport.AppendText(strscoredspl)
        rtxtreport.Select(strsx, intines)
        rtxtreport.SelectionFont = font_name


        Dim strheader As String = vbCrLf & vbCrLf & "S.No  Category" & Space(intcatlength - 8) & "Score Obtained"
        Dim hlength As Integer

        For inti = 0 To UBound(strcatscore) - 1
            arrstrcatvalue = Split(strcatscore(inti), "#")
            hlength = Len(arrstrcatvalue(1))

            ' The serial is padded to 6 characters and the name to intcatlength. A serial longer
            ' than 6 or a name longer than intcatlength makes Space throw. With a width of 17,
            ' "Maths" gets 12 spaces.
            strheader = strheader + vbCrLf & vbCrLf & arrstrcatvalue(0) & Space(6 - Len(arrstrcatvalue(0))) & arrstrcatvalue(1) & Space(intcatlength - hlength) & arrstrcatvalue(2) & vbCrLf & vbCrLf

        Next

        Dim startr As Integer = Len(rtxtreport.Text)
        Dim endr As Integer = Len(strheader)
        rtxtreport.AppendText(strheader)
        rtxtreport.Select(startr, endr)
        Dim font_nam As New Font("Courier New", 10, FontStyle.Regular)
        rtxtreport.SelectionFont = font_nam


    End Sub

    ''' <summary>
    ''' Returns the longest category name plus 2. A longest name under 8 characters, including none,
    ''' is replaced by 15, giving 17; a longest of 11 gives 13.
    ''' </summary>
    Private Function functionto_retcatlength()
        Dim inti As Integer
        Dim arrtemp() As String
        Dim strlen, stln As Integer
        For inti = 0 To UBound(strcatscore) - 1
            arrtemp = Split(strcatscore(inti), "#")
            strlen = Len(arrtemp(1))
            If strlen >= stln Then

                stln = strlen
            End If
        Next
        If stln > 0 Then

        Else
            stln = 15


        End If
        If stln < 8 Then
            stln = 15
        End If

        Return stln + 2

    End Function


    ''' <summary>
    ''' Only the first occurrence of each caption is restyled.
    ''' </summary>
    Private Sub proctochange_fontinrichtextbox()
        Dim font_name As New Font("segoe ui", 10, FontStyle.Regular)
        rtxtreport.Select(rtxtreport.Text.IndexOf("Date:"), "Date:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Candidate Name:"), "Candidate Name:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Exam Name:"), "Exam Name:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Time:"), "Time:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Max Score:"), "Max Score:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Pass Score:"), "Pass Score:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Score Obtained:"), "Score Obtained:".Length)
        rtxtreport.SelectionFont = font_name

        rtxtreport.Select(rtxtreport.Text.IndexOf("Grade:"), "Grade:".Length)
        rtxtreport.SelectionFont = font_name


    End Sub

    ''' <summary>
    ''' The error is shown and then rethrown, so the Load handler stops before the paste and save.
    ''' </summary>
    Private Sub save_image()
        Try

            Using bitmap As New Bitmap(Panel1.Width, Panel1.Height)
                Panel1.DrawToBitmap(bitmap, New Rectangle(0, 0, bitmap.Width, bitmap.Height))

                bitmap.Save(app_path() + "\percscale.png")
            End Using
        Catch ex As Exception
            MessageBox.Show("Error....." & ex.Message)
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' The scale uses 3 pixels per percent. For a percentage p between 1 and 99, the width is 1 +
    ''' 3p, so 40 gives 121. A value of 0 pins a 5-pixel bar to the scale's left edge, and 100 fills
    ''' the scale minus 15.
    ''' </summary>
    Private Sub display_percentagescale(ByVal mintperobt As Int16, ByVal mintpasspercentage As Integer, ByVal mstres As String)
        If mintperobt = 0 Then
            rtxtres.Left = rtxtscale.Left
            rtxtres.Width = 5
        ElseIf mintperobt = 100 Then
            rtxtres.Width = rtxtscale.Width - 15

        Else
            rtxtres.Width = 10 + (mintperobt * 3) - 9


        End If
        ' Any text other than "Pass" or "Fail" leaves the bar's colour unchanged.
        If mstres = "Pass" Then
            rtxtres.BackColor = Color.Green

        ElseIf mstres = "Fail" Then

            rtxtres.BackColor = Color.FromArgb(255, 106, 106)


        End If
        ' The pass marker sits at 5 + 3 × pass percentage, so 35 gives 110.
        txtpassscale.Left = 6 + (mintpasspercentage * 3) - 1


    End Sub

End Class
