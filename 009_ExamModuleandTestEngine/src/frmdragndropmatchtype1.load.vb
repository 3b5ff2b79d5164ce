' Builds the editor form for drag-and-drop match questions. On load it creates twelve rows of
' question textboxes, answer textboxes and checkboxes inside panelans, fills the level and
' category lists, then branches on the shared gstrevent mode to load, clear or show a question.
' Edit and add modes first turn the "#"-separated strtmpquesids into gstrqids entries of the form
' "position#id". Edit mode then reads the first of those entries into curqind and gintqid.
Imports System.Data.OleDb

Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form

    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents txtexpln As System.Windows.Forms.TextBox
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Public WithEvents txtExhibitPath As System.Windows.Forms.TextBox
    Public WithEvents lblPath As System.Windows.Forms.Label
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only a close started by the user opens Frmauthor and disposes this form. e.Cancel is written
    ''' back with the value it already had, so the close goes ahead as before.
    ''' </summary>
    Private Sub frmdragndropmatchtype1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim boolcanceled As Boolean
        boolcanceled = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                With New Frmauthor
                    .Show()
                    MyBase.Dispose()
                    e.Cancel = boolcanceled
                End With

        End Select
    End Sub

    ''' <summary>
    ''' The question textboxes must be built first, because the answer textboxes and checkboxes take
    ''' their Left and Top from them. In every mode, visibilityofcontrols runs last, after the
    ''' mode-specific setup.
    ''' </summary>
    Private Sub frmdragndropmatchtype1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        create_questextboxes()
        create_anstextboxes()

        create_anscorcheckboxes()

        ' gstrqids holds a single empty slot until insertqidtable fills it.
        ReDim gstrqids(0)
        ReDim strtmpimgfiles(0)
        lblenteredby.Visible = False
        lbleditedby.Visible = False
        Dim strservername As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strservername
        fetch_category_details_fromserver()
        filllevel()

        Select Case gstrevent
            Case "e"
                insertqidtable()
                fetchqidandindex()
                lblqid.Text = gintqid
                ' Edit mode starts on the first id in the list, so there is nothing before it to
                ' go back to.
                butprevious.Enabled = False
                lblenteredby.Visible = True
                lbleditedby.Visible = True
                PopulatequestionandAnswer()
                txtquestion.SelectionStart = 0
            Case "a"
                insertqidtable()
                fetchqidandindex_foraddandinsert()
                clearcontrols()
                lblqid.Text = fetch_newqidfromserver()
                If txtquestion.Visible = True And txtquestion.Enabled = True Then txtquestion.Focus()
                butexhibit.Text = "Add Exhibit"

            Case "I"
                clearcontrols()
                lblqid.Text = gintqid
                If txtquestion.Visible = True And txtquestion.Enabled = True Then txtquestion.Focus()

            Case "r"
                lblqid.Text = gintqid
                lblenteredby.Visible = True
                lbleditedby.Visible = True
                PopulatequestionandAnswer()
        End Select
        visibilityofcontrols()

    End Sub

    ''' <summary>
    ''' Returns the highest Questions.QId plus one, for example 42 when the maximum is 41. An empty
    ''' table gives 1 because a NULL maximum counts as 0. When boolquestiontbl is False, no query
    ''' runs and the result is the Integer default of 0. The connection in con must already be open.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As System.Int16) As Integer
        Dim cmdmaxid As OleDbCommand
        Dim rdrmaxid As OleDbDataReader
        Dim intchk As Integer
        If boolquestiontbl = True Then
            cmdmaxid = New OleDbCommand("select max(QId) from Questions", con)
            rdrmaxid = cmdmaxid.ExecuteReader()
            If rdrmaxid.HasRows = True Then
                rdrmaxid.Read()
                intchk = IIf(IsDBNull(rdrmaxid(0)), 0, rdrmaxid(0))
                Getmaxno = intchk + 1
            Else
                Getmaxno = 1
            End If
            rdrmaxid.Close()
        End If

    End Function
    ''' <summary>
    ''' Stacks twelve boxes at x=22, the first at y=36 and each next one 10 pixels below the
    ''' previous box's bottom. With a height of 40 the tops are 36, 86, 136 and so on. Their Names
    ''' reuse the "txtans" prefix given to the answer boxes, so code should reach these controls
    ''' through the txtques array.
    ''' </summary>
    Private Sub create_questextboxes()
        Dim Boffset As Single = 22
        Dim Toffset As Single = 36
        Dim tmpcntr As Integer
        ReDim txtques(0)
        For tmpcntr = 0 To 11
            'create a new control
            txtques(tmpcntr) = New TextBox
            ' set a few properties so that we can see the control
            txtques(tmpcntr).Name = "txtans" & tmpcntr + 1
            txtques(tmpcntr).Visible = False

            txtques(tmpcntr).Size = New Size(150, 40)
            txtques(tmpcntr).Tag = tmpcntr
            If tmpcntr = 0 Then
                txtques(tmpcntr).Left = Boffset
                txtques(tmpcntr).Top = Toffset

            Else
                txtques(tmpcntr).Left = Boffset
                txtques(tmpcntr).Top = txtques(tmpcntr - 1).Top + txtques(tmpcntr - 1).Height + 10
            End If
            txtques(tmpcntr).Font = New System.Drawing.Font("Segoe UI", 11, FontStyle.Regular)
            txtques(tmpcntr).Multiline = True
            txtques(tmpcntr).ScrollBars = ScrollBars.Both

            panelans.Controls.Add(txtques(tmpcntr))
            ' The array grows one slot ahead of the loop index, so it ends with 13 slots and the
            ' last one is Nothing. UBound minus 1 is therefore the last real row.
            ReDim Preserve txtques(UBound(txtques) + 1)

        Next

    End Sub
    ''' <summary>
    ''' Places the answer column 50 pixels right of the question column, at x = 22 + 150 + 50 = 222.
    ''' Each answer box shares its row's top.
    ''' </summary>
    Private Sub create_anstextboxes()
        Dim tmpcntr As Integer
        ReDim txtans(0)
        For tmpcntr = 0 To 11
            'create a new control
            txtans(tmpcntr) = New TextBox
            txtans(tmpcntr).Name = "txtans" & tmpcntr + 1
            txtans(tmpcntr).Visible = False

            txtans(tmpcntr).Size = New Size(150, 40)
            txtans(tmpcntr).Tag = tmpcntr
            If tmpcntr = 0 Then
                txtans(tmpcntr).Left = txtques(tmpcntr).Left + txtques(tmpcntr).Width + 50
                txtans(tmpcntr).Top = txtques(tmpcntr).Top
            Else
                txtans(tmpcntr).Left = txtans(tmpcntr - 1).Left
                txtans(tmpcntr).Top = txtans(tmpcntr - 1).Top + txtans(tmpcntr - 1).Height + 10
            End If
            txtans(tmpcntr).Font = New System.Drawing.Font("Segoe UI", 11, FontStyle.Regular)
            txtans(tmpcntr).Multiline = True
            txtans(tmpcntr).ScrollBars = ScrollBars.Both

            panelans.Controls.Add(txtans(tmpcntr))
            ReDim Preserve txtans(UBound(txtans) + 1)

        Next

    End Sub
    ''' <summary>
    ''' Puts one checkbox per row in the gap between the two columns, at x = 22 + 150 + 20 = 192 and
    ''' 10 pixels below the question box's top. All twelve checkboxes share one CheckStateChanged
    ''' handler.
    ''' </summary>
    Private Sub create_anscorcheckboxes()
        Dim tmpcntr As Integer
        ReDim chkanscor(0)
        For tmpcntr = 0 To 11
            'create a new control
            chkanscor(tmpcntr) = New CheckBox
            chkanscor(tmpcntr).Name = "chkans" & tmpcntr + 1
            chkanscor(tmpcntr).Visible = False
            chkanscor(tmpcntr).Size = New Size(15, 14)
            chkanscor(tmpcntr).Tag = tmpcntr
            chkanscor(tmpcntr).Left = txtques(tmpcntr).Left + txtques(tmpcntr).Width + 20
            chkanscor(tmpcntr).Top = txtques(tmpcntr).Top + 10
            chkanscor(tmpcntr).Text = ""
            chkanscor(tmpcntr).Font = New System.Drawing.Font("Segoe UI", 11, FontStyle.Regular)


            ' adding new control to the panel's control's collection
            panelans.Controls.Add(chkanscor(tmpcntr))
            ReDim Preserve chkanscor(UBound(chkanscor) + 1)
            AddHandler chkanscor(tmpcntr).CheckStateChanged, AddressOf chkanscor_CheckStateChanged
        Next
    End Sub
    ''' <summary>
    ''' Any check change sweeps every row and unchecks each row whose question box is empty, so only
    ''' rows with question text can stay marked. The bound UBound(txtans) - 1 equals 11, which
    ''' covers the twelve real rows. Unchecking raises the event again, but the nested sweep finds
    ''' nothing left to clear.
    ''' </summary>
    Private Sub chkanscor_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmpcntr As Integer
        For tmpcntr = 0 To UBound(txtans) - 1
            If txtques(tmpcntr).Text = "" And chkanscor(tmpcntr).CheckState = CheckState.Checked Then
                chkanscor(tmpcntr).CheckState = CheckState.Unchecked
            End If
        Next

    End Sub
    ''' <summary>
    ''' Lists column 1 of each Categories row. Tag is overwritten on every row, so it ends up
    ''' holding column 0 of the last row read.
    ''' </summary>
    Private Sub fillcombo()
        Dim cmdchoosecombo As New OleDbCommand("select * from Categories", con)
        Dim rdrchoosecombo As OleDbDataReader
        rdrchoosecombo = cmdchoosecombo.ExecuteReader()
        Do While rdrchoosecombo.Read <> False
            cboCategory.Items.Add(rdrchoosecombo(1))
            cboCategory.Tag = rdrchoosecombo(0)
        Loop
        rdrchoosecombo.Close()
        If cboCategory.Items.Count > 0 Then cboCategory.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' A fixed list of three levels, with Beginner preselected.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Reads strtmpquesids right after fetchtotnumofques runs. For example, "#12#15#" splits into
    ''' "", "12", "15" and "". The empty pieces are skipped, which gives gstrqids = {"1#12", "2#15",
    ''' ""}. A string without "#" splits into one piece, and then nothing is added.
    ''' </summary>
    Private Sub insertqidtable()
        Dim tmparr_ques() As String
        Dim tmparr_string As String
        Dim tmpcntr As Integer
        Dim intqid As Short

        ReDim gstrqids(0)


        fetchtotnumofques()
        tmparr_string = strtmpquesids
        tmparr_ques = Split(tmparr_string, "#")
        If UBound(tmparr_ques) > 0 Then
            For tmpcntr = 0 To UBound(tmparr_ques)
                If tmparr_ques(tmpcntr) <> "" Then
                    intqid += 1
                    gstrqids(UBound(gstrqids)) = intqid & "#" & tmparr_ques(tmpcntr)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Uses only the first entry: "1#12" sets curqind to 1 and gintqid to 12. UBound &gt; 0 means
    ''' at least one real entry exists in front of the trailing empty slot. Otherwise both globals
    ''' keep their old values.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim tmpqid As Integer
        Dim tmparr() As String
        Dim tmpstr As String
        If UBound(gstrqids) > 0 Then
            tmpstr = gstrqids(0)
            tmparr = Split(tmpstr, "#")
            tmpqid = tmparr(1)
            curqind = tmparr(0)
            gintqid = tmpqid
        End If
    End Sub
End Class
