Imports System.Net
Imports System.IO
Imports System.Data.OleDb
Imports System.Net.NetworkInformation
Imports System.Xml
Imports System.Xml.Xsl
Imports System.Data.OleDb.OleDbConnection
Imports PickBoxTest.PickBox
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Runtime.InteropServices
''' <summary>
''' Form for authoring a hotspot question: a picture plus a rectangular panel laid over it. The
''' question text and its metadata travel to a server script as form-encoded POSTs. The picture name
''' and the rectangle geometry go into the local OleDb table HSImgCoord, keyed by question id. The
''' global gstrevent picks the workflow: "e" is edit with navigation, "a" is add, "I" is insert at a
''' position, and "r" is a single question. The global gstrqids holds the navigation table as
''' "position#qid" strings.
''' </summary>
Public Class frmhotspot
    ''' <summary>
    ''' File name only, without a directory, of the picture shown in picmainimage. It is set by
    ''' browsing or by reading the PictureBox row of HSImgCoord. An empty value means no picture:
    ''' the save paths then send "NA" as the exhibit and skip the upload.
    ''' </summary>
    Dim strmainimgpath As String = ""

    Private Const SC_RESTORE As Integer = 0
    Private Const WM_SIZE As Integer = &H5
    Private Const SIZE_MINIMIZED As Integer = &H1
    Private Const SIZE_MAXIMIZED As Integer = &H2
    ''' <summary>
    ''' Position of the current question in gstrqids. Positions are numbered from 1 by
    ''' insertqidtable. Prev and Next step this value and then look up the entry with that position.
    ''' </summary>
    Dim curqind As Integer = 0
    Dim intqid As Integer = 0
    Private IntPrevQuestionId As Integer = 0
    Dim strtmpimgfiles() As String
    ''' <summary>
    ''' Raw reply of server op 9: question ids separated by "#". It is emptied when the server
    ''' replies "1", and it keeps its old value when the request is not made or fails.
    ''' </summary>
    Dim strtmpquesids As String
    ''' <summary>
    ''' Raw reply of server op 8 for the question currently being loaded.
    ''' </summary>
    Dim strquesdet As String
    ''' <summary>
    ''' Field values read from the downloaded Question.xml, in element order.
    ''' PopulatequestionandAnswer reads slot 0 as question, 1 as exhibit, 2 as level, 4 as score, 5
    ''' as category, 6 as explanation and 7 as subcategory. Because the array grows by ReDim
    ''' Preserve, one empty slot follows the data, so UBound &gt; 0 means data arrived.
    ''' </summary>
    Dim strtmpques() As String
    ''' <summary>
    ''' Parsed by displayques_enterandeditedby either as "Admin#id" or "Author#id", or as plain text
    ''' where "NA" shows as "None". Prev and Next clear it before loading another question.
    ''' </summary>
    Dim strenteredby As String
    Dim streditedby As String
    ''' <summary>
    ''' Author name returned by fetch_authnameforid. It is "No Record Found" when that request
    ''' throws.
    ''' </summary>
    Dim strauthname As String
    ''' <summary>
    ''' Admin name returned by fetch_adminnameforid. It is "No Record Found" when that request
    ''' throws.
    ''' </summary>
    Dim stradminname As String
    ''' <summary>
    ''' Message from the last image upload. Empty means the upload did not report a failure. Each
    ''' save path resets it before sending.
    ''' </summary>
    Dim strexmessage As String = ""
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Dim blnquessaved As Boolean
    ''' <summary>
    ''' When the user closes the form, Frmauthor is opened and this form is disposed. Me.Close calls
    ''' made elsewhere in this form also arrive here with UserClosing. Other close reasons fall
    ''' through untouched. e.Cancel is written back with the value it had on entry, so the close is
    ''' not blocked.
    ''' </summary>
    Private Sub frmhotspot_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim boolcanceled As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim fnew As Frmauthor = New Frmauthor()
                fnew.Show()
                Me.Dispose()
                e.Cancel = boolcanceled
        End Select

    End Sub

    ''' <summary>
    ''' Order matters here. The local database is opened before any OleDb command runs. The panel is
    ''' wired to PickBox. Categories and levels are filled before any question is loaded, so that
    ''' cboCategory.Text can match a listed item. Only then does the gstrevent mode load or prepare
    ''' a question. visibilityofcontrols runs last, so the buttons end up matching the mode.
    ''' </summary>
    Private Sub frmhotspot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        procto_openexamdb()
        Dim mypickbox As New PickBoxTest.PickBox()
        mypickbox.WireControl(panelimgcoord)
        ' Both arrays restart with a single empty slot. In gstrqids the last slot is always an
        ' empty trailer, which is why the loops below stop at UBound - 1.
        ReDim gstrqids(0)
        ReDim strtmpimgfiles(0)
        lblenteredby.Visible = False
        lbleditedby.Visible = False
        Dim strservername As String
        strservername = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strservername

        ' Selecting the first category here also fires cboCategory_SelectedIndexChanged, which
        ' loads that category's subcategories from the server.
        fetch_category_details_fromserver()
        ' filllevel sets SelectedIndex 0, which fires cboLevel_SelectedIndexChanged and puts the
        ' Beginner default score into txtScore.
        filllevel()
        ' Edit mode: build the id table from the server and show its first entry.
        If gstrevent = "e" Then
            insertqidtable()

            ' Takes entry 0 of gstrqids, so curqind becomes 1 and gintqid becomes the first
            ' question's id. With an empty table both keep their previous values.
            fetchqidandindex()
            lblqid.Text = gintqid
            ' The first question is showing, so there is nothing before it.
            butprev.Enabled = False
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()

            ' Puts the caret at the start of the loaded question text.
            txtquestion.SelectionStart = 0
        ElseIf gstrevent = "a" Then

            insertqidtable()
            ' Add mode positions curqind on the last existing question, so Prev steps back from
            ' the newest one.
            fetchqidandindex_foraddandinsert()
            clearcontrols()

            ' The label shows the id that the server hands out for a new question (op 6).
            ' procto_insert_tables later writes the picture rows under this same id.
            lblqid.Text = fetch_newqidfromserver()

            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If


        ElseIf gstrevent = "I" Then

            ' Insert mode expects gintqid to have been set by the caller, for example by
            ' butinsert_Click before it reloads the form.
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "r" Then

            ' Mode "r" shows the single question gintqid without building the navigation table;
            ' visibilityofcontrols hides Prev and Next for it.
            lblqid.Text = gintqid
            lblenteredby.Visible = True
            lbleditedby.Visible = True

            PopulatequestionandAnswer()

        End If
        visibilityofcontrols()

    End Sub
    ''' <summary>
    ''' Returns MAX(QId) + 1 from the local Questions table. An aggregate query always returns one
    ''' row, and when the table is empty that row holds NULL, which is treated as 0. For example,
    ''' max 41 gives 42 and an empty table gives 1. When boolquestiontbl is False the body is
    ''' skipped and the function returns 0.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer

        If boolquestiontbl = True Then
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand("select max(QId) from Questions", con)
            Dim rs As OleDbDataReader
            rs = cmd.ExecuteReader
            If rs.HasRows = True Then
                rs.Read()
                ' The IsDBNull test comes first, so a NULL maximum becomes 0 rather than failing
                ' the Integer conversion.
                Dim intno As Integer = IIf(IsDBNull(rs(0)), 0, rs(0))
                Getmaxno = intno + 1
            Else
                Getmaxno = 1
            End If
            rs.Close()

        End If


    End Function
    ''' <summary>
    ''' Sets button visibility for each mode. In "e" and "r" the save button is relabelled Edit, and
    ''' InsertUpdatetables sends that click to the update path. In "a" the save button keeps its
    ''' designer caption and performs an add. "I" hides Save and shows butins, which runs the
    ''' positional insert, and also disables navigation. "r" additionally hides Prev and Next.
    ''' </summary>
    Private Sub visibilityofcontrols()

        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
        ElseIf gstrevent = "a" Then

            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False

        ElseIf gstrevent = "I" Then

            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            butprev.Enabled = False
            butnext.Enabled = False

        ElseIf gstrevent = "r" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butnext.Visible = False
            butprev.Visible = False
        End If
    End Sub

    Private Sub filllevel()

        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Fills cboCategory from the local Categories table, using column 1 for the item text. Tag is
    ''' overwritten on each row, so it ends up holding column 0 of the last row read.
    ''' </summary>
    Private Sub fillcombo()
        Dim strtmp As String
        Dim cmd As New OleDbCommand("select * from Categories", con)
        Dim rs As OleDbDataReader
        rs = cmd.ExecuteReader
        Do While rs.Read
            cboCategory.Items.Add(rs(1))
            cboCategory.Tag = rs(0)
        Loop
        rs.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds gstrqids from the server's "#"-separated id list. Non-empty tokens are numbered from
    ''' 1 as "position#qid". For example, "12#15#20#" gives "1#12", "2#15", "3#20" and a trailing
    ''' empty slot. The reply must contain at least one "#": an empty reply or a single id with no
    ''' "#" leaves only the empty slot.
    ''' </summary>
    Private Sub insertqidtable()
        ReDim gstrqids(0)
        ' Fills strtmpquesids through server op 9, filtered by the global question type.
        fetchtotnumofques()
        Dim strarr() As String = Split(strtmpquesids, "#")
        Dim i As Integer
        Dim j As Short
        If UBound(strarr) > 0 Then
            For i = 0 To UBound(strarr)
                If strarr(i) <> "" Then
                    j = j + 1
                    gstrqids(UBound(gstrqids)) = j & "#" & strarr(i)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Loads the first entry of the table. For example, "1#12" sets curqind to 1 and gintqid to 12.
    ''' </summary>
    Private Sub fetchqidandindex()
        If UBound(gstrqids) > 0 Then
            Dim strtmpqid As String
            Dim strtmpindex As String
            Dim b() As String
            Dim TmpQId As Integer
            strtmpqid = gstrqids(0)

            b = Split(strtmpqid, "#")
            TmpQId = b(1)
            curqind = b(0)
            gintqid = TmpQId

        End If
    End Sub

    ''' <summary>
    ''' Loads question gintqid. Op 8 asks the server to prepare it, and on reply "4" Question.xml is
    ''' downloaded into strtmpques. The fields are then copied into the controls, the picture and
    ''' rectangle are redrawn from HSImgCoord, and the author labels are refreshed.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        ' Resetting to a single slot makes UBound stay 0 if the fetch fails. The controls then
        ' keep their old values instead of reading missing slots.
        ReDim strtmpques(0)
        Dim strquestion As String = ""
        Dim intno As Integer
        Dim strlevel As String
        Dim strscore As String
        Dim strcategory As String
        Dim strexhibit As String = ""
        Dim strexplanation As String = ""
        Dim strsubcategory As String = ""

        intno = gintqid
        proto_sendqid_toserver(intno)
        ' clearcontrols only hides the rectangle; proctodisp_hotspottypequestion shows it again if
        ' a Panel row exists for this id.
        clearcontrols()
        If UBound(strtmpques) > 0 Then

            txtquestion.Text = strtmpques(0)

            ' Turns the doubled quotes that were stored on save back into single quote characters.
            txtquestion.Text = replace_doublequotes1(txtquestion.Text)

            txtquestion.Tag = gintqid

            strlevel = strtmpques(2)
            ' Looks up the first letter of the stored level in "BIE". InStr is 1-based and returns
            ' 0 when the letter is not found. For example, "I" gives 2 - 1 = index 1
            ' (Intermediate), while "X" gives -1, which Math.Max lifts to 0 (Beginner).
            cboLevel.SelectedIndex = Math.Max(0, InStr("BIE", Strings.Left(strlevel, 1)) - 1)
            strscore = strtmpques(3)

            ' Must come after the level is set: changing the level writes the level's default
            ' score into txtScore, and this line then replaces it with the stored score.
            txtScore.Text = strtmpques(4)
            strcategory = strtmpques(5)
            strexhibit = strtmpques(1)
            txtexpln.Text = strtmpques(6)
            txtexpln.Text = replace_doublequotes1(txtexpln.Text)
            ' Sets the text of a list that Load or the callers filled from the server. The
            ' category change event then reloads the subcategory list.
            cboCategory.Text = strcategory
            strsubcategory = strtmpques(7)
            ' An empty subcategory leaves whatever the category change selected.
            If strsubcategory <> "" Then
                cbosubcategory.Text = strsubcategory

            End If

        End If
        lblqid.Text = gintqid
        ' Uses gintqid, which PopulatequestionandAnswer does not change, so the picture matches
        ' the id shown in lblqid.
        proctodisp_hotspottypequestion()


        displayques_enterandeditedby()

    End Sub
    ''' <summary>
    ''' Reverses replace_doublequotes by turning each "" back into ". For example, the stored text
    ''' He said ""hi"" displays as He said "hi".
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim doubledqstring As String = ""
        Dim doubleq As String = """" & """"
        Dim singleq As String = """"
        strtmpstring = Replace(strtmpstring, doubleq, singleq)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Doubles every " before text is sent to the server. For example, a "b" becomes a ""b"".
    ''' replace_doublequotes1 undoes this when the question is loaded.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim doubledqstring As String = ""
        Dim doubleq As String = """" & """"
        Dim singleq As String = """"
        strtmpstring = Replace(strtmpstring, singleq, doubleq)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Hides only the hotspot rectangle; text boxes, combos and the picture are not reset here.
    ''' </summary>
    Private Sub clearcontrols()
        panelimgcoord.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the two HSImgCoord rows of gintqid. The PictureBox row gives the file name and the
    ''' picture size. The Panel row gives left and top, and stores the right and bottom edges in the
    ''' CtlWidth and CtlHeight columns, as procto_insert_hstable writes them. For example, 52, 22,
    ''' 170 and 112 give a rectangle at (52, 22) that is 118 by 90.
    ''' </summary>
    Private Sub proctodisp_hotspottypequestion()
        Dim cmd As New OleDbCommand("select * from HSImgCoord where Qid=" & gintqid & "and CtlType='PictureBox'", con)
        Dim rs As OleDbDataReader = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            ' The server copy is fetched into the application folder first, because Image.FromFile
            ' below reads that local file.
            procto_download_imagefile(rs("CtlPath"))
            picmainimage.Image = Image.FromFile(IO.Path.Combine(App_path(), rs("CtlPath")))
            ' Keeps the name so that a later update or upload refers to the same file.
            strmainimgpath = rs("CtlPath")

            picmainimage.Width = rs("CtlWidth")
            picmainimage.Height = rs("CtlHeight")
        End If
        rs.Close()

        cmd = New OleDbCommand("select * from HSImgCoord where QID= " & gintqid & " and CtlType='Panel'", con)

        rs = cmd.ExecuteReader

        ' These hold edges, not sizes, and are turned into width and height below.
        Dim intleft, intright, inttop, intbottom As Single
        If rs.HasRows Then
            rs.Read()
            intleft = rs("CtlLeft")
            inttop = rs("CtlTop")
            intbottom = rs("CtlHeight")
            intright = rs("CtlWidth")


            panelimgcoord.Visible = True
            ' Parenting the panel to the picture makes its Top and Left relative to the image. A
            ' Transparent background then lets the image show through the rectangle.
            panelimgcoord.Parent = picmainimage
            panelimgcoord.BackColor = Color.Transparent
            panelimgcoord.BorderStyle = BorderStyle.Fixed3D
            panelimgcoord.BringToFront()
            panelimgcoord.Top = inttop
            panelimgcoord.Left = intleft
            ' Height is bottom minus top, and width is right minus left, undoing what the save
            ' paths store.
            panelimgcoord.Height = intbottom - inttop
            panelimgcoord.Width = intright - intleft
        End If
        rs.Close()
    End Sub
    ''' <summary>
    ''' Lets the author pick a picture. It is shown at (11, 15), its file name is remembered, and it
    ''' is copied into the application folder. A default rectangle is then placed at (52, 22) inside
    ''' it. The file name is checked against validate_imagefile, and a name that fails gets a
    ''' message.
    ''' </summary>
    Private Sub butbrowsepic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butbrowsepic.Click

        Dim ofd As New OpenFileDialog()
        Dim strtmp As String = ""
        ofd.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|PNG Images (*.png)|*.png|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
        ofd.DefaultExt = ".jpg"
        ofd.InitialDirectory = App_path()
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then

            strtmp = ofd.FileName


            picmainimage.Load(ofd.FileName)
            picmainimage.Left = 11
            ' Top 15 matches the fixed CtlTop that procto_insert_hstable and
            ' update_imagecoordinates write for the picture.
            picmainimage.Top = 15

            ' Only the file name is kept; the save paths and the server refer to the image by
            ' name, inside the application folder or the exam folder.
            strmainimgpath = System.IO.Path.GetFileName(strtmp)

            Dim strfilename1 As String
            strfilename1 = System.IO.Path.GetFileName(strtmp)
            copy_thefiles(strtmp, strfilename1)


            panelimgcoord.Parent = picmainimage
            panelimgcoord.BringToFront()

            ' The rectangle starts near the picture's top-left corner, using coordinates relative
            ' to the picture, since the picture is now its parent.
            panelimgcoord.Location = New Point(52, 22)
            panelimgcoord.Visible = True
            strfilename1 = System.IO.Path.GetFileName(strtmp)

            Dim blnvalidfile As Boolean
            blnvalidfile = validate_imagefile(strfilename1)

            If blnvalidfile = False Then
                MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name")
            Else
                ' copy_thefiles skips a target that already exists, so this call copies nothing
                ' when the earlier call already did.
                copy_thefiles(strtmp, strfilename1)

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Copies the picked file into the application folder under the given name. If a file with that
    ''' name is already there, it is kept and not overwritten, so a different picture with the same
    ''' name leaves the old content in place.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strnewname As String
        strnewname = App_path() & "\" & strfilename1

        If Not File.Exists(App_path() & "\" & strfilename1) Then
            File.Copy(strfilename, strnewname)
        End If
    End Sub
    ''' <summary>
    ''' Shown after navigating in add mode. It gets a fresh id from the server and resets the form
    ''' for a new question: blank picture, rectangle at (530, 6) sized 118 by 90, and refreshed
    ''' level and category lists.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        Dim strtmp As String = ""

        lblqid.Text = fetch_newqidfromserver()

        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False

        clearcontrols()
        ' The lists are cleared before refilling, because filllevel and fill_category append
        ' items.
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        picmainimage.Image = Nothing
        panelimgcoord.Size = New Size(118, 90)
        panelimgcoord.Location = New Point(530, 6)
        filllevel()
        fetch_category_details_fromserver()
        txtquestion.Focus()

    End Sub
    ''' <summary>
    ''' Switches the form to insert mode ("I"). Yes asks the server (op 11) to make room at the id
    ''' shown and prepares the form for a new question in that slot; butins then saves it. No hands
    ''' the same id to frminsert for another question type, and Cancel does nothing.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        strexmessage = ""
        gstrevent = "I"
        Dim strdontinsert As String = ""
        strdontinsert = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf &
       "Click yes for inserting this particular question type" & vbCrLf & _
       "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)

        If strdontinsert = MsgBoxResult.Yes Then
            ' CInt raises an exception when the label is empty or not numeric.
            gintqid = CInt(lblqid.Text)
            proctosend_qidfor_insert()
            clearcontrols()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True

            filllevel()
            fetch_category_details_fromserver()


            txtquestion.Focus()
        ElseIf strdontinsert = MsgBoxResult.No Then
            gintqid = CInt(lblqid.Text)
            Dim fnew As frminsert = New frminsert()
            fnew.Show()
            Me.Dispose()

        ElseIf strdontinsert = MsgBoxResult.Cancel Then

        End If
    End Sub

    ''' <summary>
    ''' Saves a question in insert mode at position gintqid.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub
    ''' <summary>
    ''' Writes the picture row and the rectangle row for question cntqid. All rows of HsIconCoord
    ''' are deleted first. The picture row stores top 15, left, width, height and the file name. The
    ''' rectangle row stores top and left plus the right and bottom edges in CtlWidth and CtlHeight.
    ''' For example, a 118 by 90 panel at (52, 22) is saved as 22, 52, 170, 112.
    ''' </summary>
    Private Sub procto_insert_hstable(ByVal cntqid As Integer)
        Dim cmdhs As OleDbCommand
        Dim strctlname As String
        Dim strctltype As String
        Dim sngctltop As Single
        Dim sngctlleft As Single
        Dim sngctlright As Single
        Dim sngctlbottom As Single
        Dim strctlpath As String
        strctlpath = "NA"

        ' Empties the whole HsIconCoord table, with no condition.
        cmdhs = New OleDbCommand("delete from HsIconCoord", con)
        cmdhs.ExecuteNonQuery()

        strctlname = "picmainimage"
        strctltype = "PictureBox"
        sngctltop = 15
        sngctlleft = picmainimage.Left
        sngctlbottom = picmainimage.Height
        sngctlright = picmainimage.Width
        cmdhs = New OleDbCommand("insert into HSImgCoord(CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath) values('" & _
                    strctlname & "','" & strctltype & "'," & sngctltop & "," & sngctlleft & "," & sngctlright & "," & sngctlbottom & "," & cntqid & ",?)", con)
        cmdhs.Parameters.AddWithValue("@CtlPath", strmainimgpath)
        cmdhs.ExecuteNonQuery()

        strctlname = "panelimgcoord"
        sngctltop = panelimgcoord.Top
        sngctlleft = panelimgcoord.Left
        ' The right and bottom edges, not the size, are stored; proctodisp_hotspottypequestion
        ' subtracts left and top to rebuild the size.
        sngctlright = sngctlleft + panelimgcoord.Width
        sngctlbottom = sngctltop + panelimgcoord.Height
        strctltype = "Panel"
        cmdhs = New OleDbCommand("insert into HSImgCoord(CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,Qid,CtlPath) values('" & _
                    strctlname & "','" & strctltype & "'," & sngctltop & "," & sngctlleft & "," & sngctlright & "," & sngctlbottom & "," & cntqid & ",'" & strctlpath & "')", con)
        cmdhs.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Checks question text, level, category and score in that order. It stops at the first
    ''' failure, shows a message and moves focus to the failing control. It returns True only when
    ''' all four pass.
    ''' </summary>
    Private Function validatedata() As Boolean

        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            validatedata = False
            txtquestion.Focus()
            Exit Function
        End If

        If cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
            Exit Function

        End If

        If cboCategory.Text = "" Then
            MsgBox("Select the Category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cboCategory.Focus()
            Exit Function

        End If

        ' Val reads the leading number. "3pts" gives 3 and passes, while "0", "abc" or an empty
        ' box gives 0 and is rejected.
        If Val(txtScore.Text) = 0 Then
            MsgBox("Score cannot be zero", MsgBoxStyle.Information, "Score")
            txtScore.Text = ""
            validatedata = False
            txtScore.Focus()
            Exit Function
        Else
            validatedata = True
        End If

    End Function
    Private Function fetchdifflevel() As String

        Dim strleveltxt As String
        strleveltxt = cboLevel.Text

        Select Case strleveltxt
            Case "Beginner"
                fetchdifflevel = "B"
            Case "Intermediate"
                fetchdifflevel = "I"
            Case "Expert"
                fetchdifflevel = "E"
            Case Else

        End Select

    End Function
    ''' <summary>
    ''' Returns column 0 of the first Categories row whose CatName equals the argument, passed as a
    ''' positional parameter. With no match the function returns 0.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", strcatname)
        Dim rs As OleDbDataReader
        rs = cmd.ExecuteReader
        If rs.HasRows = True Then
            rs.Read()
            fetch_categoryindex = rs(0)
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Validation must pass before anything is sent to the server.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        Dim bhasvalid As Boolean


        bhasvalid = validatedata()
        If bhasvalid = False Then
            Exit Sub
        End If

        InsertUpdatetables()

    End Sub
    ''' <summary>
    ''' Mode "a" inserts a new question, while "e" and "r" update the shown one. Mode "I" saves
    ''' through butins instead, so it does nothing here.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strevent As String
        strevent = gstrevent
        Select Case strevent
            Case "a"
                procto_insert_tables()
            Case "e", "r"
                procto_update_tables()
            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' Add path. It prepares the text fields and sends them with op 5. Only if the server stored
    ''' the question does it write the local picture rows under the shown id and upload the image.
    ''' It then resets the form and fetches the next id.
    ''' </summary>
    Private Sub procto_insert_tables()

        Dim cmd As OleDbCommand
        Dim strQuestion As String = ""
        Dim strcat As String
        Dim rs As OleDbDataReader
        Dim strexhibitpath As String
        Dim strdifflevel As String
        Dim strexpln As String
        Dim strlevel As String
        Dim strcategory As String = ""
        Dim intno As Integer = 0
        Dim intncatid As Integer
        Dim strsubcategory As String
        strexmessage = ""
        strdifflevel = fetchdifflevel()
        Dim strtmplevel As String
        strtmplevel = strdifflevel
        ' IIf evaluates both branches, which is harmless here because both are plain strings.
        strexhibitpath = IIf(strmainimgpath = "", "NA", strmainimgpath)

        ' An empty explanation and the placeholder text both count as none and are sent as "NA".
        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''")

            Dim doubleq As String = """" & """"
            Dim singleq As String = """"
            strexpln = Replace(strexpln, singleq, doubleq)
        End If
        ' Doubles single quotes, then double quotes. For example, It's "x" becomes It''s ""x"".
        ' The result is URL-encoded when it is posted.
        strQuestion = Replace(txtquestion.Text, "'", "''")
        strQuestion = replace_doublequotes(strQuestion)
        strcategory = cboCategory.Text

        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        save_question_detailsto_server(strQuestion, strdifflevel, strexhibitpath, strexpln, strcategory, strsubcategory)
        ' A question the server did not store stays on the form for another try.
        If blnquessaved = False Then Exit Sub
        ' Uses the id that op 6 put in lblqid before saving, so the picture rows share the
        ' question's id.
        procto_insert_hstable(Val(lblqid.Text))
        If strmainimgpath <> "" Then strexmessage = functo_uploadfile(strmainimgpath, functoret_examfolder())

        clearcontrols()

        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        cbosubcategory.Items.Clear()

        filllevel()
        fetch_category_details_fromserver()
        lblqid.Text = fetch_newqidfromserver()

        intno = lblqid.Text
        ' When gblndefserv is set, a next id above 1000 (for example 1001) shows the limit message
        ' and closes the form.
        If gblndefserv = True Then
            If intno > 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only")
                Me.Close()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Update path for modes "e" and "r". It prepares the fields as the add path does and sends op
    ''' 7. It then rewrites both HSImgCoord rows and uploads the image. The local rows are rewritten
    ''' whatever reply the server gave.
    ''' </summary>
    Private Sub procto_update_tables()
        Dim strQuestion As String = ""
        Dim strcat As String
        Dim rs As OleDbDataReader
        Dim strexhibitpath As String
        Dim strdifflevel As String
        Dim strexpln As String
        Dim strlevel As String
        Dim strcategory As String = ""
        Dim intno As Integer = 0
        Dim intncatid As Integer
        Dim strsubcategory As String
        strexmessage = ""
        strdifflevel = fetchdifflevel()
        Dim strtmplevel As String
        strtmplevel = strdifflevel
        strexhibitpath = IIf(strmainimgpath = "", "NA", strmainimgpath)

        If txtexpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''")
            strexpln = replace_doublequotes(strexpln)
        End If
        strQuestion = Replace(txtquestion.Text, "'", "''")
        strQuestion = replace_doublequotes(strQuestion)
        strcategory = cboCategory.Text

        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)


        update_quesdettoserver(strQuestion, strdifflevel, strexhibitpath, strexpln, strcategory, strsubcategory)
        update_imagecoordinates()
        If strmainimgpath <> "" Then strexmessage = functo_uploadfile(strmainimgpath, functoret_examfolder())


    End Sub
    ''' <summary>
    ''' Posts op 7 with startqid = gintqid, the question being edited. Reply "1" means the update
    ''' failed, "2" means an answer option failed, "3" means success and "4" means the category was
    ''' not found; any other reply is ignored silently. Network exceptions are shown as messages.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String,
                                       ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String
        Dim strgrade As String
        Dim strqtype As String
        strop = "7"
        strgrade = txtScore.Text
        strqtype = "NA"
        strexmessage = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                ' For using HTTPS:// directive
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                ' Free-text values are URL-encoded so that &, = or spaces in them cannot split the
                ' form fields. The leading "&" only adds an empty first pair.
                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & _
                "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & _
                "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&startqid=" & gintqid & "&as=" & gstrmode & _
                "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype


                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                ' The content type matches the body, which is built as name=value pairs joined by
                ' &.
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()
                ' These codes come from the server script.
                If _responseStr = "1" Then
                    MsgBox("Could not update question")
                    Exit Sub
                ElseIf _responseStr = "2" Then
                    MsgBox("Could not enter one of the answer option")
                    Exit Sub

                ElseIf _responseStr = "3" Then

                    If strexmessage = "" Then
                        MsgBox("Updated successfully")
                        Exit Sub

                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login")
                        Exit Sub

                    End If


                ElseIf _responseStr = "4" Then
                    MsgBox("Category not found")
                    Exit Sub

                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If


        Catch exp As Exception

            MsgBox(exp.Message)

            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Rewrites the PictureBox and Panel rows of the shown id with the current geometry, using the
    ''' same edge encoding as procto_insert_hstable. The ? markers are positional, so the parameters
    ''' must be added in the order CtlPath then Qid. An id with no rows is updated nowhere, and no
    ''' rows are inserted.
    ''' </summary>
    Private Sub update_imagecoordinates()
        Dim cmdhs As OleDbCommand
        Dim strctlname As String
        Dim strctltype As String
        Dim sngctltop As Single
        Dim sngctlleft As Single
        Dim sngctlright As Single
        Dim sngctlbottom As Single
        Dim strctlpath As String
        strctlpath = "NA"
        strctlname = "picmainimage"
        strctltype = "PictureBox"
        sngctltop = 15
        sngctlleft = picmainimage.Left
        sngctlbottom = picmainimage.Height
        sngctlright = picmainimage.Width
        cmdhs = New OleDbCommand("update HSImgCoord set CtlName='" & strctlname & _
        "',CtlTop=" & sngctltop & ",CtlLeft=" & sngctlleft & ",CtlWidth=" & sngctlright & ",CtlHeight=" & sngctlbottom & ",CtlPath=? where Qid=? and CtlType='" & strctltype & "'", con)
        cmdhs.Parameters.AddWithValue("@CtlPath", strmainimgpath)
        ' Qid is bound from the label text.
        cmdhs.Parameters.AddWithValue("@Qid", lblqid.Text)
        cmdhs.ExecuteNonQuery()
        strctlname = "panelimgcoord"
        sngctltop = panelimgcoord.Top
        sngctlleft = panelimgcoord.Left
        sngctlright = sngctlleft + panelimgcoord.Width
        sngctlbottom = sngctltop + panelimgcoord.Height
        strctltype = "Panel"
        cmdhs = New OleDbCommand("update HSImgCoord set CtlName='" & strctlname & _
        "',CtlTop=" & sngctltop & ",CtlLeft=" & sngctlleft & ",CtlWidth=" & sngctlright & ",CtlHeight=" & sngctlbottom & ",CtlPath='" _
        & strctlpath & "' where QID=? and CtlType='" & strctltype & "'", con)
        cmdhs.Parameters.AddWithValue("@Qid", lblqid.Text)
        cmdhs.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Deletes the shown question on the server (op 10), then picks a question to show. If no
    ''' questions remain, navigation is disabled. Otherwise the table is rebuilt and the same id is
    ''' shown if it still exists. If the id is missing, check_questidexists has left curqind at the
    ''' last entry's position, so check_curqindexists selects the last question.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        gintqid = Val(lblqid.Text)
        ' Val of an empty label is 0, which means there is nothing to delete.
        If gintqid <> 0 Then
            Dim strans As MsgBoxResult
            strans = MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation")
            If strans = MsgBoxResult.Yes Then
                proctosend_qidfor_delete()
                clearcontrols()
                lblqid.Text = ""

                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                cbosubcategory.Items.Clear()
                filllevel()
                fetch_category_details_fromserver()
                ' Server count via op 2; 0 also comes back when offline or when the reply is not a
                ' number.
                Dim intno As Integer = fetch_totalques()
                If intno = 0 Then
                    butnext.Enabled = False
                    butprev.Enabled = False

                Else
                    insertqidtable()

                    Dim bln_hasvalidques As Boolean = check_questidexists()
                    If bln_hasvalidques = True Then
                        PopulatequestionandAnswer()
                        Exit Sub
                    Else
                        Dim bln_indexexists As Boolean = check_curqindexists()
                        If bln_indexexists = True Then
                            PopulatequestionandAnswer()
                        End If

                    End If

                End If

            End If
        Else
            MsgBox("No question found for deleting")
        End If
    End Sub

    ''' <summary>
    ''' Steps one position back in gstrqids and loads that question. If the position does not exist,
    ''' Prev is disabled and a message is shown. curqind is then restored and the loop runs again,
    ''' finding the original position and reloading it. For example, from position 1: 0 is not
    ''' found, the message shows, curqind returns to 1 and question 1 is reloaded. On an empty table
    ''' curqind falls below 0 and the loop exits.
    ''' </summary>
    Private Sub butprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprev.Click
        Dim blnisvisited As Boolean

        Dim strplayedid As String
        streditedby = ""
        strenteredby = ""
        Dim arrplayedidsplit() As String
        Dim intmaxindex As Integer
        Dim i As Integer
        Dim arrques() As String
        Dim intind As Integer
        Dim intqid As Integer

        intmaxindex = fetch_totalques()
        ' With no position and no questions there is nothing to move to.
        If curqind = 0 And intmaxindex = 0 Then
            MsgBox("No Records", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        curqind = curqind - 1
        Do
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            ' In add mode, after moving to an existing question, Save is swapped for Add New and
            ' Insert, so a viewed question is not saved again as a new one.
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True

            End If

            IntPrevQuestionId = curqind

            ' Stops before the trailing empty slot of gstrqids.
            For i = 0 To UBound(gstrqids) - 1

                arrques = Split(gstrqids(i), "#")
                intind = arrques(0)
                intqid = arrques(1)

                ' gintqid changes on each entry scanned, so it names the target question only when
                ' a match breaks the loop.
                gintqid = intqid
                If curqind = intind Then
                    blnisvisited = True


                    Exit For
                End If
            Next
            If blnisvisited = True Then

                PopulatequestionandAnswer()

                Exit Do
            End If
            If curqind < 0 Then
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butprev.Enabled = False
                MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")

            End If
            curqind = curqind + 1
        Loop

    End Sub

    ''' <summary>
    ''' Steps one position forward in gstrqids, mirroring butprev_Click. Past the last position it
    ''' disables Next and shows a message. curqind is then stepped back and the loop reloads the
    ''' last question.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim blnisvisited As Boolean

        Dim strplayedid As String
        streditedby = ""
        strenteredby = ""
        Dim arrplayedidsplit() As String
        Dim intmaxindex As Integer
        Dim i As Integer
        Dim arrques() As String
        Dim intind As Integer
        Dim intqid As Integer
        intmaxindex = fetch_totalques()
        If curqind = 0 And intmaxindex = 0 Then
            MsgBox("No Records", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        curqind = curqind + 1
        Do
            If butprev.Enabled = False Then
                butprev.Enabled = True
            End If
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True

            End If

            IntPrevQuestionId = curqind

            For i = 0 To UBound(gstrqids) - 1

                arrques = Split(gstrqids(i), "#")
                intind = arrques(0)
                intqid = arrques(1)

                gintqid = intqid
                If curqind = intind Then
                    blnisvisited = True


                    Exit For
                End If
            Next
            If blnisvisited = True Then

                PopulatequestionandAnswer()

                Exit Do
            End If
            If curqind < 0 Then
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")

            End If
            curqind = curqind - 1
        Loop


    End Sub
    ''' <summary>
    ''' Goes through frmhotspot_FormClosing, which opens Frmauthor.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills txtScore with the default score of the chosen level. functoret_difflevelscore returns
    ''' "beginner#intermediate#expert". Each score defaults to 1 when the text is empty or contains
    ''' no "#". For example, "1#2#3" with Expert selected gives 3.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim strlevelmarks As String
        strlevelmarks = functoret_difflevelscore()
        Dim arrlevelmarks() As String
        Dim begin_lvl As Short
        Dim inter_lvl As Short
        Dim expert_lvl As Short
        If strlevelmarks = "" Then
            begin_lvl = 1
            inter_lvl = 1
            expert_lvl = 1

        Else
            arrlevelmarks = Split(strlevelmarks, "#")
            If UBound(arrlevelmarks) > 0 Then
                begin_lvl = arrlevelmarks(0)
                inter_lvl = arrlevelmarks(1)
                expert_lvl = arrlevelmarks(2)
            Else
                begin_lvl = 1
                inter_lvl = 1
                expert_lvl = 1
            End If
        End If
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = begin_lvl

        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = inter_lvl

        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = expert_lvl

        End If
    End Sub
    ''' <summary>
    ''' Swallowing Delete keeps the category text from being erased by the keyboard.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Both branches mark every typed character as handled, so the category can only be chosen from
    ''' the list.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Swallowing Delete keeps the subcategory text from being erased by the keyboard.
    ''' </summary>
    Private Sub cbosubcategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Every typed character is swallowed, so subcategories are picked only from the list.
    ''' </summary>
    Private Sub cbosubcategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcategory.KeyPress

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Fetches the exam's category names (op 4) as a "#"-separated list and hands them to
    ''' fill_category. On reply "1", or when offline, it returns without filling. On an exception it
    ''' shows the message and fills with whatever reply was read, possibly empty.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strcategory As String = ""

        Dim strop As String
        strop = "4"

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()

                strcategory = _responseStr
                ' Returning here skips fill_category, so the list keeps its current items; callers
                ' clear it first.
                If _responseStr = "1" Then
                    MsgBox("No categories found")
                    _strmReader.Close()
                    _HttpWStrm.Close()
                    _WebResp.Close()
                    Exit Sub


                End If
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If


        Catch exp As Exception

            MsgBox(exp.Message)

        End Try
        fill_category(strcategory)

    End Sub
    ''' <summary>
    ''' Splits the list on "#". When there is at least one "#", every token but the last is added,
    ''' which expects a trailing "#": "Math#Physics#" adds Math and Physics. A reply with no "#" is
    ''' added as one name. Selecting the first item triggers the subcategory fetch.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)
        Dim arrcategory() As String
        Dim i As Integer = 0
        If strcategory <> "" Then
            arrcategory = Split(strcategory, "#")
            If UBound(arrcategory) > 0 Then
                For i = 0 To UBound(arrcategory) - 1
                    cboCategory.Items.Add(arrcategory(i))

                Next
            ElseIf UBound(arrcategory) = 0 Then
                cboCategory.Items.Add(arrcategory(0))
            End If

        End If
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Loads the last real entry, the one before the trailing empty slot. For example, "1#12",
    ''' "2#15", "" gives curqind 2 and gintqid 15. An empty table leaves both unchanged.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim i As Integer = 0
        Dim arrstr() As String
        Dim shintqid As Integer
        Dim strtmpqid As String
        Dim strtmpindex As String
        If UBound(gstrqids) > 0 Then
            i = UBound(gstrqids) - 1
            strtmpqid = gstrqids(i)

            arrstr = Split(strtmpqid, "#")
            shintqid = CInt(arrstr(1))
            curqind = arrstr(0)
            gintqid = shintqid
        End If
    End Sub
    ''' <summary>
    ''' Fetches the ids of this exam's questions of the current type (op 9) into strtmpquesids,
    ''' which insertqidtable turns into the navigation table.
    ''' </summary>
    Private Sub fetchtotnumofques()
        Dim strhasdata As String
        Dim strop As String
        strop = "9"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qtype=" & gstrqtype & "&as=" & gstrmode


                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                strtmpquesids = _responseStr

                ' "1" means no questions; the empty string makes insertqidtable build an empty
                ' table.
                If _responseStr = "1" Then
                    strtmpquesids = ""
                    _strmReader.Close()
                    _HttpWStrm.Close()
                    _WebResp.Close()
                    Exit Sub
                End If
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If


        Catch exp As Exception

            MsgBox(exp.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Asks the server for the id to give a new question (op 6) and returns the raw reply. It
    ''' returns an empty string when offline or when the request throws.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim write_data As String
        Dim strop As String
        Dim strqid As String = ""
        strop = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()

                strqid = _responseStr
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else


                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function

            End If


        Catch exp As Exception

            MsgBox(exp.Message)


        End Try
        fetch_newqidfromserver = strqid

    End Function
    ''' <summary>
    ''' Sends op 8 for question shcurqid. Replies "1" to "3" are failure messages. On "4" the server
    ''' has prepared the question's data, so Question.xml is downloaded and parsed into strtmpques.
    ''' Exceptions from that download and parse are caught here too.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Integer)
        Dim strcmd As String
        strcmd = "8"

        Try

            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                Dim strexarr() As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding

                _postStr = "&op=" & strcmd & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & shcurqid & "&as=" & gstrmode

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                strquesdet = _responseStr

                If _responseStr = "1" Then
                    MsgBox("QId not found")
                    Exit Sub
                ElseIf _responseStr = "2" Then
                    MsgBox("could not fetch category name")
                    Exit Sub
                ElseIf _responseStr = "3" Then
                    MsgBox("could not fetch answers")
                    Exit Sub
                ElseIf _responseStr = "4" Then
                    ' The response is closed before the second request, which downloads the file.
                    _strmReader.Close()
                    _HttpWStrm.Close()
                    _WebResp.Close()
                    procto_download_quesdetfile()

                    Exit Sub
                End If
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub

            End If

        Catch exp As Exception

            MsgBox(exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the Entered By and Edited By labels. A value of "Admin#id" or "Author#id" is resolved
    ''' to a name through the server, and "No Record Found" shows as "None". A value without "#" is
    ''' shown as is, with "NA" shown as "None". An empty value leaves its label unchanged.
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        Dim strarr() As String
        Dim intentid As Integer
        Dim intedtid As Integer
        Dim strtmptype As String

        If strenteredby <> "" Then
            strarr = Split(strenteredby, "#")
            If UBound(strarr) > 0 Then
                strtmptype = strarr(0)
                If strtmptype = "Admin" Then
                    intentid = strarr(1)
                    fetch_adminnameforid(intentid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname
                ElseIf strtmptype = "Author" Then
                    intedtid = strarr(1)
                    fetch_authnameforid(intedtid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " + strauthname

                End If
            Else
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If

                lblenteredby.Text = "Entered By: " + strenteredby
            End If

        End If
        If streditedby <> "" Then
            strarr = Split(streditedby, "#")
            If UBound(strarr) > 0 Then
                strtmptype = strarr(0)
                If strtmptype = "Admin" Then
                    intentid = strarr(1)
                    fetch_adminnameforid(intentid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    ' An admin edit shows "Last Edited By", while the other branches show "Edited
                    ' By".
                    lbleditedby.Text = "Last Edited By: " & stradminname
                ElseIf strtmptype = "Author" Then
                    intedtid = strarr(1)
                    fetch_authnameforid(intedtid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " + strauthname

                End If
            Else
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " + streditedby
            End If

        End If

    End Sub
    ''' <summary>
    ''' Looks up an admin name through op 7 of AuthorCreatedb.php, which is a different script from
    ''' the op 7 update. The name is left in stradminname, or "No Record Found" on an exception.
    ''' When offline the old value stays.
    ''' </summary>
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)
        Dim strop As String
        strop = "7"

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorCreatedb.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&adminid=" & intadminid


                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()

                stradminname = _responseStr
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else


                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub

            End If


        Catch exp As Exception
            stradminname = "No Record Found"


        End Try
    End Sub
    ''' <summary>
    ''' Looks up an author name through op 8 of AuthorCreatedb.php and leaves it in strauthname, or
    ''' "No Record Found" on an exception. When offline the old value stays.
    ''' </summary>
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        Dim strop As String
        strop = "8"

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorCreatedb.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&authorid=" & intauthid


                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()

                strauthname = _responseStr
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else


                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub

            End If


        Catch exp As Exception
            strauthname = "No Record Found"


        End Try
    End Sub

    ''' <summary>
    ''' Downloads Question.xml from the exam's server folder and appends the first nine child
    ''' elements of its root Question element to strtmpques, in order. The folder is
    ''' "User&lt;id&gt;_&lt;exam&gt;", where the id is the candidate id in mode "1" and the admin id
    ''' in mode "2". With another mode the folder part is empty.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim strfilepath As String = ""
        Dim strnewfpath As String = ""
        Dim strparentfoldername As String = ""

        Dim intstrlen, j As Integer

        If gstrmode = "1" Then
            strparentfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strparentfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        strfilepath = gserverurl & "/" & strparentfoldername & "/Question.xml"

        strnewfpath = App_path() & "\Question.xml"
        Dim strtmpappath As String = App_path() & "/"
        ' Deleting first matters because GetFile opens with OpenOrCreate, which does not truncate:
        ' a shorter new download would otherwise keep the old file's trailing bytes.
        If checkfor_fileexists(strnewfpath) = True Then
            procto_delete_file(strnewfpath)
        End If

        If NetworkInterface.GetIsNetworkAvailable = True Then

            If GetFile(strfilepath, strnewfpath) = True Then


                Dim xmlDoc As XmlDocument
                xmlDoc = New XmlDocument()
                Dim nodelist As XmlNodeList
                Dim node As XmlNode
                xmlDoc.Load(strnewfpath)
                ' A relative path from the document node, so it matches the root element only when
                ' that element is named Question.
                nodelist = xmlDoc.SelectNodes("Question")
                For Each node In nodelist

                    intstrlen = node.ChildNodes.Count
                    ' A root with fewer than nine children makes Item(j) return Nothing, and the
                    ' exception reaches the Catch in proto_sendqid_toserver.
                    For j = 0 To 8
                        strtmpques(UBound(strtmpques)) = node.ChildNodes.Item(j).InnerText()
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)

                    Next
                Next node

            End If


        End If
    End Sub
    ''' <summary>
    ''' Returns True if the file exists; otherwise the function's default, False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) = True Then
            checkfor_fileexists = True

        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If

    End Sub
    ''' <summary>
    ''' Downloads a URL into newFile by reading the whole body into memory and writing it once. It
    ''' returns True on success and False on any exception. Finally closes the file and the response
    ''' on every path.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean


        ' For using HTTPS:// directive
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
        Dim req As Net.HttpWebRequest = Net.HttpWebRequest.Create(filename)

        Dim response As Net.HttpWebResponse = Nothing
        Dim fs As System.IO.FileStream = Nothing
        Try

            response = req.GetResponse
            Dim strm As System.IO.Stream = response.GetResponseStream

            ' VB array bounds are upper indexes, so this holds 20,000,001 bytes. A body longer
            ' than that is cut at this length, because the loop stops when length reaches 0.
            Dim byteArray(20000000) As Byte
            ' initialize the byte array's length

            ' Along with initialize, i set the length for buffering the stream

            Dim length As Integer = byteArray.Length
            Dim size As Integer = 0
            ' the size of buffer ' as we read it.

            While length > 0

                ' Read may return fewer bytes than asked. size moves the write offset forward and
                ' length shrinks by the same amount. A return of 0 marks the end of the stream.
                Dim read As Integer = strm.Read(byteArray, size, length)

                'Store in bytearray from 'size'
                If read = 0 Then
                    Exit While
                End If
                size += read
                length -= read

            End While

            ' OpenOrCreate writes over an existing file without truncating it, which is why both
            ' callers delete the local file first.
            fs = New System.IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)

            fs.Write(byteArray, 0, size)
            ' Saving it on the HDD
            strm.Close()
            fs.Close()

            Return True

            ' return the result

        Catch exp As Exception

            Return False

        Finally
            If fs IsNot Nothing Then fs.Close()
            If response IsNot Nothing Then response.Close()
        End Try

    End Function
    ''' <summary>
    ''' Replaces the local copy of an exhibit with the server's copy from the same folder as
    ''' Question.xml. The old copy is deleted even when the machine is offline, in which case no
    ''' file is left. GetFile's result is ignored.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim strfilepath As String = ""
        Dim strnewfpath As String = ""

        Dim strparentfoldername As String = ""

        If gstrmode = "1" Then
            strparentfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strparentfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        strfilepath = gserverurl & "/" & strparentfoldername & "/" & strexhibitpath
        strnewfpath = App_path() & "\" & strexhibitpath
        If checkfor_fileexists(strnewfpath) = True Then
            procto_delete_file(strnewfpath)
        End If

        If NetworkInterface.GetIsNetworkAvailable = True Then

            GetFile(strfilepath, strnewfpath)
        End If
    End Sub
    ''' <summary>
    ''' Sends op 11 with startqid = gintqid so the server prepares that position for an inserted
    ''' question. Reply "1" or "2" reports a table that could not be reordered, and "3" is success.
    ''' </summary>
    Private Sub proctosend_qidfor_insert()
        Dim strcmd As String
        strcmd = "11"
        Try

            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                Dim strexarr() As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding

                _postStr = "&op=" & strcmd & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                If _responseStr = "1" Then
                    MsgBox("Could not reorder question table")
                    Exit Sub
                ElseIf _responseStr = "2" Then
                    MsgBox("Could not reorder answer table")
                    Exit Sub
                ElseIf _responseStr = "3" Then
                    Exit Sub

                End If
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub

            End If

        Catch exp As Exception

            MsgBox(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Insert-mode save. It validates the form, takes the target position from lblqid, prepares the
    ''' text the same way as the add path and sends op 14. The exhibit is sent as an empty string
    ''' here.
    ''' </summary>
    Private Sub procto_insert_question()
        Dim cmd As OleDbCommand
        Dim strQuestion As String = ""
        Dim strcat As String

        Dim rs As OleDbDataReader
        Dim strexhibitpath As String = ""
        Dim strdifflevel As String
        Dim strexpln As String
        Dim strlevel As String
        Dim strcategory As String = ""
        Dim intno As Integer = 0
        Dim intncatid As Integer
        Dim bhasvalid As Boolean
        Dim strsubcategory As String
        strexmessage = ""
        bhasvalid = validatedata()
        If bhasvalid = False Then
            Exit Sub
        End If
        gintqid = CInt(lblqid.Text)
        strdifflevel = fetchdifflevel()
        Dim strtmplevel As String
        strtmplevel = strdifflevel

        If txtexpln.Text = "" Then

            strexpln = "NA"

        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtexpln.Text, "'", "''")


        End If
        ' Runs after the If, so it also sees "NA", which has no quotes and is unchanged.
        strexpln = replace_doublequotes(strexpln)
        strQuestion = Replace(txtquestion.Text, "'", "''")
        strQuestion = replace_doublequotes(strQuestion)
        strcategory = cboCategory.Text
        Dim strqtype As String
        Dim strgrade As String
        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)


        Insert_question_detailsto_server(strQuestion, strdifflevel, strexhibitpath, strexpln, strcategory, strsubcategory)


    End Sub
    ''' <summary>
    ''' Posts op 14 with startqid = gintqid, the position to insert at, plus the same fields as an
    ''' add. Reply "1" means the question was not entered, "2" means an answer option failed, "3" is
    ''' success and "4" means the category was not found.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String,
                                                 ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String
        Dim strgrade As String
        Dim strqtype As String
        strop = "14"
        strqtype = "NA"
        strgrade = txtScore.Text
        strexmessage = ""

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexarr() As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&startqid=" & gintqid & "&as=" & gstrmode & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & _
                "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & _
                "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                If _responseStr = "1" Then
                    MsgBox("Could not enter question")
                    Exit Sub
                ElseIf _responseStr = "2" Then
                    MsgBox("Could not enter one of the answer option")
                    Exit Sub
                ElseIf _responseStr = "3" Then
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file")
                        Exit Sub

                    End If

                ElseIf _responseStr = "4" Then
                    MsgBox("Category not found")
                    Exit Sub

                End If
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else


                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If


        Catch exp As Exception

            MsgBox(exp.Message)


        End Try
    End Sub
    ''' <summary>
    ''' Posts op 5 to add the question after the existing ones. Only reply "3" sets blnquessaved.
    ''' Offline, an exception, or any other reply leaves it False, and procto_insert_tables then
    ''' stops before writing local rows.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String,
                                                   ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String
        Dim strgrade As String
        Dim strqtype As String
        strqtype = "NA"
        strop = "5" ' THIS IS FOR ADDING A QUESTION TO SERVER
        strgrade = txtScore.Text
        ' Reset first so that a value left from an earlier save cannot let a failed save continue.
        blnquessaved = False

        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                ' For using HTTPS:// directive
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & _
                "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & _
                "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & _
               "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strqtype

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()
                ' The streams are already closed here, so each branch can simply exit.
                If _responseStr = "1" Then
                    MsgBox("Could not enter question")
                    Exit Sub
                ElseIf _responseStr = "2" Then
                    MsgBox("Could not enter one of the answer option")
                    Exit Sub
                ElseIf _responseStr = "3" Then
                    blnquessaved = True
                    If strexmessage = "" Then
                        MsgBox("Question added successfully")
                        Me.Cursor = Cursors.Default

                        Exit Sub

                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login")
                        Me.Cursor = Cursors.Default

                        Exit Sub

                    End If

                End If

            Else


                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If


        Catch exp As Exception

            MsgBox(exp.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number of questions in the exam from op 2 of AuthorExamPreview.php. A reply that
    ''' is not a number throws on the Integer conversion; the message is shown and 0 is returned.
    ''' Offline also returns 0.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strhasdata As String
        Dim strop As String
        strop = "2"
        Dim intstrhasdata As Integer = 0
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault


                _url = New Uri(gserverurl & "/AuthorExamPreview.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                intstrhasdata = _responseStr
                fetch_totalques = intstrhasdata
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else


                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function

            End If


        Catch exp As Exception

            MsgBox(exp.Message)


        End Try

    End Function
    ''' <summary>
    ''' Posts op 10 to delete question gintqid. Replies "1" to "4" name the stage that failed,
    ''' deleting or reordering the questions or the answers, and "5" is success.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim cmd As OleDbCommand
        Dim strcmd As String
        strcmd = "10"

        Dim rs As OleDbDataReader

        Try

            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                Dim strexarr() As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                _url = New Uri(gserverurl & "/AuthorExamOperations.php")

                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strcmd & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode


                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()
                If _responseStr = "1" Then
                    MsgBox("Could not delete data from Questions table")
                    Exit Sub
                ElseIf _responseStr = "2" Then
                    MsgBox("Could not reorder Questions table")
                    Exit Sub
                ElseIf _responseStr = "3" Then
                    MsgBox("Could not delete data from answers table")
                    Exit Sub

                ElseIf _responseStr = "4" Then
                    MsgBox("Could not reorder answers table")
                    Exit Sub
                ElseIf _responseStr = "5" Then

                    MsgBox("Question deleted successfully")

                    Exit Sub

                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                Exit Sub

            End If

        Catch exp As Exception

            MsgBox(exp.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Looks for the entry whose position equals curqind. gintqid is assigned for each entry
    ''' scanned, so on a match it holds that entry's id; on a miss it holds the last entry's id.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim strtmpqid As String
        Dim strtmpindex As String
        Dim i As Integer
        Dim b() As String
        check_curqindexists = False
        For i = 0 To UBound(gstrqids) - 1
            strtmpqid = gstrqids(i)
            b = Split(strtmpqid, "#")
            Dim intnewind As Integer = b(0)
            gintqid = b(1)
            If intnewind = curqind Then
                check_curqindexists = True
                Exit For
            End If

        Next


    End Function
    ''' <summary>
    ''' Looks for the entry whose id equals gintqid. curqind is assigned for each entry scanned, so
    ''' on a match it is that entry's position; on a miss it ends at the last entry's position, or
    ''' is unchanged when the table is empty.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim strtmpqid As String
        Dim strtmpindex As String
        Dim i As Integer
        Dim b() As String
        check_questidexists = False
        For i = 0 To UBound(gstrqids) - 1
            strtmpqid = gstrqids(i)
            b = Split(strtmpqid, "#")
            curqind = b(0)
            Dim intnewqid As Integer
            intnewqid = b(1)
            If intnewqid = gintqid Then
                check_questidexists = True
                Exit For
            End If

        Next


    End Function

    ''' <summary>
    ''' Any change of category, including the SelectedIndex set by fill_category, reloads the
    ''' subcategory list.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        procto_listsubcategory()
    End Sub
    ''' <summary>
    ''' Fetches the subcategories of the selected category (op 20), with the name URL-encoded, and
    ''' fills cbosubcategory. Reply "1" clears the list. An exception shows a message and
    ''' fill_subcategory then clears the list, because the reply was never stored.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strsubcatnames As String = ""
        Dim strop As String
        Dim strcatname As String = cboCategory.Text
        strop = "20"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                Dim _url As Uri
                Dim _HttpWReq As HttpWebRequest
                Dim _HttpWStrm As System.IO.Stream = Nothing
                Dim _strmReader As System.IO.StreamReader = Nothing
                Dim _WebResp As System.Net.WebResponse = Nothing
                Dim strexmessage As String
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                _url = New Uri(gserverurl & "/AuthorExamOperations.php")
                _HttpWReq = WebRequest.Create(_url)


                '*** Establish the request'
                Dim _postStr As String = ""
                Dim _encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding


                _postStr = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & Net.WebUtility.UrlEncode(strcatname)

                ' ------ end ----'

                Dim _byteData() As Byte = _encoding.GetBytes(_postStr)
                _HttpWReq.Method = "POST"
                _HttpWReq.ContentType = "application/x-www-form-urlencoded"

                '*** Add the post data to the web request'
                _HttpWStrm = _HttpWReq.GetRequestStream()
                _HttpWStrm.Write(_byteData, 0, _byteData.Length)
                _HttpWStrm.Close()

                '*** Get the response'
                _WebResp = _HttpWReq.GetResponse()
                _HttpWStrm = _WebResp.GetResponseStream()
                _strmReader = New System.IO.StreamReader(_HttpWStrm)

                '*** Point to access our response via the stream reader'
                Dim _responseStr As String = _strmReader.ReadToEnd()
                strsubcatnames = _responseStr
                If _responseStr = "1" Then

                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    _strmReader.Close()
                    _HttpWStrm.Close()
                    _WebResp.Close()
                    Exit Sub

                End If
                '*** Close the streams'
                _strmReader.Close()
                _HttpWStrm.Close()
                _WebResp.Close()

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If


        Catch exp As Exception

            MsgBox(exp.Message)

        End Try
        fill_subcategory(strsubcatnames)
    End Sub
    ''' <summary>
    ''' Clears the list and its text, then splits on "#" by the same rule as fill_category: with a
    ''' "#" every token but the last is added, and without one the whole reply is added. The first
    ''' item is then selected.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        Dim arrcategory() As String
        Dim i As Integer = 0
        If strcategory <> "" Then
            arrcategory = Split(strcategory, "#")
            If UBound(arrcategory) > 0 Then
                For i = 0 To UBound(arrcategory) - 1
                    cbosubcategory.Items.Add(arrcategory(i))

                Next
            ElseIf UBound(arrcategory) = 0 Then
                cbosubcategory.Items.Add(arrcategory(0))
            End If


            If cbosubcategory.Items.Count > 0 Then
                cbosubcategory.SelectedIndex = 0
            End If
        End If

    End Sub


    ''' <summary>
    ''' Both branches swallow the key, so typing cannot change the level and the level letter
    ''' mapping stays valid.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Swallowing Delete keeps the level text from being erased by the keyboard.
    ''' </summary>
    Private Sub cboLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLevel.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
End Class
