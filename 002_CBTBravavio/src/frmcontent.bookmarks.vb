' Keeps the bookmark flag of notes in the Tbl_Notes table in step with the bold or regular fonts
' of nodes in the tvwnotes tree. The current position is held in the form fields strparentnode and
' strchildnode. The database routines resolve those names to category ids through
' Tbl_Notes_Category and then set bookmarked to yes or no. The tree routines restyle the matching
' nodes, bold for "bk" and regular for "cl". All queries run on the shared connection con, and
' each reader is closed before the next command runs, so only one reader is open on con at a time.
' The File menu handler enables bookmark and reset items from the table's current flags.
Imports AxWMPLib
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports System.Drawing.Font

Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the bookmark flag for the current selection: "bk" sets bookmarked to yes, "cl" sets
    ''' it to no, and any other value leaves the table untouched. The WHERE clause depends on the
    ''' level of the parent category, recorded in its notes_type column.
    ''' </summary>
    Private Sub update_bookmark_intable(ByVal strstat As String)
        Dim strparentref As String = ""
        Dim strparentref3 As String = ""
        Dim strchildref As String = ""
        Dim strparentref2 As String = ""
        Dim strparentref4 As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        ' When check_contexists accepts the pair, strchildnode is matched against notes_title
        ' under the parent category. Otherwise both names are treated as category names and a
        ' whole subsection is updated.
        If check_contexists(strparentnode, strchildnode) = True Then
            ' OleDb binds "?" placeholders by position, so the names given to AddWithValue are
            ' ignored and the order of the Add calls must follow the order of the placeholders.
            ' If(strparentnode, "") sends an empty string rather than Nothing.
            cmd = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cmd.Parameters.AddWithValue("@notes_catname", If(strparentnode, ""))
            dr = cmd.ExecuteReader
            ' If no category row matches, every ref stays empty, no level branch below matches,
            ' and nothing is updated.
            If dr.HasRows Then
                dr.Read()
                ' Convert.ToString turns a null field into an empty string.
                strparentref = Convert.ToString(dr.Item("notes_ind"))
                strparentref3 = Convert.ToString(dr.Item("notes_type"))
                strparentref2 = Convert.ToString(dr.Item("l1id"))
                strparentref4 = Convert.ToString(dr.Item("l2id"))
            End If
            dr.Close()
            ' For an L2 category, its own notes_ind is the l2id and its l1id column gives the
            ' parent. For example, a row with notes_ind 7 and l1id 3 updates notes with l1id 3,
            ' l2id 7 and the child's title.
            If strparentref3 = "L2" Then
                If strstat = "bk" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=yes where l1id=? and l2id=? and notes_title=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref2)
                    cmd.Parameters.AddWithValue("@l2id", strparentref)
                    cmd.Parameters.AddWithValue("@notes_title", If(strchildnode, ""))
                    cmd.ExecuteNonQuery()
                ElseIf strstat = "cl" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=no where l1id=? and l2id=? and notes_title=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref2)
                    cmd.Parameters.AddWithValue("@l2id", strparentref)
                    cmd.Parameters.AddWithValue("@notes_title", If(strchildnode, ""))
                    cmd.ExecuteNonQuery()
                End If
            ElseIf strparentref3 = "L3" Then
                If strstat = "bk" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=yes where l1id=? and l2id=? and l3id=? and notes_title=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref2)
                    cmd.Parameters.AddWithValue("@l2id", strparentref4)
                    cmd.Parameters.AddWithValue("@l3id", strparentref)
                    cmd.Parameters.AddWithValue("@notes_title", If(strchildnode, ""))
                    cmd.ExecuteNonQuery()
                ElseIf strstat = "cl" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=no where l1id=? and l2id=? and l3id=? and notes_title=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref2)
                    cmd.Parameters.AddWithValue("@l2id", strparentref4)
                    cmd.Parameters.AddWithValue("@l3id", strparentref)
                    cmd.Parameters.AddWithValue("@notes_title", If(strchildnode, ""))
                    cmd.ExecuteNonQuery()
                End If
            ElseIf strparentref3 = "L1" Then
                If strstat = "bk" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=yes where l1id=? and notes_title=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref)
                    cmd.Parameters.AddWithValue("@notes_title", If(strchildnode, ""))
                    cmd.ExecuteNonQuery()
                ElseIf strstat = "cl" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=no where l1id=? and notes_title=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref)
                    cmd.Parameters.AddWithValue("@notes_title", If(strchildnode, ""))
                    cmd.ExecuteNonQuery()
                End If
            End If
        Else
            ' The parent's notes_ind goes into strparentref2 and its level into strparentref3.
            cmd = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cmd.Parameters.AddWithValue("@notes_catname", If(strparentnode, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                strparentref = Convert.ToString(dr.Item("notes_ind"))
                strparentref3 = dr.Item("notes_type")
                strparentref2 = Convert.ToString(dr.Item("notes_ind"))
            End If
            dr.Close()
            ' This second lookup overwrites strparentref. The child's notes_ind lands in
            ' strparentref4 and its level in strchildref.
            cmd = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
            cmd.Parameters.AddWithValue("@notes_catname", If(strchildnode, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                strparentref = Convert.ToString(dr.Item("notes_ind"))
                strchildref = dr.Item("notes_type")
                strparentref4 = Convert.ToString(dr.Item("notes_ind"))
            End If
            dr.Close()

            ' Only the L1→L2 and L2→L3 pairs change rows, and there is no title filter. For
            ' example, parent L1 with notes_ind 3 and child L2 with notes_ind 7 flags every note
            ' with l1id 3 and l2id 7.
            If strparentref3 = "L1" And strchildref = "L2" Then
                If strstat = "bk" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=yes where l1id=? and l2id=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref2)
                    cmd.Parameters.AddWithValue("@l2id", strparentref4)
                    cmd.ExecuteNonQuery()
                ElseIf strstat = "cl" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=no where l1id=? and l2id=?", con)
                    cmd.Parameters.AddWithValue("@l1id", strparentref2)
                    cmd.Parameters.AddWithValue("@l2id", strparentref4)
                    cmd.ExecuteNonQuery()
                End If
            ElseIf strparentref3 = "L2" And strchildref = "L3" Then
                If strstat = "bk" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=yes where l2id=? and l3id=?", con)
                    cmd.Parameters.AddWithValue("@l2id", strparentref2)
                    cmd.Parameters.AddWithValue("@l3id", strparentref4)
                    cmd.ExecuteNonQuery()
                ElseIf strstat = "cl" Then
                    cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=no where l2id=? and l3id=?", con)
                    cmd.Parameters.AddWithValue("@l2id", strparentref2)
                    cmd.Parameters.AddWithValue("@l3id", strparentref4)
                    cmd.ExecuteNonQuery()
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Restyles the tree to match a bookmark change: bold for "bk", regular for "cl". Top-level
    ''' nodes are checked here and deeper levels through RecursiveSearch_afterbookmark.
    ''' </summary>
    Private Sub update_nodefont_afterbookmark(ByVal strtmpstat As String)

        ' NodesThatMatch is emptied before each restyle pass.
        NodesThatMatch.Clear()
        ' Only top-level nodes are compared here. Deeper matches are reached through the
        ' RecursiveSearch_afterbookmark call at the end of each iteration.
        For Each cNode As TreeNode In tvwnotes.Nodes
            If cNode.Tag = strparentnode Then
                If Not strchildnode = "" Then
                    ' The child name is looked for among the matched node's direct children by
                    ' Tag, with an exact comparison and no trimming.
                    For Each z As TreeNode In cNode.Nodes
                        If z.Tag = strchildnode Then
                            ' The child node itself is restyled only when check_contexists accepts
                            ' the pair. Its children and grandchildren below are restyled either
                            ' way.
                            If check_contexists(strparentnode, strchildnode) = True Then


                                If strtmpstat = "cl" Then
                                    ' BeginUpdate and EndUpdate bracket each single font change,
                                    ' suspending tree repainting only for that assignment.
                                    tvwnotes.BeginUpdate()
                                    z.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    tvwnotes.EndUpdate()
                                ElseIf strtmpstat = "bk" Then
                                    ' Nodes tagged "disablenode" are never made bold, though a
                                    ' "cl" pass still sets them to regular.
                                    If z.Tag <> "disablenode" Then
                                        tvwnotes.BeginUpdate()
                                        z.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    End If
                                End If

                            End If
                            'checking for next subnode
                            For Each x As TreeNode In z.Nodes
                                If strtmpstat = "cl" Then
                                    tvwnotes.BeginUpdate()
                                    x.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    tvwnotes.EndUpdate()
                                ElseIf strtmpstat = "bk" Then
                                    If x.Tag <> "disablenode" Then
                                        tvwnotes.BeginUpdate()
                                        x.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    End If
                                End If

                                ' Restyling stops at this third level below the matched parent, so
                                ' deeper descendants keep their font.
                                For Each myChildNode As TreeNode In x.Nodes


                                    If strtmpstat = "cl" Then
                                        tvwnotes.BeginUpdate()
                                        myChildNode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                        tvwnotes.EndUpdate()


                                    ElseIf strtmpstat = "bk" Then
                                        If myChildNode.Tag <> "disablenode" Then
                                            tvwnotes.BeginUpdate()
                                            myChildNode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                            tvwnotes.EndUpdate()
                                        End If
                                    End If


                                Next
                            Next

                        End If
                    Next

                Else

                    ' With no child selected, only the parent node is restyled here. The table
                    ' update for that case is handled by update_tablefor_allbookmarks.
                    If strtmpstat = "cl" Then
                        tvwnotes.BeginUpdate()
                        cNode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()
                    ElseIf strtmpstat = "bk" Then
                        tvwnotes.BeginUpdate()
                        cNode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        tvwnotes.EndUpdate()
                    End If
                    ' After restyling, the parent is expanded and, if it was the selected node,
                    ' the tree is left with no selection.
                    cNode.Expand()
                    If cNode.IsSelected = True Then
                        tvwnotes.SelectedNode = Nothing
                    End If

                    ' Leaving here stops the scan of later top-level nodes and skips
                    ' RecursiveSearch_afterbookmark for this one.
                    Exit For
                End If

            End If

            ' Every top-level subtree is searched, including the matched one when the child branch
            ' ran, so a category name appearing deeper is also restyled.
            RecursiveSearch_afterbookmark(cNode, strtmpstat)

        Next


    End Sub

    ''' <summary>
    ''' Applies the same matching rules as update_nodefont_afterbookmark at every depth below
    ''' parentNode. It restyles the matched child and that child's children only, which is one level
    ''' less than the top-level pass, and it recurses into each node visited.
    ''' </summary>
    Private Sub RecursiveSearch_afterbookmark(parentNode As TreeNode, ByVal strtmpstat As String)
        For Each cNode As TreeNode In parentNode.Nodes
            If cNode.Tag = strparentnode Then
                If Not strchildnode = "" Then
                    For Each z As TreeNode In cNode.Nodes
                        If z.Tag = strchildnode Then
                            If check_contexists(strparentnode, strchildnode) = True Then
                                ' In this routine the "cl" assignments are not wrapped in
                                ' BeginUpdate or EndUpdate; only the bold ones are.
                                If strtmpstat = "cl" Then
                                    z.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                ElseIf strtmpstat = "bk" Then
                                    If z.Tag <> "disablenode" Then
                                        tvwnotes.BeginUpdate()
                                        z.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    End If
                                End If


                            End If
                            'checking for next subnode
                            For Each x As TreeNode In z.Nodes
                                If strtmpstat = "cl" Then
                                    x.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                ElseIf strtmpstat = "bk" Then
                                    If x.Tag <> "disablenode" Then
                                        tvwnotes.BeginUpdate()
                                        x.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    End If
                                End If

                            Next

                        End If
                    Next

                Else
                    If strtmpstat = "cl" Then
                        cNode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    ElseIf strtmpstat = "bk" Then
                        tvwnotes.BeginUpdate()
                        cNode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        tvwnotes.EndUpdate()
                    End If
                    cNode.Expand()
                    If cNode.IsSelected = True Then
                        tvwnotes.SelectedNode = Nothing
                    End If
                    ' Ends the scan of this sibling list only, and skips recursion into the
                    ' matched node. Outer recursion levels carry on with their own siblings.
                    Exit For
                End If

            End If
            RecursiveSearch_afterbookmark(cNode, strtmpstat)
        Next
    End Sub

    ''' <summary>
    ''' Bolds up to three levels of descendants under the top-level node whose tag equals
    ''' strparentnode, expanding each ancestor on the way. Nodes tagged "disablenode" keep their
    ''' font.
    ''' </summary>
    Private Sub update_tablefor_bookmarked_section()
        Dim sNode As TreeNode
        Dim tempstr As String = ""
        Dim tempstr2 As String = ""
        Dim found As Integer = 0
        For Each sNode In tvwnotes.Nodes
            ' Both sides are trimmed before comparing, unlike the exact Tag comparisons in the
            ' routines above. Only top-level nodes are examined.
            If Trim(sNode.Tag) = Trim(strparentnode) Then
                tempstr = sNode.Tag
                tempstr = Trim(tempstr)
                For Each childnode As TreeNode In sNode.Nodes
                    tempstr2 = childnode.Tag
                    tempstr2 = Trim(tempstr2)
                    If tempstr2 <> "disablenode" Then
                        tvwnotes.BeginUpdate()
                        childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        tvwnotes.EndUpdate()
                    End If
                    ' Expand is called again for every descendant visited. On an already expanded
                    ' node it leaves the node expanded, so the repetition only ensures the path is
                    ' open.
                    sNode.Expand()
                    For Each cshildnode As TreeNode In childnode.Nodes
                        tempstr2 = cshildnode.Tag
                        tempstr2 = Trim(tempstr2)
                        If tempstr2 <> "disablenode" Then
                            tvwnotes.BeginUpdate()
                            cshildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                            tvwnotes.EndUpdate()
                        End If
                        childnode.Expand()
                        sNode.Expand()
                        For Each ssortnode As TreeNode In cshildnode.Nodes
                            tempstr2 = ssortnode.Tag
                            tempstr2 = Trim(tempstr2)
                            If tempstr2 <> "disablenode" Then
                                tvwnotes.BeginUpdate()
                                ssortnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                tvwnotes.EndUpdate()
                            End If
                            cshildnode.Expand()
                            childnode.Expand()
                            sNode.Expand()
                        Next
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Undoes update_tablefor_bookmarked_section by setting the same three levels to regular. There
    ''' is no "disablenode" check, so every descendant is reset.
    ''' </summary>
    Private Sub update_tablefor_clearedbookmarked_section()
        Dim sNode As TreeNode
        Dim tempstr As String = ""
        Dim tempstr2 As String = ""
        Dim found As Integer = 0
        For Each sNode In tvwnotes.Nodes
            If Trim(sNode.Tag) = Trim(strparentnode) Then
                tempstr = sNode.Tag
                tempstr = Trim(tempstr)
                For Each childnode As TreeNode In sNode.Nodes
                    tempstr2 = childnode.Tag
                    tempstr2 = Trim(tempstr2)
                    tvwnotes.BeginUpdate()
                    childnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tvwnotes.EndUpdate()
                    sNode.Expand()
                    For Each cshildnode As TreeNode In childnode.Nodes
                        tempstr2 = cshildnode.Tag
                        tempstr2 = Trim(tempstr2)
                        tvwnotes.BeginUpdate()
                        cshildnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                        tvwnotes.EndUpdate()
                        childnode.Expand()
                        sNode.Expand()
                        For Each ssortnode As TreeNode In cshildnode.Nodes
                            tempstr2 = ssortnode.Tag
                            tempstr2 = Trim(tempstr2)
                            tvwnotes.BeginUpdate()
                            ssortnode.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                            tvwnotes.EndUpdate()
                            cshildnode.Expand()
                            childnode.Expand()
                            sNode.Expand()
                        Next
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies "bk" or "cl" to every note of a top-level category: the parent category's notes_ind
    ''' is used as the l1id filter. Other status values leave the table as it was.
    ''' </summary>
    Private Sub update_tablefor_allbookmarks(ByVal strstat As String)

        Dim strparentref As String = ""
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
        cmd.Parameters.AddWithValue("@notes_catname", If(strparentnode, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            strparentref = Convert.ToString(dr.Item("notes_ind"))
        End If
        dr.Close()

        If strstat = "bk" Then
            cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=yes where l1id=?", con)
            cmd.Parameters.AddWithValue("@l1id", strparentref)
            cmd.ExecuteNonQuery()
        ElseIf strstat = "cl" Then
            cmd = New OleDbCommand("Update Tbl_Notes set bookmarked=no where l1id=?", con)
            cmd.Parameters.AddWithValue("@l1id", strparentref)
            cmd.ExecuteNonQuery()
        End If

    End Sub

    ''' <summary>
    ''' Runs when the File menu opens, enabling the reset and bookmark items only if some note is
    ''' currently viewed or bookmarked.
    ''' </summary>
    Private Sub mnufile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnufile.Click
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Tbl_Notes", con)
        dr = cmd.ExecuteReader
        Dim viewedstat As Boolean
        ' The loop stops at the first viewed row, so viewedstat ends True exactly when some row
        ' has viewed set. An empty table leaves it at its default False.
        While dr.Read
            viewedstat = dr.Item("viewed")
            If viewedstat = True Then
                Exit While
            End If
        End While
        dr.Close()
        ' A fresh command and reader are needed because the first reader has already been consumed
        ' and closed.
        cmd = New OleDbCommand("select * from Tbl_Notes", con)
        dr = cmd.ExecuteReader
        Dim bkstat As Boolean
        While dr.Read
            ' As above, bkstat ends True only if some row is bookmarked, which drives both the
            ' clear and view bookmark items.
            bkstat = dr.Item("bookmarked")
            If bkstat = True Then
                Exit While
            End If
        End While
        dr.Close()
        If viewedstat = True Then
            mnuresetallnotes.Enabled = True
        Else
            mnuresetallnotes.Enabled = False
        End If


        If bkstat = True Then
            mnuclearallbookmarks.Enabled = True
            mnuviewbookmerkednotes.Enabled = True
        Else
            mnuclearallbookmarks.Enabled = False
            mnuviewbookmerkednotes.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Has no WHERE clause, so every row in Tbl_Notes is marked as not viewed.
    ''' </summary>
    Private Sub procto_resetallcontent()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update Tbl_Notes set viewed=no", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Has no WHERE clause, so every bookmark in Tbl_Notes is cleared in one statement.
    ''' </summary>
    Private Sub procto_clearallbookmarkedcontents()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update Tbl_Notes set bookmarked=no", con)
        cmd.ExecuteNonQuery()
    End Sub
    Private Sub mnuresetallnotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuresetallnotes.Click
        ' The table is updated first and the tree is then refreshed through resetallviewednodes.
        procto_resetallcontent()
        resetallviewednodes()
    End Sub

    Private Sub mnuclearallbookmarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuclearallbookmarks.Click
        ' After clearing the table, this calls the same resetallviewednodes routine used by the
        ' reset handler, not the font routines in this file.
        procto_clearallbookmarkedcontents()
        resetallviewednodes()
    End Sub

End Class
