' Shows one candidate's exam result. On load it picks a banner image, finds the row in
' resultlist.xml whose FileName matches modcon.gstranssheetfilename, and fills the labels, result
' colours and percentage bar from that row. Print first captures the form's client area into a
' bitmap, then prints it scaled to fit a landscape page. Save-as packs the displayed values into a
' '#'-separated string for frmscorereportviewer. A user close opens frmsaveres.
Imports System.Xml
Imports System.IO
Imports System.Drawing.Printing
Imports Color = System.Drawing.Color

Public Class frmscoresheet
    Dim gstrExamDate, gstrExamTime As String
    ''' <summary>
    ''' mintPerObt and mintpassperc are percentages. They are set from the result row and feed both
    ''' the scale bar and the save-as string.
    ''' </summary>
    Dim inttotques, intscoreobt, mintPerObt, mintpassperc As Integer
    Dim mstres As String
    ''' <summary>
    ''' Holds the latest form capture. CaptureScreen disposes and replaces it, and PrintPage draws
    ''' it, so a capture must exist before printing.
    ''' </summary>
    Dim bmp As Bitmap
    Dim docscoresheet As New PrintDocument()
    Dim strfilename As String = ""
    Dim dtscore As DataTable

    Private Sub frmscoresheet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        procto_addlogo()
        ' The key used to match a row in resultlist.xml, so it must be set before the details are
        ' displayed.
        strfilename = modcon.gstranssheetfilename
        procto_display_candidatedetails()
        AddHandler docscoresheet.PrintPage, AddressOf docscoresheet_PrintPage
        AddHandler docscoresheet.QueryPageSettings, AddressOf docscoresheet_QueryPageSettings
        ' QueryPageSettings also forces landscape on every page.
        docscoresheet.DefaultPageSettings.Landscape = True
    End Sub

    Private Sub procto_display_candidatedetails()
        Dim ds5 As New DataSet
        Dim strexamname, strsubtestname As String
        dtscore = New DataTable
        dtscore.Rows.Clear()
        ' If the file is missing, dtscore stays an empty table and the labels keep their
        ' design-time text.
        If File.Exists(modcon.App_path() & "\resultlist.xml") = True Then
            ds5.ReadXml(modcon.App_path() & "\resultlist.xml")
            dtscore = ds5.Tables(0)
        End If
        If dtscore.Rows.Count > 0 Then
            For Each dtrow As DataRow In dtscore.Rows
                ' Every matching row is applied. With duplicate rows the later one overwrites the
                ' plain labels, while the max, pass and score labels keep appending.
                If dtrow("FileName") = strfilename Then
                    strexamname = dtrow("ExamName")
                    strsubtestname = dtrow("SubTestName")
                    If strsubtestname = "NA" Then
                        lblexamtitle.Text = strexamname
                    Else
                        lblexamtitle.Text = strsubtestname
                    End If
                    lbldate.Text = dtrow("ExDate")
                    lbltime.Text = dtrow("ExTime")
                    lblcname.Text = dtrow("CandidateName")
                    ' Appends to the label's existing caption rather than replacing it.
                    lblmaxscore.Text = lblmaxscore.Text & dtrow("MaxScore")
                    lblpassscore.Text = lblpassscore.Text & dtrow("PassScore")
                    lblscoreobt.Text = lblscoreobt.Text & dtrow("Score")
                    lblresult.Text = dtrow("Result")
                    lblexamcode.Text = dtrow("ExamNum")
                    mstres = dtrow("Result")

                    If mstres = "Fail" Then
                        lblresult.ForeColor = Color.FromArgb(255, 106, 106)
                    ElseIf mstres = "Pass" Then
                        lblresult.ForeColor = Color.Green
                    End If
                    mintPerObt = dtrow("Percentage")
                    ' The division gives a Double that is rounded into the Integer field, e.g.
                    ' PassScore 35 of MaxScore 60 gives 58.33, stored as 58.
                    mintpassperc = dtrow("PassScore") * 100 / dtrow("MaxScore")
                    display_percentagescale()
                End If
            Next dtrow
        End If
    End Sub

    Private Sub procto_addlogo()
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") = True Then
            piclogo.Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "banner.png"))
        End If
    End Sub

    Private Sub display_percentagescale()
        ' The bar uses 3 pixels per percent, e.g. 50% gives 10 + 150 - 9 = 151 pixels. At 0% it
        ' collapses to 5 pixels at the scale's left edge, and at 100% it takes the scale width
        ' minus 15.
        If mintPerObt = 0 Then
            rtxtres.Left = rtxtscale.Left
            rtxtres.Width = 5
        ElseIf mintPerObt = 100 Then
            rtxtres.Width = rtxtscale.Width - 15
        Else
            rtxtres.Width = 10 + mintPerObt * 3 - 9
        End If
        If mstres = "Pass" Then
            rtxtres.BackColor = Color.Green
        ElseIf mstres = "Fail" Then
            rtxtres.BackColor = Color.FromArgb(255, 106, 106)
        End If
        ' The pass marker follows the same 3-pixels-per-percent scale, e.g. 80% puts it at 6 + 240
        ' - 1 = 245.
        txtpassscale.Left = 6 + mintpassperc * 3 - 1
    End Sub

    Private Sub procto_readfile()
        Dim strscorefile, strline As String
        strscorefile = My.Application.Info.DirectoryPath & "\score.txt"
        If File.Exists(strscorefile) = True Then
            Dim strfilreid As New FileStream(strscorefile, FileMode.Open, FileAccess.Read)
            Dim strreadfile As New StreamReader(strfilreid)
            While strreadfile.Peek <> -1
                strline = strreadfile.ReadLine
                strline = Trim(strline)
                ' InStr returning 1 means the trimmed line starts with the label text.
                If InStr(strline, "Total ques") = 1 Then
                    procto_gettotques(strline)
                ElseIf InStr(strline, "Total marks") = 1 Then
                    procto_gettotmarks(strline)
                End If
            End While
            strreadfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Converts the text after the first colon with CShort, so the line needs a colon followed by a
    ''' number in Short range, or the indexing or conversion throws.
    ''' </summary>
    Private Sub procto_gettotques(ByVal strnewline As String)
        Dim straray As String()
        straray = Split(strnewline, ":")
        straray(1) = Trim(straray(1))
        inttotques = CShort(straray(1))
    End Sub

    ''' <summary>
    ''' Uses the same colon parsing as procto_gettotques, but stores the result in intscoreobt.
    ''' </summary>
    Private Sub procto_gettotmarks(ByVal strnewline As String)
        Dim straray As String()
        straray = Split(strnewline, ":")
        straray(1) = Trim(straray(1))
        intscoreobt = CShort(straray(1))
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub butprint_Click(sender As Object, e As EventArgs) Handles butprint.Click
        ' The capture must come first because PrintPage draws whatever bmp currently holds.
        CaptureScreen()
        docscoresheet.Print()
    End Sub

    Private Sub docscoresheet_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim res As Single = 1.0F
        ' Starting at 1 means the image is only ever shrunk. E.g. a 1200-pixel-wide bitmap in
        ' 900-pixel margins gives 0.75, and the height check can only lower that further.
        res = Math.Min(res, CType(e.MarginBounds.Width, Single) / CType(bmp.Width, Single))
        res = Math.Min(res, CType(e.MarginBounds.Height, Single) / CType(bmp.Height, Single))
        ' Centres the scaled image inside the margin bounds.
        e.Graphics.TranslateTransform(e.MarginBounds.Left + (e.MarginBounds.Width - (bmp.Width * res)) / 2, e.MarginBounds.Top + (e.MarginBounds.Height - (bmp.Height * res)) / 2)
        e.Graphics.ScaleTransform(res, res)
        e.Graphics.DrawImage(bmp, 0, 0)
    End Sub

    Private Sub docscoresheet_QueryPageSettings(sender As Object, e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        e.PageSettings.Landscape = True
    End Sub

    Private Sub CaptureScreen()
        Dim myPanel As New Panel
        ' The new panel sits at the client origin, so its screen point gives the client area's
        ' top-left corner for CopyFromScreen.
        Me.Controls.Add(myPanel)
        Dim myGraphics As Graphics = myPanel.CreateGraphics()
        Dim s As Size = Me.Size
        Dim scn As System.Windows.Forms.Screen = System.Windows.Forms.Screen.FromPoint(Me.Location)
        Dim scnsize As Size = Me.ClientSize
        If bmp IsNot Nothing Then bmp.Dispose()
        ' The bitmap is sized to the whole form, but only ClientSize pixels are copied into it.
        bmp = New Bitmap(s.Width, s.Height, myGraphics)
        myGraphics.Dispose()
        Dim memoryGraphics As Graphics = Graphics.FromImage(bmp)
        Dim strpt As Point = Me.PointToScreen(myPanel.Location)
        memoryGraphics.CopyFromScreen(strpt.X, strpt.Y, 0, 0, scnsize)
        memoryGraphics.Dispose()
        Me.Controls.Remove(myPanel)
        myPanel.Dispose()
    End Sub

    Private Sub frmscoresheet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim blncancel As Boolean = e.Cancel
            Dim strreason As CloseReason = e.CloseReason
            ' Only a user-initiated close opens frmsaveres. The close itself is not cancelled, and
            ' frmsaveres is shown modeless.
            Select Case strreason
                Case CloseReason.UserClosing
                    Dim savereport As New frmsaveres
                    savereport.Show()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub butsaveas_Click(sender As Object, e As EventArgs) Handles butsaveas.Click
        Dim strcomma As String
        strcomma = fetch_allresultdetails()
        Dim localreports As New frmscorereportviewer(strcomma)
        localreports.Show()
    End Sub

    Private Function fetch_allresultdetails() As String
        ' Twelve values in a fixed order. Label texts are sent in full, including any caption
        ' prefix.
        Dim strall As String = ""
        strall = lblcname.Text & "#" &
            lbldate.Text & "#" &
            lbltime.Text & "#" &
            lblexamtitle.Text & "#" &
            lblresult.Text & "#" &
            lblscoreobt.Text & "#" &
            lblmaxscore.Text & "#" &
            lblpassscore.Text & "#" &
            mintPerObt & "#" &
            mstres & "#" &
            mintpassperc & "#" &
            lblexamcode.Text
        Return strall
    End Function

    Private Sub butviewanssheet_Click(sender As Object, e As EventArgs) Handles butviewanssheet.Click
        ' Shown modally, so this form waits until the answer sheet is closed.
        Dim frmv As New frmanssheetcorrected
        frmv.ShowDialog()
    End Sub

End Class
