' Reads, tests and resets the bookmarked and viewed flags in Tbl_Notes for the tree selection held
' in the form fields strparentnode and strchildnode, and repaints tvwnotes nodes after a reset.
' Every database routine first looks up a category name in Tbl_Notes_Category to get notes_ind,
' notes_type and the l1id/l2id ancestor indexes. It then builds a Tbl_Notes command whose key
' columns depend on that level type. The same key derivation is repeated in check_labisbookmarked,
' check_labisviewed and update_table_forreset, so a change to it has to be made in all three. The
' two menu handlers dispatch on the menu item's current caption and update the table before any
' node restyling runs.
Imports System.Data.OleDb
Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form
    '*************Bookmark******************
    'to check whether the l4 node is bookmarked or not
    Private Function check_labisbookmarked() As Boolean
        ' Returns the bookmarked flag of the first matching Tbl_Notes row. It returns False when
        ' no category or note row is found, or when the level type matches none of the handled
        ' cases.
        Dim cbobookmark As OleDb.OleDbCommand
        Dim drbookmark As OleDbDataReader
        Dim strnotesind As String = ""
        Dim strnotestype As String = ""
        Dim strsubnotestype As String = ""
        Dim strnotesindl1 As String = ""
        Dim strnotesindl2 As String = ""
        Dim blnbookmark As Boolean
        ' When check_contexists is True, the child is treated as a note title under the parent
        ' category. Otherwise the child name is looked up as a category of its own, and the second
        ' branch below is used.
        If check_contexists(strparentnode, strchildnode) = True Then
            ' Only the first category row with this name is read. If there is none, strnotestype
            ' stays empty, no branch below runs and the function returns False.
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            ' If(..., "") binds an empty string when the field is Nothing, so the parameter always
            ' has a value.
            cbobookmark.Parameters.AddWithValue("?", If(strparentnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                ' Convert.ToString turns a DBNull field into an empty string.
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strnotestype = Convert.ToString(drbookmark.Item("notes_type"))
                strnotesindl1 = Convert.ToString(drbookmark.Item("l1id"))
                strnotesindl2 = Convert.ToString(drbookmark.Item("l2id"))
            End If
            ' Each reader is closed before the next command runs on the same connection, because
            ' an open reader keeps that connection busy.
            drbookmark.Close()
            ' For an L2 category, its own notes_ind is the l2id and its stored l1id is the parent
            ' level. For example, l1id 4 and notes_ind 7 with child "Intro" select l1id=4, l2id=7
            ' and notes_title='Intro'.
            If (strnotestype = "L2") Then
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and notes_title=?", con)
                ' OleDb binds "?" markers by the order parameters are added, not by name, so these
                ' Add calls must follow the column order in the SQL text.
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnbookmark = drbookmark.Item("bookmarked")
                End If
                drbookmark.Close()
            ElseIf (strnotestype = "L3") Then
                ' For an L3 category, the stored l1id and l2id give the two upper levels and
                ' notes_ind becomes l3id. For example, l1id 4, l2id 7 and notes_ind 12 select
                ' l1id=4, l2id=7 and l3id=12 plus the title.
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and l3id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnbookmark = drbookmark.Item("bookmarked")
                End If
                drbookmark.Close()
            ElseIf (strnotestype = "L1") Then
                ' A top-level L1 category keys notes only by its own notes_ind as l1id plus the
                ' title.
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnbookmark = drbookmark.Item("bookmarked")
                End If
                drbookmark.Close()
            End If
        Else
            ' Here both names are categories. The parent's notes_ind is kept in strnotesindl1 and,
            ' after the next lookup, the child's notes_ind is kept in strnotesindl2.
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strparentnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strnotestype = drbookmark.Item("notes_type")
                strnotesindl1 = Convert.ToString(drbookmark.Item("notes_ind"))
            End If
            drbookmark.Close()
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strsubnotestype = drbookmark.Item("notes_type")
                strnotesindl2 = Convert.ToString(drbookmark.Item("notes_ind"))
            End If
            drbookmark.Close()
            ' With no title filter, this query matches every note of the subsection, and only the
            ' first row's flag decides the result.
            If (strnotestype = "L1") And (strsubnotestype = "L2") Then
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnbookmark = drbookmark.Item("bookmarked")
                End If
                drbookmark.Close()
            ElseIf (strnotestype = "L2") And (strsubnotestype = "L3") Then
                ' The parent index goes to l2id and the child index to l3id. For example, parent
                ' L2 with notes_ind 7 and child L3 with notes_ind 12 select l2id=7 and l3id=12.
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l2id=? and l3id=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnbookmark = drbookmark.Item("bookmarked")
                End If
                drbookmark.Close()
            End If
        End If
        ' blnbookmark stays False unless a row was actually read, so every no-match path ends here
        ' with False.
        If blnbookmark = True Then
            Return True
        Else
            Return False
        End If
    End Function
    '*************read notes******************
    'to check whether the l4 node is viewed or not
    Private Function check_labisviewed() As Boolean
        ' Same key derivation and branches as check_labisbookmarked, but returns the viewed column
        ' of the first matching note.
        Dim cbobookmark As OleDb.OleDbCommand
        Dim drbookmark As OleDbDataReader
        Dim strnotesind As String = ""
        Dim strnotestype As String = ""
        Dim strsubnotestype As String = ""
        Dim strnotesindl1 As String = ""
        Dim strnotesindl2 As String = ""
        Dim blnview As Boolean
        If check_contexists(strparentnode, strchildnode) = True Then
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strparentnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strnotestype = Convert.ToString(drbookmark.Item("notes_type"))
                strnotesindl1 = Convert.ToString(drbookmark.Item("l1id"))
                strnotesindl2 = Convert.ToString(drbookmark.Item("l2id"))
            End If
            drbookmark.Close()
            If (strnotestype = "L2") Then
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    ' The viewed value is read from the first matching row only. Further rows with
                    ' the same keys are ignored.
                    blnview = drbookmark.Item("viewed")
                End If
                drbookmark.Close()
            ElseIf (strnotestype = "L3") Then
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and l3id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnview = drbookmark.Item("viewed")
                End If
                drbookmark.Close()
            ElseIf (strnotestype = "L1") Then
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnview = drbookmark.Item("viewed")
                End If
                drbookmark.Close()
            End If
        Else
            ' Both names are resolved as categories, exactly as in the bookmark check, and the
            ' parent and child indexes feed the two queries below.
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strparentnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strnotestype = drbookmark.Item("notes_type")
                strnotesindl1 = Convert.ToString(drbookmark.Item("notes_ind"))
            End If
            drbookmark.Close()
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strsubnotestype = drbookmark.Item("notes_type")
                strnotesindl2 = Convert.ToString(drbookmark.Item("notes_ind"))
            End If
            drbookmark.Close()
            If (strnotestype = "L1") And (strsubnotestype = "L2") Then
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnview = drbookmark.Item("viewed")
                End If
                drbookmark.Close()
            ElseIf (strnotestype = "L2") And (strsubnotestype = "L3") Then
                ' As in the bookmark check, strnotesindl1 holds the L2 parent index and
                ' strnotesindl2 the L3 child index here.
                cbobookmark = New OleDbCommand("select * from Tbl_Notes where l2id=? and l3id=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                drbookmark = cbobookmark.ExecuteReader
                If drbookmark.HasRows = True Then
                    drbookmark.Read()
                    blnview = drbookmark.Item("viewed")
                End If
                drbookmark.Close()
            End If
        End If
        ' blnview is False unless one of the branches read a row.
        If blnview = True Then
            Return True
        Else
            Return False
        End If
    End Function
    'TO CHECK WHETHER EVERY L3 NODE IS BOOKMARKED TO CHOOSE AFTER THE RIGHT CLICK MENU TO BE DISPLAYED AS bookmark all notes / clear all bookmarks
    Private Function parentnode_checkforbookmark() As Boolean
        Dim tvw As TreeNode
        Dim strnodename As String = ""
        Dim strchildnodename As String = ""
        Dim intviewed As Integer = 0
        Dim blnvalue As Boolean
        blnvalue = False
        ' Only top-level nodes are scanned. The Tag comparison trims both sides, so padded tags
        ' still match the selected section.
        For Each tvw In tvwnotes.Nodes
            If (Trim(tvw.Tag) = Trim(strparentnode)) Then
                strnodename = tvw.Tag
                strnodename = Trim(strnodename)
                For Each tvwchild As TreeNode In tvw.Nodes
                    strchildnodename = tvwchild.Tag
                    strchildnodename = Trim(strchildnodename)
                    ' The call passes strparentnode, not the child name, so the result is the same
                    ' for every child. It is True only if the section node has at least one child
                    ' and any note under the section's l1id is bookmarked. Exit For leaves only
                    ' the inner loop.
                    If check_lab_bookmarked(strparentnode) = True Then
                        blnvalue = True
                        Exit For
                    End If
                Next
            End If
        Next
        Return blnvalue
    End Function
    Private Function check_lab_bookmarked(ByVal strnodename As String) As Boolean
        Dim cbobookmark As OleDb.OleDbCommand
        Dim drbookmark As OleDbDataReader
        Dim blnbook As Boolean
        Dim strl1ind As String = ""
        ' Resolves the category name to its notes_ind, which is then used as the l1id of every
        ' note in that section.
        cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
        cbobookmark.Parameters.AddWithValue("?", If(strnodename, ""))
        drbookmark = cbobookmark.ExecuteReader
        If drbookmark.HasRows = True Then
            drbookmark.Read()
            strl1ind = Convert.ToString(drbookmark.Item("notes_ind"))
        End If
        drbookmark.Close()

        ' Scans every note in the section. The loop stops at the first bookmarked row, so blnbook
        ' is True if any row is bookmarked. Otherwise it holds the flag of the last row, or False
        ' when there are no rows.
        cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=?", con)
        cbobookmark.Parameters.AddWithValue("?", strl1ind)
        drbookmark = cbobookmark.ExecuteReader
        While drbookmark.Read()
            blnbook = drbookmark.Item("bookmarked")
            If blnbook = True Then
                Exit While
            End If
        End While
        drbookmark.Close()
        If blnbook = True Then
            Return True
        Else
            Return False
        End If
    End Function
    'TO CHECK WHETHER EVERY L3 NODE IS VIEWED TO CHOOSE AFTER THE RIGHT CLICK MENU AS RESET THE NOTES / RESET ALL VIEWED LABS
    Private Function parentnode_checkforreset() As Boolean
        Dim tvw As TreeNode
        Dim strnodename As String = ""
        Dim strchildnodename As String = ""
        Dim intviewed As Integer = 0
        Dim strchildnodetag As String = ""
        Dim blnvalue As Boolean
        blnvalue = False
        For Each tvw In tvwnotes.Nodes
            If (Trim(tvw.Tag) = Trim(strparentnode)) Then
                strnodename = tvw.Tag
                strnodename = Trim(strnodename)
                For Each tvwchild As TreeNode In tvw.Nodes
                    strchildnodename = tvwchild.Tag
                    strchildnodename = Trim(strchildnodename)
                    ' As in parentnode_checkforbookmark, the section name rather than the child is
                    ' checked, so one viewed note anywhere in the section makes this True.
                    If check_lab_attempted(strparentnode) = True Then
                        blnvalue = True
                        Exit For
                    End If
                Next
            End If
        Next
        Return blnvalue
    End Function
    Private Function check_lab_attempted(ByVal strnodename As String) As Boolean
        Dim cbobookmark As OleDb.OleDbCommand
        Dim drbookmark As OleDbDataReader
        Dim blnview As Boolean
        Dim strl1ind As String = ""
        cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
        cbobookmark.Parameters.AddWithValue("?", If(strnodename, ""))
        drbookmark = cbobookmark.ExecuteReader
        If drbookmark.HasRows = True Then
            drbookmark.Read()
            strl1ind = Convert.ToString(drbookmark.Item("notes_ind"))
        End If
        drbookmark.Close()

        ' Stops at the first viewed note with this l1id. With no rows, blnview stays False.
        cbobookmark = New OleDbCommand("select * from Tbl_Notes where l1id=?", con)
        cbobookmark.Parameters.AddWithValue("?", strl1ind)
        drbookmark = cbobookmark.ExecuteReader
        While drbookmark.Read()
            blnview = drbookmark.Item("viewed")
            If blnview = True Then
                Exit While
            End If
        End While
        drbookmark.Close()
        If blnview = True Then
            Return True
        Else
            Return False
        End If
    End Function
    'context menu resetalllab
    Private Sub mnuresetlabs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuresetlabs.Click
        ' The handler chooses its action by exact caption text, so these strings must match
        ' whatever caption is assigned to the menu item.
        If (mnuresetlabs.Text = "Reset the notes to default values") Then
            ' Clears viewed for the selected note or subsection in the table first, then repaints
            ' the matching nodes.
            update_table_forreset()
            update_nodefont_afterreset()
        ElseIf (mnuresetlabs.Text = "Reset all notes") Then
            Dim variable As MsgBoxResult
            variable = MsgBox("Do you want to reset all notes in this section ?", MsgBoxStyle.YesNo, "Reset notes")
            If variable = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Unlike the single-note reset, this branch asks for confirmation, and a No answer
            ' returns before anything changes.
            proctoreset_labsinsection()
            update_nodesection_afterreset()
            ' Restores the default cursor after the section-wide reset and clears TopMost on the
            ' form.
            Cursor = Cursors.Default
            Me.TopMost = False
        End If
    End Sub
    'finding node to the treeview and expand the treeview and color the node after reset
    Private Sub update_nodefont_afterreset()
        Dim tnode As TreeNode
        NodesThatMatch.Clear()
        For Each tnode In tvwnotes.Nodes
            ' Top-level match on the untrimmed Tag. After the node's own subtree is handled, the
            ' recursive call below searches deeper levels for the same tag.
            If (tnode.Tag = strparentnode) Then
                ' A non-empty strchildnode means one child and its subtree are repainted. An empty
                ' one means the whole section node is restored.
                If (strchildnode <> "") Then
                    For Each childnode As TreeNode In tnode.Nodes
                        If childnode.Tag = strchildnode Then
                            ' childnode.Tag equals strchildnode at this point, so DarkGray is
                            ' chosen only when strchildnode itself is "disablenode".
                            If (childnode.Tag = "disablenode") Then
                                childnode.ForeColor = Color.DarkGray
                            Else
                                childnode.ForeColor = Color.Black
                            End If
                            childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            ' The font is first set to regular and then made bold if
                            ' check_notes_bookmarked reports strchildnode as bookmarked. The
                            ' BeginUpdate/EndUpdate pair keeps the tree from repainting
                            ' mid-change.
                            If check_notes_bookmarked(strchildnode) Then
                                tvwnotes.BeginUpdate()
                                childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                tvwnotes.EndUpdate()
                            Else
                                childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            End If
                            ' Repaints two further levels below the matched child. Their bold
                            ' style follows the bookmark state of strchildnode, not each node's
                            ' own tag.
                            For Each childsubnode As TreeNode In childnode.Nodes
                                If (childsubnode.Tag = "disablenode") Then
                                    childsubnode.ForeColor = Color.DarkGray
                                Else
                                    childsubnode.ForeColor = Color.Black
                                End If
                                childsubnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                If check_notes_bookmarked(strchildnode) Then
                                    tvwnotes.BeginUpdate()
                                    childsubnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                    tvwnotes.EndUpdate()
                                Else
                                    childsubnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                End If
                                For Each lastchild As TreeNode In childsubnode.Nodes
                                    If (lastchild.Tag = "disablenode") Then
                                        lastchild.ForeColor = Color.DarkGray
                                    Else
                                        lastchild.ForeColor = Color.Black
                                    End If
                                    lastchild.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    If check_notes_bookmarked(strchildnode) Then
                                        tvwnotes.BeginUpdate()
                                        lastchild.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    Else
                                        lastchild.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    End If
                                Next
                            Next
                        End If
                    Next
                Else '(strchildnode<>"")
                    ' The section node is turned black and regular only when check_contexists is
                    ' True for the current pair. It is expanded either way.
                    If check_contexists(strparentnode, strchildnode) Then
                        tnode.ForeColor = Color.Black
                        tnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    End If
                    tnode.Expand()
                    ' Clears the selection if the section node itself was selected.
                    If (tnode.IsSelected) Then
                        tvwnotes.SelectedNode = Nothing
                    End If
                    ' Leaves the top-level scan once the section node has been handled, so
                    ' RecursiveSearch_afterreset is not run for the remaining siblings.
                    Exit For
                End If
            End If
            ' Descends into every scanned top-level node, so matches nested deeper than the first
            ' level are also repainted.
            Call RecursiveSearch_afterreset(tnode)
        Next
    End Sub
    ''' <summary>
    ''' Depth-first version of the top-level pass. It repaints the matched child and one level below
    ''' it, and it recurses into every node it scans.
    ''' </summary>
    Private Sub RecursiveSearch_afterreset(ByVal treeNode As TreeNode)
        Dim tnode As TreeNode
        For Each tnode In treeNode.Nodes
            If (tnode.Tag = strparentnode) Then
                If (strchildnode <> "") Then
                    For Each childnode As TreeNode In tnode.Nodes
                        If childnode.Tag = strchildnode Then
                            If (childnode.Tag = "disablenode") Then
                                childnode.ForeColor = Color.DarkGray
                            Else
                                childnode.ForeColor = Color.Black
                            End If
                            childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            If check_notes_bookmarked(strchildnode) Then
                                tvwnotes.BeginUpdate()
                                childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                tvwnotes.EndUpdate()
                            Else
                                childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            End If
                            ' Only one level below the matched child is repainted here, while the
                            ' top-level pass covers two.
                            For Each childsubnode As TreeNode In childnode.Nodes
                                If (childsubnode.Tag = "disablenode") Then
                                    childsubnode.ForeColor = Color.DarkGray
                                Else
                                    childsubnode.ForeColor = Color.Black
                                End If
                                childsubnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                If check_notes_bookmarked(strchildnode) Then
                                    tvwnotes.BeginUpdate()
                                    childsubnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                    tvwnotes.EndUpdate()
                                Else
                                    childsubnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                End If
                            Next
                        End If
                    Next
                Else '(strchildnode<>"")
                    ' Unlike the top-level pass, the section node is restyled without checking
                    ' check_contexists. Exit For then stops scanning its siblings at this depth.
                    tnode.ForeColor = Color.Black
                    tnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tnode.Expand()
                    If (tnode.IsSelected) Then
                        tvwnotes.SelectedNode = Nothing
                    End If
                    Exit For
                End If
            End If
            Call RecursiveSearch_afterreset(tnode)
        Next
    End Sub
    Private Sub update_table_forreset()
        Dim cbobookmark As OleDb.OleDbCommand
        Dim drbookmark As OleDbDataReader
        Dim strnotesind As String = ""
        Dim strnotestype As String = ""
        Dim strsubnotestype As String = ""
        Dim strnotesindl1 As String = ""
        Dim strnotesindl2 As String = ""
        ' Uses the same category lookups and key rules as check_labisviewed, but writes viewed=no
        ' to the matched notes instead of reading them.
        If check_contexists(strparentnode, strchildnode) = True Then
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strparentnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strnotestype = Convert.ToString(drbookmark.Item("notes_type"))
                strnotesindl1 = Convert.ToString(drbookmark.Item("l1id"))
                strnotesindl2 = Convert.ToString(drbookmark.Item("l2id"))
            End If
            drbookmark.Close()
            If (strnotestype = "L2") Then
                ' The literal no is the boolean false value in the Access SQL dialect. Only the
                ' note whose title is strchildnode in this L2 category is reset.
                cbobookmark = New OleDbCommand("Update Tbl_Notes set viewed=no where l1id=? and l2id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                cbobookmark.ExecuteNonQuery()
            ElseIf (strnotestype = "L3") Then
                cbobookmark = New OleDbCommand("Update Tbl_Notes set viewed=no where l1id=? and l2id=? and l3id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                cbobookmark.ExecuteNonQuery()
            ElseIf (strnotestype = "L1") Then
                cbobookmark = New OleDbCommand("Update Tbl_Notes set viewed=no where l1id=? and notes_title=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesind)
                cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
                cbobookmark.ExecuteNonQuery()
            End If
        Else
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strparentnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strnotestype = drbookmark.Item("notes_type")
                strnotesindl1 = Convert.ToString(drbookmark.Item("notes_ind"))
            End If
            drbookmark.Close()
            cbobookmark = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cbobookmark.Parameters.AddWithValue("?", If(strchildnode, ""))
            drbookmark = cbobookmark.ExecuteReader
            If drbookmark.HasRows = True Then
                drbookmark.Read()
                strnotesind = Convert.ToString(drbookmark.Item("notes_ind"))
                strsubnotestype = drbookmark.Item("notes_type")
                strnotesindl2 = Convert.ToString(drbookmark.Item("notes_ind"))
            End If
            drbookmark.Close()
            If (strnotestype = "L1") And (strsubnotestype = "L2") Then
                ' With no title filter, every note in the L2 subsection of this L1 section has
                ' viewed cleared.
                cbobookmark = New OleDbCommand("Update Tbl_Notes set viewed=no where l1id=? and l2id=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                cbobookmark.ExecuteNonQuery()
            ElseIf (strnotestype = "L2") And (strsubnotestype = "L3") Then
                ' Resets every note whose l2id is the parent's index and whose l3id is the child's
                ' index.
                cbobookmark = New OleDbCommand("Update Tbl_Notes set viewed=no where l2id=? and l3id=?", con)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl1)
                cbobookmark.Parameters.AddWithValue("?", strnotesindl2)
                cbobookmark.ExecuteNonQuery()
            End If
        End If
    End Sub
    'bookmark lab node
    Private Sub mnubookmarklab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubookmarklab.Click
        ' Like the reset handler, the action is picked by exact caption. "cl" and "bk" are passed
        ' unchanged to the table update and to the node restyling.
        If (mnubookmarklab.Text = "Clear bookmark") Then
            Dim variable As MsgBoxResult
            ' Only clearing a single bookmark asks for confirmation. Setting a bookmark does not.
            variable = MsgBox("Do you want to clear the bookmark ?", MsgBoxStyle.YesNo, "Bookmark notes")
            If variable = MsgBoxResult.No Then
                Exit Sub
            End If
            update_bookmark_intable("cl")
            update_nodefont_afterbookmark("cl")
            Me.TopMost = False
        ElseIf (mnubookmarklab.Text = "Bookmark notes") Then
            update_bookmark_intable("bk")
            update_nodefont_afterbookmark("bk")
            Me.TopMost = False
        ElseIf (mnubookmarklab.Text = "Bookmark all notes") Then
            ' The section-wide actions update the table first and then run the section-level
            ' routine for the same "bk" or "cl" action.
            update_tablefor_allbookmarks("bk")
            update_tablefor_bookmarked_section()
            Me.TopMost = False
        ElseIf (mnubookmarklab.Text = "Clear all bookmarks") Then
            update_tablefor_allbookmarks("cl")
            update_tablefor_clearedbookmarked_section()
            Me.TopMost = False
        End If
    End Sub
End Class
