' Sets up the content viewer form. On load it shows the banner, hides the viewer controls, picks
' main-test or sub-test mode and fills the tvwnotes tree from Tbl_Notes_Category and Tbl_Notes
' over the shared connection con. It also caches each note's content, title and type in strcontarr
' so that showing a note needs no further query. procto_displaynotes then sends the current
' strnotestype and strnotesvalue to one viewer, such as the PDF control, the web browser or the
' media player. When the user closes the form, it saves viewed and bookmark state, logs the
' candidate out, releases the viewers and exits the application.
Imports System.Data.OleDb

Imports System.IO
Imports System.IO.File

Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so its events can be bound with Handles clauses. Both close routines
    ''' test it for Nothing before using it.
    ''' </summary>
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer

    ''' <summary>
    ''' The banner and the hidden viewers come first, then the mode, then the tree. "st" sets blnsel
    ''' True and "mt" sets it False. Any other result leaves blnsel unchanged and, outside the demo
    ''' path, adds no tree nodes.
    ''' </summary>
    Private Sub frmcontent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strtestmode As String

        Call procto_addlogo()
        Call procto_invisctls()
        ' Same purple that marks viewed nodes in the tree, so this label matches them.
        lblviewedgreen.ForeColor = Color.FromArgb(85, 26, 139)
        strtestmode = functoret_mainorsubtest()
        'blnsel becomes true only for subtest
        If strtestmode = "st" Then
            blnsel = True
        ElseIf strtestmode = "mt" Then
            blnsel = False
        End If
        'initally add the levels to the tree view
        If gstrexampath = "Demo_Ellerix_27-09-21" Then
            ' One fixed exam path value loads the demo lessons and skips the candidate status
            ' update.
            Call add_demolessons_totreeview()
        Else
            ' Outside the demo, lesson status is updated before the tree is built.
            Call update_candidate_lessons_status()
            If strtestmode = "mt" Then
                Call add_levelsto_treeview()
            ElseIf strtestmode = "st" Then
                Call add_sublessonsto_treeview()
            End If
        End If

        TextBox1.SelectionStart = 0
        Call procto_setdefscreenlayout()
    End Sub
    ''' <summary>
    ''' Tag keeps the full-screen image path and the same file is loaded into picfullscreen. Load
    ''' throws if fullscreen.jpg is missing from the application folder.
    ''' </summary>
    Private Sub procto_setdefscreenlayout()
        picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
        picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))
        ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
        Call proctosetdefvalues()
    End Sub
    ''' <summary>
    ''' Returns the content area to its idle state: every viewer is stopped and hidden, and
    ''' lblcontext fills the area with the supported-formats message.
    ''' </summary>
    Private Sub procto_invisctls()
        If Not AxWindowsMediaPlayer1 Is Nothing Then
            AxWindowsMediaPlayer1.Visible = False
            AxWindowsMediaPlayer1.close()
        End If
        ' stop is invoked as a script function on the current page, then navigating to about:blank
        ' unloads that page.
        If Not webcontent.Document Is Nothing Then
            webcontent.Document.InvokeScript("stop")
            webcontent.Navigate("about:blank")
            webcontent.Navigate("")
        End If
        If Not pdfvwcontent Is Nothing Then
            pdfvwcontent.Visible = False
            pdfvwcontent.Unload()
        End If
        rtbcontent.Visible = False
        webcontent.Visible = False
        lblcontext.Visible = True
        lblcontext.Text = "The contents section supports various kinds of file formats. These include reading from remote URL, text, html, PDF, image, video, and YouTube content. Please note that Office files such as MS WORD open in their default applications in a separate window."
        lblcontext.Dock = DockStyle.Fill
        piccontent.Visible = False
    End Sub
    ''' <summary>
    ''' A custombanner.png in the application folder takes precedence and is stretched to the box.
    ''' Otherwise banner.png is shown at its own size, and Image.FromFile throws if that file is
    ''' missing too.
    ''' </summary>
    Private Sub procto_addlogo()
        Dim strappdir As String

        strappdir = My.Application.Info.DirectoryPath
        If IO.File.Exists(strappdir & "\custombanner.png") Then
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(strappdir & "\custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = Image.FromFile(IO.Path.GetFullPath(strappdir & "\banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.AutoSize
        End If

    End Sub

    ''' <summary>
    ''' Builds a tree up to four levels deep. L1 categories are headed "I.", "II.". Under each come
    ''' its direct notes as "i)", then L2 categories lettered "A.", "B.". Each letter holds its own
    ''' notes as "i)", followed by L3 categories numbered "1.", "2.", each with notes "i)". Each
    ''' note is also cached in strcontarr.
    ''' </summary>
    Private Sub add_levelsto_treeview()

        Dim ds As System.Data.OleDb.OleDbDataAdapter
        Dim l1_dt, l2_dt As New DataTable
        Dim catnode As String
        Dim catnode1, l2node, l3node, l4node As System.Windows.Forms.TreeNode
        Dim l1type, l2type, l3type As String
        Dim dt As New DataTable
        Dim l1id, l2id, l3id As String
        Dim l1catname, l2catname As String
        Dim notescont As String
        Dim notestype As String
        Dim bookmarked, viewed As Boolean
        Dim ocmd As System.Data.OleDb.OleDbCommand
        Dim child_cnt As Integer
        Dim notestitle As String
        Dim roman_no As String
        Dim l1catrownum As Integer = 1
        Dim l2catrownum As Integer = 1
        Dim l3catrownum As Integer = 1
        Dim l2notescnt, lnum As Integer
        Dim childnode As System.Windows.Forms.TreeNode

        Dim chnum As Integer
        'Define the node category types
        l1type = "L1"
        l2type = "L2"
        l3type = "L3"
        'Get the lavel1 categories and add to the treeview
        ReDim strcontarr(0)
        ' strcontarr starts with one empty slot. Each cached note fills the last slot and then
        ' grows the array by one, so the final element is always empty.
        ocmd = New System.Data.OleDb.OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & l1type & "'", con)
        ds = New System.Data.OleDb.OleDbDataAdapter(ocmd)
        ds.Fill(dtnodedtls)
        For Each r1 As System.Data.DataRow In dtnodedtls.Rows
            child_cnt = 0
            l2catrownum = 1
            l3catrownum = 1
            l2notescnt = 1
            ' chnum is the character code of the next L2 letter: 65 gives "A" and 66 gives "B". It
            ' restarts, together with lnum and the note counters, for each L1 category.
            chnum = 65
            lnum = 1
            l1catname = r1("notes_catname")
            'generate children for the l1 parent as roman numerals
            roman_no = ToRoman(l1catrownum)
            catnode = roman_no & ". " & l1catname
            l1id = r1("notes_ind")
            catnode1 = tvwnotes.Nodes.Add(catnode)
            catnode1.Tag = l1catname
            ' Only the first three entries at each level stay enabled. The fourth L1 category,
            ' "IV. name", gets Tag "disablenode" and dark grey text. The same cut-off applies to
            ' notes, letters and numbered categories below.
            If l1catrownum > 3 Then
                catnode1.Tag = "disablenode"
                catnode1.ForeColor = System.Drawing.Color.DarkGray
            End If
            ' OleDbDataAdapter.Fill appends rows, so each reused table is cleared before it is
            ' refilled. Without this, rows from the previous category would be added again.
            l1_dt.Rows.Clear()
            'Get the level2 category types
            ocmd = New System.Data.OleDb.OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & l2type & "'" & " and l1id=?", con)
            ocmd.Parameters.AddWithValue("?", l1id)
            ds = New System.Data.OleDb.OleDbDataAdapter(ocmd)
            ds.Fill(l1_dt)
            'Add the level2 notes/contents which doesnt have any level2 categories
            dt.Rows.Clear()
            ' Fetches every note of this L1 category. The loop keeps only rows whose l2id and l3id
            ' are both "NA", which are the notes attached directly to the L1 node.
            ocmd = New System.Data.OleDb.OleDbCommand("select * from Tbl_Notes where l1id=?", con)
            ocmd.Parameters.AddWithValue("?", l1id)
            ds = New System.Data.OleDb.OleDbDataAdapter(ocmd)
            ds.Fill(dt)
            For Each r2 As System.Data.DataRow In dt.Rows
                l2id = r2("l2id")
                l3id = r2("l3id")
                notescont = r2("notes_cont")
                notestype = r2("notes_type")
                bookmarked = r2("bookmarked")
                viewed = r2("viewed")
                notestitle = r2("notes_title")
                If l2id = "NA" And l3id = "NA" Then
                    'Generate the roma numerals for the notes and add to the category node
                    roman_no = ToRoman(l2catrownum)
                    catnode = roman_no.ToLower & ") " & notestitle
                    childnode = catnode1.Nodes.Add(catnode)
                    childnode.Tag = notestitle
                    If l2catrownum > 3 Then
                        childnode.Tag = "disablenode"
                        childnode.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    'Add the notes through variable approach and store the information for later use notes_type
                    strcontarr(UBound(strcontarr)) = l1catname & "#" & notestitle & "#" & notescont & "#" & notestype
                    ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                    child_cnt = child_cnt + 1
                    If bookmarked = True Then
                        childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                    End If
                    If viewed = True Then
                        childnode.ForeColor = Color.FromArgb(85, 26, 139)
                    End If
                    l2catrownum = l2catrownum + 1
                End If
            Next
            'Add category and contents from level3
            For Each r2 As System.Data.DataRow In l1_dt.Rows
                l2_dt.Rows.Clear()
                child_cnt = 0
                l2notescnt = 1
                lnum = 1
                dt.Rows.Clear()
                ' l1catname is reused for the L2 name, so notes cached under a letter node carry
                ' the L2 name as their first field.
                l1catname = r2("notes_catname")
                ' ChrW turns the counter into a letter: 65 gives "A. name". chnum above 67 means
                ' the letter D or later, and those nodes are disabled below.
                roman_no = Convert.ToString(ChrW(chnum)).ToUpper
                catnode = roman_no & ". " & l1catname
                l2id = r2("notes_ind")
                l2node = catnode1.Nodes.Add(catnode)
                l2node.Tag = l1catname
                If chnum > 67 Then
                    l2node.Tag = "disablenode"
                    l2node.ForeColor = System.Drawing.Color.DarkGray
                End If
                'Add the notes/contents if it doesnt have level3
                ocmd = New System.Data.OleDb.OleDbCommand("select * from Tbl_Notes where l1id=?" & " and l2id=?", con)
                ocmd.Parameters.AddWithValue("?", l1id)
                ocmd.Parameters.AddWithValue("?", l2id)
                ds = New System.Data.OleDb.OleDbDataAdapter(ocmd)
                ds.Fill(dt)
                For Each r3 As System.Data.DataRow In dt.Rows
                    ' l2id is overwritten from each row, but the query filtered on it, so the L3
                    ' queries below still see the same value.
                    l2id = r3("l2id")
                    l3id = r3("l3id")
                    notescont = r3("notes_cont")
                    notestype = r3("notes_type")
                    bookmarked = r3("bookmarked")
                    viewed = r3("viewed")
                    notestitle = r3("notes_title")
                    If l3id = "NA" Then
                        'Generate the roma numerals for the notes and add to the category node
                        roman_no = ToRoman(l2notescnt)
                        catnode = roman_no.ToLower & ") " & notestitle
                        l3node = l2node.Nodes.Add(catnode)
                        l3node.Tag = notestitle
                        If l2notescnt > 3 Then
                            l3node.Tag = "disablenode"
                            l3node.ForeColor = System.Drawing.Color.DarkGray
                        End If
                        'Add the notes/contents through variable to avoid look up costly operation
                        strcontarr(UBound(strcontarr)) = l1catname & "#" & notestitle & "#" & notescont & "#" & notestype
                        ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                        child_cnt = child_cnt + 1
                        If bookmarked = True Then
                            l3node.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        End If
                        If viewed = True Then
                            l3node.ForeColor = Color.FromArgb(85, 26, 139)
                        End If
                        l2notescnt = l2notescnt + 1
                    End If

                Next
                ' Retrieve the level3 categories
                ocmd = New System.Data.OleDb.OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & l3type & "'" & " and l1id=?" & " and l2id=?", con)
                ocmd.Parameters.AddWithValue("?", l1id)
                ocmd.Parameters.AddWithValue("?", l2id)
                ds = New System.Data.OleDb.OleDbDataAdapter(ocmd)
                ds.Fill(l2_dt)
                'add the levels and its notes/contents to the category node
                For Each r3 As System.Data.DataRow In l2_dt.Rows
                    child_cnt = 0
                    l3catrownum = 1
                    dt.Rows.Clear()
                    l2catname = r3("notes_catname")
                    l3id = r3("notes_ind")
                    ' L3 categories use plain digits, for example "2. name". lnum counts them
                    ' within one letter node.
                    catnode = lnum & ". " & l2catname
                    l3node = l2node.Nodes.Add(catnode)
                    l3node.Tag = l2catname
                    If lnum > 3 Then
                        l3node.Tag = "disablenode"
                        l3node.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    ocmd = New System.Data.OleDb.OleDbCommand("select * from Tbl_Notes where l1id=?" & " and l2id=? and l3id=?", con)
                    ocmd.Parameters.AddWithValue("?", l1id)
                    ocmd.Parameters.AddWithValue("?", l2id)
                    ocmd.Parameters.AddWithValue("?", l3id)
                    ds = New System.Data.OleDb.OleDbDataAdapter(ocmd)
                    ds.Fill(dt)
                    For Each r4 As System.Data.DataRow In dt.Rows
                        l2id = r4("l2id")
                        l3id = r4("l3id")
                        notescont = r4("notes_cont")
                        notestype = r4("notes_type")
                        bookmarked = r4("bookmarked")
                        viewed = r4("viewed")
                        notestitle = r4("notes_title")
                        ' l3catrownum resets for each L3 category, so its notes restart at "i)".
                        ' These entries cache l2catname, which holds the L3 category's name.
                        roman_no = ToRoman(l3catrownum)
                        catnode = roman_no.ToLower & ") " & notestitle
                        l4node = l3node.Nodes.Add(catnode)
                        l4node.Tag = notestitle
                        If l3catrownum > 3 Then
                            l4node.Tag = "disablenode"
                            l4node.ForeColor = System.Drawing.Color.DarkGray
                        End If
                        'Add the notes/contents in variables to avoid database look up cost
                        strcontarr(UBound(strcontarr)) = l2catname & "#" & notestitle & "#" & notescont & "#" & notestype
                        ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                        child_cnt = child_cnt + 1
                        If bookmarked = True Then
                            l4node.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        End If
                        If viewed = True Then
                            l4node.ForeColor = Color.FromArgb(85, 26, 139)
                        End If
                        l3catrownum = l3catrownum + 1
                    Next
                    lnum = lnum + 1
                Next
                chnum = chnum + 1
            Next
            l1catrownum = l1catrownum + 1
        Next

    End Sub

    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Releases the media player and the PDF viewer before the application exits. Unlike
    ''' procto_invisctls, it also disposes the PDF control.
    ''' </summary>
    Private Sub close_mediacontrol()
        If Not AxWindowsMediaPlayer1 Is Nothing Then
            AxWindowsMediaPlayer1.Visible = False
            AxWindowsMediaPlayer1.close()
        End If
        If Not pdfvwcontent Is Nothing Then
            pdfvwcontent.Unload()
            pdfvwcontent.Dispose()
        End If
    End Sub

    Private Sub frmcontent_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close runs the save and logout steps. Application.Exit raises FormClosing
        ' again with CloseReason.ApplicationExitCall, which matches no case, so the steps do not
        ' run twice.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Saves the viewed state of the node shown last before the candidate is logged
                ' out.
                'Update the notes viewed status
                Call update_notesviewed(previousparentnodevalue)
                'update bookmark status
                Call procto_savebookmarkedlabs()
                'log out
                Call update_candidate_loggedout()
                'resources/processes need to release before app exit command
                close_mediacontrol()
                ' The whole application exits, not just this form, and only after state is saved
                ' and the viewers are released.
                Application.Exit()
        End Select
    End Sub

    ''' <summary>
    ''' Sets control visibility through procto_visinviscontrols, then loads the current note into
    ''' the viewer that matches strnotestype. A type not listed here matches no case and nothing is
    ''' loaded. The wait cursor covers the whole load.
    ''' </summary>
    Private Sub procto_displaynotes()
        Me.Cursor = Cursors.WaitCursor
        Call procto_visinviscontrols()
        Select Case strnotestype
            Case "PDF"
                populate_pdf_typeques()
            Case "HTML"
                populate_htmltypeques()
            Case "TEXT"
                populate_textfile()
            Case "RTF"
                populate_rtffile()
            Case "DOC", "DOCX"
                populate_wordfile()
            Case "PPT"
                populate_pptfile()
            Case "MEDIA"
                populate_audio_videotypenotes()
            Case "URL"
                display_urlcontent()
            Case "IMAGE"
                display_imagecontent()
            Case "XLSX"
                populate_excelfile()
            Case "ODT", "ODS", "ODP" ' open office/libre documents
                populate_openofficefile()
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub display_urlcontent()
        Me.Cursor = Cursors.WaitCursor
        'Make the controls visible and use WebBrowser control to display URL content
        webcontent.Visible = True
        webcontent.ScriptErrorsSuppressed = True
        webcontent.Dock = DockStyle.Fill
        ' InStr returns a 1-based position, or 0 when the text is absent. Any value containing
        ' youtube.com is therefore embedded as a video instead of being navigated to.
        If InStr(strnotesvalue, "youtube.com") > 0 Then
            Call proctodisplay_youtubevideo()
        Else
            webcontent.Navigate(strnotesvalue)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes an embed page for the video into the browser instead of opening the watch page.
    ''' </summary>
    Private Sub proctodisplay_youtubevideo()
        Dim videoid As String

        videoid = strnotesvalue
        ' The meta tag asks the WebBrowser engine for its newest document mode. String.Format puts
        ' the video id into {0}.
        Const strhtml = "<html><head>" + _
                        "<meta content='IE=Edge' http-equiv='X-UA-Compatible'/>" + _
                        "<meta name='viewport' content='width=device-width, initial-scale=1'>" + _
                        "<iframe id='video' " + _
                        "style='position: absolute; top: 0;left: 0;bottom: 0;right: 0;width: 100%;height: 100%; border: none;' " + _
                        "src= 'https://www.youtube.com/embed/{0}' width='100%' height='100%' " + _
                        "frameborder='0' allowfullscreen></iframe>" + _
                        "</body></html>"
        ' The id is the text after the first "=" up to the next "&", so "watch?v=abc123&t=30"
        ' yields "abc123". The value must contain "=", or the index 1 lookup throws.
        webcontent.DocumentText = String.Format(strhtml, videoid.Split("=")(1).Split("&")(0))
    End Sub


End Class
