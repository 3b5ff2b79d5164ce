' Renders one exam question inside this form and saves a screenshot of it to the results folder,
' using a file name chosen from the type code. The constructor stores a type string that may carry
' a "#"-separated question id. Load splits that into strqtype and intqid, then builds the view: a
' web page (HT), a PDF (PDF), an option list read from Answers and AnsSelected (S and M), or
' drag-and-drop label columns read from DragNDrop (DT2, varied by strqsubtype). Option labels turn
' PaleGreen when correct and red-tinted when picked but wrong. All queries run on con, and the
' form-level arrays and size fields carry state from the builders to the layout and marking
' routines.
Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' Shows one question, chosen by type code, and saves the window as a JPEG once tmrcapture fires (2000
''' ms interval set in the designer). Then the form closes.
''' </summary>
Public Class frmcaptureimage
    ''' <summary>
    ''' strqtype first holds the raw constructor text; proctoextractqid then replaces it with the
    ''' part before "#". strqsubtype picks the HT image name and the DT2 variant.
    ''' </summary>
    Dim strqtype, strfilepath, strqsubtype As String
    ''' <summary>
    ''' rdomcsaqus (or chkmcmaqus) and lblmcqus are parallel: index i holds the button and label for
    ''' the i-th Answers row read. The show_* routines reach them by that position.
    ''' </summary>
    Dim rdomcsaqus() As RadioButton
    Dim chkmcmaqus() As CheckBox
    Dim lblmcqus() As Label
    ''' <summary>
    ''' The mxqus* pair holds the size of the question label with the longest text, and mxans* the
    ''' same for answers. Both are filled by the checkfordragtype2* routines.
    ''' </summary>
    Dim intqid, mxquswt, mxqusht, mxanswt, mxansht As Integer
    ''' <summary>
    ''' Longest caption length seen so far. It is a field, so it persists across calls. Starting at
    ''' 0 lets any non-empty caption set the first maximum.
    ''' </summary>
    Dim tmpmaxquslen As Integer = 0
    Dim tmpmaxanslen As Integer = 0
    ''' <summary>
    ''' The value "NA" makes fetchexhibitforsandmques hide the picture box. Any other value is read
    ''' as a path under App_path.
    ''' </summary>
    Dim strexhibitpath As String

    ''' <summary>
    ''' strtmpqtype may be a bare code such as "S" or a code with an id such as "S#12".
    ''' </summary>
    Public Sub New(ByVal strtmpqtype As String, ByVal strtmpfilepath As String, ByVal strqtype1 As String)
        InitializeComponent()
        strqtype = strtmpqtype
        strfilepath = strtmpfilepath
        strqsubtype = strqtype1
    End Sub

    Private Sub frmcaptureimage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This must run before the dispatch below, because the dispatch compares strqtype with
        ' bare codes. "S#12" becomes "S", with intqid set to 12.
        proctoextractqid()
        picques.Visible = False
        ' This is the default size; the S and M builders shrink it to 500x400.
        Me.Size = New Point(772, 489)



        ' An unrecognised code builds nothing, but the timer is still started, so a blank window
        ' is captured.
        If strqtype = "HT" Then
            display_webbrowser()

        ElseIf strqtype = "PDF" Then
            display_pdfques()
        ElseIf strqtype = "S" Then
            display_singletypeans()
        ElseIf strqtype = "M" Then
            display_multipletypeans()

        ElseIf strqtype = "DT2" Then
            ' DT2 with any subtype other than q, as or ca leaves Panel1 empty.
            If strqsubtype = "q" Then
                populate_dt2ques()

            ElseIf strqsubtype = "as" Then
                populate_dt2ansselected()
            ElseIf strqsubtype = "ca" Then
                populate_dt2correctans()

            End If

        End If
        ' The timer is started only after everything is built, so the capture runs on a later
        ' tick, once Load has finished.
        tmrcapture.Enabled = True
        tmrcapture.Start()

    End Sub

    ''' <summary>
    ''' Each Answers row (column 0 is the answer number, column 1 the text) becomes a radio button
    ''' and label pair, stacked down Panel1. AnsSelected marks the candidate's pick.
    ''' show_singletypeans then marks the correct option.
    ''' </summary>
    Private Sub display_singletypeans()
        Me.Size = New Point(500, 400)
        Dim cmdquesopt, cmdanssel As New OleDbCommand
        Dim rsquesopt, rsanssel As OleDbDataReader
        Dim strfetchans As String = ""


        cmdquesopt = New OleDbCommand("SELECT * from Answers where Qid=" & intqid, con)

        rsquesopt = cmdquesopt.ExecuteReader


        Dim i As Integer

        Do While rsquesopt.Read()

            ' ReDim Preserve grows both arrays by one slot per row and keeps earlier controls.
            ' With no rows, the arrays stay Nothing.
            ReDim Preserve rdomcsaqus(i)
            ReDim Preserve lblmcqus(i)
            rdomcsaqus(i) = New RadioButton
            lblmcqus(i) = New Label


            rdomcsaqus(i).AutoSize = True

            rdomcsaqus(i).BackColor = Color.White
            lblmcqus(i).AutoSize = True
            lblmcqus(i).Size = New Size(39, 13)
            rdomcsaqus(i).Size = New Size(14, 13)

            rdomcsaqus(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            lblmcqus(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

            ' The first pair sits at a fixed spot. Each label starts 20 px right of its text-less
            ' radio button.
            If i = 0 Then


                rdomcsaqus(i).Left = 21
                rdomcsaqus(i).Top = 23

                lblmcqus(i).Left = rdomcsaqus(i).Left + 20
                lblmcqus(i).Top = 22

            Else
                rdomcsaqus(i).Left = rdomcsaqus(i - 1).Left

                ' Each label goes 5 px below the previous label, and its radio button 2 px lower.
                ' Example: previous Top 22 and Height 16 gives label Top 43 and radio Top 45.
                lblmcqus(i).Top = lblmcqus(i - 1).Top + lblmcqus(i - 1).Height + 5

                rdomcsaqus(i).Top = lblmcqus(i).Top + 2


                lblmcqus(i).Left = rdomcsaqus(i).Left + 20


            End If

            ' The radio carries no text so that the separate label can wrap long answers.
            rdomcsaqus(i).Text = ""

            Dim intansno As Integer
            Dim strnumtoletter As String

            intansno = rsquesopt(0)
            ' Converts the answer number to a letter prefix, for example 3 becomes "C", giving
            ' "C.text".
            strnumtoletter = proctoconvert_numtoletter(intansno)

            strfetchans = rsquesopt(1)
            strfetchans = Trim(strfetchans)


            lblmcqus(i).Text = strnumtoletter + "." + strfetchans
            ' A maximum height of 0 leaves height unbounded, so the text wraps at Panel1.Width -
            ' 80 and the label grows downward.
            lblmcqus(i).MaximumSize = New Size(Panel1.Width - 80, 0)

            rdomcsaqus(i).Tag = rsquesopt(1)
            lblmcqus(i).Name = "rdomcsaqus" & i

            Panel1.Controls.Add(rdomcsaqus(i))
            Panel1.Controls.Add(lblmcqus(i))


            ' Counts AnsSelected rows for this question and answer number. Any nonzero count means
            ' the candidate chose this option.
            cmdanssel = New OleDbCommand("select count(*) from AnsSelected WHERE QId = " & intqid & " and Answer = " & rsquesopt(0), con)

            rsanssel = cmdanssel.ExecuteReader
            rsanssel.Read()

            If rsanssel(0) <> 0 Then
                rdomcsaqus(i).Checked = True

                ' Picked options are red-tinted unless they match the first correct answer row.
                If checksingtypeansin_resmode(rsquesopt(0)) = False Then

                    lblmcqus(i).BackColor = Color.FromArgb(255, 106, 106)

                Else
                    lblmcqus(i).BackColor = Color.PaleGreen

                End If
            End If

            rsanssel.Close()
            i = i + 1
        Loop
        rsquesopt.Close()


        show_singletypeans()

    End Sub

    ''' <summary>
    ''' Bijective base-26 letters: 1 becomes A, 26 becomes Z, 27 becomes AA. For 28, modulo (27 Mod
    ''' 26) is 1, giving "B", and dividend becomes (28-2)/26 = 1. Next, modulo 0 gives "A", for a
    ''' result of "AB". Zero or negative input returns "". Decimal keeps the division exact.
    ''' </summary>
    Private Function proctoconvert_numtoletter(column As Integer) As String
        proctoconvert_numtoletter = ""
        Dim dividend As Decimal = column
        Dim modulo As Decimal


        Do While (dividend > 0)
            modulo = (dividend - 1) Mod 26
            proctoconvert_numtoletter = ChrW(modulo + 65) & proctoconvert_numtoletter
            dividend = (dividend - (modulo + 1)) / 26
        Loop
    End Function

    ''' <summary>
    ''' Takes the first correct answer Index and walks AnsIds for the question, counting rows until
    ''' an AnsId equals that Index. The count is used as the array position, so AnsIds order must
    ''' match the Answers row order used to build the controls.
    ''' </summary>
    Private Sub show_singletypeans()
        Dim cmdsetans, cmdquesopt As OleDbCommand
        Dim rsquesopt, rssetans As OleDbDataReader
        Dim intseq As Integer

        cmdsetans = New OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & intqid & " and CorrectAns = yes ", con)
        rssetans = cmdsetans.ExecuteReader()

        intseq = 0
        Do While rssetans.Read()
            cmdquesopt = New OleDbCommand("select AnsId FROM AnsIds WHERE Qid = " & intqid, con)
            rsquesopt = cmdquesopt.ExecuteReader()

            Do While rsquesopt.Read()
                If rsquesopt(0) = rssetans(0) Then
                    ' Setting Checked on an AutoCheck radio clears the others in Panel1. The
                    ' captured image therefore shows the correct option checked, while a wrong
                    ' pick keeps only its red label.
                    rdomcsaqus(intseq).Checked = True
                    lblmcqus(intseq).BackColor = Color.PaleGreen
                    Exit Do
                End If

                intseq = intseq + 1

            Loop
            rsquesopt.Close()
            ' Leaves after the first correct row, so at most one option is marked.
            Exit Do

        Loop
        rssetans.Close()

    End Sub

    ''' <summary>
    ''' Only the first correct row returned is compared. With several correct rows, the result
    ''' depends on row order.
    ''' </summary>
    Private Function checksingtypeansin_resmode(ByVal anssel As Integer) As Boolean
        Dim cmdans As OleDbCommand
        Dim rsans As OleDbDataReader

        cmdans = New OleDbCommand("Select Index FROM Answers where QId = " & intqid & " And CorrectAns = yes", con)
        rsans = cmdans.ExecuteReader

        rsans.Read()
        If rsans(0) = anssel Then
            checksingtypeansin_resmode = True

        Else
            checksingtypeansin_resmode = False

        End If

        rsans.Close()

    End Function

    ''' <summary>
    ''' The Index filter is in the SQL, so this returns True if the answer is any one of several
    ''' correct rows.
    ''' </summary>
    Private Function checkmultipletypeansin_resmode(ByVal anssel As Integer) As Boolean
        Dim cmdans As OleDbCommand
        Dim rsans As OleDbDataReader

        cmdans = New OleDbCommand("Select Index FROM Answers where QId = " & intqid & " And CorrectAns = yes And Index=" & anssel, con)

        rsans = cmdans.ExecuteReader

        If rsans.HasRows Then
            checkmultipletypeansin_resmode = True

        Else
            checkmultipletypeansin_resmode = False

        End If

        rsans.Close()
    End Function

    ''' <summary>
    ''' Same layout and selection marking as display_singletypeans, using check boxes so several
    ''' options can be marked.
    ''' </summary>
    Private Sub display_multipletypeans()
        Me.Size = New Point(500, 400)
        Dim cmdquesopt, cmdanssel As New OleDbCommand
        Dim rsquesopt, rsanssel As OleDbDataReader
        Dim strfetchans As String = ""

        Dim strnumtoletter As String = ""
        Dim i As Integer

        cmdquesopt = New OleDbCommand("SELECT * from Answers where Qid=" & intqid, con)
        rsquesopt = cmdquesopt.ExecuteReader

        Do While rsquesopt.Read()
            ReDim Preserve chkmcmaqus(i)
            ReDim Preserve lblmcqus(i)

            chkmcmaqus(i) = New CheckBox
            lblmcqus(i) = New Label

            chkmcmaqus(i).AutoSize = True
            chkmcmaqus(i).BackColor = Color.White
            lblmcqus(i).AutoSize = True
            lblmcqus(i).Size = New Size(39, 13)
            chkmcmaqus(i).Size = New Size(14, 13)

            chkmcmaqus(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            lblmcqus(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

            If i = 0 Then


                chkmcmaqus(i).Left = 21
                chkmcmaqus(i).Top = 23

                lblmcqus(i).Left = chkmcmaqus(i).Left + 20
                lblmcqus(i).Top = 22

            Else
                chkmcmaqus(i).Left = chkmcmaqus(i - 1).Left

                lblmcqus(i).Top = lblmcqus(i - 1).Top + lblmcqus(i - 1).Height + 5

                chkmcmaqus(i).Top = lblmcqus(i).Top + 2


                lblmcqus(i).Left = chkmcmaqus(i).Left + 20


            End If

            chkmcmaqus(i).Text = ""
            Dim intansno As Integer

            intansno = rsquesopt(0)
            strnumtoletter = proctoconvert_numtoletter(intansno)

            strfetchans = rsquesopt(1)
            strfetchans = Trim(strfetchans)

            lblmcqus(i).Text = strnumtoletter + "." + strfetchans
            lblmcqus(i).MaximumSize = New Size(Panel1.Width - 80, 0)

            chkmcmaqus(i).Tag = rsquesopt(1)

            lblmcqus(i).Name = "chkmcmaqus" & i

            Panel1.Controls.Add(chkmcmaqus(i))
            Panel1.Controls.Add(lblmcqus(i))

            cmdanssel = New OleDbCommand("select count(*) from AnsSelected WHERE QId = " & intqid & " and Answer = " & rsquesopt(0), con)

            rsanssel = cmdanssel.ExecuteReader
            rsanssel.Read()

            If rsanssel(0) <> 0 Then
                chkmcmaqus(i).Checked = True

                If checkmultipletypeansin_resmode(rsquesopt(0)) = False Then
                    lblmcqus(i).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    lblmcqus(i).BackColor = Color.PaleGreen

                End If
            End If

            rsanssel.Close()
            i = i + 1
        Loop

        rsquesopt.Close()
        ' The check marks set above for the candidate's picks are then replaced by
        ' show_multipletypeans. The picks survive only as label colours.
        show_multipletypeans()
    End Sub

    Private Sub show_multipletypeans()
        Dim cmdsetans, cmdquesopt As OleDbCommand
        Dim rsquesopt, rssetans As OleDbDataReader
        Dim i As Integer


        ' Clears every box first, so afterwards only correct options are checked. This needs at
        ' least one Answers row; otherwise chkmcmaqus is Nothing.
        For i = 0 To UBound(chkmcmaqus)
            chkmcmaqus(i).CheckState = CheckState.Unchecked
        Next

        cmdsetans = New OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & intqid & " and CorrectAns = yes ", con)


        rssetans = cmdsetans.ExecuteReader()

        Do While rssetans.Read()
            ' i restarts for each correct Index, because the AnsIds scan starts again from its
            ' first row.
            i = 0
            cmdquesopt = New OleDbCommand("select AnsId FROM AnsIds WHERE Qid = " & intqid, con)
            rsquesopt = cmdquesopt.ExecuteReader()

            Do While rsquesopt.Read()

                ' A match checks the box at that position and paints its label green, overriding a
                ' red tint.
                If rsquesopt(0) = rssetans(0) Then
                    chkmcmaqus(i).CheckState = CheckState.Checked
                    lblmcqus(i).BackColor = Color.PaleGreen
                    Exit Do
                End If
                i = i + 1

            Loop
            rsquesopt.Close()


        Loop

        rssetans.Close()

    End Sub

    ''' <summary>
    ''' Split on "#": "PDF#7" gives "PDF" and intqid 7. Without "#", strqtype is left as is and
    ''' intqid stays 0. A non-numeric id makes CInt throw.
    ''' </summary>
    Private Sub proctoextractqid()
        Dim strarrar() As String


        strarrar = Split(strqtype, "#")

        If UBound(strarrar) > 0 Then
            strqtype = strarrar(0)
            intqid = CInt(strarrar(1))
        End If


    End Sub

    ''' <summary>
    ''' Navigate returns before the page loads; the capture happens later, on the timer tick.
    ''' </summary>
    Private Sub display_webbrowser()
        webques.Visible = True
        webques.Dock = DockStyle.Fill


        webques.Navigate(App_path() & "\" & strfilepath)

    End Sub

    Private Sub display_pdfques()
        pdfvwques.Visible = True
        pdfvwques.Dock = DockStyle.Fill
        ' GetFullPath normalises the joined path before loading.
        pdfvwques.Load(IO.Path.GetFullPath(App_path() & "\" & strfilepath))
        ' This blocks the UI thread for one second inside Load, before the form is shown.
        Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>
    ''' Stopping first makes the tick act once. Capture comes before remove_controls so that the
    ''' image still shows the controls.
    ''' </summary>
    Private Sub tmrcapture_Tick(sender As Object, e As EventArgs) Handles tmrcapture.Tick
        tmrcapture.Stop()
        capture_screen()
        If strqtype = "DT2" Then
            remove_controls()
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' The file name comes from type and subtype. S and M share img_mcsa.jpg, and each capture
    ''' replaces any earlier file of the same name. An HT subtype other than q, a or e leaves the
    ''' name empty.
    ''' </summary>
    Private Sub capture_screen()
        Dim strimgnane As String = ""

        If strqtype = "HT" Then

            If strqsubtype = "q" Then
                strimgnane = "img_htmlques.jpg"
            ElseIf strqsubtype = "a" Then
                strimgnane = "img_htmlans.jpg"
            ElseIf strqsubtype = "e" Then
                strimgnane = "img_htmlquesexpln.jpg"

            End If

        ElseIf strqtype = "PDF" Then
            strimgnane = "img_pdfques.jpg"
        ElseIf strqtype = "S" Or strqtype = "M" Then
            strimgnane = "img_mcsa.jpg"
        ElseIf strqtype = "DT2" Then
            strimgnane = "img_dt2ques.jpg"
        End If

        Dim screencap As New dllscreencapture.ScreenCapture
        Dim strpath As String = App_path() & "\results\" & strimgnane

        ' Passes this form's window handle, so the image covers this form only.
        screencap.CaptureWindowToFile(Me.Handle, strpath, System.Drawing.Imaging.ImageFormat.Jpeg)

    End Sub

    ''' <summary>
    ''' randomizedragtype2_questionoptions also builds the question labels, so both columns exist
    ''' before the layout pass, which reads both arrays.
    ''' </summary>
    Private Sub populate_dt2ques()
        Panel1.Visible = True
        randomizedragtype2_questionoptions()
        create_ctlfordragtype2ansoption()

        assignwidthandheight_todragtype2ctls()
    End Sub

    ''' <summary>
    ''' Places the exhibit under lblmcsaques. If loading fails, the exception is caught and the
    ''' picture box stays visible with no new image.
    ''' </summary>
    Private Sub fetchexhibitforsandmques()
        If strexhibitpath <> "NA" Then

            picques.Visible = True

            Try
                add_imgeto_picbox()
                picques.SizeMode = PictureBoxSizeMode.AutoSize

                setlocationforexhibit()

            Catch ex As Exception

            End Try
        Else
            picques.Visible = False
        End If
    End Sub


    Private Sub add_imgeto_picbox()

        Dim path As String = App_path() & "\" & strexhibitpath
        Dim img As Image

        ' The file is read through a stream that Using closes once FromStream returns.
        Using s As Stream = File.OpenRead(path)
            img = Image.FromStream(s)

        End Using
        picques.Image = img

    End Sub
    Private Sub setlocationforexhibit()
        picques.Left = lblmcsaques.Left
        picques.Top = lblmcsaques.Top + lblmcsaques.Height + 10
    End Sub

    Private Sub populate_dt2ans()

    End Sub

    ''' <summary>
    ''' Rebuilds the 12 question labels, then shows them in AnsRand order. Each row's AnsRand is
    ''' used as an AnsSrno to fetch that row's question text.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques()
        create_labeltodispques()
        'Fetch the Question Controls for Drag & Drop type2 question
        Dim cmd, cmdcaption As OleDbCommand
        Dim rs, rscaption As OleDbDataReader
        Dim anssrno, i As Short
        Dim strcaption As String
        i = 0

        cmd = New OleDbCommand("select * from DragNDrop where Qid=" & intqid & " and Quesctlvisible=yes", con)

        rs = cmd.ExecuteReader
        While rs.Read()
            anssrno = rs("AnsRand")
            cmdcaption = New OleDbCommand("select AnsSrno,Question from DragNDrop where AnsSrno=" & anssrno & "and QID=" & intqid & " and Quesctlvisible=yes", con)
            rscaption = cmdcaption.ExecuteReader
            rscaption.Read()



            ' The Question text is compared with captions already shown, so a repeated caption
            ' appears only once.
            strcaption = rscaption(1)

            'Display the Captioned Question Control
            If checkforcaption(strcaption) = False Then
                lbldragtype2qus(i).Visible = True
                lbldragtype2qus(i).Text = rscaption("Question")
                lbldragtype2qus(i).Tag = rscaption("AnsSrno")

                ' i advances only when a caption is shown, so visible labels fill slots from 0
                ' with no gaps.
                i = i + 1
            Else
                lbldragtype2qus(i).Visible = False
            End If
            rscaption.Close()

        End While
        rs.Close()

    End Sub

    ''' <summary>
    ''' Scans slots 0 to UBound-1 (0 to 11 for the 13-slot array), the slots create_labeltodispques
    ''' fills, comparing trimmed label text with the caption.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim i As Short
        Dim strcaptionmatched As String = lbldragtype2qus(0).Text
        checkforcaption = False

        For i = 0 To UBound(lbldragtype2qus) - 1
            If Trim(lbldragtype2qus(i).Text) = strcaption Then
                checkforcaption = True
                Exit For

            End If
        Next


    End Function

    ''' <summary>
    ''' Detaches the question label and DT2 labels 0 to 9 from Panel1, then unloads and disposes the
    ''' PDF viewer. The tick runs this for DT2 only, after capture.
    ''' </summary>
    Private Sub remove_controls()

        If lblmcsaques IsNot Nothing Then
            Panel1.Controls.Remove(lblmcsaques)
        End If


        For i As Integer = 0 To 9
            Panel1.Controls.Remove(lbldragtype2qus(i))
        Next
        For i As Integer = 0 To 9
            Panel1.Controls.Remove(lbldragtype2ans(i))
        Next

        If pdfvwques IsNot Nothing Then
            pdfvwques.Visible = False
            pdfvwques.Unload()
            pdfvwques.Dispose()
        End If

    End Sub

    Private Sub create_labeltodispques()
        ' ReDim (12) gives 13 slots; only 0 to 11 get labels below.
        ReDim lbldragtype2qus(12)
        'Creating Question Labels Dynamically
        Dim i As Integer


        For i = 0 To 11
            lbldragtype2qus(i) = New Label
            lbldragtype2qus(i).Name = "lbldragtype2qus" & (i + 1)
            lbldragtype2qus(i).Visible = False

            lbldragtype2qus(i).BorderStyle = BorderStyle.FixedSingle

            lbldragtype2qus(i).AutoSize = True

            lbldragtype2qus(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

            lbldragtype2qus(i).BackColor = Color.LightGray

            Panel1.Controls.Add(lbldragtype2qus(i))
        Next

    End Sub

    ''' <summary>
    ''' Creates 12 hidden answer labels, then reveals one per visible DragNDrop row in AnsSrno
    ''' order. At most 12 rows have a label to fill.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption()

        Dim strucaption As String = ""
        Dim intcount As Integer

        ReDim lbldragtype2ans(12)

        For intcount = 0 To 11

            lbldragtype2ans(intcount) = New Label
            lbldragtype2ans(intcount).Name = "lbldragtype2ans" & (intcount + 1)
            lbldragtype2ans(intcount).Visible = False


            lbldragtype2ans(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(intcount).AutoSize = True

            lbldragtype2ans(intcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

            lbldragtype2ans(intcount).BackColor = Color.LightGray

            lbldragtype2ans(intcount).AllowDrop = True

            Panel1.Controls.Add(lbldragtype2ans(intcount))

        Next

        Dim cmdloadques As OleDbCommand
        Dim rsloadques As OleDbDataReader


        cmdloadques = New OleDbCommand("select * from DragNDrop where Qid=" & intqid & " and Ansctlvisible=yes order by AnsSrno", con)
        rsloadques = cmdloadques.ExecuteReader

        intcount = 0
        Do While rsloadques.Read

            strucaption = rsloadques("Answer")
            lbldragtype2ans(intcount).Visible = True
            lbldragtype2ans(intcount).Text = strucaption

            intcount = intcount + 1

        Loop

        rsloadques.Close()
    End Sub

    ''' <summary>
    ''' Every visible label is sized to a fixed 268x110. Questions stack at Left 15 from Top 19 with
    ''' a 10 px gap, so label 2 sits at Top 259. Answers form a second column at 15 + 268 + 25 =
    ''' 308. Only indices 0 to 9 are measured and placed.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()

        Dim i, j, maxquslen, maxanslen As Integer

        For i = 0 To 9
            If lbldragtype2qus(i).Visible = True Then

                'Get the length of the control containing the longest caption
                checkfordragtype2quslen(i)

                maxquslen = maxquslen + 1
            End If
        Next i

        For i = 0 To 9
            If lbldragtype2ans(i).Visible = True Then

                checkfordragtype2anslen(i)

                maxanslen = maxanslen + 1
            End If
        Next i
        ' These merges leave mxquswt holding the larger width and mxqusht the larger height of the
        ' two columns.
        If mxquswt > mxanswt Then

            mxquswt = mxquswt

        Else
            mxquswt = mxanswt

        End If

        If mxansht > mxqusht Then

            mxqusht = mxansht

        Else
            mxqusht = mxqusht
        End If

        For i = 0 To 9
            If lbldragtype2qus(i).Visible = True Then

                lbldragtype2qus(i).AutoSize = False
                lbldragtype2qus(i).Size = New Size(268, 110)

                ' Both subtype branches give the first question the same position.
                If i = 0 Then
                    If strqsubtype = "q" Then 'This if block gives location to the question's controls in table modes of question & answer

                        lbldragtype2qus(i).Left = 15
                        lbldragtype2qus(i).Top = 19

                    ElseIf strqsubtype = "as" Or strqsubtype = "ca" Then

                        lbldragtype2qus(i).Left = 15
                        lbldragtype2qus(i).Top = 19


                    End If
                Else
                    lbldragtype2qus(i).Left = lbldragtype2qus(i - 1).Left
                    lbldragtype2qus(i).Top = lbldragtype2qus(i - 1).Top + lbldragtype2qus(i - 1).Height + 10
                    'Give a gap of 10 pixels between the current question control and the control above it
                End If

            End If
        Next

        'This loop gives placement to the controls corresponding to answer element of the drag & drop type2 questions.
        For j = 0 To 9
            If lbldragtype2ans(j).Visible = True Then
                lbldragtype2ans(j).AutoSize = False
                lbldragtype2ans(j).Size = New Size(268, 110)

                ' Each answer lines up beside the question in the same slot. With no question in
                ' that slot, it lines up beside question 0.
                If lbldragtype2qus(j).Visible = True Then
                    lbldragtype2ans(j).Left = lbldragtype2qus(j).Left + lbldragtype2qus(j).Width + 25
                Else
                    lbldragtype2ans(j).Left = lbldragtype2qus(0).Left + lbldragtype2qus(0).Width + 25
                End If

                ' The answer column starts level with the first question, then stacks by its own
                ' heights.
                If j = 0 Then
                    lbldragtype2ans(j).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(j).Top = lbldragtype2ans(j - 1).Top + lbldragtype2ans(j - 1).Height + 10
                    'give a gap of 10 pixels between the current controls and the control above it.
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records the size of the question label with the longest text. A tie keeps the earlier label.
    ''' </summary>
    Private Sub checkfordragtype2quslen(ByVal qi As Integer)

        Dim intquslen As Integer

        intquslen = Len(lbldragtype2qus(qi).Text)

        If intquslen > tmpmaxquslen Then

            tmpmaxquslen = intquslen
            mxquswt = lbldragtype2qus(qi).Width
            mxqusht = lbldragtype2qus(qi).Height
        End If

    End Sub

    ''' <summary>
    ''' This is the answer-side twin of checkfordragtype2quslen and feeds mxanswt and mxansht.
    ''' </summary>
    Private Sub checkfordragtype2anslen(ByVal qj As Integer)

        Dim intanslen As Integer
        Dim strucaption As String = ""

        strucaption = lbldragtype2ans(qj).Text

        intanslen = Len(lbldragtype2ans(qj).Text)

        If intanslen > tmpmaxanslen Then

            tmpmaxanslen = intanslen
            mxanswt = lbldragtype2ans(qj).Width
            mxansht = lbldragtype2ans(qj).Height

        End If

        lbldragtype2ans(qj).Text = strucaption

    End Sub

    ''' <summary>
    ''' Shows the stored AnsRand order without re-randomising, then colours each answer by the
    ''' candidate's placement.
    ''' </summary>
    Private Sub populate_dt2ansselected()
        create_labelctlfor_dragtype2ques()
        create_ctlfordragtype2ansoption()

        assignwidthandheight_todragtype2ctls()
        dispdragtype2ansselected_inrevmode()

    End Sub

    ''' <summary>
    ''' Lists the questions of rows flagged AnsCor in AnsSrno order, so each question sits beside
    ''' its matching answer.
    ''' </summary>
    Private Sub populate_dt2correctans()
        create_labelctlfor_dragtype2ques1()
        create_ctlfordragtype2ansoption1()
        assignwidthandheight_todragtype2ctls()
    End Sub

    ''' <summary>
    ''' For each DragNDrop row, AnsSel is the AnsSrNo the candidate chose. The answer label at
    ''' AnsSrNo-1 turns green when AnsSel equals its own AnsSrNo, and red-tinted otherwise or when
    ''' AnsSel matches no row. Example: AnsSrNo 3 with AnsSel 3 colours lbldragtype2ans(2) green.
    ''' This relies on visible answers being numbered 1, 2, 3 in slot order.
    ''' </summary>
    Private Sub dispdragtype2ansselected_inrevmode()
        Dim gcmd, gcmdcaption As OleDbCommand
        Dim grs, grscaption As OleDbDataReader

        gcmd = New OleDbCommand("select AnsSrNo,Question,AnsSel from DragNDrop where QID=" & intqid & " order by AnsSrNo", con)
        grs = gcmd.ExecuteReader

        Do While grs.Read

            gcmdcaption = New OleDbCommand("select Question from DragNDrop where QID=" & intqid & "and AnsSrNo= " & grs(2), con)
            grscaption = gcmdcaption.ExecuteReader

            If grscaption.HasRows Then
                grscaption.Read()


                If grs(0) = grs(2) Then
                    lbldragtype2ans(grs(0) - 1).BackColor = Color.LightGreen

                Else
                    lbldragtype2ans(grs(0) - 1).BackColor = Color.FromArgb(255, 106, 106)

                End If
            Else
                lbldragtype2ans(grs(0) - 1).BackColor = Color.FromArgb(255, 106, 106)

            End If

            grscaption.Close()

        Loop
        grs.Close()


    End Sub

    ''' <summary>
    ''' The labels fill in the same AnsSrno order as the answer column, which pairs each row's
    ''' question with its answer.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques1()
        create_labeltodispques()
        Dim gcmd As OleDbCommand
        Dim grs As OleDbDataReader
        Dim i As Integer


        gcmd = New OleDbCommand("select Question from DragNdrop where Qid=" & intqid & " and AnsCor=Yes order by AnsSrno", con)
        grs = gcmd.ExecuteReader
        i = 0
        Do While grs.Read

            lbldragtype2qus(i).Visible = True
            lbldragtype2qus(i).Text = grs("Question")

            i = i + 1
        Loop

        grs.Close()
    End Sub

    ''' <summary>
    ''' Builds the answer column the same way as create_ctlfordragtype2ansoption.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption1()

        Dim strucaption As String = ""
        Dim intcount As Integer

        ReDim lbldragtype2ans(12)

        For intcount = 0 To 11

            lbldragtype2ans(intcount) = New Label
            lbldragtype2ans(intcount).Name = "lbldragtype2ans" & (intcount + 1)
            lbldragtype2ans(intcount).Visible = False


            lbldragtype2ans(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(intcount).AutoSize = True

            lbldragtype2ans(intcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

            lbldragtype2ans(intcount).BackColor = Color.LightGray

            lbldragtype2ans(intcount).AllowDrop = True

            Panel1.Controls.Add(lbldragtype2ans(intcount))

        Next

        Dim cmdloadques As OleDbCommand
        Dim rsloadques As OleDbDataReader


        cmdloadques = New OleDbCommand("select * from DragNDrop where Qid=" & intqid & " and Ansctlvisible=yes order by AnsSrno", con)
        rsloadques = cmdloadques.ExecuteReader

        intcount = 0
        Do While rsloadques.Read

            strucaption = rsloadques("Answer")
            lbldragtype2ans(intcount).Visible = True
            lbldragtype2ans(intcount).Text = strucaption

            intcount = intcount + 1

        Loop

        rsloadques.Close()
    End Sub

    ''' <summary>
    ''' When the first visible row has a null or 0 AnsRand, every AnsSrno from min to max gets a
    ''' distinct random number in that range, stored in AnsRand. The labels are built from AnsRand
    ''' either way. This needs at least one visible row, because null min/max cannot go into Short.
    ''' </summary>
    Private Sub randomizedragtype2_questionoptions()
        Dim j As Short
        Dim rndno As Short
        Dim rndmar(12) As Short
        Dim x As Short

        Dim minanssrno As Short
        Dim maxanssrno As Short
        Dim cmdans As OleDbCommand
        Dim rsans As OleDbDataReader

        'Get the Min and Max value of AnsSrno.
        cmdans = New OleDbCommand("select min(AnsSrno),max(AnsSrno) from DragNDrop where QID=" & intqid & " and Quesctlvisible=yes", con)
        rsans = cmdans.ExecuteReader
        rsans.Read()
        minanssrno = rsans(0)
        maxanssrno = rsans(1)
        rsans.Close()

        'Check the Nature of the Answer Randomisation Datafield. If the datafield has been uptil now not assigned with value 
        'corresponding randomized number then according randomize the question options. If in cases if the data field is already
        'assigned with a value then by the given randomized number assign the question options to the question controls.


        cmdans = New OleDbCommand("select * from DragNDrop where QID=" & intqid & " and Quesctlvisible=yes", con)
        rsans = cmdans.ExecuteReader
        If rsans.HasRows = True Then
            'If the data field has value that means the numbers have been already randomized or a certain order has been defined for the 
            'question options and those numbers have been added into the data field corresponding to each answer object.

            rsans.Read()

            If IIf(IsDBNull(rsans("AnsRand")) = True, 0, rsans("AnsRand")) = 0 Then

                'In this block the questions options have not yet been ordered or numbered. They are being numbered for the first
                'time here.
                For j = minanssrno - 1 To maxanssrno - 1
n:
                    Randomize()
                    ' Gives a value from min to max; with min 1 and max 4 this is Int(4*Rnd()+1),
                    ' so 1 to 4.
                    rndno = Int((maxanssrno - minanssrno + 1) * Rnd() + minanssrno)

                    ' Redraws through GoTo n until the number is not already used. The draw count
                    ' equals the range size, so each value is used exactly once. rndmar has 13
                    ' slots.
                    For x = 0 To maxanssrno - 1
                        If rndno = rndmar(x) Then
                            GoTo n
                        End If
                    Next

                    rndmar(j) = rndno
                    'Add the Randomized number into the Answer Randomisation datafield of the database corresponding to each 
                    'uestion control.

                    Try
                        'Add the data to the field of Answer Randomisation object of ui database files.

                        cmdans = New OleDbCommand("Update DragNDrop set AnsRand =" & rndmar(j) & " where QID=" & intqid & " and AnsSrno=" & j + 1 & "and Quesctlvisible=yes", con)
                        cmdans.ExecuteNonQuery()

                    Catch ex As Exception
                        ' A failed update shows a message and the loop moves on to the next
                        ' number.
                        MsgBox("Error in opening the recorset objct")

                    End Try
                Next j


            End If

        End If

        rsans.Close()

        ' Runs whether or not numbering just happened, so the labels always follow what is stored
        ' in AnsRand.
        create_labelctlfor_dragtype2ques()

    End Sub


End Class
