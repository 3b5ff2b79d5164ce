' Drives the start screen where a candidate chooses learn mode or exam mode and, for exam mode,
' which exam to sit. On load it reads AdminConfig, builds the exam radio buttons and the bookmark,
' incorrect and custom-exam controls at run time inside panelselexam, and sets which of them are
' enabled. The Next button stores exam name, question count and timing in shared globals, then
' opens the settings form for learn mode. For exam mode it instead syncs the schedule with the
' server, fills the question tables and opens the instructions form. Every step uses the shared
' OleDb connection con, so it must be open before the form loads.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net

Public Class frmmode
    ''' <summary>
    ''' Number of numbered exams, read from the Exams column of AdminConfig; every loop over rdoexam
    ''' and the Final Exam placement depend on it.
    ''' </summary>
    Dim noofexams As Integer
    ''' <summary>
    ''' Radio buttons for Exam1..ExamN, created at run time by createradiobut_forexams and sized to
    ''' noofexams + 1 slots, of which only the first noofexams are filled.
    ''' </summary>
    Dim rdoexam() As RadioButton
    Dim rdofinalexam As RadioButton
    Dim rdobookmarkexam As RadioButton
    Dim rdoincorquesexam As RadioButton
    Dim butclearbookmark As Button
    Dim butclearincorrect As Button
    Dim rdocustomiseexam As RadioButton
    Dim butaddcustques As Button
    Dim butclearcustques As Button
    Dim lblselcustexam As Label
    Dim cmbcustexam As ComboBox
    ''' <summary>
    ''' Read from the geolocation column in fetch_admindet; when True, entering exam mode first runs
    ''' procto_getuserloc and then waits.
    ''' </summary>
    Dim blngeoloc As Boolean
    ''' <summary>
    ''' Class, section and subsection of the signed-in candidate, filled by fetch_candidandgroupname
    ''' and sent with the schedule request; if no link row is found they keep their earlier values.
    ''' </summary>
    Dim strgroupname, strsecname, strsubsecname As String

    ''' <summary>
    ''' When the user closes the window, the video and the logged-in state are dealt with before the
    ''' whole application ends, not just this form; other close reasons pass through untouched.
    ''' </summary>
    Private Sub frmmode_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blncancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Call close_video()
                Call update_candidate_loggedout()
                Application.Exit()
                ' Puts back the Cancel value the event arrived with, so the close is never vetoed
                ' here.
                e.Cancel = blncancel
        End Select
    End Sub

    ''' <summary>
    ''' The order matters: fetch_admindet must build the run-time controls before anything touches
    ''' rdoexam, and the exam-mode globals and the user_font flag are reset so a new session always
    ''' starts outside exam mode.
    ''' </summary>
    Private Sub frmmode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call procto_addlogo()
        Call update_qussno()

        Call fetch_admindet()

        ' Clears any exam state left from an earlier pass through this screen, for example after
        ' returning from an exam.
        gblnExamMode = False
        gstrExamDate = ""
        gstrExamTime = ""
        update_exammodefalse()

        'fetch exam name from AdminConfig table
        Call fetchexamname()
        panelselexam.Visible = False

        ' Learn mode is the default only if the administrator allowed it; otherwise fetch_admindet
        ' has already checked exam mode.
        If rdolearnmode.Enabled = True Then rdolearnmode.Checked = True
    End Sub

    ''' <summary>
    ''' Shows the exam name as the group box caption, taken from the first AdminConfig row with
    ''' procto_extractexname; if the table is empty the caption is left as it is.
    ''' </summary>
    Private Sub fetchexamname()
        Dim cmd As OleDbCommand
        Dim cmdread As OleDbDataReader
        Dim strexname As String = ""

        cmd = New OleDbCommand("SELECT ExamName,ExamNum FROM AdminConfig ", con)
        cmdread = cmd.ExecuteReader()

        If cmdread.HasRows Then
            cmdread.Read()
            strexname = cmdread.Item(0)
            strexname = procto_extractexname(strexname)
            grpmode.Text = strexname
        End If
        cmdread.Close()
    End Sub
    ''' <summary>
    ''' Reads the row with Index 1 and turns the LearnMode and ExamMode flags into enabled or
    ''' disabled mode buttons. If a flag is 0, the other mode is checked. It then creates the
    ''' per-exam controls and starts them in the learn-mode state.
    ''' </summary>
    Private Sub fetch_admindet()
        Dim i As Integer

        Dim cmd As OleDbCommand = New OleDbCommand("SELECT Etype,LearnMode,ExamMode,SimulatorMode,Exams,geolocation FROM AdminConfig where [Index] = 1 ", con)
        Dim cmdread As OleDbDataReader = cmd.ExecuteReader

        cmdread.Read()
        ' Column 1 is LearnMode and column 2 is ExamMode; a zero disables that mode. If both are
        ' zero, the exam branch runs last, so learn mode ends up checked even though it is
        ' disabled.
        If cmdread(1) = 0 Then
            rdolearnmode.Enabled = False
            rdoexammode.Checked = True
        End If

        If cmdread(2) = 0 Then
            rdoexammode.Enabled = False
            rdolearnmode.Checked = True
        End If

        ' Must be set before createradiobut_forexams runs, since that method sizes the array and
        ' the layout from this count.
        noofexams = cmdread(4)

        blngeoloc = cmdread("geolocation")
        cmdread.Close()

        ' Builds the controls now, so the Enabled and Checked changes below have objects to act
        ' on.
        Call createradiobut_forexams()

        If rdoexammode.Enabled = False Then
            For i = 0 To noofexams - 1
                rdoexam(i).Enabled = False
            Next
            rdofinalexam.Enabled = False
        End If

        ' Every exam option begins disabled and hidden; they only become usable when exam mode is
        ' clicked.
        Call enadisa_examsinlearnmode()
    End Sub

    ''' <summary>
    ''' Puts the exam panel into the learn-mode state: it disables every exam, bookmark, incorrect
    ''' and custom-exam control, selects Exam1 as the default and hides the whole panel.
    ''' </summary>
    Private Sub enadisa_examsinlearnmode()
        Dim i As Integer
        For i = 0 To noofexams - 1
            rdoexam(i).Enabled = False
        Next
        rdofinalexam.Enabled = False
        rdobookmarkexam.Enabled = False
        rdoincorquesexam.Enabled = False
        butclearbookmark.Enabled = False
        butclearincorrect.Enabled = False

        rdocustomiseexam.Enabled = False
        butaddcustques.Enabled = False
        butclearcustques.Enabled = False

        ' Exam1 stays selected even while disabled, so proctosetexamcond finds a checked exam if
        ' the mode is switched later.
        rdoexam(0).Checked = True
        lblselcustexam.Enabled = False
        cmbcustexam.Enabled = False

        panelselexam.Visible = False
    End Sub

    ''' <summary>
    ''' Places the numbered exam buttons in a grid of three per row under lblselexam. It then stacks
    ''' Final Exam, Bookmarked, Incorrect and Customise Exam beneath them, each new control
    ''' positioned from the one created just before, so the call order below must stay as it is.
    ''' </summary>
    Private Sub createradiobut_forexams()
        Dim i As Integer
        Dim x As Single
        Dim y As Single
        ' The first button starts 25 pixels right of the label's left edge and 10 pixels below its
        ' bottom.
        x = lblselexam.Left + 25
        y = lblselexam.Top + lblselexam.Height + 10

        ' ReDim with an upper bound of noofexams gives noofexams + 1 slots. The loop fills indexes
        ' 0 to noofexams - 1 only, and the last slot stays Nothing.
        ReDim rdoexam(noofexams)

        For i = 0 To noofexams - 1
            rdoexam(i) = New RadioButton
            If i = 0 Then
                rdoexam(i).Left = x
                rdoexam(i).Top = y
            Else
                ' Every third button starts a new row. For i = 3, Top is the Top of rdoexam(0)
                ' plus its height plus 10, and Left returns to x. Other buttons sit to the right
                ' of the previous one on the same row.
                If i Mod 3 = 0 Then
                    y = rdoexam(i - 3).Top + rdoexam(i - 3).Height + 10
                    rdoexam(i).Left = x
                    rdoexam(i).Top = y
                Else
                    ' Beyond index 9 the horizontal gap drops from 75 to 67 pixels. For example,
                    ' rdoexam(10) is placed 67 pixels after the right edge of rdoexam(9).
                    If i > 9 Then
                        rdoexam(i).Left = rdoexam(i - 1).Left + rdoexam(i - 1).Width + 67
                    Else
                        rdoexam(i).Left = rdoexam(i - 1).Left + rdoexam(i - 1).Width + 75
                    End If
                    rdoexam(i).Top = y
                End If
            End If
            ' AutoSize is set after placement, so the Width read for the next button is the width
            ' at the moment that button is positioned.
            rdoexam(i).AutoSize = True
            rdoexam(i).BackColor = Color.GhostWhite
            rdoexam(i).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            rdoexam(i).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            ' Shown text is 1-based (Exam1) while the control name is 0-based (rdoexam0);
            ' proctosetexamcond builds the same 1-based title for the instructions form.
            rdoexam(i).Text = "Exam" + CStr(i + 1)
            rdoexam(i).Name = "rdoexam" + CStr(i)

            panelselexam.Controls.Add(rdoexam(i))
        Next
        ' Final Exam reads rdoexam(noofexams - 1), so at least one exam must exist before this
        ' call.
        Call createrdobut_forfinalexam()

        Call createrdobut_forbookmarkexam()
        Call createrdobut_forincorrectques()

        Call create_buttonforbookmarkedquestions()
        Call create_buttonforincorrectquestions()

        Call createrdobut_forcustques()

        Call createaddbut_forcustques()
        Call createdelbut_forcustques()

        Call createlabel_forcustques()
        Call createcombobox_forcustques()
    End Sub

    Private Sub mnuexam_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Menu shortcut that only selects exam mode and Final Exam; it does not run the exam-mode
    ''' enabling done by the rdoexammode click handler.
    ''' </summary>
    Private Sub mnufinaexam_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rdoexammode.Checked = True
        rdofinalexam.Checked = True
    End Sub
    ''' <summary>
    ''' Reacts only when the click leaves exam mode checked, then switches the panel into its
    ''' exam-mode layout.
    ''' </summary>
    Private Sub rdoexammode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoexammode.Click
        If rdoexammode.Checked = True Then
            Call enablerdobut_inexammode()
        End If
    End Sub

    ''' <summary>
    ''' Puts Final Exam one row below the last numbered exam, aligned with Exam1's left edge; the
    ''' controls after it align to its Left.
    ''' </summary>
    Private Sub createrdobut_forfinalexam()
        rdofinalexam = New RadioButton
        rdofinalexam.Size = New Size(26, 17)
        ' With noofexams = 4, this is the Top of rdoexam(3), which starts the second row, plus its
        ' height plus 10.
        rdofinalexam.Top = rdoexam(noofexams - 1).Top + rdoexam(noofexams - 1).Height + 10
        rdofinalexam.Left = rdoexam(0).Left
        rdofinalexam.AutoSize = True
        rdofinalexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdofinalexam.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        rdofinalexam.Name = "rdofinalexam"
        rdofinalexam.Text = "Final Exam"
        panelselexam.Controls.Add(rdofinalexam)
    End Sub

    ''' <summary>
    ''' Bookmarked-questions option, placed 10 pixels below Final Exam.
    ''' </summary>
    Private Sub createrdobut_forbookmarkexam()
        rdobookmarkexam = New RadioButton
        rdobookmarkexam.Size = New Size(26, 17)
        rdobookmarkexam.Top = rdofinalexam.Top + rdofinalexam.Height + 10
        rdobookmarkexam.Left = rdofinalexam.Left
        rdobookmarkexam.AutoSize = True
        rdobookmarkexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdobookmarkexam.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        rdobookmarkexam.Name = "rdobookmarkexam"
        rdobookmarkexam.Text = "Bookmarked Questions only"
        panelselexam.Controls.Add(rdobookmarkexam)
    End Sub

    Private Sub createrdobut_forincorrectques()
        rdoincorquesexam = New RadioButton
        rdoincorquesexam.Size = New Size(26, 17)
        rdoincorquesexam.Top = rdobookmarkexam.Top + rdobookmarkexam.Height + 10
        rdoincorquesexam.Left = rdofinalexam.Left
        rdoincorquesexam.AutoSize = True
        rdoincorquesexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdoincorquesexam.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        rdoincorquesexam.Name = "rdoincorrectexam"
        rdoincorquesexam.Text = "Incorrect Questions only"
        panelselexam.Controls.Add(rdoincorquesexam)
    End Sub

    ''' <summary>
    ''' Clear button beside the Bookmarked option. It starts disabled and is wired to the MouseDown
    ''' event, not Click.
    ''' </summary>
    Private Sub create_buttonforbookmarkedquestions()
        butclearbookmark = New Button
        butclearbookmark.Name = "butclearbookmark"
        butclearbookmark.Visible = True
        butclearbookmark.Enabled = False
        butclearbookmark.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        butclearbookmark.Size = New Size(40, 27)
        butclearbookmark.BackColor = Color.FromKnownColor(KnownColor.Control)
        butclearbookmark.AutoSize = True
        ' Sits 5 pixels right of the Bookmarked option, so it depends on that option's auto-sized
        ' width at creation time.
        butclearbookmark.Left = rdobookmarkexam.Left + rdobookmarkexam.Width + 5
        butclearbookmark.Top = rdobookmarkexam.Top
        butclearbookmark.Text = "Clear"
        ToolTip1.SetToolTip(butclearbookmark, "Clears all Bookmarked questions")
        panelselexam.Controls.Add(butclearbookmark)
        ' Because it is hooked to MouseDown, the handler runs as soon as the mouse button is
        ' pressed, and keyboard activation does not trigger it.
        AddHandler butclearbookmark.MouseDown, AddressOf butclearbookmark_click
    End Sub
    Private Sub create_buttonforincorrectquestions()
        butclearincorrect = New Button
        butclearincorrect.Name = "butclearincorques"
        butclearincorrect.Visible = True
        butclearincorrect.Enabled = False
        butclearincorrect.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        butclearincorrect.Size = New Size(40, 27)
        butclearincorrect.BackColor = Color.FromKnownColor(KnownColor.Control)
        butclearincorrect.AutoSize = True
        ' Placed 30 pixels right of the Incorrect option; the Add button for custom questions uses
        ' the same Left, so the two line up in one column.
        butclearincorrect.Left = rdoincorquesexam.Left + rdoincorquesexam.Width + 30
        butclearincorrect.Top = rdoincorquesexam.Top
        butclearincorrect.Text = "Clear"
        ToolTip1.SetToolTip(butclearincorrect, "Clears all Incorrect questions")
        panelselexam.Controls.Add(butclearincorrect)
        AddHandler butclearincorrect.MouseDown, AddressOf butclearincorrect_click
    End Sub

    ''' <summary>
    ''' Customise Exam option, placed 10 pixels below the Incorrect option.
    ''' </summary>
    Private Sub createrdobut_forcustques()
        rdocustomiseexam = New RadioButton
        rdocustomiseexam.Size = New Size(26, 17)
        rdocustomiseexam.Top = rdoincorquesexam.Top + rdoincorquesexam.Height + 10
        rdocustomiseexam.Left = rdofinalexam.Left
        rdocustomiseexam.AutoSize = True
        rdocustomiseexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdocustomiseexam.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        rdocustomiseexam.Name = "rdocustomiseexam"
        rdocustomiseexam.Text = "Customise Exam"
        panelselexam.Controls.Add(rdocustomiseexam)
    End Sub
    ''' <summary>
    ''' Add button for custom questions. It is the only one of these run-time buttons created
    ''' enabled, and its handler has no body.
    ''' </summary>
    Private Sub createaddbut_forcustques()
        butaddcustques = New Button
        butaddcustques.Name = "butaddcustomiseques"
        butaddcustques.Visible = True
        butaddcustques.Enabled = True
        butaddcustques.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        butaddcustques.Size = New Size(40, 27)
        butaddcustques.BackColor = Color.FromKnownColor(KnownColor.Control)
        butaddcustques.AutoSize = True
        ' Left is taken from the Incorrect option, not from Customise Exam, so the Add button
        ' lines up with the Clear button above it.
        butaddcustques.Left = rdoincorquesexam.Left + rdoincorquesexam.Width + 30
        butaddcustques.Top = rdocustomiseexam.Top
        butaddcustques.Text = "Add"
        ToolTip1.SetToolTip(butaddcustques, "Customises the exam")
        panelselexam.Controls.Add(butaddcustques)
        AddHandler butaddcustques.MouseDown, AddressOf butaddcustques_click
    End Sub
    ''' <summary>
    ''' Edit/Delete button, placed 3 pixels after the Add button; its handler clears the whole
    ''' Cust_Ques_Exam table.
    ''' </summary>
    Private Sub createdelbut_forcustques()
        butclearcustques = New Button
        butclearcustques.Name = "butclearcustomiseques"
        butclearcustques.Visible = True
        butclearcustques.Enabled = False
        butclearcustques.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        butclearcustques.Size = New Size(35, 27)
        butclearcustques.BackColor = Color.FromKnownColor(KnownColor.Control)
        butclearcustques.AutoSize = True
        ' Depends on butaddcustques already existing and having its width, so
        ' createaddbut_forcustques must run first.
        butclearcustques.Left = butaddcustques.Left + butaddcustques.Width + 3
        butclearcustques.Top = rdocustomiseexam.Top
        butclearcustques.Text = "Edit/Delete"
        ToolTip1.SetToolTip(butclearcustques, "Allows to Edit/Delete the Customise exam")
        panelselexam.Controls.Add(butclearcustques)
        AddHandler butclearcustques.MouseDown, AddressOf butclearcustques_click
    End Sub
    ''' <summary>
    ''' Label for the custom-exam list, placed to the right of the Edit/Delete button and 8 pixels
    ''' lower so its text lines up vertically with the buttons.
    ''' </summary>
    Private Sub createlabel_forcustques()
        lblselcustexam = New Label
        lblselcustexam.Name = "lblcustomiseexam"
        lblselcustexam.AutoSize = True
        lblselcustexam.Visible = True
        lblselcustexam.Enabled = False
        lblselcustexam.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        lblselcustexam.Text = "Select CustomExam:"
        ' Reads butclearcustques, so this must run after createdelbut_forcustques.
        lblselcustexam.Top = butclearcustques.Top + 8
        lblselcustexam.Left = butclearcustques.Left + butclearcustques.Width + 3
        panelselexam.Controls.Add(lblselcustexam)
    End Sub
    ''' <summary>
    ''' Drop-down of custom exams, placed directly after the label. No items are added here.
    ''' </summary>
    Private Sub createcombobox_forcustques()
        cmbcustexam = New ComboBox
        cmbcustexam.Name = "cmbcustomiseexam"
        cmbcustexam.Visible = True
        cmbcustexam.Enabled = False
        cmbcustexam.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        ' The placeholder text "[SELECT]" is what cmbcustexam_SelectedIndexChanged treats as no
        ' choice.
        cmbcustexam.Text = "[SELECT]"
        cmbcustexam.Top = lblselcustexam.Top
        cmbcustexam.Left = lblselcustexam.Left + lblselcustexam.Width
        panelselexam.Controls.Add(cmbcustexam)
        ' The KeyPress handler swallows every key, so the text can only change through the list.
        AddHandler cmbcustexam.KeyPress, AddressOf cmbcustexam_KeyPress
        AddHandler cmbcustexam.SelectedIndexChanged, AddressOf cmbcustexam_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Picking a real custom exam checks the Customise Exam option for the user, but only when that
    ''' option is enabled. Empty text and the placeholder are ignored.
    ''' </summary>
    Private Sub cmbcustexam_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' VB's And evaluates both sides; both are plain string comparisons, so no guard is needed.
        If cmbcustexam.Text <> "" And cmbcustexam.Text <> "[SELECT]" Then
            If rdocustomiseexam.Enabled = True Then
                If rdocustomiseexam.Checked = False Then
                    rdocustomiseexam.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled stops typed characters, which keeps the box from holding a name that is not
    ''' in the list.
    ''' </summary>
    Private Sub cmbcustexam_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = True
    End Sub
    Private Sub butaddcustques_click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' After a Yes, deletes every row of Cust_Ques_Exam and disables the button; answering No
    ''' leaves the table and the button untouched.
    ''' </summary>
    Private Sub butclearcustques_click(sender As Object, e As EventArgs)
        Dim resp As MsgBoxResult
        resp = MsgBox("Do you want to clear all customised Questions?", MsgBoxStyle.YesNo, "Clear customise question")
        If resp = MsgBoxResult.No Then
            Exit Sub
        End If
        ' No WHERE clause, so all custom questions are removed, not just those of one exam.
        Dim cmd As OleDbCommand = New OleDbCommand("delete * from Cust_Ques_Exam", con)
        cmd.ExecuteNonQuery()
        butclearcustques.Enabled = False
    End Sub
    ''' <summary>
    ''' Same confirm-then-delete pattern for BookMark_lmode; every bookmark is removed and the Clear
    ''' button is disabled.
    ''' </summary>
    Private Sub butclearbookmark_click(sender As Object, e As EventArgs)
        Dim resp As MsgBoxResult
        resp = MsgBox("Do you want to clear all Bookmarked Questions?", MsgBoxStyle.YesNo, "Clear bookmarked questions")
        If resp = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim cmd As OleDbCommand = New OleDbCommand("delete * from BookMark_lmode", con)
        cmd.ExecuteNonQuery()
        butclearbookmark.Enabled = False
    End Sub
    ''' <summary>
    ''' Same confirm-then-delete pattern for incorrectquesexam; all stored incorrect questions are
    ''' removed.
    ''' </summary>
    Private Sub butclearincorrect_click(sender As Object, e As EventArgs)
        Dim resp As MsgBoxResult
        resp = MsgBox("Do you want to clear all Incorrect Questions?", MsgBoxStyle.YesNo, "Clear Incorrect questions")
        If resp = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim cmd As OleDbCommand = New OleDbCommand("delete * from incorrectquesexam", con)
        cmd.ExecuteNonQuery()
        butclearincorrect.Enabled = False
    End Sub

    ''' <summary>
    ''' Exam-mode layout: only Exam1 can be chosen and is checked. Final, bookmark and incorrect
    ''' options stay disabled, and every custom-exam control is both disabled and hidden. The panel
    ''' is then shown.
    ''' </summary>
    Private Sub enablerdobut_inexammode()
        Dim i As Integer
        For i = 0 To noofexams - 1
            rdoexam(i).Enabled = False
        Next
        ' Exam1 is re-enabled after the loop disables them all, so it is the only selectable
        ' numbered exam.
        rdoexam(0).Enabled = True
        If rdoexam(0).Checked = False Then
            rdoexam(0).Checked = True
        End If

        rdofinalexam.Enabled = False

        rdobookmarkexam.Enabled = False
        rdoincorquesexam.Enabled = False

        butclearbookmark.Enabled = False
        butclearincorrect.Enabled = False

        ' Custom-exam controls are hidden as well as disabled here; enadisa_examsinlearnmode only
        ' disables them, so switching back to learn mode does not show them again.
        rdocustomiseexam.Enabled = False
        rdocustomiseexam.Visible = False

        butaddcustques.Enabled = False
        butaddcustques.Visible = False

        butclearcustques.Enabled = False
        butclearcustques.Visible = False

        lblselcustexam.Enabled = False
        lblselcustexam.Visible = False

        cmbcustexam.Enabled = False
        cmbcustexam.Visible = False

        panelselexam.Visible = True
    End Sub

    ''' <summary>
    ''' Mirror of the exam-mode click: when learn mode is checked the panel goes back to its hidden,
    ''' all-disabled state.
    ''' </summary>
    Private Sub rdolearnmode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdolearnmode.Click
        If rdolearnmode.Checked = True Then
            Call enadisa_examsinlearnmode()
        End If
    End Sub

    ''' <summary>
    ''' Moves on only when gblncandres, gblnResOpen and gblncandres1 are all False; if any is set,
    ''' the click does nothing.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        If gblncandres = False And gblnResOpen = False And gblncandres1 = False Then
            procto_loadnextform()
        End If
    End Sub

    ''' <summary>
    ''' Loads exam settings from AdminConfig into the shared globals, then branches on the chosen
    ''' mode. Learn mode opens the settings form and disposes this one. Exam mode flags exam mode in
    ''' memory and in the database, optionally gets the user's location, syncs the schedule and
    ''' prepares the questions.
    ''' </summary>
    Private Sub procto_loadnextform()
        Dim cmdread As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim strexname As String = ""
        Dim intquescnt As Integer
        intquescnt = fetch_questions()

        ' The exam start is stamped with the current date, formatted as day, abbreviated month and
        ' four-digit year, and the time in 24-hour form.
        Dim strdate As String = DateTime.Now.ToString("d-MMM-yyyy")
        gstrExamDate = strdate
        gstrExamTime = DateTime.Now.ToString("HH:mm:ss")

        ' Reads the first AdminConfig row; columns 2 to 5 are selected but not used in this
        ' method.
        cmd = New OleDbCommand("SELECT ExamName,NofQues,MaxTime,BeginScore,IntScore,ExpScore,ExamNum FROM AdminConfig ", con)
        cmdread = cmd.ExecuteReader()

        If cmdread.HasRows = True Then
            cmdread.Read()
            strexname = cmdread.Item(0)
            gstrExamName = procto_extractexname(strexname)
            gstrExamName = gstrExamName
            gintExTotQues = cmdread(1)

            ' Caps the question count at 20 and leaves 0 unchanged: NofQues 35 becomes 20, 12
            ' stays 12. The maximum score equals the capped count.
            If Not gintExTotQues = 0 Then
                If gintExTotQues > 20 Then
                    gintExTotQues = 20
                Else
                    gintExTotQues = cmdread(1)
                End If
            End If
            gintDerMaxScore = gintExTotQues
            ' The exam time is fixed at 30 here whatever MaxTime holds, unlike mnulearnmode_Click,
            ' which uses column 2.
            gintExamTime = 30
            gstrexamcode = cmdread.Item(6)
        End If
        cmdread.Close()

        ' If neither mode radio is checked, only the message is shown and nothing else changes.
        If rdolearnmode.Checked = True Then
            Dim frmsetting As New frmsettings
            frmsetting.Show()
            ' Dispose(False) removes this form once the settings form is shown.
            Me.Dispose(False)
        ElseIf rdoexammode.Checked = True Then
            Me.Cursor = Cursors.WaitCursor

            gblnExamMode = True

            ' The geolocation setting from fetch_admindet decides whether the location step runs.
            If blngeoloc = True Then
                procto_getuserloc()
                ' Blocks the UI thread for 10 seconds after requesting the location, under the
                ' wait cursor set above.
                System.Threading.Thread.Sleep(10000)
            End If
            ' The database flag is set before the schedule check and the question set-up;
            ' proctosetexamcond sets it back to false if no questions exist.
            Call update_exammodetrue()
            Call checkfor_examscheduled()
            Call proctosetexamcond()
        Else
            MsgBox("Please select a option", MsgBoxStyle.Information, "Option")
        End If
    End Sub
    Private Sub update_exammodefalse()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update user_font set exammode=false", con)
        cmd.ExecuteNonQuery()
    End Sub
    Private Sub update_exammodetrue()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update user_font set exammode=true", con)
        cmd.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Prepares an exam attempt. It clears QuestIds and AnsIds, works out which block of questions
    ''' the chosen exam uses, and offers to resume an earlier attempt. If the user declines or no
    ''' earlier attempt exists, it clears Question_status, loads new questions and opens the
    ''' instructions form for the chosen exam.
    ''' </summary>
    Private Sub proctosetexamcond()
        Dim i, k As Integer
        Dim scnt As Short
        Dim cmd As OleDbCommand
        Dim intquescnt As Integer
        intquescnt = fetch_questions()

        'no question in database
        If intquescnt = 0 Then
            ' An empty Questions table undoes exam mode in memory and in the database and restores
            ' the cursor before leaving.
            MsgBox("Questions are not available", MsgBoxStyle.Information, "No questions")
            gblnExamMode = False
            update_exammodefalse()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Both id tables are emptied before any path below refills them, so leftovers from an
        ' earlier attempt never mix with the new one.
        cmd = New OleDbCommand("delete from QuestIds", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete from AnsIds", con)
        cmd.ExecuteNonQuery()

        ' Exit For keeps i at the checked index. If no numbered exam is checked the loop runs to
        ' the end and i equals noofexams, which is taken as the full exam below.
        For i = 0 To noofexams - 1
            If rdoexam(i).Checked = True Then
                k = i + 1
                Exit For
            End If
        Next

        ' The full exam starts at question 1 and sets gblnFullExam.
        If i = noofexams Then
            gblnFullExam = True
            scnt = 1
        Else
            ' Each numbered exam covers its own block of gintExTotQues questions. With 20
            ' questions per exam, Exam2 gives k = 2, so scnt = (2 - 1) * 20 + 1 = 21.
            scnt = ((k - 1) * gintExTotQues) + 1
        End If

        ' If checkfor_lastattempted returns True, the user may resume; choosing No or having no
        ' earlier attempt both clear Question_status before fresh questions are fetched.
        If checkfor_lastattempted() = True Then
            Dim resp As MsgBoxResult
            resp = MsgBox("Do you want to continue with the previous exam?", MsgBoxStyle.YesNo, "Previous exam")
            If resp = MsgBoxResult.Yes Then
                ' Resuming rebuilds QuestIds and AnsIds from the saved Question_status and skips
                ' FetchQuest, so the earlier question set is kept.
                proctoinsert_qid_table()
                gblnExamMode = True
                Dim frmins As New frminstructions("Previous Exam")
                frmins.Show()
                Me.Cursor = Cursors.Default
                Me.Dispose(False)
                Exit Sub
            Else

                cmd = New OleDbCommand("delete * from Question_status", con)
                cmd.ExecuteNonQuery()
            End If
        Else
            cmd = New OleDbCommand("delete * from Question_status", con)
            cmd.ExecuteNonQuery()
        End If

        ' Fetches gintExTotQues questions starting at position scnt; the two True arguments are
        ' passed through as given.
        FetchQuest("Questions", gintExTotQues, True, True, scnt)
        ' Opens instructions titled with the 1-based exam name, for example Exam3 for index 2, and
        ' disposes this form.
        For i = 0 To noofexams - 1
            If rdoexam(i).Checked = True Then
                Dim frmins As New frminstructions("Exam" + CStr(i + 1))
                frmins.Show()
                Me.Cursor = Cursors.Default
                Me.Dispose(False)
            End If
        Next

        ' Final Exam gets its own instructions title.
        If rdofinalexam.Checked Then
            Dim frmins As New frminstructions("Final Exam")
            frmins.Show()
            Me.Cursor = Cursors.Default
            Me.Dispose(False)
        End If
    End Sub


    ''' <summary>
    ''' Deletes any location text file left from an earlier run, then requests the location again
    ''' and waits one second under the wait cursor.
    ''' </summary>
    Private Sub fetch_userloc()
        Dim locfile As String

        Me.Cursor = Cursors.WaitCursor
        ' The file name comes from the email address, for example a.b@c-d.e gives abcde_loc, saved
        ' as abcde_loc.txt in the application folder.
        locfile = getuniquefilenamr()
        locfile = App_path() & "\" & locfile & ".txt"
        If File.Exists(locfile) Then
            File.Delete(locfile)
        End If
        procto_getuserloc()
        System.Threading.Thread.Sleep(1000)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Strips dots, at signs and hyphens from gstremailid and appends _loc. The result is the same
    ''' every time for a given email.
    ''' </summary>
    Private Function getuniquefilenamr() As String
        Dim strtmp As String
        strtmp = gstremailid
        strtmp = Replace(strtmp, ".", "")
        strtmp = Replace(strtmp, "@", "")
        strtmp = Replace(strtmp, "-", "")
        Dim crandom As New Random
        strtmp = strtmp + "_loc"
        getuniquefilenamr = strtmp
    End Function

    ''' <summary>
    ''' Rebuilds the id tables for a resumed exam. QuestIds gets each Question_status row with its
    ''' Qind as the Index. AnsIds gets every answer of those questions, numbered 1, 2, 3 and so on
    ''' across all questions in QuestIds order. The total question count then becomes the exam size
    ''' and maximum score.
    ''' </summary>
    Private Sub proctoinsert_qid_table()
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader
        Dim rdranswers As OleDbDataReader
        Dim Qid, Qind As Integer

        ' Ordering by Qind keeps the resumed questions in the order they had in the earlier
        ' attempt.
        cmd = New OleDbCommand("select Qind,Qid from Question_status order by Qind", con)
        rdr = cmd.ExecuteReader()

        Do While (rdr.Read())

            'get Qid and here reuse the Qind as Index
            Qind = rdr.Item(0)

            Qid = rdr.Item(1)

            ' Values are joined into the SQL text directly; both are Integers read from the table.
            cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & Qind & "," & Qid & ")", con)

            'call to insert qid to table
            cmd.ExecuteNonQuery()
        Loop

        rdr.Close()

        'find Qid, Index and Aid
        cmd = New OleDbCommand("SELECT QId FROM QuestIds order by Index ", con)
        ' Reads the questions back in Index order, so answer numbering follows question order.
        rdr = cmd.ExecuteReader()

        Dim i As Integer
        While rdr.Read()

            'get Qid from Queid
            Qid = rdr.Item(0)

            'fetch aid based on the qid, linking QuestIds and Answers tables
            cmd = New OleDbCommand("SELECT Index FROM Answers where QId = " + CStr(Qid) + " order by Index", con)
            rdranswers = cmd.ExecuteReader()

            'get Aid from Answers
            While rdranswers.Read()

                ' The counter is never reset per question. If the first question has 3 answers and
                ' the second has 2, AnsIds indexes run 1 to 3 and then 4 to 5.
                i = i + 1

                'insert in the ansid table
                cmd = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" + CStr(i) + "," & rdranswers.Item(0) & "," & Qid & ")", con)
                cmd.ExecuteNonQuery()
            End While
            rdranswers.Close()
        End While
        rdr.Close()

        'find the number of questions in the exam, this is required for calculating the final score
        Dim cntques As Integer
        Dim cntindex As Integer

        ' A count query always returns one row, so the HasRows check below always succeeds.
        cmd = New OleDbCommand("select count(Qid) from QuestIds", con)
        rdr = cmd.ExecuteReader()

        If rdr.HasRows Then
            rdr.Read()
            cntindex = rdr.Item(0)
            cntques = cntindex
        End If
        rdr.Close()
        ' Replaces the AdminConfig-based count set in procto_loadnextform, so scoring uses the
        ' number of questions actually resumed.
        gintExTotQues = cntques
        gintDerMaxScore = gintExTotQues
    End Sub
    ''' <summary>
    ''' Returns the total row count of Questions; proctosetexamcond treats 0 as no questions
    ''' available.
    ''' </summary>
    Private Function fetch_questions() As Integer
        Dim cmd As OleDbCommand
        Dim cntques As Integer
        cmd = New OleDbCommand("select count(*) from Questions", con)
        Dim cmdread As OleDbDataReader = cmd.ExecuteReader
        cmdread.Read()
        cntques = cmdread.Item(0)
        cmdread.Close()

        fetch_questions = cntques
    End Function

    ''' <summary>
    ''' Returns how many rows BookMark_lmode holds.
    ''' </summary>
    Private Function fetch_bookmarkedques() As Integer
        Dim cmd As OleDbCommand
        Dim cntques As Integer

        cmd = New OleDbCommand("SELECT Count (*) FROM BookMark_lmode", con)
        Dim cmdread As OleDbDataReader = cmd.ExecuteReader
        cmdread.Read()
        cntques = cmdread.Item(0)
        cmdread.Close()
        fetch_bookmarkedques = cntques
    End Function

    ''' <summary>
    ''' Returns how many rows incorrectquesexam holds.
    ''' </summary>
    Private Function fetch_incorrectques() As Integer
        Dim cmd As OleDbCommand
        Dim cntques As Integer

        cmd = New OleDbCommand("SELECT Count (*) FROM incorrectquesexam", con)
        Dim cmdread As OleDbDataReader = cmd.ExecuteReader
        cmdread.Read()
        cntques = cmdread.Item(0)
        cmdread.Close()
        fetch_incorrectques = cntques
    End Function

    ''' <summary>
    ''' Removes the exam, final, bookmark, incorrect and custom-exam controls from the panel.
    ''' </summary>
    Private Sub remove_but()
        Dim i As Integer
        For i = 0 To noofexams - 1
            panelselexam.Controls.Remove(rdoexam(i))
        Next

        panelselexam.Controls.Remove(rdofinalexam)
        panelselexam.Controls.Remove(rdobookmarkexam)
        panelselexam.Controls.Remove(rdoincorquesexam)
        panelselexam.Controls.Remove(butclearbookmark)
        panelselexam.Controls.Remove(butclearincorrect)
        panelselexam.Controls.Remove(rdocustomiseexam)
        panelselexam.Controls.Remove(butaddcustques)
        panelselexam.Controls.Remove(butclearcustques)
        panelselexam.Controls.Remove(lblselcustexam)
        panelselexam.Controls.Remove(cmbcustexam)
    End Sub

    ''' <summary>
    ''' Rebuilds the mode buttons and exam controls after the exam configuration changes, reading
    ''' LearnMode, ExamMode and Exams from the Index 1 row.
    ''' </summary>
    Public Sub setdefcond_Examconf()
        ' Must run before noofexams is overwritten, because remove_but loops over the old count.
        ' Custom-exam controls are removed there too.
        Call remove_but()
        Dim cmd As OleDbCommand = New OleDbCommand("select LearnMode,ExamMode,Exams FROM AdminConfig where Index = 1 ", con)
        Dim cmdread As OleDbDataReader = cmd.ExecuteReader

        cmdread.Read()
        noofexams = cmdread(2)

        ' Unlike fetch_admindet, these flags are compared with True, and the other mode is not
        ' checked when one is disabled.
        If cmdread(0) = True Then
            rdolearnmode.Enabled = True
        Else
            rdolearnmode.Enabled = False
        End If

        If cmdread(1) = True Then
            rdoexammode.Enabled = True
        Else
            rdoexammode.Enabled = False
        End If

        ' The new controls are created while the reader is still open, and the reader is closed
        ' afterwards.
        Call createradiobut_forexams()
        cmdread.Close()
    End Sub


    ''' <summary>
    ''' Menu entry that acts as a click on Next, including its result-window flag checks.
    ''' </summary>
    Private Sub mnumanagesavedres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        butnext_Click(butnext, New EventArgs)
    End Sub

    ''' <summary>
    ''' Learn-mode menu entry. It loads the same settings as procto_loadnextform, but does not cap
    ''' the question count or fix the time, and it keeps the full ExamName, including any part
    ''' before or after the '#'. It then opens the settings form.
    ''' </summary>
    Private Sub mnulearnmode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rdolearnmode.Checked = True
        Dim cmdread As OleDbDataReader
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("SELECT ExamName,NofQues,MaxTime,BeginScore,IntScore,ExpScore,ExamNum FROM AdminConfig ", con)
        cmdread = cmd.ExecuteReader()

        If cmdread.HasRows = True Then
            cmdread.Read()
            ' gstrExamName is not passed through procto_extractexname here, so it may differ from
            ' what the Next button stores.
            gstrExamName = cmdread.Item(0)
            gstrExamName = gstrExamName
            gintExTotQues = cmdread(1)
            gintDerMaxScore = gintExTotQues
            gintExamTime = cmdread(2)
            gstrexamcode = cmdread.Item(6)
        End If
        cmdread.Close()

        If rdolearnmode.Checked = True Then
            Dim frmsetting As New frmsettings
            frmsetting.Show()
            Me.Dispose(False)
        End If
    End Sub

    ''' <summary>
    ''' Closing this way goes through FormClosing as a user close, so the video and logout steps
    ''' run.
    ''' </summary>
    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the single-user form and disposes this one.
    ''' </summary>
    Private Sub mnulogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmsingle As New frmsingleuser
        frmsingle.Show()
        MyBase.Dispose()
    End Sub


    ''' <summary>
    ''' Opens the CHM help file in the application folder at its table of contents.
    ''' </summary>
    Private Sub mnucont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Call up the CHM file
        Dim helpFile As String = My.Application.Info.DirectoryPath + "\exam_engine_help.chm"
        Help.ShowHelp(Me.ParentForm, helpFile, HelpNavigator.TableOfContents)

    End Sub

    ''' <summary>
    ''' Flowchart-and-disclaimer form in its "d" variant, shown modally.
    ''' </summary>
    Private Sub mnudisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New Frmflowchartanddisclaimer("d")
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same form in its "f" variant, shown modally.
    ''' </summary>
    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New Frmflowchartanddisclaimer("f")
        frm.ShowDialog()
    End Sub

    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmabout
        frm.ShowDialog()
    End Sub

    Private Sub panelselexam_MouseEnter(sender As Object, e As EventArgs) Handles panelselexam.MouseEnter
        'add focus so that no issues with scroll wheel
        panelselexam.Focus()
    End Sub

    ''' <summary>
    ''' Scrolls the panel 2 units per wheel event in either direction and clamps at the scroll bar
    ''' limits. For example, Value 1 scrolled up would go to -1, below Minimum 0, so it is set to 0.
    ''' </summary>
    Private Sub panelselexam_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles panelselexam.MouseWheel
        If e.Delta > 0 Then
            ' User scrolled up - move the scroll bar toward our starting value 
            If panelselexam.VerticalScroll.Value - 2 >= panelselexam.VerticalScroll.Minimum Then
                panelselexam.VerticalScroll.Value -= 2
            Else
                panelselexam.VerticalScroll.Value = panelselexam.VerticalScroll.Minimum
            End If
        Else ' User scrolled down - move the scroll bar away from our starting value 
            If panelselexam.VerticalScroll.Value + 2 <= panelselexam.VerticalScroll.Maximum Then
                panelselexam.VerticalScroll.Value += 2
            Else
                panelselexam.VerticalScroll.Value = panelselexam.VerticalScroll.Maximum
            End If
        End If
    End Sub
    ''' <summary>
    ''' On exit, if a network is available, posts the product id and this machine's host name to a
    ''' fixed web address. The response and any error are ignored, and the application exits whether
    ''' or not the post succeeds.
    ''' </summary>
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim request As HttpWebRequest
        Dim requesturi As Uri

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' Limits outgoing HTTPS connections to TLS 1.1 or 1.2; the setting is
                ' process-wide.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing

                requesturi = New Uri("https://www.productregistration.example/myphp.php")

                request = WebRequest.Create(requesturi)

                Dim productid As String = StrPid

                Dim hostName As String = Dns.GetHostName() ' get the machine name
                Dim hostEntry As IPHostEntry = Dns.GetHostEntry(hostName) ' get the IP/hostname


                ' Form body with productidvalue and hname; the values are joined into it without
                ' URL encoding.
                Dim postData As String = "productidvalue=" + productid & "&hname=" & hostEntry.HostName


                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"


                Dim myStream_sendreq As Stream = request.GetRequestStream()
                myStream_sendreq.Write(byteArray, 0, byteArray.Length)
                myStream_sendreq.Close()

                Dim response As WebResponse = request.GetResponse
                myStream_sendreq = response.GetResponseStream
                Dim ready As New StreamReader(myStream_sendreq)

                Dim strresp As String = ready.ReadToEnd
                ready.Close()
                myStream_sendreq.Close()

                response.Close()

            End If
        Catch ex As Exception
        End Try

        ' Reached whether or not the request succeeded, because the Catch block swallows every
        ' exception.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Uses custombanner.png stretched to the picture box if it exists; otherwise it shows
    ''' banner.png at its own size. Bitmap.FromFile throws if banner.png is absent as well.
    ''' </summary>
    Private Sub procto_addlogo()
        If File.Exists(My.Application.Info.DirectoryPath + "\custombanner.png") Then
            piclogo.Image = System.Drawing.Bitmap.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\custombanner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            piclogo.Image = System.Drawing.Bitmap.FromFile(IO.Path.GetFullPath(My.Application.Info.DirectoryPath + "\banner.png"))
            piclogo.SizeMode = PictureBoxSizeMode.AutoSize
        End If

    End Sub

    ''' <summary>
    ''' Opens the exam properties form without a dialog.
    ''' </summary>
    Private Sub butexamproperties_Click(sender As Object, e As EventArgs)
        Dim frmexampro As New frmexamproperties
        frmexampro.Show()
    End Sub

    ''' <summary>
    ''' Same help call as the help menu entry.
    ''' </summary>
    Private Sub buthelp_Click(sender As Object, e As EventArgs) Handles buthelp.Click
        Dim helpFile As String = My.Application.Info.DirectoryPath + "\exam_engine_help.chm"
        Help.ShowHelp(Me.ParentForm, helpFile, HelpNavigator.TableOfContents)
    End Sub

    ''' <summary>
    ''' Opens the candidate results form without a dialog.
    ''' </summary>
    Private Sub butcandresults_Click(sender As Object, e As EventArgs) Handles butcandresults.Click
        Dim frmcres As New frmcandresults
        frmcres.Show()
    End Sub

    ''' <summary>
    ''' Opens the online help page through the xdg-open command rather than the default shell
    ''' handler.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", "https://www.ellerix.example/BRAVAVIO/Help/engine-modes.html")
    End Sub


    ''' <summary>
    ''' Returns the part after the first '#' when the name contains one, otherwise the whole string.
    ''' "A#B" gives "B", and "A#B#C" also gives "B".
    ''' </summary>
    Private Function procto_extractexname(strtmpexname As String) As String
        Dim strparts() As String
        strparts = Split(strtmpexname, "#")
        If UBound(strparts) > 0 Then
            procto_extractexname = strparts(1)
        Else
            procto_extractexname = strtmpexname
        End If
    End Function


    ''' <summary>
    ''' Asks the server whether this exam is scheduled for the candidate's admin, class, section and
    ''' subsection. A reply of "0" or an empty reply stores no schedule, and any other reply is
    ''' saved as the start time in AdminConfig. With no network the method returns without touching
    ''' AdminConfig, and errors are only shown in a message box.
    ''' </summary>
    Private Sub checkfor_examscheduled()
        Dim strexname, stradminid As String
        strexname = functo_ret_examname()
        stradminid = functo_ret_adminid()
        Call fetch_candidandgroupname()
        Dim strsch As String
        ' Operation code sent as op in the request body.
        Dim strposst As String = "12"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing

                Dim requesturi As Uri = New Uri(gserverurl + "/desktop_login.php")
                Dim request As HttpWebRequest = WebRequest.Create(requesturi)
                Dim postData As String = ""

                ' Exam name, admin id and the three group names are URL-encoded; the fields come
                ' from functo_ret_examname, functo_ret_adminid and fetch_candidandgroupname called
                ' above.
                postData = "&op=" + strposst + "&adminid=" + WebUtility.UrlEncode(stradminid) + "&classname=" + WebUtility.UrlEncode(strgroupname) + "&exam=" + WebUtility.UrlEncode(strexname) + "&sectionname=" + WebUtility.UrlEncode(strsecname) + "&groupname=" + WebUtility.UrlEncode(strsubsecname)

                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"


                Dim myStream_sendreq As Stream = request.GetRequestStream()
                myStream_sendreq.Write(byteArray, 0, byteArray.Length)
                myStream_sendreq.Close()

                Dim response As WebResponse = request.GetResponse
                myStream_sendreq = response.GetResponseStream
                Dim ready As New StreamReader(myStream_sendreq)

                Dim strresp As String = ready.ReadToEnd

                ' "0" and an empty string are treated the same: the schedule flag is cleared and
                ' starttime is set to the marker UA.
                If strresp = "0" Then
                    strsch = ""
                    Call update_admintable_def()
                ElseIf strresp = "" Then
                    strsch = ""
                    Call update_admintable_def()
                Else
                    strsch = strresp
                    Call update_admintable(strsch)
                End If

                ready.Close()
                myStream_sendreq.Close()
                response.Close()
            Else
                ' No network means no schedule change; AdminConfig keeps whatever schedule it
                ' already had.
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure during the request, including a server error status, only shows its
            ' message, and the exam set-up continues.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the candidate row by gstrsuser and returns column 4 as the admin id; it returns an
    ''' empty string when no row matches.
    ''' </summary>
    Private Function functo_ret_adminid() As String
        Dim cmd As OleDbCommand
        Dim cmdread As OleDbDataReader
        Dim stradminid As String = ""

        cmd = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        ' A Nothing user name is sent as an empty string, so the query still runs and simply
        ' matches no row.
        cmd.Parameters.AddWithValue("@candemailid", If(gstrsuser, ""))
        cmdread = cmd.ExecuteReader()

        If cmdread.HasRows Then
            cmdread.Read()
            stradminid = cmdread(4)
        End If
        cmdread.Close()
        functo_ret_adminid = stradminid
    End Function

    ''' <summary>
    ''' Returns the part of ExamName before the first '#', which is the opposite part from
    ''' procto_extractexname. "A#B" gives "A", and a name without '#' is returned whole.
    ''' </summary>
    Private Function functo_ret_examname() As String
        Dim strarray() As String
        Dim cmd As OleDbCommand
        Dim cmdread As OleDbDataReader
        Dim strexam As String = ""

        cmd = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
        cmdread = cmd.ExecuteReader()

        If cmdread.HasRows = True Then
            cmdread.Read()
            strexam = cmdread(0)
        End If
        cmdread.Close()

        strarray = Split(strexam, "#")

        If UBound(strarray) > 0 Then
            strexam = strarray(0)
            functo_ret_examname = strexam
        Else
            functo_ret_examname = strexam
        End If
    End Function

    ''' <summary>
    ''' Finds the candid for gstremailid, then reads class, section and subsection from that
    ''' candidate's first 'cg' link row into the form fields.
    ''' </summary>
    Private Sub fetch_candidandgroupname()
        Dim candid As Integer
        Dim strrollno As String = ""

        Dim cmd As OleDbCommand
        Dim cmdread As OleDbDataReader
        Dim stradminid As String = ""

        cmd = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
        cmd.Parameters.AddWithValue("@candemailid", If(gstremailid, ""))
        cmdread = cmd.ExecuteReader()

        ' With no matching candidate, candid stays 0 and the link query below looks up candid 0.
        If cmdread.HasRows Then
            cmdread.Read()
            candid = cmdread("candid")
        End If
        cmdread.Close()


        ' The candid is an Integer, so it is joined into the SQL directly; only the first matching
        ' link row is used.
        cmd = New OleDbCommand("select * from Tbl_Examgrouplink where candid=" + CStr(candid) + " and typeid='cg'", con)
        cmdread = cmd.ExecuteReader()

        If cmdread.HasRows Then
            cmdread.Read()
            strgroupname = cmdread("groupname")
            strsecname = cmdread("sectionname")
            strsubsecname = cmdread("subsectionname")
        End If

        cmdread.Close()

    End Sub

    ''' <summary>
    ''' Marks the exam as scheduled and stores the server's reply as starttime on the Index 1 row.
    ''' </summary>
    Private Sub update_admintable(strsch As String)
        Dim blnscheduled As Boolean = True
        ' CStr(True) yields "True", which becomes a Boolean literal in the SQL; starttime is
        ' passed as a parameter.
        Dim cmd As OleDbCommand = New OleDbCommand("UPDATE AdminConfig SET Enablescheduletime=" + CStr(blnscheduled) + ",starttime=? where [Index]=1 ", con)
        cmd.Parameters.AddWithValue("@starttime", If(strsch, ""))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Clears the schedule flag and stores UA as starttime; used when the server reports no
    ''' schedule.
    ''' </summary>
    Private Sub update_admintable_def()
        Dim strsch As String = "UA"
        Dim blnscheduled As Boolean = False
        ' Both values are fixed, so building the SQL text here involves no user input.
        Dim cmd As OleDbCommand = New OleDbCommand("UPDATE AdminConfig SET Enablescheduletime=" + CStr(blnscheduled) + ",starttime='" + strsch + "' where [Index]=1 ", con)
        cmd.ExecuteNonQuery()
    End Sub

End Class
