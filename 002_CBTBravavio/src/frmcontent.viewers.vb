' Shows a notes file in the viewer that suits its type, then marks it as viewed in the database
' and restyles its node in the tree. Each populate_ or display_ routine builds a path from
' App_path() and the form-level strnotesvalue. It then turns on one control (picture box, PDF
' viewer, web browser, rich text box or media player) or passes the file to xdg-open, and
' procto_visinviscontrols hides them all first. check_contexists sets strnotesvalue and
' strnotestype from '#'-separated records in strcontarr. update_notesviewed writes to Tbl_Notes
' through the shared OleDb connection con, and update_node_afterviewing with
' RecursiveSearch_afterviewing recolours nodes of tvwnotes.
Imports System.IO
Imports System.Data.OleDb
Imports System.Management

Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the image named by strnotesvalue in the picture box inside the scrollable panel; a
    ''' missing or unreadable file throws out of this method, since there is no existence check or
    ''' Try here.
    ''' </summary>
    Private Sub display_imagecontent()
        panelcontent.Visible = True
        panelcontent.AutoScroll = True
        piccontent.Visible = True
        ' Pins the picture near the panel's top-left corner so AutoScroll can scroll a large image
        ' from its origin.
        piccontent.Location = New Point(3, 9)
        Dim _strimagefilepath As String = App_path() & "\" & strnotesvalue
        Dim tempImage As System.Drawing.Image
        '  Using...End Using makes sure the file stream is disposed
        Using streamTemp As Stream = File.OpenRead(_strimagefilepath)
            Using streamImage As System.Drawing.Image = System.Drawing.Image.FromStream(streamTemp)
                ' The decoded image is copied into a new Bitmap, because an Image made by
                ' FromStream needs its stream to stay open; the copy stays usable after both Using
                ' blocks close the file.
                tempImage = New System.Drawing.Bitmap(streamImage)
            End Using
        End Using


        piccontent.Image = tempImage
    End Sub

    ''' <summary>
    ''' Resets the content area before another item is shown, so only the viewer the next populate_
    ''' routine turns on is visible.
    ''' </summary>
    Private Sub procto_visinviscontrols()
        ' Navigating to about:blank drops the previous page from the browser, not just hiding it.
        webcontent.Navigate("about:blank")
        webcontent.Visible = False
        pdfvwcontent.Visible = False
        ' The media player is checked for Nothing here and in the media routine's error branch,
        ' but not where it is made visible.
        If AxWindowsMediaPlayer1 IsNot Nothing Then
            AxWindowsMediaPlayer1.Visible = False
        End If
        lblcontext.Visible = False
        rtbcontent.Visible = False
        piccontent.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the PDF named by strnotesvalue into the PDF viewer filling the panel; any exception
    ''' while loading shows a message and the fallback label instead.
    ''' </summary>
    Private Sub populate_pdf_typeques()
        Try
            Me.Cursor = Cursors.WaitCursor
            panelcontent.Visible = True
            panelcontent.Dock = DockStyle.Fill
            pdfvwcontent.Visible = True

            pdfvwcontent.Dock = DockStyle.Fill

            ' Save, open and print are disabled on the viewer toolbar, so the loaded file can only
            ' be read in place.
            pdfvwcontent.ToolbarSettings.SaveButton.IsEnabled = False
            pdfvwcontent.ToolbarSettings.OpenButton.IsEnabled = False
            pdfvwcontent.ToolbarSettings.PrintButton.IsEnabled = False
            pdfvwcontent.Load((App_path() & "\" & strnotesvalue))

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Unable to open notes", MsgBoxStyle.Information, "Open notes")
            ' The cursor is reset in both branches, since a failed Load skips the reset in the Try
            ' block.
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Prepares an HTML notes item: scrolls the panel back to the top, collapses doubled quotes in
    ''' the stored file name, then hands over to the browser routine.
    ''' </summary>
    Private Sub populate_htmltypeques()
        panelcontent.Visible = True
        panelcontent.VerticalScroll.Value = 0
        ' strnotesvalue is rewritten in place, so later uses of it by other routines see the
        ' collapsed name.
        strnotesvalue = replace_doublequotes(strnotesvalue)
        Dim strtmplen As Int16 = Len(strnotesvalue)
        displayquesin_webbrowser()
    End Sub

    ''' <summary>
    ''' Replaces each pair of adjacent double quotes with one quote, scanning left to right without
    ''' overlap. For example, a"" b becomes a" b, and four quotes in a row become two.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strexistingsubstr, strreplacingsubstr As String
        strexistingsubstr = ControlChars.Quote & ControlChars.Quote
        strreplacingsubstr = ControlChars.Quote
        strtmpstring = Replace(strtmpstring, strexistingsubstr, strreplacingsubstr)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Shows the HTML file in the web browser control when it exists on disk; otherwise it warns
    ''' and shows the fallback label.
    ''' </summary>
    Private Sub displayquesin_webbrowser()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim strfilepath As String = App_path() & "\" & strnotesvalue
            webcontent.Visible = True
            webcontent.Dock = DockStyle.Fill
            ' Navigate takes a plain file path here; the page loads asynchronously, so the cursor
            ' reset below happens before the page has finished drawing.
            webcontent.Navigate(strfilepath)
            Me.Cursor = Cursors.Default
        Else
            MsgBox("HTML file doesnot exist,please check", MsgBoxStyle.Information, "HTML file")
            webcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Puts the whole text file into the rich text box as plain text, read-only and filling the
    ''' panel.
    ''' </summary>
    Private Sub populate_textfile()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor
            rtbcontent.Visible = True
            ' ReadAllText reads the full file into memory at once, so file size is bounded only by
            ' memory.
            Dim strrtbdata As String = File.ReadAllText(App_path() & "\" & strnotesvalue)
            rtbcontent.Text = strrtbdata
            rtbcontent.ReadOnly = True
            rtbcontent.Dock = DockStyle.Fill
            Me.Cursor = Cursors.Default
        Else
            MsgBox("Text file doesnot exist,please check", MsgBoxStyle.Information, "Text file")
            rtbcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the text routine, but LoadFile with only a path reads the file as rich text
    ''' format, keeping its formatting.
    ''' </summary>
    Private Sub populate_rtffile()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor
            rtbcontent.Visible = True
            rtbcontent.LoadFile(App_path() & "\" & strnotesvalue)
            rtbcontent.ReadOnly = True
            rtbcontent.Dock = DockStyle.Fill
            Me.Cursor = Cursors.Default
        Else
            MsgBox("RTF file doesnot exist,please check", MsgBoxStyle.Information, "RTF file")
            rtbcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hands a Word document to the desktop's default opener instead of showing it inside the form,
    ''' and leaves a note in the label.
    ''' </summary>
    Private Sub populate_wordfile()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor

            Try
                ' xdg-open opens the file with the desktop's program for its type. If xdg-open is
                ' missing, the exception is caught below.
                Process.Start("xdg-open", """" & (App_path() & "\" & strnotesvalue).Replace("\", "/") & """")
                lblcontext.Visible = True
                ' Process.Start returns once the opener is launched, so this message is set before
                ' the document actually appears.
                lblcontext.Text = "Your Notes will open in default Word application"
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox("You need MS Word application to display this", MsgBoxStyle.Information, "MS word file")
                Me.Cursor = Cursors.Default
            End Try


        Else
            MsgBox("Word file doesnot exist,please check", MsgBoxStyle.Information, "MS word file")
            ' Only the rich text box is hidden on the missing-file path; procto_visinviscontrols
            ' has the job of hiding the other viewers.
            rtbcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same xdg-open flow as the Word routine, with presentation wording in the label and messages.
    ''' </summary>
    Private Sub populate_pptfile()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor
            Try
                Process.Start("xdg-open", """" & (App_path() & "\" & strnotesvalue).Replace("\", "/") & """")
                lblcontext.Visible = True
                lblcontext.Text = "Your Notes will open in default Power Point application"
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox("You need MS Power Point application to display this", MsgBoxStyle.Information, "POwer point")
                Me.Cursor = Cursors.Default
            End Try

        Else
            MsgBox("Presentation file doesnot exist,please check", MsgBoxStyle.Information, "File not found")
            rtbcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same xdg-open flow as the Word routine, with spreadsheet wording in the label and messages.
    ''' </summary>
    Private Sub populate_excelfile()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor

            Try
                Process.Start("xdg-open", """" & (App_path() & "\" & strnotesvalue).Replace("\", "/") & """")
                lblcontext.Visible = True
                lblcontext.Text = "Your Notes will open in default Excel application"
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox("You need MS Excel application to display this", MsgBoxStyle.Information, "MS excel file")
                Me.Cursor = Cursors.Default
            End Try


        Else
            MsgBox("Excel file doesnot exist,please check", MsgBoxStyle.Information, "Excel file")
            rtbcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same xdg-open flow as the Word routine, for OpenDocument files, with Open Office wording.
    ''' </summary>
    Private Sub populate_openofficefile()
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then
            Me.Cursor = Cursors.WaitCursor

            Try
                Process.Start("xdg-open", """" & (App_path() & "\" & strnotesvalue).Replace("\", "/") & """")
                lblcontext.Visible = True
                lblcontext.Text = "Your Notes will open in default Open Office application"
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox("You need Open Office application to display this", MsgBoxStyle.Information, "Open office file")
                Me.Cursor = Cursors.Default
            End Try


        Else
            MsgBox("Required notes file doesnot exist,please check", MsgBoxStyle.Information, "File not found")
            rtbcontent.Visible = False
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Plays an audio or video notes file in the embedded media player filling the panel. Unlike
    ''' the other routines, the wait cursor is set before the existence check, and both branches
    ''' reset it.
    ''' </summary>
    Private Sub populate_audio_videotypenotes()
        Me.Cursor = Cursors.WaitCursor
        If File.Exists(App_path() & "\" & strnotesvalue) = True Then

            AxWindowsMediaPlayer1.Visible = True
            AxWindowsMediaPlayer1.Dock = DockStyle.Fill
            ' Setting URL loads the file; the player then receives next and play so playback
            ' starts without a click.
            AxWindowsMediaPlayer1.URL = App_path() & "\" & strnotesvalue
            AxWindowsMediaPlayer1.Ctlcontrols.next()
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            Me.Cursor = Cursors.Default
        Else
            MsgBox("Media file doesnot exist,please check", MsgBoxStyle.Information, "File not found")
            If AxWindowsMediaPlayer1 IsNot Nothing Then
                AxWindowsMediaPlayer1.Visible = False
            End If
            Me.Cursor = Cursors.Default
            lblcontext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up a parent/child node pair in strcontarr and reports whether a record matches. Each
    ''' record is parent#name#value#type, so a record Unit1#Intro#notes\a.pdf#PDF sets strnotesvalue
    ''' to notes\a.pdf and strnotestype to PDF. The first match wins.
    ''' </summary>
    Private Function check_contexists(ByVal strparentnode As String, ByVal strnodename As String) As Boolean
        Dim strcheckstr As String
        Dim i As Integer
        Dim bcheck As Boolean
        Dim strtmparr() As String
        ' Both form-level fields are cleared first, so when nothing matches they are left empty
        ' rather than holding the previous item's values.
        strnotestype = ""
        strnotesvalue = ""
        bcheck = False
        ' Empty entries are skipped before splitting, so blank slots in strcontarr never match.
        For i = 0 To UBound(strcontarr) - 1
            strcheckstr = strcontarr(i)
            If strcheckstr <> "" Then
                strtmparr = Split(strcheckstr, "#")
                If strtmparr(0) = strparentnode Then
                    If strnodename = strtmparr(1) Then
                        bcheck = True
                        strnotestype = strtmparr(3)
                        strnotesvalue = strtmparr(2)
                        Exit For
                    End If
                End If
            End If
        Next
        Return bcheck
    End Function

    ''' <summary>
    ''' Marks one notes item as viewed. nodevalue has the form parent#child: the parent name selects
    ''' a category row, and the child name is matched against notes_title.
    ''' </summary>
    Private Sub update_notesviewed(ByVal nodevalue As String)
        Dim strtmparr() As String
        Dim strnodename As String = ""
        Dim strparentnodename As String = ""
        Dim lstrcommand As OleDbCommand
        Dim lstrResult As OleDbDataReader
        Dim strnotesid As String = ""
        ' This local strnotestype shadows the form-level field, so the category type read here
        ' does not change what the viewers see.
        Dim strnotestype As String = ""
        Dim strnotestitle As String = ""
        Dim strl1id As String = ""
        Dim strl2id As String = ""
        strtmparr = Split(nodevalue, "#")
        ' Without a '#' both names stay empty, and the category query runs with an empty name.
        If UBound(strtmparr) > 0 Then
            strparentnodename = strtmparr(0)

            strparentnodename = Trim(strparentnodename)

            strnodename = strtmparr(1)

            strnodename = Trim(strnodename)
        End If
        ' OleDb binds ? placeholders by position, not by name, so the order of the AddWithValue
        ' calls must follow the order of the ? marks.
        lstrcommand = New OleDbCommand("select * from Tbl_Notes_Category where notes_catname=?", con)
        lstrcommand.Parameters.AddWithValue("@notes_catname", strparentnodename)
        lstrResult = lstrcommand.ExecuteReader()
        Try

        ' Only the first matching category row is read; with no row, strnotestype stays empty and
        ' none of the updates below run.
        If lstrResult.HasRows = True Then
            lstrResult.Read()
            strnotesid = Convert.ToString(lstrResult("notes_ind"))
            ' Convert.ToString turns a null field into an empty string.
            strnotestype = Convert.ToString(lstrResult("notes_type"))

            strl1id = Convert.ToString(lstrResult("l1id"))
            strl2id = Convert.ToString(lstrResult("l2id"))

        End If
        Finally
        ' The reader is closed in Finally because the ExecuteNonQuery calls below use the same
        ' connection, which cannot run a command while a reader is still open on it.
        lstrResult.Close()
        End Try

        ' The category's level decides which id columns identify the note. For L2, the category's
        ' own notes_ind is the l2id; for L3, it is the l3id; for L1, it is the l1id. The parent
        ' ids come from the row's l1id and l2id.
        If strnotestype = "L2" Then
            lstrcommand = New OleDbCommand("Update Tbl_Notes set viewed=yes where l1id=? and l2id=? and notes_title=?", con)
            lstrcommand.Parameters.AddWithValue("@l1id", strl1id)
            lstrcommand.Parameters.AddWithValue("@l2id", strnotesid)
            lstrcommand.Parameters.AddWithValue("@notes_title", strnodename)
            lstrcommand.ExecuteNonQuery()
        ElseIf strnotestype = "L3" Then
            lstrcommand = New OleDbCommand("Update Tbl_Notes set viewed=yes where l1id=? and l2id=? and l3id=? and notes_title=?", con)
            lstrcommand.Parameters.AddWithValue("@l1id", strl1id)
            lstrcommand.Parameters.AddWithValue("@l2id", strl2id)
            lstrcommand.Parameters.AddWithValue("@l3id", strnotesid)
            lstrcommand.Parameters.AddWithValue("@notes_title", strnodename)
            lstrcommand.ExecuteNonQuery()
        ElseIf strnotestype = "L1" Then
            lstrcommand = New OleDbCommand("Update Tbl_Notes set viewed=yes where l1id=? and notes_title=?", con)
            lstrcommand.Parameters.AddWithValue("@l1id", strnotesid)
            lstrcommand.Parameters.AddWithValue("@notes_title", strnodename)
            lstrcommand.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Restyles the tree after an item is viewed, using previousparentnodevalue in parent#child
    ''' form. With a child name, the matching child under each parent node is recoloured, along with
    ''' two levels below it. Without one, the parent node itself is recoloured and expanded.
    ''' </summary>
    Private Sub update_node_afterviewing()
        Dim strtmparr() As String
        Dim strpnodename As String = ""
        Dim strcnodename As String = ""
        Dim strnotestype As String = ""
        Dim strnotesid As String = ""
        Dim strnotestitle As String = ""
        Dim strnotesvalue As String = ""
        Dim strnotestopic As String = ""
        strtmparr = Split(previousparentnodevalue, "#")
        If UBound(strtmparr) > 0 Then
            strpnodename = strtmparr(0)

            strpnodename = Trim(strpnodename)

            strcnodename = strtmparr(1)

            strcnodename = Trim(strcnodename)
        End If
        NodesThatMatch.Clear()

        ' Only top-level nodes are scanned here; RecursiveSearch_afterviewing is called for each
        ' of them to reach deeper parents with the same Tag.
        For Each item As TreeNode In tvwnotes.Nodes
            If item.Tag = strpnodename Then
                If strcnodename <> "" Then
                    For Each itemc As TreeNode In item.Nodes
                        If itemc.Tag = strcnodename Then
                            ' check_contexists also rewrites the form-level strnotesvalue and
                            ' strnotestype, because the local variables of the same names only
                            ' shadow them inside this method.
                            If check_contexists(strpnodename, strcnodename) Then
                                itemc.ForeColor = Color.FromArgb(85, 26, 139)
                                itemc.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                ' A bookmarked note is drawn bold, and any other note regular, so
                                ' the font reflects the bookmark state each time the tree is
                                ' refreshed.
                                If check_notes_bookmarked(strcnodename) = True Then
                                    ' BeginUpdate and EndUpdate stop the tree from redrawing while
                                    ' the node's font is swapped.
                                    tvwnotes.BeginUpdate()
                                    itemc.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                    tvwnotes.EndUpdate()
                                Else
                                    itemc.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                End If
                            End If

                            For Each itemd As TreeNode In itemc.Nodes
                                ' The descendants are styled on the strength of the same
                                ' parent/child lookup and bookmark check as the child, not on
                                ' their own Tags.
                                If check_contexists(strpnodename, strcnodename) Then
                                    itemd.ForeColor = Color.FromArgb(85, 26, 139)
                                    itemd.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    If check_notes_bookmarked(strcnodename) = True Then
                                        tvwnotes.BeginUpdate()
                                        itemd.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    Else
                                        itemd.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    End If
                                End If

                                For Each iteme As TreeNode In itemd.Nodes
                                    If check_contexists(strpnodename, strcnodename) Then
                                        iteme.ForeColor = Color.FromArgb(85, 26, 139)
                                        iteme.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                        If check_notes_bookmarked(strcnodename) = True Then
                                            tvwnotes.BeginUpdate()
                                            iteme.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                            tvwnotes.EndUpdate()
                                        Else
                                            iteme.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                        End If
                                    End If


                                Next

                            Next
                        End If
                    Next
                Else
                    tvwnotes.BeginUpdate()
                    ' A parent shown without a child name gets a different fixed colour from the
                    ' child nodes above.
                    item.ForeColor = Color.FromArgb(128, 0, 0)
                    item.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                    tvwnotes.EndUpdate()
                    item.Expand()
                    ' If the parent was the selected node, the selection is cleared after it is
                    ' expanded, so no node remains selected.
                    If item.IsSelected = True Then
                        tvwnotes.SelectedNode = Nothing
                    End If
                    ' Exit For ends the scan, so RecursiveSearch_afterviewing is skipped and deeper nodes with
                    ' the same Tag are left alone.
                    Exit For
                End If
            End If
            RecursiveSearch_afterviewing(item, strpnodename, strcnodename)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first search under treeNode for nodes whose Tag equals the parent name, applying the
    ''' same child restyling as the top-level pass.
    ''' </summary>
    Private Sub RecursiveSearch_afterviewing(ByVal treeNode As TreeNode, ByVal strpnodename As String, ByVal strcnodename As String)
        ' Each level stops at its first matching node: Exit For below also skips the recursive
        ' call, so neither that node's subtree nor its later siblings are searched.
        For Each tn As TreeNode In treeNode.Nodes
            If tn.Tag = strpnodename Then

                If strcnodename <> "" Then
                    For Each itemc As TreeNode In tn.Nodes
                        If itemc.Tag = strcnodename Then
                            If check_contexists(strpnodename, strcnodename) Then
                                itemc.ForeColor = Color.FromArgb(85, 26, 139)
                                itemc.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                If check_notes_bookmarked(strcnodename) = True Then
                                    tvwnotes.BeginUpdate()
                                    itemc.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                    tvwnotes.EndUpdate()
                                Else
                                    itemc.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                End If
                            End If

                            For Each itemd As TreeNode In itemc.Nodes
                                If check_contexists(strpnodename, strcnodename) Then
                                    itemd.ForeColor = Color.FromArgb(85, 26, 139)
                                    itemd.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    If check_notes_bookmarked(strcnodename) = True Then
                                        tvwnotes.BeginUpdate()
                                        itemd.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                        tvwnotes.EndUpdate()
                                    Else
                                        itemd.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                                    End If
                                End If
                            Next
                        End If
                    Next
                Else
                    ' Here the parent itself takes the child colour, unlike the top-level pass,
                    ' and the font is always regular with no bookmark check.
                    tn.ForeColor = Color.FromArgb(85, 26, 139)
                    tn.NodeFont = New Font("Segoe UI", 11, FontStyle.Regular)
                End If
                ' Matching nodes are expanded in both cases, so restyled children become visible.
                tn.Expand()
                If tn.IsSelected = True Then
                    tvwnotes.SelectedNode = Nothing
                End If
                Exit For
            End If
            ' Nodes that do not match are searched recursively, so a match can be found at any
            ' depth below the top level.
            RecursiveSearch_afterviewing(tn, strpnodename, strcnodename)
        Next
    End Sub


End Class
