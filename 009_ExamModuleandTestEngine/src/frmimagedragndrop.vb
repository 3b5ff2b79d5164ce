Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Net.NetworkInformation

''' <summary>
''' Authoring form for a drag-and-drop picture question. The author picks a picture, places up to 12
''' movable labels on it and types up to 12 answer options. Question details are posted to
''' AuthorExamOperations.php on the web service. Label positions, answer rows and the picture name
''' are written to local OleDb tables through the shared connection con. The global gstrevent picks
''' the mode: "a" adds through butsave, "e" and "r" update through butsave, and "I" goes through
''' butins. The global gstrqids maps 1-based serial numbers to question ids for Next and Previous.
''' </summary>
Public Class frmimagedragndrop
    ''' <summary>
    ''' Holds only the file name, with no folder. populateimage later loads the picture by joining
    ''' this name to App_path(), so the file must sit in that folder.
    ''' </summary>
    Dim strmainimgpath As String = ""
    ''' <summary>
    ''' Holds the twelve answer labels on the picture. create_labelonimage leaves one extra empty
    ''' slot at the end, so every loop over this array stops at UBound - 1.
    ''' </summary>
    Dim lblimgtyp() As Label
    ''' <summary>
    ''' Holds the twelve answer text boxes, with the same trailing empty slot as lblimgtyp. Box n
    ''' drives label n through the shared Tag index.
    ''' </summary>
    Dim txtans() As TextBox
    ''' <summary>
    ''' All labels share this flag and the two offsets below, so only one label can be dragged at a
    ''' time. beginX and beginY hold the grab point inside the label, in the label's own
    ''' coordinates.
    ''' </summary>
    Dim dragging As Boolean
    Dim beginX As Integer
    Dim beginY As Integer

    ''' <summary>
    ''' Holds the 1-based serial of the question on screen. It is matched against the first part of
    ''' each "serial#qid" entry in gstrqids, and 0 means no question is positioned yet.
    ''' </summary>
    Dim curqind As Short
    Dim IntPrevQuestionId As Short
    Dim strtmpimgfiles() As String
    ''' <summary>
    ''' Holds the raw '#'-separated id list from fetchtotnumofques. It is set to "" when the server
    ''' replies "1", and insertqidtable turns it into gstrqids.
    ''' </summary>
    Dim strtmpquesids As String
    Dim strquesdet As String
    ''' <summary>
    ''' Holds the values read from Question.xml: children 0 to 8 in order, plus one trailing empty
    ''' slot. UBound &gt; 0 therefore means the download and parse succeeded.
    ''' </summary>
    Dim strtmpques() As String

    ''' <summary>
    ''' Each of these holds either "Admin#id", "Author#id" or a plain name.
    ''' displayques_enterandeditedby decodes them into the two labels.
    ''' </summary>
    Dim strenteredby As String
    Dim streditedby As String
    Dim strauthname As String
    Dim stradminname As String
    ''' <summary>
    ''' Is empty after a successful FTP upload. Otherwise it holds the WebException message, which
    ''' the save and update routines check after proctoupload_exhibit.
    ''' </summary>
    Dim strexmessage As String = ""
    ''' <summary>True once the server has stored the question being added (reply "3").</summary>
    Dim blnquessaved As Boolean

    ''' <summary>
    ''' Lets the author pick the question picture. The dialog opens in the exam subfolder
    ''' App_path()\gfoldername, and the picture is shown at once. Only its file name is kept, and a
    ''' copy is placed directly in App_path() so that populateimage and the FTP upload can find it
    ''' by name alone.
    ''' </summary>
    Private Sub butbrowsepic_Click(sender As Object, e As EventArgs) Handles butbrowsepic.Click
        Dim openFile As New OpenFileDialog()
        Dim Fpath As String = ""
        openFile.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"

        openFile.DefaultExt = ".jpg"

        openFile.InitialDirectory = App_path() & "\" & gfoldername
        If openFile.ShowDialog() = DialogResult.OK Then
            Fpath = openFile.FileName
            picmainimage.Load(openFile.FileName)
            strmainimgpath = System.IO.Path.GetFileName(Fpath)
            txtExhibitPath.Text = strmainimgpath
            ' Copies the picture into the application folder under its plain name, because every
            ' later load and upload joins a folder to this name rather than using the original
            ' path.
            copy_thefiles(Fpath, strmainimgpath)

        Else
        End If

    End Sub

    ''' <summary>
    ''' Copies the picked file into App_path() under strfilename1. If a file of that name already
    ''' exists it is kept as it is, so picking a different picture with the same name leaves the
    ''' earlier file in the application folder.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim tost As String = App_path() & "\" & strfilename1
        If System.IO.File.Exists(tost) = False Then
            File.Copy(strfilename, tost)
        End If

    End Sub

    ''' <summary>
    ''' Asks two questions through InputBox: how many labels to show on the picture (1 to 12), then
    ''' how many answer boxes to show (2 to 12). It makes the first N of each visible. Each prompt
    ''' starts with a single space as its default and repeats through GoTo until a value passes the
    ''' range test.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        Dim valimgtyp, valans As String
        valimgtyp = ""
        valans = ""
        Dim intval As Integer = 0
        Dim n As Integer
        Dim strmsg, strtitle As String
        valimgtyp = ""
        strmsg = "Enter the number of controls required to place on the image Minimum 1 maximum 12"
        strtitle = "Components"
loop1:
        valimgtyp = InputBox(strmsg, strtitle, " ", 150, 150)
        ' Val gives 0 for non-numeric text, so "abc" fails here and falls to the checks below.
        ' Example: "5" passes; "0" is numeric but below 1 and gets the minimum message; "13" gets
        ' the maximum message; "-1" fails the digit check because '-' is not 0 to 9.
        If (Val(valimgtyp) <= 12 And Val(valimgtyp) > 0) Then
        Else
            ' InputBox returns "" only on Cancel, so an empty reply ends the handler without
            ' changing any label. The untouched default of one space is caught separately just
            ' below.
            If valimgtyp = "" Then  'check for cancel button
                Exit Sub
            Else
                If valimgtyp = " " Then
                    MsgBox("Enter valid input")
                Else
                    If condtocheck_numeric(valimgtyp) = False Then
                        MsgBox("Enter valid input")
                    Else
                        If CDbl(valimgtyp) < 1 Then
                            MsgBox("Minimum number of controls must be placed on image is 1")
                        Else
                            If CDbl(valimgtyp) > 12 Then
                                MsgBox("Maximum number of controls must be placed on image is 12")
                            End If
                        End If
                    End If
                End If
            End If
            GoTo loop1
        End If
        ' This loop only turns labels on. It never hides any, so labels shown by an earlier,
        ' larger count stay visible.
        intval = CInt(valimgtyp)
        Dim str1, strtitle1 As String
        For n = 0 To intval - 1
            lblimgtyp(n).Visible = True
        Next
        str1 = "Enter the number of controls required to enter the answer option minimum 2 maximum 12"
        strtitle1 = "Answer Options"
' On this second prompt, Cancel also returns "". That fails the digit check, so the prompt repeats
' rather than exiting.
loop2: valans = InputBox(str1, strtitle1, " ", 150, 150)
        If (Val(valans) <= 12 And Val(valans) >= 2) Then
        Else
            If valans = " " Then
                MsgBox("Enter valid input")
            Else
                If condtocheck_numeric(valans) = False Then
                    MsgBox("Enter valid input")
                Else
                    If valans = "" Then
                        MsgBox("Enter valid input")
                    Else
                        If CDbl(valans) < 2 Then
                            MsgBox("Minimum number of controls required to enter answer option is 2")
                        Else
                            If CDbl(valans) > 12 Then
                                MsgBox("Maximum number of controls required to enter answer option is 12")
                            End If
                        End If
                    End If
                End If
            End If
            GoTo loop2
        End If
        intval = CInt(valans)
        For n = 0 To intval - 1
            txtans(n).Visible = True
        Next

    End Sub
    ''' <summary>
    ''' Returns True only when every character is an ASCII digit, code 48 to 57. It walks the string
    ''' by taking the leftmost character and then cutting it off with Right. An empty string returns
    ''' False because the loop never runs. Example: "12" gives True; "1.5" stops at '.' (46) and
    ''' gives False; " 3" stops at the space (32) and gives False.
    ''' </summary>
    Private Function condtocheck_numeric(ByVal cmdval As String) As Boolean
        Dim cmdval1, cmdval2 As String
        Dim inta As Integer
        Dim blncheck As Boolean = False
        cmdval1 = cmdval
        For m = 1 To Len(cmdval)
            cmdval2 = Microsoft.VisualBasic.Left(cmdval1, 1)
            inta = Asc(cmdval2)
            If inta >= 48 And inta <= 57 Then
                blncheck = True
            Else
                blncheck = False
                Exit For
            End If

            cmdval1 = Microsoft.VisualBasic.Right(cmdval1, Len(cmdval1) - 1)

        Next

        Return (blncheck)
    End Function

    ''' <summary>
    ''' Builds twelve hidden labels as children of picmainimage, so their Left and Top are relative
    ''' to the picture. That is the frame stored in and restored from Coordinates. The labels are
    ''' stacked 20 pixels apart from top 10, so label 12 (n = 11) starts at 10 + 11 × 20 = 230.
    ''' </summary>
    Private Sub create_labelonimage()
        Dim n As Integer
        ReDim lblimgtyp(0)
        For n = 0 To 11
            lblimgtyp(n) = New Label()
            ' The names lblimgtyp1 to lblimgtyp12 are the key procto_updatecoordtable uses to find
            ' each Coordinates row. They must stay equal to what procto_insertcoordtable stored.
            lblimgtyp(n).Name = "lblimgtyp" & (n + 1)
            lblimgtyp(n).BackColor = Color.Aqua
            lblimgtyp(n).Visible = False
            lblimgtyp(n).AutoSize = True
            lblimgtyp(n).Size = New System.Drawing.Size(101, 20)
            lblimgtyp(n).BorderStyle = BorderStyle.FixedSingle
            ' Tag n ties this label to txtans(n) in txtans_TextChanged.
            lblimgtyp(n).Tag = n
            lblimgtyp(n).TabStop = False
            lblimgtyp(n).Cursor = Cursors.Hand
            If n = 0 Then
                lblimgtyp(n).Top = 10
            Else
                lblimgtyp(n).Top = lblimgtyp(n - 1).Top + 20

            End If
            lblimgtyp(n).Font = New System.Drawing.Font("Book Antiqua", 10, FontStyle.Regular)
            picmainimage.Controls.Add(lblimgtyp(n))
            ' The array is grown after each slot is filled, so it starts at 1 slot and ends at 13,
            ' the last being Nothing. This is why the loops elsewhere stop at UBound - 1.
            ReDim Preserve lblimgtyp(UBound(lblimgtyp) + 1)
            AddHandler lblimgtyp(n).MouseMove, AddressOf lblimgtyp_MouseMove
            AddHandler lblimgtyp(n).MouseDown, AddressOf lblimgtyp_MouseDown
            AddHandler lblimgtyp(n).MouseUp, AddressOf lblimgtyp_MouseUp
        Next


    End Sub

    ''' <summary>
    ''' Records where inside the label the mouse was pressed. e.X and e.Y are relative to the label,
    ''' not to the picture.
    ''' </summary>
    Private Sub lblimgtyp_MouseDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        beginX = e.X
        beginY = e.Y


    End Sub

    ''' <summary>
    ''' Moves the label by the distance the cursor has moved from the grab point. Because the label
    ''' follows the cursor, the grab point stays fixed inside it. Example: grabbed at (5,4), cursor
    ''' now at (12,9) in label coordinates, so the label shifts 7 right and 5 down. sender is used
    ''' late-bound as Object.
    ''' </summary>
    Private Sub lblimgtyp_MouseMove(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs)

        If dragging Then
            sender.Location = New Point( _
              sender.Location.X + e.X - beginX, _
              sender.Location.Y + e.Y - beginY)
            Me.Refresh()
        End If


    End Sub

    Private Sub lblimgtyp_MouseUp(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs)


        dragging = False


    End Sub

    ''' <summary>
    ''' Builds twelve hidden answer boxes inside panelansopt, three to a row. The columns sit at
    ''' Left 8, 188 and 368, each being the previous Left + width 150 + 30. sent carries the current
    ''' row's top from one box to the next.
    ''' </summary>
    Private Sub create_ansopttextbox()
        Dim n As Integer
        Dim sword, sent As Single
        sword = 8
        sent = 3

        ReDim txtans(0)
        For n = 0 To 11
            txtans(n) = New TextBox()
            txtans(n).Name = "txtans" & (n + 1)
            txtans(n).Visible = False
            txtans(n).Size = New System.Drawing.Size(150, 40)
            txtans(n).Tag = n


            If n = 0 Then
                txtans(n).Left = sword
                txtans(n).Top = sent
            Else
                ' Boxes 3, 6 and 9 start a new row at Left 8. The new top is the top of the box
                ' three places back plus that box's height plus a 20-pixel gap.
                If (n Mod 3) = 0 Then ' If remainder is 0 then set vertical space above
                    txtans(n).Left = sword
                    sent = txtans(n - 3).Top + txtans(n - 3).Height + 20
                    txtans(n).Top = sent
                Else
                    txtans(n).Left = txtans(n - 1).Left + txtans(n - 1).Width + 30
                    txtans(n).Top = sent
                End If
            End If
            txtans(n).Font = New System.Drawing.Font("Book Antiqua", 10, FontStyle.Regular)
            panelansopt.Controls.Add(txtans(n))
            ' The array grows after each assignment, exactly as in create_labelonimage, leaving
            ' one trailing empty slot.
            ReDim Preserve txtans(UBound(txtans) + 1)
            AddHandler txtans(n).TextChanged, AddressOf txtans_TextChanged
        Next
    End Sub
    ''' <summary>
    ''' Mirrors each answer box into the label with the same Tag index, but only while that label is
    ''' visible. So the label count chosen in butenter_Click limits which answers appear on the
    ''' picture. Setting Text from code, as dispansoptions does, also fires this handler.
    ''' </summary>
    Private Sub txtans_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ntag As Integer
        Dim ansctrl As TextBox = DirectCast(sender, TextBox)
        ntag = ansctrl.Tag
        If lblimgtyp(ntag).Visible = True Then
            lblimgtyp(ntag).Text = txtans(ntag).Text
        End If
    End Sub

    ''' <summary>
    ''' When the user closes the form, it opens Frmauthor and disposes this form. e.Cancel is
    ''' written back with its original value, so the close itself is not stopped.
    ''' </summary>
    Private Sub frmimagedragndrop_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        If reason = CloseReason.UserClosing Then
            Dim frmauth As New Frmauthor()
            frmauth.Show()
            Me.Dispose()
            e.Cancel = cancel
        End If
    End Sub

    ''' <summary>
    ''' Sets up the form in a fixed order. The local database is opened, and the label and box
    ''' arrays are built before anything that clears or fills them. The question table is reset,
    ''' then categories and levels are filled. After that one of four mode branches runs, and
    ''' visibilityofcontrols runs last so the buttons match the mode.
    ''' </summary>
    Private Sub frmimagedragndrop_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        procto_openexamdb()
        Dim strcurserv As String

        create_ansopttextbox()
        create_labelonimage()
        ReDim gstrqids(0)
        ReDim strtmpimgfiles(0)
        lblenteredby.Visible = False
        lbleditedby.Visible = False

        strcurserv = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strcurserv

        ' This fills cboCategory and selects its first item, which fires
        ' cboCategory_SelectedIndexChanged and loads the subcategories from the server.
        fetch_category_details_fromserver()
        ' Selecting index 0 here fires cboLevel_SelectedIndexChanged, which puts the Beginner
        ' score into txtScore.
        filllevel()
        ' Edit mode builds the serial-to-id table, positions on its first entry and shows that
        ' question. Previous is disabled because there is nothing before the first entry.
        If gstrevent = "e" Then
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False

            lblenteredby.Visible = True
            lbleditedby.Visible = True

            PopulatequestionandAnswer()
            txtquestion.SelectionStart = 0
        Else
            ' Add mode positions on the last existing entry, so Previous can step back through
            ' saved questions. It then blanks the form and shows a fresh id from the server.
            If gstrevent = "a" Then
                insertqidtable()
                fetchqidandindex_foraddandinsert()
                clearcontrols()
                lblqid.Text = fetch_newqidfromserver()
                If txtquestion.Visible = True And txtquestion.Enabled = True Then
                    txtquestion.Focus()
                End If
            Else
                ' Insert mode uses the gintqid set before the form opened and starts from a blank
                ' form.
                If gstrevent = "I" Then
                    clearcontrols()
                    lblqid.Text = gintqid
                    If txtquestion.Visible = True And txtquestion.Enabled = True Then
                        txtquestion.Focus()
                    End If
                Else
                    ' Mode "r" shows only the question in gintqid. visibilityofcontrols then hides
                    ' Next and Previous.
                    If gstrevent = "r" Then
                        lblqid.Text = gintqid
                        lblenteredby.Visible = True
                        lbleditedby.Visible = True
                        PopulatequestionandAnswer()

                    End If
                End If

            End If

        End If
        visibilityofcontrols()


    End Sub
    ''' <summary>
    ''' Returns MAX(QId) + 1 from the local Questions table. An empty table gives a null maximum,
    ''' treated as 0, so the result is 1. Example: a maximum of 41 gives 42. When boolquestiontbl is
    ''' False no query runs and the result is 0.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer
        Dim cmdtitles As OleDbCommand
        Dim dtrcoord As OleDbDataReader
        Dim tmpintmaxno As Integer
        Dim intnewqr As Integer
        If boolquestiontbl = True Then
            cmdtitles = New OleDbCommand("select max(QId) from Questions", con)

            dtrcoord = cmdtitles.ExecuteReader()
            If dtrcoord.HasRows = True Then
                dtrcoord.Read()
                tmpintmaxno = IIf(IsDBNull(dtrcoord.Item(0)) = True, 0, dtrcoord.Item(0))

                intnewqr = tmpintmaxno + 1
            Else
                intnewqr = 1
            End If
            dtrcoord.Close()
        End If

        Return (intnewqr)

    End Function

    ''' <summary>
    ''' Blanks and hides every label and answer box, stopping at UBound - 1 because of the trailing
    ''' empty slot. It also clears the question, explanation, picture name and picture. The combos
    ''' and the score are left alone.
    ''' </summary>
    Private Sub clearcontrols()
        Dim n As Integer
        For n = 0 To UBound(lblimgtyp) - 1
            lblimgtyp(n).Text = ""
            lblimgtyp(n).Visible = False
        Next
        For n = 0 To UBound(txtans) - 1
            txtans(n).Text = ""
            txtans(n).Visible = False
        Next
        txtquestion.Text = ""
        txtexpln.Text = ""
        txtExhibitPath.Text = ""
        picmainimage.Image = Nothing

    End Sub
    ''' <summary>
    ''' Rebuilds gstrqids from the server id list as "serial#qid" entries, with serials from 1 and
    ''' empty pieces skipped, followed by one empty slot. Example: "15#22#30#" splits into 15, 22,
    ''' 30 and "", which gives "1#15", "2#22", "3#30" and then "".
    ''' </summary>
    Private Sub insertqidtable()
        Dim n As Integer
        Dim tmqarr() As String

        ReDim gstrqids(0)

        fetchtotnumofques()


        tmqarr = Split(strtmpquesids, "#")
        Dim strq As String
        Dim intserialno As Short
        ' The table is filled only when the split gives more than one piece, so a reply holding a
        ' single id with no '#' leaves gstrqids empty.
        If UBound(tmqarr) > 0 Then

            For n = 0 To UBound(tmqarr)
                If tmqarr(n) <> "" Then
                    intserialno = intserialno + 1
                    strq = intserialno & "#" & tmqarr(n)
                    gstrqids(UBound(gstrqids)) = strq
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)

                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' Shows and hides buttons for the current mode. butsave keeps its designer state in "a" mode,
    ''' and in "e" and "r" it is relabelled &amp;Edit.
    ''' </summary>
    Private Sub visibilityofcontrols()
        'there are 4 variations to this form
        If gstrevent = "e" Then
            'transaction=edit
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
        Else
            If gstrevent = "a" Then
                butdelete.Visible = False
                butaddnew.Visible = False
                butinsert.Visible = False
                butins.Visible = False
            Else
                If gstrevent = "I" Then
                    'transaction=insert
                    butinsert.Visible = False
                    butsave.Visible = False
                    butaddnew.Visible = False
                    butins.Visible = True
                    butprevious.Enabled = False
                    butnext.Enabled = False
                Else
                    If gstrevent = "r" Then
                        butsave.Text = "&Edit"
                        butdelete.Visible = True
                        butaddnew.Visible = False
                        butinsert.Visible = False
                        butins.Visible = False
                        butsave.Visible = True
                        butnext.Visible = False
                        butprevious.Visible = False

                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Positions on the first entry of gstrqids. Example: "1#15" sets curqind to 1 and gintqid to
    ''' 15. An empty table leaves both unchanged.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim t As Integer
        Dim strqidarr() As String
        Dim strq As String
        Dim intpos As Short
        If UBound(gstrqids) > 0 Then
            strq = gstrqids(0)
            strqidarr = Split(strq, "#")
            intpos = strqidarr(0)
            t = strqidarr(1)
            curqind = intpos
            gintqid = t
        End If
    End Sub
    ''' <summary>
    ''' Adds the three levels without clearing the list first, so callers clear Items before calling
    ''' it again. Selecting index 0 fires the score handler.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Fills cboCategory from the local Categories table, taking the text from column 1. Tag is
    ''' overwritten on every row, so it ends holding column 0 of the last row read.
    ''' </summary>
    Private Sub fillcombo()
        Dim cmdcat As OleDbCommand
        Dim dtrrcat As OleDbDataReader

        cmdcat = New OleDbCommand("select * from Categories", con)
        dtrrcat = cmdcat.ExecuteReader()
        While dtrrcat.Read()
            cboCategory.Items.Add(dtrrcat.Item(1))
            cboCategory.Tag = dtrrcat.Item(0)
        End While
        dtrrcat.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Loads one question for gintqid. The details come from the server's Question.xml. The
    ''' picture, label positions and answers come from the local tables, and then the entered-by and
    ''' edited-by labels are filled. clearcontrols runs after the download but before any field is
    ''' set, so nothing from the previous question survives.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim quesid As Integer
        Dim strexhibitpath As String = ""
        Dim bpath As String = ""
        Dim arrea() As String
        Dim strexpln As String = ""
        Dim cat As String
        Dim subcat As String = ""
        Dim strtmpansopt As String = ""
        ReDim strtmpques(0)
        quesid = gintqid
        proto_sendqid_toserver(quesid)
        clearcontrols()

        ' strtmpques positions used here are: 0 question, 2 level letter, 3 picture path, 4 score,
        ' 5 category, 6 explanation and 7 subcategory.
        If UBound(strtmpques) > 0 Then
            txtquestion.Text = strtmpques(0)
            txtquestion.Text = replace_doublequotes1(txtquestion.Text)
            txtquestion.Tag = gintqid
            strtmpansopt = strtmpques(2)
            ' Maps the first letter of the level to a list index. Example: "I" is found at
            ' position 2 of "BIE", giving index 1 (Intermediate). An unknown or empty letter gives
            ' 0 - 1 = -1, which Math.Max raises to 0 (Beginner).
            cboLevel.SelectedIndex = Math.Max(0, InStr("BIE", Strings.Left(strtmpansopt, 1)) - 1)
            strexhibitpath = strtmpques(3)
            txtScore.Text = strtmpques(4)
            cat = strtmpques(5)
            strexpln = strtmpques(1)
            txtexpln.Text = strtmpques(6)
            txtexpln.Text = replace_doublequotes1(txtexpln.Text)
            ' The category is set before the subcategory, because a category change reloads the
            ' subcategory list through cboCategory_SelectedIndexChanged.
            cboCategory.Text = cat
            subcat = strtmpques(7)
            If subcat <> "" Then
                cbosubcategory.Text = subcat
            End If
        End If
        lblqid.Text = gintqid
        ' The stored path can be "main#background". Example: "map.jpg#bg.jpg" gives map.jpg as the
        ' picture. A path with no '#' is used whole.
        arrea = Split(strexhibitpath, "#")
        If UBound(arrea) > 0 Then
            strexhibitpath = arrea(0)
            bpath = arrea(1)
        Else
            bpath = ""
            strexhibitpath = strexhibitpath
        End If

        ' "NA" means no picture. Any other name is downloaded into the application folder first,
        ' because populateimage loads it from there.
        If strexhibitpath = "NA" Then
            txtExhibitPath.Text = ""
        Else
            txtExhibitPath.Text = strexhibitpath
            procto_download_imagefile(strexhibitpath)
        End If

        populateimage()
        ansoptioncontrolsonimage()

        displayques_enterandeditedby()
    End Sub

    ''' <summary>
    ''' Turns each doubled quote back into one, undoing replace_doublequotes on text that comes back
    ''' from the server. Example: ab""c becomes ab"c.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strfaultystring1 As String

        strfaultystring1 = ControlChars.Quote + ControlChars.Quote
        strtmpstring = Replace(strtmpstring, strfaultystring1, ControlChars.Quote)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Doubles every double quote before text is posted, the inverse of replace_doublequotes1.
    ''' Example: He said "hi" becomes He said ""hi"".
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strfaultystring, strcorrectstring As String
        strfaultystring = ControlChars.Quote
        strcorrectstring = ControlChars.Quote + ControlChars.Quote
        strtmpstring = Replace(strtmpstring, strfaultystring, strcorrectstring)

        Return strtmpstring
    End Function


    ''' <summary>
    ''' Reads the Type1ImagePath row for gintqid. Column 0 is the picture file name, column 1 the
    ''' question text and column 2 the configuration path. The picture is loaded from the
    ''' application folder, and the local question text replaces what the server sent. The labels
    ''' are placed before the answers are written.
    ''' </summary>
    Private Sub populateimage()
        Dim cmddragdroptype1 As OleDbCommand
        Dim dtrdragdroptype1 As OleDbDataReader
        Dim strtmppath, strconffilepath As String
        cmddragdroptype1 = New OleDbCommand("select ImgPathType1,QName,conf_filepath from Type1ImagePath where Qid=" & gintqid, con)
        dtrdragdroptype1 = cmddragdroptype1.ExecuteReader()
        If dtrdragdroptype1.HasRows = True Then
            dtrdragdroptype1.Read()
            picmainimage.Load(IO.Path.Combine(App_path(), dtrdragdroptype1.Item(0)))
            strmainimgpath = dtrdragdroptype1.Item(0)
            strtmppath = strmainimgpath
            txtExhibitPath.Text = strtmppath

            txtquestion.Text = dtrdragdroptype1.Item(1)


            strconffilepath = dtrdragdroptype1.Item(2)
        End If
        dtrdragdroptype1.Close()
        ' Labels must be visible before dispansoptions sets the box texts, since
        ' txtans_TextChanged copies text only into visible labels.
        ansoptioncontrolsonimage()
        dispansoptions()
        dispansoptions()

    End Sub
    ''' <summary>
    ''' Restores the visible labels for gintqid in the order the rows are read, into lblimgtyp(0),
    ''' (1) and so on. Column 2 is used as Left and column 1 as Top, both relative to the picture.
    ''' Each label takes one row, so at most twelve visible rows are expected.
    ''' </summary>
    Private Sub ansoptioncontrolsonimage()
        Dim dtrrdragdroptype1 As OleDbDataReader
        Dim coordtmpcmdtit As OleDbCommand
        Dim intpos As Integer = 0
        ' Yes in the SQL text is the Access boolean literal, matching the True and False text
        ' written by the insert routines.
        coordtmpcmdtit = New OleDbCommand("select * from Coordinates where Qid=" & gintqid & " and CtlType='" & "Label" & "' And CtlVisible = Yes", con)
        dtrrdragdroptype1 = coordtmpcmdtit.ExecuteReader()
        Do While dtrrdragdroptype1.Read

            lblimgtyp(intpos).Visible = True
            lblimgtyp(intpos).Left = dtrrdragdroptype1(2)
            lblimgtyp(intpos).Top = dtrrdragdroptype1(1)
            intpos = intpos + 1

        Loop
        dtrrdragdroptype1.Close()

    End Sub

    ''' <summary>
    ''' Fills the answer boxes from the visible DragDropType1 rows for gintqid, in read order, using
    ''' column 2 as the answer text. Each assignment fires txtans_TextChanged, which copies the
    ''' answer onto the matching visible label.
    ''' </summary>
    Private Sub dispansoptions()
        'fetch answers
        Dim dtrrdragdrop As OleDbDataReader
        Dim cmddragdrop As OleDbCommand
        Dim intpos As Integer = 0
        cmddragdrop = New OleDbCommand("select * from DragDropType1 where Qid=" & gintqid & " and AnsCtlVisible=Yes", con)
        dtrrdragdrop = cmddragdrop.ExecuteReader()
        Do While dtrrdragdrop.Read
            txtans(intpos).Visible = True

            txtans(intpos).Text = dtrrdragdrop(2)
            intpos = intpos + 1

        Loop
        dtrrdragdrop.Close()

    End Sub

    ''' <summary>
    ''' Switches to a fresh question. The new id comes from the server, the form is blanked, and
    ''' levels and categories are refilled. Both lists are cleared first because filllevel and
    ''' fill_category only append.
    ''' </summary>
    Private Sub butaddnew_Click(sender As Object, e As EventArgs) Handles butaddnew.Click
        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrols()
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        filllevel()

        fetch_category_details_fromserver()

        txtquestion.Focus()
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Deletes the question whose id is shown in lblqid. It asks for confirmation, then blanks the
    ''' form and reloads the lists. If questions remain, it rebuilds the serial table and shows a
    ''' neighbouring question.
    ''' </summary>
    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim tmpintqid As Integer
        Dim intresp, intnumques As Integer
        ' Val gives 0 for an empty or non-numeric label, which is treated as no question to
        ' delete.
        tmpintqid = Val(lblqid.Text)
        gintqid = tmpintqid
        If tmpintqid = 0 Then
            MsgBox("No question found for deleting")
            Return
        End If
        intresp = MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation")
        If intresp = MsgBoxResult.Yes Then
            'function to delete the records as the user clicked yes
            proctosend_qidfor_delete()
            clearcontrols()
            lblqid.Text = ""
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            cbosubcategory.Items.Clear()
            filllevel()

            fetch_category_details_fromserver()
            intnumques = fetch_totalques()
            If intnumques = 0 Then
                butnext.Enabled = False
                butprevious.Enabled = False
            Else
                insertqidtable()

                ' Both checks change globals while they scan. check_questidexists moves curqind,
                ' and check_curqindexists moves gintqid, so the question shown is whichever entry
                ' the second scan stops on.
                If check_questidexists() = True Then
                    PopulatequestionandAnswer()
                Else
                    If check_curqindexists() = True Then
                        PopulatequestionandAnswer()
                    End If
                End If
            End If
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Insert-mode save, shown only when gstrevent is "I".
    ''' </summary>
    Private Sub butins_Click(sender As Object, e As EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub

    ''' <summary>
    ''' Writes twelve DragDropType1 rows for gintqid, one per answer box, with AnsSrNo 1 to 12, the
    ''' answer text and whether the box is visible. It then numbers Dispcoranssrno on the first
    ''' rows, one for each visible label.
    ''' </summary>
    Private Sub procto_insertanstable()
        Dim intcnt, disporder As Short
        Dim blnsta As Boolean

        For intcnt = 0 To UBound(txtans) - 1
            blnsta = False
            Dim strans As String

            strans = IIf(IsDBNull(txtans(intcnt).Text) = True, "", txtans(intcnt).Text)
            blnsta = IIf(txtans(intcnt).Visible = True, True, False)

            Dim cmdanstbl As OleDbCommand
            ' The boolean is concatenated, so it becomes the text True or False inside the SQL.
            ' The answer goes through the ? placeholder, so quotes in it do not break the
            ' statement. OleDb binds placeholders by position, not by the "@Answer" name.
            cmdanstbl = New OleDbCommand("insert into DragDropType1(Anssrno,AnsCtlVisible,Answer,Qid) values(" & intcnt + 1 & "," & blnsta & ",?," & gintqid & ")", con)
            cmdanstbl.Parameters.AddWithValue("@Answer", strans)
            cmdanstbl.ExecuteNonQuery()
        Next

        For intcnt = 0 To UBound(lblimgtyp) - 1
            If lblimgtyp(intcnt).Visible = True Then
                disporder = disporder + 1
            End If
        Next

        ' Example: with 4 visible labels, rows with AnsSrNo 1 to 4 get Dispcoranssrno 1 to 4. Rows
        ' 5 to 12 keep whatever the table gives them.
        For intcnt = 0 To disporder - 1
            Dim cmdanstbl1 As OleDbCommand
            cmdanstbl1 = New OleDbCommand("update DragDropType1 set Dispcoranssrno = " & intcnt + 1 & " where Qid= " & gintqid & " and AnsSrNo=" & intcnt + 1, con)
            cmdanstbl1.ExecuteNonQuery()
        Next

    End Sub


    ''' <summary>
    ''' Writes the layout for gintqid into two tables. Coordinates gets twelve Label rows (name,
    ''' top, left, visibility, size) and one Picturebox row. Type1ImagePath gets the picture name,
    ''' the question text and the configuration path "NA". procto_updatecoordtable later finds these
    ''' rows again by Qid, CtlType and CtlName.
    ''' </summary>
    Private Sub procto_insertcoordtable()


        Dim strctnm, strcontlname, strexhibitpath, strexpln As String
        Dim strques As String
        Dim fltttop, fltlleft, fltwd, flthgt As Single
        Dim blnsta As Boolean = False
        Dim ctlpos As Integer = 0
        Dim choice As Integer

        Dim cmdcoordtbl As OleDbCommand
        Dim strbgpath As String

        strbgpath = "NA"
        strques = txtquestion.Text
        strexhibitpath = txtExhibitPath.Text

        For ctlpos = 0 To UBound(lblimgtyp) - 1
            strcontlname = lblimgtyp(ctlpos).Name
            strctnm = "Label"
            fltttop = lblimgtyp(ctlpos).Top
            fltlleft = lblimgtyp(ctlpos).Left
            fltwd = lblimgtyp(ctlpos).Width()
            flthgt = lblimgtyp(ctlpos).Height()
            blnsta = IIf(lblimgtyp(ctlpos).Visible = True, True, False)

            cmdcoordtbl = New OleDbCommand("insert into Coordinates(CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) values('" & strcontlname & "'," & fltttop & "," & fltlleft & ",'" & strctnm & "'," & blnsta & "," & fltwd & "," & flthgt & "," & gintqid & ")", con)
            cmdcoordtbl.ExecuteNonQuery()
        Next

        '--------------picturebox
        strcontlname = "picmainimage"
        strctnm = "Picturebox"
        fltttop = picmainimage.Top
        fltlleft = picmainimage.Left
        fltwd = picmainimage.Width
        flthgt = picmainimage.Height

        cmdcoordtbl = New OleDbCommand("insert into Coordinates(CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) values('" & strcontlname & "'," & fltttop & "," & fltlleft & ",'" & strctnm & "'," & blnsta & "," & fltwd & "," & flthgt & "," & gintqid & ")", con)
        cmdcoordtbl.ExecuteNonQuery()

        Dim cmdanstbl As OleDbCommand
        ' The two ? placeholders are bound in the order the parameters are added: first the
        ' picture path, then the question text. The AddWithValue calls must stay in that order.
        cmdanstbl = New OleDbCommand("insert into Type1ImagePath(ImgPathType1,qid,QName,conf_filepath) values(?," & gintqid & ",?,'" & strbgpath & "')", con)
        cmdanstbl.Parameters.AddWithValue("@ImgPathType1", strexhibitpath)
        cmdanstbl.Parameters.AddWithValue("@QName", strques)
        cmdanstbl.ExecuteNonQuery()

    End Sub

    Private Function fetchdifflevel() As String
        Dim dlvl As String
        Select Case cboLevel.Text
            Case "Beginner"
                dlvl = "B"
            Case "Intermediate"
                dlvl = "I"
            Case "Expert"
                dlvl = "E"
        End Select
        Return (dlvl)
    End Function

    ''' <summary>
    ''' Returns column 0 of the first Categories row whose CatName matches, or 0 when none matches.
    ''' The name is bound as a parameter.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmdcid As OleDbCommand
        Dim dtrid As OleDbDataReader
        Dim intcatid As Integer
        cmdcid = New OleDbCommand("select * from Categories where CatName=?", con)
        cmdcid.Parameters.AddWithValue("@CatName", strcatname)
        dtrid = cmdcid.ExecuteReader()
        If dtrid.HasRows = True Then
            dtrid.Read()
            intcatid = dtrid.Item(0)

        End If
        dtrid.Close()
        Return (intcatid)
    End Function

    ''' <summary>
    ''' Checks the form in a fixed order: question, level, category, picture, non-zero score, at
    ''' least one visible answer box, and no blank visible answer. The first failure shows a
    ''' message, focuses the related control and returns False. The function's own name serves as
    ''' the flag between checks.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim blnchk As Boolean
        Dim intcnt As Short

        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            validatedata = False
            txtquestion.Focus()
            Return (False)
        End If
        If cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
            Return (False)
        End If
        If cboCategory.Text = "" Then
            MsgBox("Select the Category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cboCategory.Focus()
            Return (False)
        End If
        If txtExhibitPath.Text = "" Then
            MsgBox("Select the picture using BrowsePicture button")
            validatedata = False
            butbrowsepic.Focus()
            Return (False)
        End If
        ' Val reads leading digits only. So "abc" and "" both give 0 and are rejected, while "5x"
        ' gives 5 and passes.
        If Val(txtScore.Text) = 0 Then
            MsgBox("Score cannot be zero", MsgBoxStyle.Information, "Score")
            txtScore.Text = ""
            validatedata = False
            txtScore.Focus()
            Return (False)
        End If

        'check if at least one answer control is visible
        validatedata = False
        For intcnt = 0 To UBound(txtans) - 1

            If txtans(intcnt).Visible = True Then
                validatedata = True
                Exit For
            End If

        Next
        If validatedata = False Then
            MsgBox("Please Select the controls to enter answer option", MsgBoxStyle.Information, "Control")
            butenter.Focus()
            Return (False)
        End If
        'check if answers has blank option 
        validatedata = True
        ' Hidden boxes are skipped. A visible box containing only spaces counts as blank after
        ' Trim.
        For intcnt = 0 To UBound(txtans) - 1
            If txtans(intcnt).Visible = True Then
                If Trim(txtans(intcnt).Text) = "" Then
                    validatedata = False
                    Exit For
                End If
            End If
        Next
        If validatedata = False Then
            MsgBox("Answer fields cannot be empty", MsgBoxStyle.Information)
            Return (False)
        End If

        validatedata = True


    End Function

    ''' <summary>
    ''' Sets up insert mode. Yes tells the server to prepare an insert at the current id and shows
    ''' butins on a blank form. No hands the current id to frminsert and disposes this form.
    ''' </summary>
    Private Sub butinsert_Click(sender As Object, e As EventArgs) Handles butinsert.Click
        Dim intcho As String
        strexmessage = ""
        ' The mode is set before the question is asked, so even Cancel leaves gstrevent at "I".
        gstrevent = "I"
        ' YesNoCancel (3) Or AbortRetryIgnore (2) is still 3, so the buttons stay Yes, No and
        ' Cancel, and Question adds the icon. The returned MsgBoxResult values (Yes 6, No 7) equal
        ' the DialogResult values they are compared with.
        intcho = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCr & "Click yes for inserting this particular question type" & vbCr & "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question)
        If intcho = DialogResult.Yes Then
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
        Else
            If intcho = DialogResult.No Then
                gintqid = CInt(lblqid.Text)
                Dim objins As New frminsert()
                objins.Show()
                Me.Dispose()
            Else
                If intcho = DialogResult.Cancel Then

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves to the next serial and shows that question. Past the last entry it disables Next,
    ''' steps back and reloads the last question.
    ''' </summary>
    Private Sub butnext_Click(sender As Object, e As EventArgs) Handles butnext.Click
        Dim tmpqar() As String
        Dim qindex, qid As Integer
        Dim boolfound As Boolean
        Dim n, intnumques As Integer

        intnumques = fetch_totalques()
        streditedby = ""
        strenteredby = ""
        ' Stops only when nothing is positioned and the server reports no questions.
        If curqind = 0 And intnumques = 0 Then
            MsgBox("No Records")
            Return
        End If
        curqind = curqind + 1

loop1:

        If butprevious.Enabled = False Then
            butprevious.Enabled = True
        End If
        IntPrevQuestionId = curqind

        ' gintqid is assigned on every pass, so it ends as the matching id or, with no match, as
        ' the last entry's id.
        For n = 0 To UBound(gstrqids) - 1
            tmpqar = Split(gstrqids(n), "#")

            qindex = tmpqar(0)
            qid = tmpqar(1)

            gintqid = qid
            If curqind = qindex Then

                boolfound = True
                Exit For
            End If

        Next
        If boolfound = True Then  'True If we found any record greater than the current index
            PopulatequestionandAnswer()

        Else
            ' Example: with 5 questions, clicking Next on serial 5 looks for 6, finds nothing,
            ' steps back to 5 and jumps to loop1, which finds and reloads serial 5. If that search
            ' also fails, the step back repeats until a serial is found or curqind reaches 0.
            If curqind > 0 Then 'Because updated dataset does not have a record,set the current seletedindex backto the prev value
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
                curqind = IntPrevQuestionId - 1
                GoTo loop1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves to the previous serial and shows that question. Before the first entry it disables
    ''' Previous, steps forward again and reloads the first question.
    ''' </summary>
    Private Sub butprevious_Click(sender As Object, e As EventArgs) Handles butprevious.Click
        streditedby = ""
        strenteredby = ""
        Dim tmpqar() As String
        Dim qindex, qid As Integer
        Dim boolfound As Boolean
        Dim n, intnumques As Integer
        intnumques = fetch_totalques()
        If curqind = 0 And intnumques = 0 Then
            MsgBox("No Records")
            Return
        End If
        curqind = curqind - 1

loop1:
        If butnext.Enabled = False Then
            butnext.Enabled = True
        End If
        ' In add mode, leaving the new question restores the Add New and Insert buttons and hides
        ' Save.
        If gstrevent = "a" Then

            butsave.Visible = False
            butnext.Enabled = True

            butaddnew.Visible = True
            butins.Visible = False
            butinsert.Visible = True

        End If

        IntPrevQuestionId = curqind

        For n = 0 To UBound(gstrqids) - 1
            tmpqar = Split(gstrqids(n), "#")

            qindex = tmpqar(0)
            qid = tmpqar(1)

            gintqid = qid
            If curqind = qindex Then

                boolfound = True
                Exit For
            End If

        Next

        If boolfound = True Then
            PopulatequestionandAnswer()

        Else
            ' Example: on serial 1, Previous looks for 0, which no entry has. Since 0 >= 0, it
            ' shows the message, goes back to 1 and jumps to loop1, which reloads serial 1.
            If curqind >= 0 Then
                IntPrevQuestionId = curqind
                butprevious.Enabled = False
                MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
                curqind = curqind + 1
                GoTo loop1
            End If

        End If

    End Sub

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        If validatedata() = False Then
            Return
        Else
            InsertUpdatetables()

        End If
    End Sub
    ''' <summary>
    ''' Only "a", "e" and "r" save through butsave. Insert mode ("I") saves through butins instead,
    ''' and any other mode does nothing here.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Select Case gstrevent
            Case "a"
                procto_insert_tables()
            Case "e", "r"
                procto_update_tables()
            Case Else
                Return
        End Select

    End Sub
    ''' <summary>
    ''' Adds a new question. The text is escaped and sent to the server first. Only if the server
    ''' stored it are the local answer and layout rows written under the same gintqid. The form is
    ''' then reset for the next question.
    ''' </summary>
    Private Sub procto_insert_tables()
        Dim strques As String = ""
        Dim strexhibitpath As String = ""
        Dim strexplnfilepath As String
        Dim difflvl As String
        Dim cat As String = ""
        Dim subcat As String = ""
        Dim intqid As Integer = 0
        strexmessage = ""
        difflvl = fetchdifflevel()
        cat = difflvl
        ' An empty picture path is sent as "NA", which PopulatequestionandAnswer later reads as no
        ' picture.
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
        ' An empty explanation and the placeholder text "Click here to add explanation" are both
        ' sent as "NA".
        If txtexpln.Text = "" Then
            strexplnfilepath = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexplnfilepath = "NA"
        Else
            ' Single and double quotes are doubled before sending. Example: it's "x" becomes it''s
            ' ""x"".
            strexplnfilepath = Replace(txtexpln.Text, "'", "''")
            Dim strfaultystring, strcorrectstring As String
            strfaultystring = ControlChars.Quote
            strcorrectstring = ControlChars.Quote + ControlChars.Quote
            strexplnfilepath = Replace(strexplnfilepath, strfaultystring, strcorrectstring)
        End If

        strques = Replace(txtquestion.Text, "'", "''")

        strques = replace_doublequotes(strques)
        cat = cboCategory.Text

        subcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        gintqid = Val(lblqid.Text)
        save_question_detailsto_server(strques, difflvl, strexhibitpath, strexplnfilepath, cat, subcat)
        ' A question the server did not store stays on the form for another try.
        If blnquessaved = False Then Exit Sub
        procto_insertanstable()
        procto_insertcoordtable()

        ' The lists are cleared before refilling because filllevel and fill_category only append.
        clearcontrols()
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        cbosubcategory.Items.Clear()
        filllevel()

        fetch_category_details_fromserver()

        lblqid.Text = fetch_newqidfromserver()
        intqid = lblqid.Text

        ' Example: after the 1000th question is saved, the server hands out id 1001, which exceeds
        ' the limit, so the form closes.
        If gblndefserv = True Then
            If intqid > 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only")
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the current question: server details first, then the local answer rows and layout
    ''' rows. It prepares the text exactly as procto_insert_tables does. The local tables are
    ''' updated whatever the server replied.
    ''' </summary>
    Private Sub procto_update_tables()
        Dim strques As String = ""
        Dim strexhibitpath As String = ""
        Dim strexplnfilepath As String
        Dim difflvl As String
        Dim cat As String = ""
        Dim subcat As String = ""


        strexmessage = ""
        difflvl = fetchdifflevel()
        cat = difflvl
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
        If txtexpln.Text = "" Then
            strexplnfilepath = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexplnfilepath = "NA"
        Else
            strexplnfilepath = Replace(txtexpln.Text, "'", "''")
            strexplnfilepath = replace_doublequotes(strexplnfilepath)
        End If

        strques = Replace(txtquestion.Text, "'", "''")

        strques = replace_doublequotes(strques)

        cat = cboCategory.Text
        subcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        update_quesdettoserver(strques, difflvl, strexhibitpath, strexplnfilepath, cat, subcat)
        procto_updateanstable()
        procto_updatecoordtable()

    End Sub


    ''' <summary>
    ''' Posts the edited question with op "7" and startqid = gintqid. Replies are handled as
    ''' follows: "1", "2" and "4" show a message; "3" uploads the picture and then reports success,
    ''' or a failed upload if strexmessage is set.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop, strgrade, strsubqtype As String
        Dim strmessage As String
        strop = "7"
        strgrade = txtScore.Text
        strsubqtype = "NA"
        strexmessage = "" 'immediately after the file is copied, this is displayed,file copy error or success
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                ' Free-text fields pass through UrlEncode. Candidate id, exam name, question type,
                ' mode, difficulty letter and subqtype are inserted as they are.
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&startqid=" & gintqid & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                reader.Close()
                datastream.Close()
                response.Close()

                If strmessage = "1" Then
                    MsgBox("Could not update question")
                    Return
                Else
                    If strmessage = "2" Then
                        MsgBox("Could not enter one of the answer option")
                        Return
                    Else
                        If strmessage = "3" Then
                            proctoupload_exhibit(strexhibitpath)
                            If strexmessage = "" Then
                                MsgBox("Updated successfully")
                                Return
                            Else
                                If strexmessage <> "" Then
                                    MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login")
                                    Return
                                End If
                            End If
                        Else
                            If strmessage = "4" Then
                                MsgBox("Category not found")
                                Return
                            End If
                        End If
                    End If
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            ' Network errors land here, and so does any non-WebException raised during the upload,
            ' such as a missing local file.
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Updates the twelve DragDropType1 rows for gintqid, matched by AnsSrNo 1 to 12. It then
    ''' renumbers Dispcoranssrno for as many rows as there are visible labels. If a row does not
    ''' exist the update changes nothing, so the rows must have been inserted before.
    ''' </summary>
    Private Sub procto_updateanstable()
        Dim intcnt, disporder As Short
        Dim strans As String
        Dim blnsta As Boolean

        For intcnt = 0 To UBound(txtans) - 1
            blnsta = False
            strans = IIf(IsDBNull(txtans(intcnt).Text) = True, "", txtans(intcnt).Text)
            ' Here the stored visibility is whether the trimmed text is non-blank, not the box's
            ' Visible state.
            blnsta = IIf(Trim(txtans(intcnt).Text) <> "", True, False)

            Dim cmdanstbl As OleDbCommand
            cmdanstbl = New OleDbCommand("Update DragDropType1 set Answer=?,AnsCtlVisible=" & blnsta & " where Qid=" & gintqid & " and AnsSrNo=" & intcnt + 1, con)
            cmdanstbl.Parameters.AddWithValue("@Answer", strans)
            cmdanstbl.ExecuteNonQuery()
        Next
        For intcnt = 0 To UBound(lblimgtyp) - 1
            If lblimgtyp(intcnt).Visible = True Then
                disporder = disporder + 1
            End If
        Next

        For intcnt = 0 To disporder - 1
            Dim cmdanstbl1 As OleDbCommand
            cmdanstbl1 = New OleDbCommand("update DragDropType1 set Dispcoranssrno = " & intcnt + 1 & " where Qid= " & gintqid & " and AnsSrNo=" & intcnt + 1, con)
            cmdanstbl1.ExecuteNonQuery()
        Next

    End Sub


    ''' <summary>
    ''' Rewrites positions, sizes and visibility of the twelve label rows and the picture row,
    ''' matched by Qid, CtlType and CtlName. It also rewrites the Type1ImagePath row with the
    ''' picture name and question text.
    ''' </summary>
    Private Sub procto_updatecoordtable()


        Dim strctnm, strcontlname, strexhibitpath, strexpln As String
        Dim strques As String
        Dim fltttop, fltlleft, fltwd, flthgt As Single
        Dim blnsta As Boolean = False
        Dim ctlpos As Integer = 0
        Dim choice As Integer

        Dim cmdcoordtbl As OleDbCommand
        Dim strbgpath As String

        strbgpath = "NA"
        strques = txtquestion.Text

        strexhibitpath = txtExhibitPath.Text
        For ctlpos = 0 To UBound(lblimgtyp) - 1
            strcontlname = lblimgtyp(ctlpos).Name
            strctnm = "Label"
            fltttop = lblimgtyp(ctlpos).Top
            fltlleft = lblimgtyp(ctlpos).Left
            fltwd = lblimgtyp(ctlpos).Width()
            flthgt = lblimgtyp(ctlpos).Height()
            blnsta = IIf(lblimgtyp(ctlpos).Visible = True, True, False)

            cmdcoordtbl = New OleDbCommand("update Coordinates set CtlTop=" & fltttop & ",CtlLeft=" & fltlleft & ",CtlVisible=" & blnsta & ",CtlWidth=" & fltwd & ",CtlHeight= " & flthgt & " where Qid=" & gintqid & " and CtlType='" & strctnm & "' and CtlName='" & strcontlname & "'", con)
            cmdcoordtbl.ExecuteNonQuery()

        Next
        ' As in procto_insertcoordtable, the ? placeholders take the picture path then the
        ' question, in the order the parameters are added.
        cmdcoordtbl = New OleDbCommand("update Type1ImagePath set ImgPathType1=?,QName=?,conf_filepath='" & strbgpath & "' where Qid=" & gintqid, con)
        cmdcoordtbl.Parameters.AddWithValue("@ImgPathType1", strexhibitpath)
        cmdcoordtbl.Parameters.AddWithValue("@QName", strques)
        cmdcoordtbl.ExecuteNonQuery()


        strcontlname = "picmainimage"
        strctnm = "Picturebox"
        fltttop = picmainimage.Top
        fltlleft = picmainimage.Left
        fltwd = picmainimage.Width
        flthgt = picmainimage.Height
        cmdcoordtbl = New OleDbCommand("update Coordinates set CtlTop=" & fltttop & ",CtlLeft=" & fltlleft & ",CtlVisible=" & blnsta & ",CtlWidth=" & fltwd & ",CtlHeight= " & flthgt & " where Qid=" & gintqid & " and CtlType='" & strctnm & "' and CtlName='" & strcontlname & "'", con)
        cmdcoordtbl.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Puts the score for the chosen level into txtScore. The level scores come as
    ''' "beginner#intermediate#expert". Example: "1#2#3" with Intermediate selected gives 2. An
    ''' empty string, or one with no '#', gives 1 for every level. When a '#' is present, three
    ''' parts are expected.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim strdifflevel, strarr() As String
        Dim intb, intint, intex As Short
        strdifflevel = modexportexam.functoret_difflevelscore()
        If strdifflevel = "" Then
            intb = 1
            intint = 1
            intex = 1
        Else
            strarr = Split(strdifflevel, "#")
            If UBound(strarr) > 0 Then
                intb = strarr(0)
                intint = strarr(1)
                intex = strarr(2)
            Else
                intb = 1
                intint = 1
                intex = 1
            End If
        End If

        If cboLevel.Text = "Beginner" Then
            txtScore.Text = intb
        Else
            If cboLevel.Text = "Intermediate" Then
                txtScore.Text = intint
            Else
                If cboLevel.Text = "Expert" Then
                    txtScore.Text = intex
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Takes a chosen configuration file and sets the picture path to the same path with ".jpg".
    ''' The split is at the first '.' anywhere in the full path. Example: C:\exams\quiz.con gives
    ''' C:\exams\quiz.jpg.
    ''' </summary>
    Private Sub butselconf_Click(sender As Object, e As EventArgs)
        Dim openfile As New OpenFileDialog()
        Dim OpenPath As String = ""
        Dim arrea() As String
        Dim strconf As String
        Dim strexhibit As String
        openfile.Filter = "Configuration Files (*.con)|*.con|Exp Files (*.exp)|*.exp|All Files (*.*)|*.*"

        openfile.InitialDirectory = My.Application.Info.DirectoryPath & "\user"
        If openfile.ShowDialog() = DialogResult.OK Then
            OpenPath = openfile.FileName
        Else
            Return
        End If
        strconf = openfile.FileName
        arrea = Split(strconf, ".")
        strexhibit = arrea(0) & ".jpg"

        txtExhibitPath.Text = strexhibit
    End Sub

    ''' <summary>
    ''' Both branches mark the key handled, so no typed character reaches the combo. With Delete
    ''' also blocked in KeyDown, the level can only change by picking from the list.
    ''' </summary>
    Private Sub cboLevel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboLevel.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboLevel_KeyDown(sender As Object, e As KeyEventArgs) Handles cboLevel.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cboLevel: every typed key is swallowed.
    ''' </summary>
    Private Sub cboCategory_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboCategory.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each category change reloads the subcategory list from the server.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged
        procto_listsubcategory()
    End Sub

    ''' <summary>
    ''' Asks the server (op "20") for the subcategories of the selected category. A reply of "1"
    ''' empties the list. Any other reply, or "" after an exception, goes to fill_subcategory.
    ''' Without a network the list is left as it was.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strmessage, strsubcategories, strop, strbatch As String
        strsubcategories = ""
        strbatch = cboCategory.Text
        strop = "20"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & Net.WebUtility.UrlEncode(strbatch)

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd

                strsubcategories = strmessage
                If strmessage = "1" Then
                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    reader.Close()
                    datastream.Close()
                    response.Close()

                    Return
                End If


                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        fill_subcategory(strsubcategories)

    End Sub

    ''' <summary>
    ''' Replaces the subcategory list with the names in the reply and selects the first. The last
    ''' piece after splitting is skipped, so each name is expected to end with '#'. A reply with no
    ''' '#' at all counts as one name. Example: "Algebra#Geometry#" gives two items.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)

        Dim strsubcats() As String
        Dim n As Integer
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        n = 0
        If strcategory <> "" Then
            strsubcats = Split(strcategory, "#")
            If UBound(strsubcats) > 0 Then
                For n = 0 To UBound(strsubcats) - 1

                    cbosubcategory.Items.Add(strsubcats(n))

                Next
            ElseIf UBound(strsubcats) = 0 Then
                cbosubcategory.Items.Add(strsubcats(0))
            End If

            If cbosubcategory.Items.Count > 0 Then
                cbosubcategory.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule as cboLevel: typing is swallowed, so subcategories are only picked from the list.
    ''' </summary>
    Private Sub cbosubcategory_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubcategory.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubcategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Asks the server (op "4") for the category list and passes it to fill_category. A reply of
    ''' "1" shows a message and adds nothing. After an exception, fill_category gets "" and only
    ''' reselects any existing first item.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strop, strmessage, strcategory As String
        strop = "4"
        strcategory = ""
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                strcategory = strmessage
                If strmessage = "1" Then
                    MsgBox("No categories found")
                    reader.Close()
                    datastream.Close()
                    response.Close()
                    Return
                End If


                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        fill_category(strcategory)

    End Sub

    ''' <summary>
    ''' Appends the category names with the same '#' rule as fill_subcategory. It does not clear the
    ''' list, so callers clear Items first. Selecting index 0 fires the subcategory reload.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)

        Dim strcats() As String
        Dim n As Integer
        n = 0
        If strcategory <> "" Then
            strcats = Split(strcategory, "#")
            If UBound(strcats) > 0 Then
                For n = 0 To UBound(strcats) - 1

                    cboCategory.Items.Add(strcats(n))

                Next
            ElseIf UBound(strcats) = 0 Then
                cboCategory.Items.Add(strcats(0))

            End If
        End If

        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Positions on the last real entry of gstrqids. Example: "1#15", "2#22", "3#30", "" has UBound
    ''' 3, so entry 2 is read, giving curqind 3 and gintqid 30.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim t As Integer
        Dim strqidarr() As String
        Dim strq As String
        Dim intpos As Short
        Dim ubstart As Integer = 0
        If UBound(gstrqids) > 0 Then
            ubstart = UBound(gstrqids) - 1
            strq = gstrqids(ubstart)
            strqidarr = Split(strq, "#")
            intpos = strqidarr(0)
            t = strqidarr(1)
            curqind = intpos
            gintqid = t
        End If
    End Sub

    ''' <summary>
    ''' Asks the server (op "9") for the ids of this question type and stores the reply in
    ''' strtmpquesids. "1" is stored as "". Without a network, or after an exception, strtmpquesids
    ''' keeps its previous value.
    ''' </summary>
    Private Sub fetchtotnumofques()
        Dim strop, strmessage As String
        strop = "9"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qtype=" & gstrqtype & "&as=" & gstrmode

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                strtmpquesids = strmessage
                If strmessage = "1" Then
                    strtmpquesids = ""
                    reader.Close()
                    datastream.Close()
                    response.Close()
                    Return
                End If


                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the server's op "6" reply as the next question id, unchanged. It returns "" without
    ''' a network or after an exception.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim strop, strmessage, strqid As String
        strop = "6"
        strqid = ""
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                strqid = strmessage
                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return (strqid)
    End Function

    ''' <summary>
    ''' Sends the question id with op "8". Replies "1", "2" and "3" show a message. Only "4" leads
    ''' on to downloading Question.xml into strtmpques.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Integer)
        Dim strop, strmessage As String
        strop = "8"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & shcurqid & "&as=" & gstrmode

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                strquesdet = strmessage

                If strmessage = "1" Then
                    MsgBox("QId not found")
                    Return
                Else
                    If strmessage = "2" Then
                        MsgBox("could not fetch category name")
                        Return
                    Else
                        If strmessage = "3" Then
                            MsgBox("could not fetch answers")
                            Return
                        Else
                            If strmessage = "4" Then
                                reader.Close()
                                datastream.Close()
                                response.Close()
                                procto_download_quesdetfile()
                                Return
                            End If
                        End If
                    End If
                End If

                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads Question.xml from the user's folder on the server, named "User" + candidate id
    ''' (mode "1") or admin id (mode "2") + "_" + exam folder. It reads the first nine child values
    ''' of the root element into strtmpques.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim strlocalfile, strserverfilepath, strapppath As String
        Dim intcnt, intrepeatcnt As Integer
        Dim strbasicfolpath As String = ""
        intcnt = 0
        intrepeatcnt = 0

        If gstrmode = "1" Then
            strbasicfolpath = "User" & gstrcandid & "_" & gfoldername

        Else
            If gstrmode = "2" Then
                strbasicfolpath = "User" & gstradminid & "_" & gfoldername
            End If
        End If
        strserverfilepath = gserverurl & "/" & strbasicfolpath & "/" & "Question.xml"


        strlocalfile = App_path() & "\Question.xml"

        strapppath = App_path() & "/"

        ' The old local copy is deleted first because GetFile opens with OpenOrCreate, which would
        ' leave stale trailing bytes behind a shorter new file.
        If checkfor_fileexists(strlocalfile) Then
            procto_delete_file(strlocalfile)
        End If
        ' download the file now

        If NetworkInterface.GetIsNetworkAvailable() Then

            If GetFile(strserverfilepath, strlocalfile) = True Then
                Dim xdoc As New XmlDocument
                Dim xnodelist As XmlNodeList
                ' With no resolver, XmlDocument does not fetch external DTDs or entities
                ' referenced by the downloaded file.
                xdoc.XmlResolver = Nothing
                xdoc.Load(strlocalfile)
                ' Relative to the document, "Question" selects the root element when it has that
                ' name.
                xnodelist = xdoc.SelectNodes("Question")
                For Each nod As XmlNode In xnodelist
                    intrepeatcnt = nod.ChildNodes.Count
                    intcnt = 0
                    ' Reads children 0 to 8, so the root must have at least nine child elements.
                    ' The values land in the order PopulatequestionandAnswer expects.
                    Do While intcnt <= 8
                        strtmpques(UBound(strtmpques)) = nod.ChildNodes.Item(intcnt).InnerText()
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)

                        intcnt = intcnt + 1
                    Loop
                Next

            End If


        End If

    End Sub

    ''' <summary>
    ''' Downloads one picture from the user's server folder into the application folder under the
    ''' same name. It first replaces any existing local copy.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim strlocalfile, strserverfilepath As String
        Dim strbasicfolpath As String = ""

        If gstrmode = "1" Then
            strbasicfolpath = "User" & gstrcandid & "_" & gfoldername

        Else
            If gstrmode = "2" Then
                strbasicfolpath = "User" & gstradminid & "_" & gfoldername
            End If
        End If
        strserverfilepath = gserverurl & "/" & strbasicfolpath & "/" & strexhibitpath
        strlocalfile = App_path() & "\" & strexhibitpath

        ' Refuses any name that would resolve outside the application folder. Example: "..\x.jpg"
        ' does not download.
        If is_inside_folder(strlocalfile, App_path() & "\") = False Then
            Return
        End If

        If checkfor_fileexists(strlocalfile) Then
            procto_delete_file(strlocalfile)
        End If

        If NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverfilepath, strlocalfile)

        End If

    End Sub

    ''' <summary>
    ''' Compares fully resolved paths, so ".." segments are applied before the check. A trailing
    ''' separator is added to the folder so that C:\app2\x does not count as inside C:\app. The
    ''' comparison ignores case, and any path error returns False.
    ''' </summary>
    Private Function is_inside_folder(ByVal strfname As String, ByVal strfolder As String) As Boolean
        Try
            Dim strbase As String = Path.GetFullPath(strfolder)
            If Not strbase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                strbase = strbase & Path.DirectorySeparatorChar
            End If
            Return Path.GetFullPath(strfname).StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim boolexistingfile As Boolean
        If System.IO.File.Exists(strfname) Then
            boolexistingfile = True
        End If
        Return (boolexistingfile)
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Downloads a URL into a local file and returns True, or False on any exception. The whole
    ''' response is read into memory first, then written in one go.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

        Dim MyRequest As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Dim MyResponse As HttpWebResponse = Nothing
        Dim MyStreamWriter As FileStream = Nothing
        Try
            MyResponse = CType(MyRequest.GetResponse(), HttpWebResponse)
            Dim MyStream As Stream = MyResponse.GetResponseStream()
            ' A bound of 20000000 gives 20,000,001 bytes. Content longer than that is cut at the
            ' buffer size, since reading stops when the buffer is full.
            Dim bytBuffer(20000000) As Byte  'size 20 MB
            Dim intLength As Integer = bytBuffer.Length
            Dim offset As Integer = 0
            Do While intLength > 0
                Dim read As Integer = MyStream.Read(bytBuffer, offset, intLength)
                If read = 0 Then Exit Do
                offset += read
                intLength -= read
            Loop
            ' OpenOrCreate does not truncate an existing file, which is why both callers delete
            ' the target before downloading.
            MyStreamWriter = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            MyStreamWriter.Write(bytBuffer, 0, offset)
            MyStream.Close()
            MyStreamWriter.Close()
            Return True

        Catch ex As Exception

            Return False

        Finally
            If MyStreamWriter IsNot Nothing Then MyStreamWriter.Close()
            If MyResponse IsNot Nothing Then MyResponse.Close()
        End Try

    End Function

    ''' <summary>
    ''' Fills the entered-by and edited-by labels. A value with '#' is looked up as an admin or
    ''' author name by id. A lookup error ("No Record Found") shows as None. A plain value is shown
    ''' as it is, with "NA" shown as None. An empty value leaves the label unchanged.
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        ' Check if the string returned anything ,then strenteredby is identified as "name" if the string has only one element  else if the string has any # then name is identified as a admin or author and the id number
        Dim strenter() As String
        Dim streditby() As String
        Dim intstradminid As Integer
        Dim intstrauthori As Integer

        If strenteredby <> "" Then
            strenter = Split(strenteredby, "#")
            If UBound(strenter) > 0 Then  ' This indicates the string has # (admin#2 or author#1)
                If strenter(0) = "Admin" Then
                    intstradminid = strenter(1)
                    fetch_adminnameforid(intstradminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname

                ElseIf strenter(0) = "Author" Then
                    intstrauthori = strenter(1)
                    fetch_authnameforid(intstrauthori)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & strauthname
                End If

            Else   ' This condition indicates the text of enteredby has only name hence display text as it is (It can be none/NA)                
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If
                lblenteredby.Text = "Entered By: " & strenteredby
            End If
        End If

        If streditedby <> "" Then
            streditby = Split(streditedby, "#")
            If UBound(streditby) > 0 Then  ' This indicates the string has # (admin#2 or author#1)
                If streditby(0) = "Admin" Then
                    intstradminid = streditby(1)
                    fetch_adminnameforid(intstradminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lbleditedby.Text = "Last Edited By: " & stradminname

                ElseIf streditby(0) = "Author" Then
                    intstrauthori = streditby(1)
                    fetch_authnameforid(intstrauthori)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " & strauthname
                End If

            Else   ' This condition indicates the text of editedby has only name hence display text as it is (It can be none/NA)                
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " & streditedby
            End If
        End If


    End Sub

    ''' <summary>
    ''' Looks up an admin name with op "7" on AuthorCreatedb.php and takes the whole reply as the
    ''' name. An exception sets "No Record Found". Without a network, stradminname keeps its
    ''' previous value.
    ''' </summary>
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)
        Dim strop, strmessage As String
        strop = "7"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&adminid=" & intadminid

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                stradminname = strmessage
                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            stradminname = "No Record Found"
        End Try
    End Sub

    ''' <summary>
    ''' Looks up an author name the same way with op "8". An exception sets "No Record Found", and
    ''' without a network strauthname keeps its previous value.
    ''' </summary>
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        Dim strop, strmessage As String
        strop = "8"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&authorid=" & intauthid

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                strauthname = strmessage
                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            strauthname = "No Record Found"
        End Try
    End Sub

    ''' <summary>
    ''' Sends the current id with op "11" before an insert at that position. Replies "1" and "2"
    ''' show the server's reorder failure messages, and "3" returns silently.
    ''' </summary>
    Private Sub proctosend_qidfor_insert()
        Dim strop, strmessage As String
        strop = "11"

        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd

                If strmessage = "1" Then
                    MsgBox("Could not reorder question table")
                    Return
                Else
                    If strmessage = "2" Then
                        MsgBox("Could not reorder answer table")
                        Return
                    Else
                        If strmessage = "3" Then
                            Return
                        End If
                    End If
                End If

                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Saves the question typed in insert mode. After validation it takes the id from lblqid,
    ''' escapes the text as the add path does, and sends it with op "14". The local answer and
    ''' layout rows are then written whatever the server replied.
    ''' </summary>
    Private Sub procto_insert_question()
        Dim strques As String = ""
        Dim strexhibitpath As String = ""
        Dim strexplnfilepath As String
        Dim difflvl As String
        Dim cat As String = ""
        Dim subcat As String = ""
        strexmessage = ""

        If validatedata() = False Then
            Return
        End If
        gintqid = CInt(lblqid.Text)

        difflvl = fetchdifflevel()
        cat = difflvl
        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)
        If txtexpln.Text = "" Then
            strexplnfilepath = "NA"
        ElseIf txtexpln.Text = "Click here to add explanation" Then
            strexplnfilepath = "NA"
        Else
            strexplnfilepath = Replace(txtexpln.Text, "'", "''")
        End If

        strexplnfilepath = replace_doublequotes(strexplnfilepath)

        strques = Replace(txtquestion.Text, "'", "''")

        strques = replace_doublequotes(strques)

        cat = cboCategory.Text
        subcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        Insert_question_detailsto_server(strques, difflvl, strexhibitpath, strexplnfilepath, cat, subcat)
        procto_insertanstable()
        procto_insertcoordtable()
    End Sub

    ''' <summary>
    ''' Posts the question with op "14" and startqid = gintqid. Replies are handled like the update:
    ''' "3" uploads the picture and reports the result, while "1", "2" and "4" show a message.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop, strgrade, strsubqtype As String
        Dim strmessage As String
        strop = "14"
        strsubqtype = "NA"
        strgrade = txtScore.Text
        strexmessage = "" 'immediately after the file is copied, this is displayed,file copy error or success

        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&startqid=" & gintqid & "&as=" & gstrmode & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd

                If strmessage = "1" Then
                    MsgBox("Could not enter question")
                    Return
                Else
                    If strmessage = "2" Then
                        MsgBox("Could not enter one of the answer option")
                        Return
                    Else
                        If strmessage = "3" Then
                            proctoupload_exhibit(strexhibitpath)
                            If strexmessage = "" Then
                                MsgBox("Inserted successfully")
                                Return
                            Else
                                If strexmessage <> "" Then
                                    MsgBox("Question inserted, could not upload exhibit/audio/video file")
                                    Return
                                End If
                            End If
                        Else
                            If strmessage = "4" Then
                                MsgBox("Category not found")
                                Return
                            End If
                        End If
                    End If
                End If

                reader.Close()
                datastream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Posts a new question with op "5". No id is sent, unlike the update and insert posts. Reply
    ''' "3" sets blnquessaved and uploads the picture, while "1" and "2" show a message. Any other
    ''' reply shows nothing.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strdifflvl As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop, strgrade, strsubqtype As String
        Dim strmessage As String
        strsubqtype = "NA"
        strop = "5"
        strgrade = txtScore.Text
        ' Reset before anything else, so no network, an exception or any reply other than "3"
        ' leaves it False and stops procto_insert_tables.
        blnquessaved = False
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & Net.WebUtility.UrlEncode(strques) & "&difflevel=" & strdifflvl & "&qtype=" & gstrqtype & "&exhibit=" & Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & Net.WebUtility.UrlEncode(strgrade) & "&catid=" & Net.WebUtility.UrlEncode(strcat) & "&expln=" & Net.WebUtility.UrlEncode(strexpln) & "&as=" & gstrmode & "&subcatid=" & Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                strmessage = reader.ReadToEnd
                reader.Close()
                datastream.Close()
                response.Close()

                If strmessage = "1" Then
                    MsgBox("Could not enter question")
                    Return
                Else
                    If strmessage = "2" Then
                        MsgBox("Could not enter one of the answer option")
                        Return
                    Else
                        If strmessage = "3" Then
                            blnquessaved = True
                            proctoupload_exhibit(strexhibitpath)
                            If strexmessage = "" Then
                                MsgBox("Question added successfully")
                                Cursor = Cursors.Default
                                Return
                            Else
                                If strexmessage <> "" Then
                                    MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login")
                                    Cursor = Cursors.Default
                                    Return
                                End If
                            End If

                        End If
                    End If
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the server's op "2" count from AuthorExamPreview.php. A non-numeric reply makes CInt
    ''' throw, which shows the message and returns 0. No network also returns 0.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strop As String
        Dim intnumques As Integer = 0
        strop = "2"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamPreview.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                Dim ssreturn As String = reader.ReadToEnd

                intnumques = CInt(ssreturn)

                fetch_totalques = intnumques

                reader.Close()
                datastream.Close()
                response.Close()


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns whether gintqid appears in gstrqids. curqind is set to each entry's serial while
    ''' scanning, so on a hit it points at that question. On a miss it is the last entry's serial.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim intdropdown_ctrl As Integer
        Dim boolexists As Boolean = False
        Dim strq() As String
        Dim intqid As Integer

        For intdropdown_ctrl = 0 To UBound(gstrqids) - 1
            strq = Split(gstrqids(intdropdown_ctrl), "#")
            curqind = strq(0)
            intqid = strq(1)

            If intqid = gintqid Then
                boolexists = True
                Exit For
            End If
        Next
        Return (boolexists)
    End Function

    ''' <summary>
    ''' Returns whether any entry has serial curqind. gintqid is set to each entry's id while
    ''' scanning, so on a hit it is that question's id. On a miss it is the last entry's id.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim intdropdown_ctrl As Integer
        Dim boolexists As Boolean = False
        Dim strq() As String
        Dim intqindex As Integer

        For intdropdown_ctrl = 0 To UBound(gstrqids) - 1
            strq = Split(gstrqids(intdropdown_ctrl), "#")
            intqindex = strq(0)
            gintqid = strq(1)

            If intqindex = curqind Then
                boolexists = True
                Exit For
            End If
        Next
        Return (boolexists)
    End Function

    ''' <summary>
    ''' Uploads each part of "main#background" separately, skipping parts that are "" or "NA". A
    ''' path with no '#' is uploaded whole under the same rule.
    ''' </summary>
    Private Sub proctoupload_exhibit(ByVal strexhibitpath As String)
        Dim bgStr(), strexh, strbgimgpath As String
        strexh = ""
        bgStr = Split(strexhibitpath, "#")
        If UBound(bgStr) > 0 Then
            strexh = bgStr(0)
            strbgimgpath = bgStr(1)
            If strexh <> "" And strexh <> "NA" Then
                upload_exhibit_toftpserver(strexh)
            End If
            If strbgimgpath <> "" And strbgimgpath <> "NA" Then
                upload_exhibit_toftpserver(strbgimgpath)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath)
            End If

        End If
    End Sub

    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)
        Dim intcnt As Integer = 0
        Dim blncheckfile As Boolean = False
        Dim strimgpath As String
        strexmessage = ""
        modexportexam.checkfor_ftploginfile()
