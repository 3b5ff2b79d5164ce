' Builds a one-page A4 grade sheet PDF from a '#'-delimited exam result string, a category score
' table and a list of row colours, then shows it in the form's PDF viewer. On load, the logo panel
' is captured to imglogo.png. The score details are drawn, and the percentage-scale panel is
' captured to percscale.png. Both images are placed on the PDF page. The category grid and an
' optional watermark are added, and the file is saved as gradesheet.pdf, which the viewer then
' opens. The images and the PDF pass between the steps as files under modcon.App_path(), so the
' call order matters.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.FontFamily
Imports System.Drawing.Printing

Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Grid
Imports System.Drawing.Drawing2D

Imports Syncfusion.Windows.Forms.Tools


Public Class frmscorereport
    ''' <summary>
    ''' Raw '#'-separated exam details; its field positions are read in add_exam_scoredetails_topdf.
    ''' </summary>
    Dim strexamdet As String
    ''' <summary>
    ''' Shared by every drawing method; each one adds to this single page, and add_watermark_topage
    ''' saves and closes the document, so it is built only once per form.
    ''' </summary>
    Dim strcatscore() As String
    Dim dtcattable As New DataTable
    Dim document As New PdfDocument()
    Dim page As PdfPage
    ''' <summary>
    ''' Shared text format. Bottom line alignment with baseline enabled means each DrawString y
    ''' coordinate sets the bottom of the text line, not its top.
    ''' </summary>
    Dim format As New PdfStringFormat()
    Dim strgridcol() As String

    ''' <summary>
    ''' strures holds the exam details, dttable supplies the category grid rows, and strgridcolarr
    ''' holds "rowindex#colour" entries used to style those rows.
    ''' </summary>
    Sub New(ByVal strures As String, ByVal dttable As DataTable, ByVal strgridcolarr() As String)
        InitializeComponent()
        strexamdet = strures
        dtcattable = dttable
        strgridcol = strgridcolarr
    End Sub

    Private Sub frmscorereport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order matters: imglogo.png must exist before create_pdf_file reads it, and
        ' gradesheet.pdf must be saved before the viewer loads it.
        save_imglogo()
        create_pdf_file()
        ' Panel2 is hidden only after create_pdf_file has already captured it into percscale.png.
        Panel2.Visible = False
        proctoset_tablepanellayoutdef()
        pdfvwgradesheet.Load(IO.Path.GetFullPath(modcon.App_path() & "\gradesheet.pdf"))
    End Sub


    ''' <summary>
    ''' Gives row 0 the full height and collapses rows 1 and 2 to zero, leaving only the first row
    ''' of the layout visible.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()
        TableLayoutPanel1.RowStyles(0).SizeType() = SizeType.Percent
        TableLayoutPanel1.RowStyles(0).Height = 100


        TableLayoutPanel1.RowStyles(1).SizeType() = SizeType.Percent
        TableLayoutPanel1.RowStyles(1).Height = 0

        TableLayoutPanel1.RowStyles(2).SizeType() = SizeType.Percent
        TableLayoutPanel1.RowStyles(2).Height = 0
    End Sub

    ''' <summary>
    ''' Snapshots Panel2 into a bitmap sized from Panel1 and writes it as percscale.png. Any error
    ''' is swallowed, so a failed capture leaves the PDF step without a fresh image.
    ''' </summary>
    Private Sub save_image()
        Try
            Using targetImage As New Bitmap(Panel1.Width, Panel1.Height)
                Panel2.DrawToBitmap(targetImage, New Rectangle(0, 0, targetImage.Width, targetImage.Height))
                targetImage.Save(IO.Path.GetFullPath(modcon.App_path() & "\percscale.png"))
            End Using

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' A custombanner.png in the application folder takes priority and is stretched. Otherwise
    ''' banner.png is shown at its natural size. Panel3 is then captured as imglogo.png for the PDF
    ''' header.
    ''' </summary>
    Private Sub save_imglogo()
        If File.Exists(My.Application.Info.DirectoryPath + "\custombanner.png") = True Then
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.AutoSize
        End If

        Try
            Using targetImage1 As New Bitmap(Panel3.Width, Panel3.Height)
                Panel3.DrawToBitmap(targetImage1, New Rectangle(0, 0, targetImage1.Width, targetImage1.Height))
                targetImage1.Save(IO.Path.GetFullPath(modcon.App_path() & "\imglogo.png"))
            End Using

        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Sizes the result bar at three pixels per percent. For example, 60% gives a width of 10 + 180
    ''' - 9 = 181. The values 0 and 100 are special-cased so the bar fits inside the scale.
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

        ' Any result text other than "Pass" or "Fail" keeps the bar's existing colour.
        If mstres = "Pass" Then
            rtxtres.BackColor = Color.Green
        ElseIf mstres = "Fail" Then
            rtxtres.BackColor = Color.FromArgb(255, 106, 106)
        End If

        ' Places the pass marker on the same three-pixel scale; a 40% pass mark gives a left of 6
        ' + 120 - 1 = 125.
        txtpassscale.Left = 6 + (mintpasspercentage * 3) - 1
    End Sub

    ''' <summary>
    ''' Each step draws onto the same page. The watermark step comes last because it also saves and
    ''' closes the document.
    ''' </summary>
    Private Sub create_pdf_file()

        document.PageSettings.Size = PdfPageSize.A4
        page = document.Pages.Add()
        format.LineAlignment = PdfVerticalAlignment.Bottom
        format.EnableBaseline = True
        'Adding Logo at the header
        add_logo_topdfpage()

        'Adding student details
        add_exam_scoredetails_topdf()

        'Adding percentage scale
        add_percentage_scale()

        'Adding Category items and score 
        add_category_scoring()

        add_watermark_topage()
    End Sub

    Private Sub add_logo_topdfpage()
        Dim fnm As String = "imglogo.png"

        Dim graphics As PdfGraphics = page.Graphics

        Dim mpath As String = modcon.App_path() & "\" & fnm

        ' Loads imglogo.png, written earlier by save_imglogo, and places it at the page's top-left
        ' corner.
        Dim logoImage As PdfBitmap = New PdfBitmap(mpath)

        graphics.DrawImage(logoImage, 0, 0)


    End Sub

    Private Sub add_exam_scoredetails_topdf()
        Dim str() As String
        Dim stexincod As String
        Dim strname, strdate, strtime, strexamcode, strexinm, strscoredet, stmandatoryres, strgrade As String
        Dim stresult As String
        stexincod = ""
        stresult = ""
        Dim graphics As PdfGraphics = page.Graphics
        Dim font As PdfFont = New PdfTrueTypeFont(New System.Drawing.Font("Tahoma", 8), 8)
        Dim fontname As PdfFont = New PdfTrueTypeFont(New System.Drawing.Font("Calibri", 12), 12)
        Dim fontheader As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 14)

        ' Expected fields are 0 name, 1 date, 2 time, 3 exam code, 4 result, 5 grade, 6 score
        ' details, 7 mandatory result, 8 percentage obtained, 9 scale result, 10 pass percentage
        ' and 11 exam title. When the split gives more than one field, indexes up to 11 are read.
        str = Split(strexamdet, "#")
        If UBound(str) > 0 Then
            strname = str(0)
            strdate = str(1)
            strtime = str(2)
            strexamcode = str(3)
            stresult = str(4)
            strgrade = str(5)
            strscoredet = str(6)
            stmandatoryres = str(7)
            strexinm = str(11)
            ' Field 8 must convert to a Short and field 10 to an Integer. This updates the
            ' on-screen scale panel before save_image captures it.
            display_percentagescale(CShort(str(8)), CInt(str(10)), str(9))

            save_image()

            ' The layout uses two columns, at x 0 for exam details and x 220 for score details,
            ' with rows spaced 25 points apart from y 200.
            graphics.DrawString("Candidate Name: " + strname, fontname, PdfBrushes.Black, New PointF(0, 125), format)
            graphics.DrawString("Date: " + strdate, fontname, PdfBrushes.Black, New PointF(220, 125), format)
            graphics.DrawString("Time: " + strtime, fontname, PdfBrushes.Black, New PointF(345, 125), format)

            graphics.DrawString("Exam Details", fontheader, PdfBrushes.Black, New PointF(0, 175), format)
            graphics.DrawString("Exam Title: " + strexinm, fontname, PdfBrushes.Black, New PointF(0, 200), format)
            graphics.DrawString("Result: ", fontname, PdfBrushes.Black, New PointF(0, 225), format)
            ' Only the exact text "Fail" is drawn red; every other result value is drawn green.
            If stresult = "Fail" Then
                graphics.DrawString(stresult, fontname, PdfBrushes.Red, New PointF(45, 225), format)
            Else
                graphics.DrawString(stresult, fontname, PdfBrushes.Green, New PointF(45, 225), format)
            End If

            graphics.DrawString("Exam Code: " + strexamcode, fontname, PdfBrushes.Black, New PointF(0, 250), format)

            graphics.DrawString("Score Details", fontheader, PdfBrushes.Black, New PointF(220, 175), format)

            graphics.DrawString(strscoredet, fontname, PdfBrushes.Black, New PointF(220, 200), format)
            graphics.DrawString(stmandatoryres, fontname, PdfBrushes.Black, New PointF(220, 225), format)
            graphics.DrawString(strgrade, fontname, PdfBrushes.Black, New PointF(220, 250), format)


        End If


    End Sub

    ''' <summary>
    ''' Places the percscale.png snapshot under the score-details column, just below the grade line
    ''' at y 250.
    ''' </summary>
    Private Sub add_percentage_scale()
        Dim graphics As PdfGraphics = page.Graphics

        Dim mpath As String = modcon.App_path() & "\percscale.png"
        Dim bmpImage As PdfBitmap = New PdfBitmap(mpath)

        graphics.DrawImage(bmpImage, 220, 265)

    End Sub


    ''' <summary>
    ''' Draws the category table from dtcattable below a heading at y 385. Paginate layout with
    ''' FitPage break lets a long table continue onto added pages.
    ''' </summary>
    Private Sub add_category_scoring()
        Dim graphics As PdfGraphics = page.Graphics
        Dim fontheader As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 14)
        graphics.DrawString("Category wise scores", fontheader, PdfBrushes.Black, New PointF(0, 385), format)

        Dim pdfGrid As New PdfGrid()

        'Assign data source.
        pdfGrid.DataSource = dtcattable
        Dim gridStyle As PdfGridCellStyle = New PdfGridCellStyle
        gridStyle.Font = New PdfStandardFont(PdfFontFamily.Helvetica, 8, PdfFontStyle.Bold)
        ' Header cells get bold Helvetica 8; body rows are styled separately by
        ' apply_styleto_pdfgridrows.
        pdfGrid.Headers.ApplyStyle(gridStyle)

        apply_styleto_pdfgridrows(pdfGrid)


        Dim gridLayoutFormat As New PdfGridLayoutFormat()
        gridLayoutFormat.Break = PdfLayoutBreakType.FitPage
        gridLayoutFormat.Layout = PdfLayoutType.Paginate
        'Creates text format
        Dim textFormat As PdfStringFormat = New PdfStringFormat
        textFormat.WordWrap = PdfWordWrapType.Word

        ' Word wrapping is applied to header and body cells alike, so long category names wrap
        ' inside their cell instead of overflowing.
        For Each rows As PdfGridRow In pdfGrid.Headers

            For Each cells As PdfGridCell In rows.Cells
                cells.Style.StringFormat = textFormat

            Next
        Next
        For Each rows As PdfGridRow In pdfGrid.Rows

            For Each cells As PdfGridCell In rows.Cells

                cells.Style.StringFormat = textFormat

            Next
        Next
        pdfGrid.Draw(page, New PointF(0, 400), gridLayoutFormat)


    End Sub

    Private Sub add_watermark_topage()
        ' A text watermark is drawn only when no image path is set, and an image watermark only
        ' when no text is set. With both set, or both empty, no watermark is added.
        If gstrwatermarkimagepath = "" And gstrwatermarktext <> "" Then
            add_watermarktext_topage()
        ElseIf gstrwatermarktext = "" And gstrwatermarkimagepath <> "" Then
            add_watermarkimage_topage()
        End If
        ' Saving and closing here ends the document's use; later drawing on the page would not
        ' reach gradesheet.pdf.
        document.Save(modcon.App_path() & "\gradesheet.pdf") 'Save document
        document.Close(True)
    End Sub

    ''' <summary>
    ''' Draws the watermark text at 25% opacity, rotated by -40 degrees. The offset point (-150,
    ''' 450) is given in the rotated coordinate space.
    ''' </summary>
    Private Sub add_watermarktext_topage()
        Dim graphics As PdfGraphics = page.Graphics
        Dim font As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 20)
        Dim graphicsState As PdfGraphicsState = graphics.Save()
        graphics.SetTransparency(0.25)
        graphics.RotateTransform(-40)
        graphics.DrawString(gstrwatermarktext, font, PdfPens.Red, PdfBrushes.Red, New PointF(-150, 450))
    End Sub
    ''' <summary>
    ''' The watermark image path is relative to modcon.App_path(). The image is stretched over the
    ''' whole page client area at 25% opacity.
    ''' </summary>
    Private Sub add_watermarkimage_topage()
        Dim graphics As PdfGraphics = page.Graphics
        Dim mpath As String = modcon.App_path() & "\" & gstrwatermarkimagepath

        Dim image1 As PdfImage
        image1 = New PdfBitmap(mpath)
        Dim graphicsState As PdfGraphicsState = graphics.Save()
        graphics.SetTransparency(0.25)
        graphics.DrawImage(image1, New PointF(0, 0), page.Graphics.ClientSize)
    End Sub

    ''' <summary>
    ''' Only a close started by the user clears gblnprint and disposes the form; other close reasons
    ''' leave both alone.
    ''' </summary>
    Private Sub frmscorereport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblnprint = False
                Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Gets the height by drawing the grid at the page origin and reading the laid-out bounds, so
    ''' calling it also draws the grid onto the page.
    ''' </summary>
    Public Function CalculateGridHeight(ByVal pdfGrid As PdfGrid) As Single

        Dim graphics As PdfGraphics = page.Graphics

        Dim layoutResult As PdfLayoutResult = pdfGrid.Draw(page, New PointF(0, 0))

        Dim mgridHeight As Single = layoutResult.Bounds.Height

        Return mgridHeight

    End Function

    ''' <summary>
    ''' Three style objects are shared across rows, so every row given the same colour uses one
    ''' style instance.
    ''' </summary>
    Private Sub apply_styleto_pdfgridrows(ByVal pdfGrid As PdfGrid)

        Dim values As PdfGridRowStyle = New Syncfusion.Pdf.Grid.PdfGridRowStyle
        Dim grayValues As PdfGridRowStyle = New Syncfusion.Pdf.Grid.PdfGridRowStyle
        Dim whiteValues As PdfGridRowStyle = New Syncfusion.Pdf.Grid.PdfGridRowStyle


        Dim ix As Integer
        Dim strary() As String
        Dim str As Integer
        Dim strcode As String
        ' With more than one entry, every entry except the last is read as "rowindex#colour". For
        ' example, "3#LightGray" gives grid row 3 a gray background with DimGray Helvetica 8 text.
        ' Unrecognised colour names leave the row unstyled.
        If UBound(strgridcol) > 0 Then

            For ix = 0 To UBound(strgridcol) - 1
                strary = Split(strgridcol(ix), "#")
                str = CInt(strary(0))
                strcode = strary(1)

                If strcode = "AliceBlue" Then

                    values.BackgroundBrush = PdfBrushes.AliceBlue
                    values.Font = New PdfStandardFont(PdfFontFamily.Helvetica, 8)
                    values.TextPen = PdfPens.DimGray


                    pdfGrid.Rows(str).Style = values
                ElseIf strcode = "LightGray" Then
                    grayValues.BackgroundBrush = PdfBrushes.LightGray
                    grayValues.Font = New PdfStandardFont(PdfFontFamily.Helvetica, 8)
                    grayValues.TextPen = PdfPens.DimGray
                    pdfGrid.Rows(str).Style = grayValues
                ElseIf strcode = "White" Then
                    whiteValues.BackgroundBrush = PdfBrushes.White
                    whiteValues.Font = New PdfStandardFont(PdfFontFamily.Helvetica, 8)
                    whiteValues.TextPen = PdfPens.DimGray


                    pdfGrid.Rows(str).Style = whiteValues
                End If

            Next

        Else

            ' Without colour entries, every row gets a white background with black Courier 8 text.
            For ix = 0 To pdfGrid.Rows.Count - 1

                grayValues.BackgroundBrush = PdfBrushes.White
                grayValues.Font = New PdfStandardFont(PdfFontFamily.Courier, 8)
                grayValues.TextPen = PdfPens.Black

                values.TextBrush = PdfBrushes.Pink


                pdfGrid.Rows(ix).Style = grayValues
            Next


        End If

    End Sub

End Class
