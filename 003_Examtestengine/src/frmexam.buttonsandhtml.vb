' Builds the numbered question-navigation buttons in qusbutpanel and handles their clicks and
' hovers. It also assembles the page that shows the current question. A click saves the state of
' the question being left, loads the chosen one through gintqid, and colours the button to show
' its status. The hover handler reads that same colour back as a tooltip. The page builder appends
' an answer table to the Question.txt template and writes the result to Question1.txt. Every
' answer helper queries by the shared gintqid, so gintqid must point at the question before
' append_tofile runs.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports WMPLib
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.Pdf
Imports Syncfusion.Windows.Forms.PdfViewer
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes one button per QuestIds row in Index order. Each button's Tag holds the row's second
    ''' column, which the click handler uses as the question id, and its Name is "numqusbut" plus
    ''' its 1-based ordinal.
    ''' </summary>
    Private Sub create_buttons()
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim qid As Integer
        Dim i As Integer = 0
        ' The array starts with one empty slot. Each row fills slot i and then grows the array by
        ' one, so the last slot is always left unfilled. With no rows the array is a single
        ' Nothing element.
        ReDim numqusbut(i)
        Dim strtxt As String = ""
        ' These are the left margin and the top of the first row, in pixels; tempofheit is reused
        ' as the top of every later button in the same row.
        Dim tempoflot As Single = 6
        Dim tempofheit As Single = 9
        cmd = New OleDbCommand("select * from QuestIds order by Index", con)
        reader = cmd.ExecuteReader
        While reader.Read
            numqusbut(i) = New Button
            numqusbut(i).Name = "numqusbut" & i + 1
            numqusbut(i).Visible = True
            numqusbut(i).Size = New System.Drawing.Size(24, 21)
            numqusbut(i).Font = New Font("Segoe UI", 10, FontStyle.Regular)
            numqusbut(i).BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            qid = reader(1)
            numqusbut(i).Tag = reader(1)
            ' In review or result mode the caption puts the seconds spent on the question on a
            ' second line, e.g. "4" & vbCrLf & "12s".
            If gblnrevbutclk Or gblnResOpen Then
                strtxt = functorettimetaken_toviewques(reader(1))
                numqusbut(i).Text = i + 1 & vbCrLf & strtxt
            Else
                numqusbut(i).Text = i + 1
            End If

            numqusbut(i).AutoSize = True
            ' Buttons are laid out three per row. Button 0 sits at (6,9), and buttons 1 and 2 sit
            ' 10 px right of the previous button's right edge. Button 3 starts a new row at left
            ' 6, 10 px below button 0's bottom, because the row top is always taken from the
            ' button three places back.
            If i = 0 Then
                numqusbut(i).Left = tempoflot
                numqusbut(i).Top = tempofheit
            Else
                If i Mod 3 = 0 Then
                    tempofheit = numqusbut(i - 3).Top + numqusbut(i - 3).Height + 10
                    numqusbut(i).Left = tempoflot
                    numqusbut(i).Top = tempofheit
                Else
                    numqusbut(i).Left = numqusbut(i - 1).Left + numqusbut(i - 1).Width + 10
                    numqusbut(i).Top = tempofheit
                End If
            End If
            ' Each button gets the same three handlers, which cast sender back to Button to find
            ' the question it stands for.
            AddHandler numqusbut(i).Click, AddressOf numqusbut_click
            AddHandler numqusbut(i).MouseHover, AddressOf numqusbut_mousehover
            AddHandler numqusbut(i).MouseLeave, AddressOf numqusbut_mouseleave
            qusbutpanel.Controls.Add(numqusbut(i))
            i = i + 1
            ReDim Preserve numqusbut(UBound(numqusbut) + 1)
        End While
        reader.Close()
        ' Once all buttons exist, the attempted-state colouring is applied: the normal procedure
        ' outside review and result modes, the review variant inside them.
        If gblnResOpen = False And gblnrevbutclk = False Then
            proctofindquesattempted()
        Else
            proctofindquesattemptedforrevmode()

        End If
    End Sub
    'Proc to fetch time taten to view the question
    Private Function functorettimetaken_toviewques(ByVal intqid As Int16) As String
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        ' Reads timetakentoviewques from Question_status for the id. A missing row or a DB null
        ' gives "0s"; otherwise the stored number gets an "s" suffix, e.g. 12 becomes "12s".
        Dim tototal As Int16 = 0
        cmd = New OleDbCommand("select timetakentoviewques from Question_status where Qid=" & intqid, con)
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            tototal = IIf(IsDBNull(reader(0)), 0, reader(0))
        End If
        reader.Close()
        Return tototal & "s"
    End Function
    'Proc to create buttons for bookmarked ques,incorrect ques and unattempted ques
    Private Sub createbutton_forbookmarkques(ByVal strstate As String)
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim qid As Integer
        Dim i As Integer = 0
        Dim strtxt As String = ""
        ReDim numqusbut(i)

        Dim strcom As String = ""
        Dim tempoflot As Single = 6
        Dim tempofheit As Single = 9
        ' Works like create_buttons but filters QuestIds: "b" gives bookmarked, "u" unattempted
        ' and "i" incorrect questions. Only these three codes set a query. Numbering restarts at 1
        ' in the filtered list, so a button's ordinal is its place in that list, not in the exam.
        If strstate = "b" Then
            strcom = "select * from QuestIds where Bookmarked=Yes order by Index"
        ElseIf strstate = "u" Then
            strcom = "select * from QuestIds where Attempted = No order by Index"
        ElseIf strstate = "i" Then
            strcom = "select * from QuestIds where Incorrect = Yes order by Index"
        End If
        cmd = New OleDbCommand(strcom, con)
        reader = cmd.ExecuteReader
        While reader.Read
            numqusbut(i) = New Button
            numqusbut(i).Name = "numqusbut" & i + 1
            numqusbut(i).Visible = True
            numqusbut(i).Size = New System.Drawing.Size(24, 21)
            ' Buttons in the filtered lists use an 11-point font, while the full list uses 10.
            numqusbut(i).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            numqusbut(i).BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            qid = reader(1)
            numqusbut(i).Tag = reader(1)
            If gblnrevbutclk Or gblnResOpen Then
                strtxt = functorettimetaken_toviewques(reader(1))
                numqusbut(i).Text = i + 1 & vbCrLf & strtxt
            Else
                numqusbut(i).Text = i + 1
            End If
            numqusbut(i).AutoSize = True
            If i = 0 Then
                numqusbut(i).Left = tempoflot
                numqusbut(i).Top = tempofheit
            Else
                If i Mod 3 = 0 Then
                    tempofheit = numqusbut(i - 3).Top + numqusbut(i - 3).Height + 10
                    numqusbut(i).Left = tempoflot
                    numqusbut(i).Top = tempofheit
                Else
                    numqusbut(i).Left = numqusbut(i - 1).Left + numqusbut(i - 1).Width + 10
                    numqusbut(i).Top = tempofheit
                End If
            End If
            AddHandler numqusbut(i).Click, AddressOf numqusbut_click
            AddHandler numqusbut(i).MouseHover, AddressOf numqusbut_mousehover
            AddHandler numqusbut(i).MouseLeave, AddressOf numqusbut_mouseleave
            qusbutpanel.Controls.Add(numqusbut(i))
            i = i + 1
            ReDim Preserve numqusbut(UBound(numqusbut) + 1)
        End While
        reader.Close()
        If gblnResOpen = False And gblnrevbutclk = False Then
            proctofindquesattempted()
        Else
            proctofindquesattemptedforrevmode()
        End If
    End Sub

    'Event to handle when the navigation buttons on right are clicked
    Private Sub numqusbut_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim bt As Button
        Dim intselind As Integer
        Dim intqid As Integer
        bt = sender
        ' These save steps run while gintqid still holds the question being left, so the time,
        ' bookmark and answer tables are written for that question. gintqid is switched only
        ' afterwards.
        Call proctofind_tottimetakentoviewtheques()
        Call insert_bookmarktable()
        Call setdefaultin_navmode()
        If gblnResOpen = False And gblnrevbutclk = False Then
            Call insertupdatetables(strQuestType)
        End If
        ' The controls built for the old question type are removed before the new question is
        ' drawn into the same panel.
        Call remove_controls(strQuestType)
        ' The Tag set when the button was made is the question id, and gintqid then steers every
        ' later query.
        intqid = bt.Tag
        gintqid = intqid
        cmd = New OleDbCommand("select Index from QuestIds where Qid=" & intqid & " order by Index", con)
        reader = cmd.ExecuteReader
        ' When the id is found, mintCurQuesInd takes its Index. mintrevquessno takes the
        ' characters after the 9-letter prefix "numqusbut", e.g. "numqusbut12" gives 12.
        If reader.HasRows Then
            reader.Read()
            mintCurQuesInd = reader(0)
            ' The button's place in the list shown, which in a review list is the review number.
            mintrevquessno = Mid(bt.Name, 10)
        End If
        reader.Close()
        ' The question is drawn first, then the stored answer is read. disp_ansselected returns 0
        ' when nothing was chosen, and that 0 drives the colouring below.
        Call procto_dispquesandansoption(intqid)
        intselind = disp_ansselected()
        Call disp_bookmarkedques()
        Call fetch_usernotes()
        'automatic conversion according to the ques textbox background
        If panelques.BackColor = Color.Black Then
            Call changefrom_whitetoblack()
        ElseIf panelques.BackColor = Color.White Then
            Call changefrom_blacktowhite()
        End If
        ' In normal mode, Violet (marked for review) overrides everything; otherwise the button is
        ' 255,106,106 when unanswered and LightGreen when answered. The hover handler compares
        ' against these exact Color values, so a change here must be matched there.
        If gblnResOpen = False And gblnrevbutclk = False Then
            'change button color according to question status
            If intselind = 0 Then
                If checkmarkedforreview(intqid) Then
                    bt.BackColor = Color.Violet
                Else
                    'not attempted color for unahswered questions
                    bt.BackColor = Color.FromArgb(255, 106, 106)
                End If
            Else 'attempted ques
                If checkmarkedforreview(intqid) Then
                    bt.BackColor = Color.Violet
                Else
                    'bacic attempted color
                    bt.BackColor = Color.LightGreen
                End If
            End If
        End If
    End Sub
    'Proc to check the ques is marked for review
    Private Function checkmarkedforreview(ByVal intqid As Int16) As Boolean
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        ' Counts BookMark_lmode rows for the question. The result is True only when the count is
        ' exactly 1, so zero rows and duplicate rows both give False.
        cmd = New OleDbCommand("SELECT count(*) FROM BookMark_lmode where QId = " & intqid, con)
        reader = cmd.ExecuteReader
        reader.Read()
        If reader(0) = 1 Then
            checkmarkedforreview = True
        Else
            checkmarkedforreview = False
        End If
        reader.Close()
    End Function
    'Proc to handle when the mouse couser hover over the navigation button
    Private Sub numqusbut_mousehover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intcntofans As Integer = 0
        Dim bt As Button
        bt = sender
        ' Maps the button's background back to tooltip text. Normal mode reads the colours as
        ' visit status, while review and result modes read the same colours as un-answered,
        ' incorrect or correct. Any other colour leaves the tooltip unchanged.
        If gblnResOpen = False And gblnrevbutclk = False Then
            If bt.BackColor = Color.FromKnownColor(KnownColor.ButtonFace) Then 'unvisited or ques not at all open
                ToolTip1.SetToolTip(bt, "Not Visited")
            ElseIf bt.BackColor = Color.FromArgb(255, 106, 106) Then 'ques visited but not answered
                ToolTip1.SetToolTip(bt, "Not Attempted")
            ElseIf bt.BackColor = Color.LightGreen Then 'ques visited and answered
                ToolTip1.SetToolTip(bt, "Attempted")
            ElseIf bt.BackColor = Color.Violet Then
                ToolTip1.SetToolTip(bt, "Marked for review")
            End If
        ElseIf gblnResOpen = True Or gblnrevbutclk = True Then
            If bt.BackColor = Color.FromKnownColor(KnownColor.ButtonFace) Then 'unvisited or ques not at all open
                ToolTip1.SetToolTip(bt, "Un-answered")
            ElseIf bt.BackColor = Color.FromArgb(255, 106, 106) Then 'ques visited but not answered
                ToolTip1.SetToolTip(bt, "incorrect")
            ElseIf bt.BackColor = Color.LightGreen Then 'ques visited and answered
                ToolTip1.SetToolTip(bt, "Correct")
            ElseIf bt.BackColor = Color.Violet Then
                ToolTip1.SetToolTip(bt, "Marked for review")
            End If
        End If
        ' The hand cursor is set on hover and restored to the default by the MouseLeave handler.
        Me.Cursor = Cursors.Hand
    End Sub
    'Proc to handle when the navigation is moved away from the navigation buttons
    Private Sub numqusbut_mouseleave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub
    'Proc to append the question details to html file
    Private Sub append_tofile()
        Dim intstatus As Integer = 0
        Dim strans As String = ""
        Dim strstarting As String = ""
        Dim strexpln As String = ""
        Dim strending As String = ""
        Dim strhtml As String
        Dim arr() As String
        Dim intanscount As Integer
        'Setting properties for reading the textfile

        strhtml = File.ReadAllText(App_path() & "\Question.txt")
        ' The option count sets how many answer rows each builder emits; a question with no
        ' Answers rows gives an empty answer table.
        intanscount = functoretanscount() 'calling the function to return the no of options to display for the perticular question
        strstarting = "<tr><td><table class=""table1"">" & vbCrLf 'table tag start to display the answers horizontaly
        strending = "</table></td></tr>"
        ' Only one builder runs, chosen in this priority: show-answer, then reset, then review,
        ' then result, then default. Review and result modes share one builder.
        If blnshans Then
            strans = functoretanstagforshowansandexpln(intanscount)
            strstarting = strstarting & strans & strending
        ElseIf blnreset Then
            strans = functoretanstagforreset(intanscount)
            strstarting = strstarting & strans & strending
        Else
            If gblnrevbutclk Then
                strans = functoretanstagforprevresmode(intanscount)
                strstarting = strstarting & strans & strending
            ElseIf gblnResOpen Then
                strans = functoretanstagforprevresmode(intanscount)
                strstarting = strstarting & strans & strending
            Else
                strans = functoretanstagfordef(intanscount)
                strstarting = strstarting & strans & strending

            End If
        End If
        ' The explanation block is an "Explanation:" heading above an empty expln element. It is
        ' included when blnexpln is set or in review and result modes.
        strexpln = "<tr><td><br/></td></tr>" & vbCrLf & "<tr><td><p1>Explanation:</p1></td></tr>" & vbCrLf & "<tr>" & vbCrLf & "<td><expln></expln></td>" & vbCrLf & "</tr>"
        'if correct answer and expls needs to be viewed
        'for showans result are always displayed
        If blnexpln Then
            strstarting = strstarting & vbCrLf & strexpln & vbCrLf & "</table>" & vbCrLf & "</p>" & vbCrLf & "</body></html>"
        ElseIf (gblnResOpen Or gblnrevbutclk) Then
            strstarting = strstarting & vbCrLf & strexpln & vbCrLf & "</table>" & vbCrLf & "</p>" & vbCrLf & "</body></html>"
        Else
            strstarting = strstarting & vbCrLf & "</table>" & vbCrLf & "</p>" & vbCrLf & "</body></html>"
        End If
        Dim strfont As String
        strfont = functoret_fonttext()
        strhtml = strhtml & vbCrLf & strstarting
        ' Swaps the template's default p font rule for the current font settings. The search text
        ' must match the template character for character, because Replace silently returns the
        ' page unchanged when it finds nothing.
        Dim strr As String = strhtml.Replace("p {font-family:Segoe UI;font-style: normal;font-size: 14px;}", strfont)
        Call proctowritetofile(strr)
    End Sub


    ''' <summary>
    ''' Overwrites Question1.txt with the page, but only when the file already exists; otherwise
    ''' nothing is written.
    ''' </summary>
    Private Sub proctowritetofile(ByVal head As String)
        Dim fileHtml As String = App_path() & "\Question1.txt"
        If File.Exists(fileHtml) Then
            Dim Wfile As StreamWriter = New StreamWriter(fileHtml)
            Wfile.WriteLine(head)
            Wfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Counts the Answers rows for gintqid by reading through them and returns 0 when there are
    ''' none.
    ''' </summary>
    Private Function functoretanscount() As Integer
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from Answers where Qid=" & gintqid, con)
        reader = cmd.ExecuteReader
        'Adding the count of option (records present in answers table for the perticular question)
        If reader.HasRows Then
            While reader.Read
                i = i + 1
            End While
        End If
        reader.Close()
        Return i
    End Function
    ''' <summary>
    ''' Loads the second column of the question's Ansids rows into arr in the order the provider
    ''' returns them; the query has no ORDER BY. Option k then uses arr(k-1) as its value and is
    ''' flagged correct through checkcorans_ind. For example, ids 31, 32 and 33 give arr =
    ''' {31,32,33,0}, and option 2 gets value 32 and label &lt;Answer2&gt;.
    ''' </summary>
    Private Function functoretanstagforshowansandexpln(ByVal anscount As Integer) As String
        Dim indofans As Integer  'the id no from ansid table
        Dim indtag As Integer = 0
        Dim k As Integer
        Dim ans As String = ""
        Dim newans As String = ""
        Dim blncor As Boolean
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim arr(0) As Integer
        Dim val As Integer = 0
        cmd = New OleDbCommand("select * from Ansids where Qid=" & gintqid, con)
        reader = cmd.ExecuteReader
        'selecting the index for each record from ansid this is used to flag the correct answer
        While reader.Read
            arr(UBound(arr)) = reader(1)
            ReDim Preserve arr(UBound(arr) + 1)
        End While
        reader.Close()
        ' For showing ans and epxlns disoplaying answers same but diff in question part skippingg flag
        For k = 1 To anscount
            val = arr(indtag)
            blncor = checkcorans_ind(arr(indtag))
            If blncor = True Then

                ' Correct options come pre-checked on a light green background with id "on", and
                ' the rest are plain with id "off". Both kinds are followed by a spacer row.
                ans = functoretcoranstagforshowans(k, "y", val)
                newans = newans & "<tr>" & vbCrLf & ans & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            Else
                ans = functoretcoranstagforshowans(k, "n", val)
                newans = newans & "<tr>" & vbCrLf & ans & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            End If
            indtag = indtag + 1
        Next
        Return newans
    End Function
    'Proc to check the option is correct or not
    Private Function checkcorans_ind(ByVal intansind As Integer) As Boolean
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        ' Returns the CorrectAns flag of the Answers row whose Index matches the given Ansids id
        ' for the current question; no matching row leaves the default False.
        cmd = New OleDbCommand("select CorrectAns from Answers where Index=" & intansind & " and Qid=" & gintqid, con)
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            checkcorans_ind = reader(0)
        End If
        reader.Close()
    End Function
    'Proc to fetch the correct ansid frm ansids
    Private Function fetchcoransid() As Integer
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        ' Returns the Index of the first correct Answers row; no correct row gives 0. For a
        ' question with several correct answers only the first row returned counts.
        cmd = New OleDbCommand("select Index from Answers where CorrectAns=Yes and Qid=" & gintqid, con)
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            fetchcoransid = reader(0)
        End If
        reader.Close()
    End Function
    'Proc to make the chhanges for options in show ans mode

    Private Function functoretcoranstagforshowans(ByVal i As Integer, ByVal stranscor As String, ByVal k As Integer) As String
        Dim strtg As String = ""
        Dim strchk As String
        Dim inewst As String
        ' A "y" cell is rendered checked on green and an "n" cell plain. strsubquestype "S" gives
        ' a radio button and "M" a checkbox; any other value yields an empty string. The value
        ' attribute carries the Ansids id k, while the label placeholder uses the ordinal i.
        If stranscor = "y" Then
            If strsubquestype = "S" Then
                strtg = "<td bgcolor=""#90EE90""><input type=""radio"" name=""ans"" value=""" & k & """ checked=""checked"" id=""on"" onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"

            ElseIf strsubquestype = "M" Then
                strtg = "<td bgcolor=""#90EE90""><input type=""checkbox"" name=""ans"" value=""" & k & """ checked=""checked"" id=""on"" onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "n" Then
            If strsubquestype = "S" Then
                strtg = "<td><input type=""radio"" name=""ans"" value=""" & k & """ id=""off"" onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td><input type=""checkbox"" name=""ans"" value=""" & k & """ id=""off"" onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            End If
        End If
        Return strtg
    End Function

    ''' <summary>
    ''' Builds the reset view. It loads the same Ansids ids but renders every option as "n", so
    ''' nothing is checked or highlighted. ico starts at 0 by VB default and walks arr in step with
    ''' i.
    ''' </summary>
    Private Function functoretanstagforreset(ByVal anscount As Integer) As String
        Dim i As Integer
        Dim strans As String = ""
        Dim outstans As String = ""
        Dim ico As Integer
        Dim coindex As Integer
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim arr(0) As Integer
        cmd = New OleDbCommand("select * from Ansids where Qid=" & gintqid, con)
        reader = cmd.ExecuteReader
        'selecting the index for each record from ansid this is used to flag the correct answer
        While reader.Read
            arr(UBound(arr)) = reader(1)
            ReDim Preserve arr(UBound(arr) + 1)
        End While
        reader.Close()
        For i = 1 To anscount
            coindex = arr(ico)
            strans = functoretcoranstagforshowans(i, "n", coindex)
            outstans = outstans & "<tr>" & vbCrLf & strans & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            ico = ico + 1
        Next
        Return outstans
    End Function

    ''' <summary>
    ''' Treats the stored answer and the correct Index as option ordinals 1..anscount. For example,
    ''' with selected 2 and correct 3, option 2 is red and checked while option 3 stays plain. With
    ''' selected 3 and correct 3, option 3 is green. With selected 0, every option is plain.
    ''' </summary>
    Private Function functoretanstagforrevclk(ByVal anscount As Integer) As String
        Dim i As Integer
        Dim ins As Integer
        Dim strans As String = ""
        Dim outstans As String = ""
        Dim intselind As Integer
        Dim intcoind As Integer = 0
        intselind = disp_ansselected()
        intcoind = fetchcoransid()
        For i = 1 To anscount
            If intselind = i And intcoind <> intselind Then
                strans = functoretcoranstagforrevmode(i, "y")
                outstans = outstans & "<tr>" & vbCrLf & strans & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            ElseIf intcoind = intselind And intselind = i Then
                strans = functoretcoranstagforrevmode(i, "ca")
                outstans = outstans & "<tr>" & vbCrLf & strans & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            Else
                strans = functoretcoranstagforrevmode(i, "n")
                outstans = outstans & "<tr>" & vbCrLf & strans & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            End If
        Next
        Return outstans
    End Function

    ''' <summary>
    ''' Returns the Answer column of the first AnsSelected row for gintqid, or 0 when the question
    ''' has no stored answer.
    ''' </summary>
    Private Function disp_ansselected() As Integer
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        cmd = New OleDbCommand("select * from AnsSelected where Qid=" & gintqid, con)
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            disp_ansselected = reader("Answer")
        End If
        reader.Close()
    End Function
    'The prev proc is used when the user selects correct ans again in review mode

    Private Function functoretcoranstagforrevmode(ByVal i As Integer, ByVal stranscor As String) As String
        Dim strtg As String = ""
        Dim strchk As String
        Dim inewst As String
        ' "y" marks a wrong pick in red (#FF6A6A), checked, with id "off". "ca" marks a correct
        ' pick in green, checked, with id "on". "n" is plain. Here the value attribute is the
        ' ordinal i, not an Ansids id.
        If stranscor = "y" Then
            If strsubquestype = "S" Then
                strtg = "<td bgcolor=""#FF6A6A""><input type=""radio"" name=""ans"" value=""" & i & """ checked=""checked"" id=""off""   " & _
                "onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td bgcolor=""#FF6A6A""><input type=""checkbox"" name=""ans"" value=""" & i & """ checked=""checked"" id=""off""   " & _
                 "onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "ca" Then
            If strsubquestype = "S" Then
                strtg = "<td bgcolor=""#90EE90""><input type=""radio"" name=""ans"" value=""" & i & """ checked=""checked"" id=""on""  onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td bgcolor=""#90EE90""><input type=""checkbox"" name=""ans"" value=""" & i & """ checked=""checked"" id=""on""  onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "n" Then
            If strsubquestype = "S" Then
                strtg = "<td><input type=""radio"" name=""ans"" value=""" & i & """ id=""off""  onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td><input type=""checkbox"" name=""ans"" value=""" & i & """ id=""off""  onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            End If
        End If
        Return strtg
    End Function

    ''' <summary>
    ''' Builds the result-mode cells, all disabled so no answer can change. Unlike the review
    ''' variant, a "y" cell is red but left unchecked. Only "ca" cells are checked, and the value
    ''' attribute carries the id k passed in.
    ''' </summary>
    Private Function functoretanstagforresmode(ByVal i As Integer, ByVal stranscor As String, ByVal k As Integer) As String
        Dim strtg As String = ""
        Dim strchk As String
        Dim inewst As String
        If stranscor = "y" Then
            If strsubquestype = "S" Then
                strtg = "<td bgcolor=""#FF6A6A""><input type=""radio"" name=""ans"" value=""" & k & """ id=""off""  disabled=""disabled"" onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td bgcolor=""#FF6A6A""><input type=""checkbox"" name=""ans"" value=""" & k & """ id=""off""  disabled=""disabled"" onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "ca" Then
            If strsubquestype = "S" Then
                strtg = "<td bgcolor=""#90EE90""><input type=""radio"" name=""ans"" value=""" & k & """ checked=""checked"" id=""on"" disabled=""disabled"" onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td bgcolor=""#90EE90""><input type=""checkbox"" name=""ans"" value=""" & k & """ checked=""checked"" id=""on"" disabled=""disabled"" onclick = ""get_radio_value()""/><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "n" Then
            If strsubquestype = "S" Then
                strtg = "<td><input type=""radio"" name=""ans"" value=""" & k & """ id=""off"" disabled=""disabled"" onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            ElseIf strsubquestype = "M" Then
                strtg = "<td><input type=""checkbox"" name=""ans"" value=""" & k & """ id=""off"" disabled=""disabled"" onclick = ""get_radio_value()"" /><label><Answer" & i & "></label></td>"
            End If
        End If
        Return strtg
    End Function

End Class