ext1:
        If blncheckfile = True Then
            Dim objftplogin As New frmftplogin()
            objftplogin.ShowDialog()
            blncheckfile = False
            intcnt = intcnt + 1
        End If
        Cursor = Cursors.WaitCursor

        Dim strserver As String

        strserver = modexportexam.functoretfinalftppath()

        Dim uploadFilePath, uploadFTPath As String

        strimgpath = ""
        If gstrmode = "1" Then
            strimgpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strimgpath = "User" & gstradminid & "_" & gfoldername
        End If

        uploadFilePath = My.Application.Info.DirectoryPath & "\" & strexhibitpath
        uploadFTPath = strexhibitpath

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

            Dim ftprequest As FtpWebRequest
            ' create request and upload to server
            ftprequest = WebRequest.Create(strserver & "/" & strimgpath & "/" & uploadFTPath)
            ftprequest.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
            ' EnableSsl makes FtpWebRequest use explicit TLS on the FTP connection.
            ftprequest.EnableSsl = True

            ftprequest.Method = WebRequestMethods.Ftp.UploadFile

            Dim uploadFile = File.ReadAllBytes(uploadFilePath)

            Dim requestStream = ftprequest.GetRequestStream
            requestStream.Write(uploadFile, 0, uploadFile.Length)
            requestStream.Close()
            requestStream.Dispose()

            strexmessage = ""

            Cursor = Cursors.Default ' cursor is made default to normal after the file is uploaded
        Catch ew As WebException
            Dim strerr As String
            strerr = ew.Message
            strexmessage = strerr
            ' Example: the first 530 has intcnt 0, so a login dialog opens and intcnt becomes 1.
            ' After the third dialog intcnt is 3, so the next 530 shows "Login failed or canceled"
            ' and clears the cancel flag.
            If strerr.Contains("(530)") Then
                If intcnt < 3 And gblnftplogincancel = False Then
                    blncheckfile = True
                    GoTo ext1
                Else
                    MsgBox("Login failed or canceled")
                    blncheckfile = False
                    gblnftplogincancel = False
                    Cursor = Cursors.Default
                End If
            Else
                Cursor = Cursors.Default
            End If

        End Try

    End Sub


    ''' <summary>
    ''' Asks the server with op "10" to delete gintqid. Replies "1" to "4" name the step that
    ''' failed, and "5" reports success. The caller blanks the form and refreshes the table whatever
    ''' the reply was.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim strop As String
        Dim tmpintmessage As String
        strop = "10"

        Try

            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3

                ' Create a Web Request 
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim bytes As Byte()
                Dim datastream As Stream = Nothing
                Dim strpostdata As String = ""

                requri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = HttpWebRequest.Create(requri)
                strpostdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode

                ' Convert the posting string to a byte array
                bytes = System.Text.Encoding.UTF8.GetBytes(strpostdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                datastream = request.GetRequestStream
                datastream.Write(bytes, 0, bytes.Length)
                datastream.Close()

                Dim response As WebResponse
                response = request.GetResponse()
                datastream = response.GetResponseStream()
                Dim reader As New StreamReader(datastream)

                tmpintmessage = reader.ReadToEnd
                reader.Close()
                datastream.Close()
                response.Close()
                If tmpintmessage = "1" Then
                    MsgBox("Could not delete data from Questions table")
                    Return
                Else
                    If tmpintmessage = "2" Then
                        MsgBox("Could not reorder Questions table")
                        Return
                    Else
                        If tmpintmessage = "3" Then
                            MsgBox("Could not delete data from answers table")
                            Return
                        Else
                            If tmpintmessage = "4" Then
                                MsgBox("Could not reorder answers table")
                                Return
                            Else
                                If tmpintmessage = "5" Then
                                    MsgBox("Question deleted successfully")
                                    Return
                                End If
                            End If
                        End If
                    End If
                End If


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
End Class
