' Keeps the tvwnotes tree in step with the viewed and bookmarked flags in Tbl_Notes, and switches
' the form between its normal layout and a full-screen reading layout. Tree nodes are matched to
' note rows by their trimmed Tag text. check_notes_viewed and check_notes_bookmarked look each one
' up with a separate query over the shared connection con, so painting the tree costs up to two
' queries per node. The tree walkers go three levels below the roots and expand ancestors as they
' go, while tvwnotes_BeforeExpand vetoes expansion of any node tagged disablenode. Section reset
' and section repaint both key on strparentnode, and the picfullscreen Tag is the only record of
' which layout is active, read by both the click handler and the Escape handler.
Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Repaints every node one to three levels below the roots from the database. Colour comes from
    ''' the viewed flag: purple if viewed, dark gray if not viewed and tagged disablenode, black
    ''' otherwise. Font comes from the bookmark flag alone, because the bold or regular font set
    ''' afterwards replaces the one set in the viewed branch. For example, a viewed, bookmarked node
    ''' ends purple and bold, and an unviewed, unbookmarked disablenode ends dark gray and regular.
    ''' Root nodes are not restyled, and nodes deeper than three levels are not visited.
    ''' </summary>
    Private Sub resetallviewednodes()

        Dim parentNode As TreeNode 'PARENT NODE
        Dim parentvalue As String = ""
        Dim childvalue As String = ""
        Dim countsubnodes As Integer = 0


        For Each parentNode In tvwnotes.Nodes

            parentvalue = parentNode.Tag             'READ THE PARENT NODE'S VALUE
            parentvalue = Trim(parentvalue)

            For Each childnode As TreeNode In parentNode.Nodes                           '''''''''''L1 AND CHIK NODE'S '''''

                childvalue = childnode.Tag
                childvalue = Trim(childvalue)

                ' The lookup uses the trimmed Tag, and a title with no row in Tbl_Notes counts as
                ' not viewed.
                If (check_notes_viewed(childvalue) = True) Then

                    tvwnotes.BeginUpdate()
                    childnode.ForeColor = Color.FromArgb(85, 26, 139)
                    childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tvwnotes.EndUpdate()

                Else
                    tvwnotes.BeginUpdate()
                    ' This compares the untrimmed Tag, so only an exact disablenode tag gets the
                    ' gray colour.
                    If (childnode.Tag = "disablenode") = False Then
                        childnode.ForeColor = Color.Black
                    Else
                        childnode.ForeColor = Color.DarkGray
                    End If
                    childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tvwnotes.EndUpdate()
                End If


                ' A second query runs on the same title, and its font replaces the regular font
                ' set just above.
                If (check_notes_bookmarked(childvalue) = True) Then


                    tvwnotes.BeginUpdate()
                    childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                    tvwnotes.EndUpdate()

                Else
                    tvwnotes.BeginUpdate()
                    childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tvwnotes.EndUpdate()
                End If

                ' Expand on a node tagged "disablenode" is cancelled by tvwnotes_BeforeExpand,
                ' so disabled branches stay collapsed here.
                parentNode.Expand()


                '''''''''''SUB CHEKE MODE'''''''''''

                For Each schildnode As TreeNode In childnode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''''

                    ' childvalue is reused at every level; from here on it holds the grandchild's
                    ' title.
                    childvalue = schildnode.Tag
                    childvalue = Trim(childvalue)

                    If (check_notes_viewed(childvalue) = True) Then

                        tvwnotes.BeginUpdate()
                        schildnode.ForeColor = Color.FromArgb(85, 26, 139)
                        schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()

                    Else
                        tvwnotes.BeginUpdate()
                        If (schildnode.Tag = "disablenode") = False Then
                            schildnode.ForeColor = Color.Black
                        Else
                            schildnode.ForeColor = Color.DarkGray
                        End If
                        schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()
                    End If


                    If (check_notes_bookmarked(childvalue) = True) Then


                        tvwnotes.BeginUpdate()
                        schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        tvwnotes.EndUpdate()

                    Else
                        tvwnotes.BeginUpdate()
                        schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()
                    End If

                    ' Ancestors are expanded for every visited node whatever its state, so the
                    ' walk leaves open each branch down to the second level that has children,
                    ' except where BeforeExpand cancels a disablenode.
                    childnode.Expand()
                    parentNode.Expand()


                    '''''''''''''''''''SSMNUs'''''''

                    For Each kchildnode As TreeNode In schildnode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''

                        childvalue = kchildnode.Tag
                        childvalue = Trim(childvalue)

                        If (check_notes_viewed(childvalue) = True) Then

                            tvwnotes.BeginUpdate()
                            kchildnode.ForeColor = Color.FromArgb(85, 26, 139)
                            kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            tvwnotes.EndUpdate()

                        Else
                            tvwnotes.BeginUpdate()
                            If (kchildnode.Tag = "disablenode") = False Then
                                kchildnode.ForeColor = Color.Black
                            Else
                                kchildnode.ForeColor = Color.DarkGray
                            End If
                            kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            tvwnotes.EndUpdate()
                        End If


                        If (check_notes_bookmarked(childvalue) = True) Then


                            tvwnotes.BeginUpdate()
                            kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                            tvwnotes.EndUpdate()

                        Else
                            tvwnotes.BeginUpdate()
                            kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            tvwnotes.EndUpdate()
                        End If

                        ' Expanding runs from the innermost node outward, because a collapsed
                        ' ancestor would keep this node hidden even though its style has been
                        ' updated.
                        schildnode.Expand()
                        childnode.Expand()
                        parentNode.Expand()

                    Next

                    ''''''''''''''SSMNUs''''

                Next

            Next

        Next


    End Sub

    ''' <summary>
    ''' Returns every node one to three levels below the roots to a regular Segoe UI 11 font, which
    ''' removes the bold bookmark marking on screen only. Colours and the database are left as they
    ''' are, roots are skipped, and ancestors of each visited node are expanded as in
    ''' resetallviewednodes.
    ''' </summary>
    Private Sub resetallbookmarkednodes()

        Dim parentNode As TreeNode 'PARENT NODE
        Dim parentvalue As String = ""
        Dim childvalue As String = ""
        Dim countsubnodes As Integer = 0


        For Each parentNode In tvwnotes.Nodes

            parentvalue = parentNode.Tag             'READ THE PARENT NODE'S VALUE
            parentvalue = Trim(parentvalue)
            For Each childnode As TreeNode In parentNode.Nodes                           '''''''''''L1 AND CHIK NODE'S '''''


                childvalue = childnode.Tag
                childvalue = Trim(childvalue)


                ' BeginUpdate and EndUpdate hold off redrawing of the tree while this node's font
                ' is swapped.
                tvwnotes.BeginUpdate()
                childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                tvwnotes.EndUpdate()
                parentNode.Expand()

                '''''''''''SUB CHEKE MODE'''''''''''

                For Each schildnode As TreeNode In childnode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''''

                    childvalue = schildnode.Tag
                    childvalue = Trim(childvalue)

                    tvwnotes.BeginUpdate()
                    schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tvwnotes.EndUpdate()

                    childnode.Expand()
                    parentNode.Expand()

                    For Each kchildnode As TreeNode In schildnode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''

                        childvalue = kchildnode.Tag
                        childvalue = Trim(childvalue)

                        tvwnotes.BeginUpdate()
                        kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()

                        schildnode.Expand()
                        childnode.Expand()
                        parentNode.Expand()


                    Next

                Next

                ''''''''''''''SSMNUs''''

            Next

        Next


    End Sub

    ''' <summary>
    ''' Returns the viewed flag of the first Tbl_Notes row whose notes_title equals strnodename;
    ''' with no matching row the Boolean keeps its default of False. OleDb binds the ? placeholder
    ''' by position, so the parameter name given to AddWithValue plays no part in the match. con
    ''' must already be open when this runs.
    ''' </summary>
    Private Function check_notes_viewed(ByVal strnodename As String) As Boolean


        Dim concommand As New OleDb.OleDbCommand("select * from Tbl_Notes where notes_title=?", con)
        concommand.Parameters.AddWithValue("@notes_title", strnodename)
        Dim conread As OleDb.OleDbDataReader

        conread = concommand.ExecuteReader

        Dim blnnotename As Boolean

        If conread.HasRows = True Then

            conread.Read()
            ' The column value is converted to Boolean implicitly, and any further rows with the
            ' same title are ignored.
            blnnotename = (conread.Item("viewed"))

        End If

        ' The reader is closed before returning so the connection is free for the next command,
        ' since callers issue two lookups per node back to back.
        conread.Close()

        If blnnotename = True Then

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Same lookup as check_notes_viewed but reads the bookmarked column, again giving False for a
    ''' title with no row.
    ''' </summary>
    Private Function check_notes_bookmarked(ByVal strnodename As String) As Boolean


        Dim concommand As New OleDb.OleDbCommand("select * from Tbl_Notes where notes_title=?", con)
        concommand.Parameters.AddWithValue("@notes_title", strnodename)
        Dim conread As OleDb.OleDbDataReader

        conread = concommand.ExecuteReader

        Dim blnnotename As Boolean

        If conread.HasRows = True Then

            conread.Read()
            blnnotename = (conread.Item("bookmarked"))

        End If

        conread.Close()

        If blnnotename = True Then

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Marks as unviewed every note in the section named by strparentnode. The first category row
    ''' whose notes_catname matches supplies notes_ind, and every Tbl_Notes row with that l1id gets
    ''' viewed set to no. A Nothing strparentnode is sent as an empty name. The tree itself is not
    ''' repainted here.
    ''' </summary>
    Private Sub proctoreset_labsinsection()

        Dim concommand As OleDb.OleDbCommand
        Dim conread As OleDb.OleDbDataReader

        Dim strnotescatid As String = ""

        concommand = New OleDb.OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)       'AND LAB ASSIGNED AS ON FULL LAB
        concommand.Parameters.AddWithValue("@notes_catname", If(strparentnode, ""))

        conread = concommand.ExecuteReader()

        If conread.HasRows = True Then

            conread.Read()

            ' The id is read as text because it goes back out as the l1id parameter of the update;
            ' if no category matched, it stays empty and the update still runs.
            strnotescatid = Convert.ToString(conread.Item("notes_ind"))

        End If

        conread.Close()

        Dim sqlquery As String

        ' no is the Access SQL literal for False.
        sqlquery = "Update Tbl_Notes set viewed=no where l1id=?"
        concommand = New OleDb.OleDbCommand(sqlquery, con)
        concommand.Parameters.AddWithValue("@l1id", strnotescatid)

        ' The count of changed rows is not read, so a section with no notes passes without any
        ' sign.
        concommand.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Repaints only the root whose trimmed Tag equals the trimmed strparentnode, the same name
    ''' proctoreset_labsinsection uses to pick the section. It never queries the viewed flag. Every
    ''' node one to three levels down is painted black, including ones tagged disablenode, and only
    ''' the bookmark flag decides bold or regular. This matches the state right after the section's
    ''' viewed flags have been cleared.
    ''' </summary>
    Private Sub update_nodesection_afterreset()

        Dim parentNode As TreeNode 'PARENT NODE
        Dim parentvalue As String = ""
        Dim childvalue As String = ""
        Dim countsubnodes As Integer = 0

        For Each parentNode In tvwnotes.Nodes

            ' Roots that do not match are skipped entirely, so other sections keep their current
            ' colours and expansion.
            If Trim(parentNode.Tag) = Trim(strparentnode) Then

                parentvalue = parentNode.Tag             'READ THE PARENT NODE'S VALUE
                parentvalue = Trim(parentvalue)

                For Each childnode As TreeNode In parentNode.Nodes                           '''''''''''L1 AND CHIK NODE'S '''''

                    childvalue = childnode.Tag
                    childvalue = Trim(childvalue)

                    If (check_notes_bookmarked(childvalue)) = True Then

                        tvwnotes.BeginUpdate()
                        childnode.ForeColor = Color.Black
                        childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        tvwnotes.EndUpdate()

                    Else
                        tvwnotes.BeginUpdate()
                        childnode.ForeColor = Color.Black
                        childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()

                    End If

                    parentNode.Expand()


                    '''''''''''SUB CHEKE MODE'''''''''''

                    For Each schildnode As TreeNode In childnode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''''

                        childvalue = schildnode.Tag
                        childvalue = Trim(childvalue)


                        If (check_notes_bookmarked(childvalue)) = True Then

                            tvwnotes.BeginUpdate()
                            schildnode.ForeColor = Color.Black
                            schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                            tvwnotes.EndUpdate()

                        Else
                            tvwnotes.BeginUpdate()
                            schildnode.ForeColor = Color.Black
                            schildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            tvwnotes.EndUpdate()
                        End If

                        childnode.Expand()
                        parentNode.Expand()

                        For Each kchildnode As TreeNode In schildnode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''

                            childvalue = kchildnode.Tag
                            childvalue = Trim(childvalue)

                            If (check_notes_bookmarked(childvalue)) = True Then

                                tvwnotes.BeginUpdate()
                                kchildnode.ForeColor = Color.Black
                                kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                tvwnotes.EndUpdate()

                            Else
                                tvwnotes.BeginUpdate()
                                kchildnode.ForeColor = Color.Black
                                kchildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                tvwnotes.EndUpdate()
                            End If


                            schildnode.Expand()
                            childnode.Expand()
                            parentNode.Expand()


                        Next


                    Next
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows the bookmarked notes: the tree is collapsed, then only the branches that hold
    ''' bookmarked notes are expanded.
    ''' </summary>
    Private Sub mnuviewbookmerkednotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuviewbookmerkednotes.Click

        Dim parentNode As TreeNode 'PARENT NODE
        Dim parentvalue As String = ""
        Dim childvalue As String = ""
        Dim countsubnodes As Integer = 0

        ' Collapsing first means a branch ends up open only if a bookmarked node lies beneath it,
        ' checked at three depths. A bookmarked great-grandchild opens its parent, grandparent and
        ' root, while a bookmarked child opens only the root.
        tvwnotes.CollapseAll()
        For Each parentNode In tvwnotes.Nodes

            parentvalue = parentNode.Tag             'READ THE PARENT NODE'S VALUE
            parentvalue = Trim(parentvalue)

            For Each childnode As TreeNode In parentNode.Nodes                           '''''''''''L1 AND CHIK NODE'S ''''''

                childvalue = childnode.Tag
                childvalue = Trim(childvalue)

                If (check_notes_bookmarked(childvalue) = True) Then

                    ' The root's font is rebuilt from the tree's own font only when a direct child
                    ' is bookmarked; node fonts at other levels are not touched here.
                    parentNode.NodeFont = New Font(tvwnotes.Font, FontStyle.Regular)
                    parentNode.Expand()

                End If

                For Each schildnode As TreeNode In childnode.Nodes

                    childvalue = schildnode.Tag
                    childvalue = Trim(childvalue)

                    If (check_notes_bookmarked(childvalue) = True) Then

                        childnode.Expand()
                        parentNode.Expand()
                    End If


                    For Each sschildnode As TreeNode In schildnode.Nodes

                        childvalue = sschildnode.Tag
                        childvalue = Trim(childvalue)

                        If (check_notes_bookmarked(childvalue) = True) Then

                            schildnode.Expand()
                            childnode.Expand()
                            parentNode.Expand()

                        End If

                    Next

                Next

            Next

        Next


    End Sub

    Private Sub mnuviewcontent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuviewcontent.Click


        Call procto_displaynotes()
        ' The pair is recorded after procto_displaynotes returns, so during that call
        ' previousparentnodevalue still holds the pair from the display before. The two names are
        ' joined with #, so parent A and child B give A#B.
        previousparentnodevalue = strparentnode + "#" + strchildnode

    End Sub

    ''' <summary>
    ''' Toggles the layout by the image path held in Tag. The normalscreen image is on show while in
    ''' full mode, so clicking it restores the default layout and shows the fullscreen image, and
    ''' the reverse. A Tag that matches neither full path leaves the form unchanged, so Tag must
    ''' hold one of these exact strings before the first click.
    ''' </summary>
    Private Sub picfullscreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picfullscreen.Click

        If picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
            ' GetFullPath normalises the path only for loading; Tag keeps the plain concatenated
            ' form, which is what the comparisons above expect.
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))

            'DEFAULT VALUES

            Call proctosetdefvalues()

            ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
        ElseIf picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg"
            picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\normalscreen.jpg"))

            Call proctosetscreenforfullmode()
            ToolTip1.SetToolTip(picfullscreen, "Normal Screen Mode")
        End If

    End Sub

    ''' <summary>
    ''' Leaves only the button row and the notes area. Rows 0, 1 and 4 and column 0 drop to zero
    ''' size, row 2 keeps its 41 pixels, and row 3, the only percent row, takes all the height left
    ''' after the absolute rows. For a client height of 800 pixels, row 3 gets about 759 here,
    ''' against 800 - 110 - 67 - 41 - 61 = 521 in the default layout.
    ''' </summary>
    Private Sub proctosetscreenforfullmode()
        'UP
        TableLayoutPanel1.RowStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(0).Height = 0

        'SHOW BUTTONS
        TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(1).Height = 0

        TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(2).Height = 41

        TableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.ColumnStyles(0).Width = 0

        'NOTES DISPLAY
        TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles(3).Height = 100


        TableLayoutPanel1.RowStyles(4).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(4).Height = 0

        lblbokmarked.Visible = False
        lblnotviewed.Visible = False
        lblnotviewedblack.Visible = False
        lblviewed.Visible = False
        lblviewedgreen.Visible = False

        Panel1.BorderStyle = BorderStyle.None

        ' Clearing the caption and the control box removes the title bar buttons, leaving Escape
        ' or the picture button as the way back.
        Me.Text = ""
        Me.ControlBox = False

        ' Only a normal window is maximized; a minimized window keeps its state.
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized
        End If


    End Sub

    ''' <summary>
    ''' Restores the default row and column sizes and shows the legend labels, the caption and the
    ''' control box again. Window state is not reset, so a window that was maximized on entering
    ''' full mode stays maximized.
    ''' </summary>
    Private Sub proctosetdefvalues()
        'UP
        TableLayoutPanel1.RowStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(0).Height = 110

        'SHOW BUTTONS
        TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(1).Height = 67

        TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(2).Height = 41

        'NOTES DISPLAY
        TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles(3).Height = 100

        'DOWN
        TableLayoutPanel1.RowStyles(4).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(4).Height = 61


        ' Column 0 returns to 260 pixels after full mode shrank it to zero.
        TableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.ColumnStyles(0).Width = 260

        lblversion.Visible = True
        lblbokmarked.Visible = True
        lblnotviewed.Visible = True
        lblnotviewedblack.Visible = True
        lblviewed.Visible = True
        lblviewedgreen.Visible = True

        Panel1.BorderStyle = BorderStyle.FixedSingle

        Me.ControlBox = True

        Me.Text = "Content Engine"


    End Sub

    ''' <summary>
    ''' Escape only leaves full mode, running the same steps as the restore branch of
    ''' picfullscreen_Click, and does nothing in normal mode. The form receives keys pressed in its
    ''' child controls only when KeyPreview is enabled.
    ''' </summary>
    Private Sub frmcontent_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown


        If e.KeyCode = Keys.Escape Then
            ' A Tag pointing at the normalscreen image means full mode is currently active.
            If picfullscreen.Tag = My.Application.Info.DirectoryPath & "\normalscreen.jpg" Then

                picfullscreen.Tag = My.Application.Info.DirectoryPath & "\fullscreen.jpg"
                picfullscreen.Load(IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\fullscreen.jpg"))

                'DEFAULT VALUES

                Call proctosetdefvalues()

                ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
            End If

        End If


    End Sub

#Region "tvwnotes"
    ''' <summary>
    ''' Cancels expansion of any node whose Tag is exactly disablenode, whether the user asks for it
    ''' or the Expand calls in the walkers above do, so disabled branches stay closed; collapsing is
    ''' not affected.
    ''' </summary>
    Private Sub tvwnotes_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwnotes.BeforeExpand

        If (e.Node.Tag = "disablenode") = True Then
            e.Cancel = True
        Else
        End If

    End Sub

#End Region

End Class
