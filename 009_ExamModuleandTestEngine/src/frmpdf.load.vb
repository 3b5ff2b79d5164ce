Imports System.IO

''' <summary>
''' Load, button wiring, lists and read-back of the PDF question editor: the question and the
''' explanation are PDF files, the answers are the letters A to F.
''' </summary>
Partial Public Class frmpdf

    Protected strexamscript As String = "AuthorExamOperations.php"

    Private Sub frmpdf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler butaddnew.Click, AddressOf butaddnew_Click
        AddHandler butinsert.Click, AddressOf butinsert_Click
        AddHandler butins.Click, AddressOf butins_Click
        AddHandler butsave.Click, AddressOf butsave_Click
        AddHandler butdelete.Click, AddressOf butdelete_Click
        AddHandler butprevious.Click, AddressOf butprevious_Click
        ReDim chkans(5)
        For i As Integer = 0 To 5
            chkans(i) = New CheckBox With {.Name = "chkans" & (i + 1), .Text = Chr(65 + i), .Left = 10 + i * 70, .Top = 130, .Width = 60}
            Me.Controls.Add(chkans(i))
        Next
        cboselnoofansoption.Items.AddRange(New Object() {"2", "4", "5", "6"})
        cboselnoofansoption.Text = "4"
        cboquesttype.Items.AddRange(New Object() {"S", "M"})
        cboquesttype.Text = "S"
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        filllevel()
        fetch_category_details_fromserver()
        butins.Visible = False
        Select Case gstrevent
            Case "e"
                insertqidtable()
                If UBound(gstrqids) > 0 Then
                    curqind = 1
                    gintqid = Split(gstrqids(0), "#")(1)
                    PopulatequestionandAnswer()
                End If
                butprevious.Enabled = False
            Case "a"
                insertqidtable()
                curqind = UBound(gstrqids) + 1
                clearcontrols()
                lblqid.Text = fetch_newqidfromserver()
                butaddnew.Visible = False
                butinsert.Visible = False
            Case "I"
                ' Opened from frminsert: room is made at the chosen position first.
                proctosend_qidfor_insert()
                clearcontrols()
                lblqid.Text = gintqid
                butsave.Visible = False
                butaddnew.Visible = False
                butinsert.Visible = False
                butins.Visible = True
            Case "r"
                lblqid.Text = gintqid
                PopulatequestionandAnswer()
                butnext.Enabled = False
                butprevious.Enabled = False
                butinsert.Visible = False
                butaddnew.Visible = False
        End Select
    End Sub

    Private Sub cboselnoofansoption_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboselnoofansoption.SelectedIndexChanged
        If chkans Is Nothing Then Exit Sub
        For i As Integer = 0 To 5
            chkans(i).Visible = i < Val(cboselnoofansoption.Text)
            If Not chkans(i).Visible Then chkans(i).Checked = False
        Next
    End Sub

    Private Sub frmpdf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If strexamscript = "PaperExamScripts.php" Then
                Dim objppe As New frmauthorpenpaper
                objppe.Show()
            Else
                Dim objauth As New Frmauthor
                objauth.Show()
            End If
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub butnext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butnext.Click
        If gstrqids Is Nothing OrElse curqind >= UBound(gstrqids) Then
            MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
            Exit Sub
        End If
        clearinnavmode()
        curqind = curqind + 1
        gintqid = Split(gstrqids(curqind - 1), "#")(1)
        butprevious.Enabled = True
        If gstrevent = "a" Then
            butsave.Visible = False
            butaddnew.Visible = True
            butins.Visible = False
            butinsert.Visible = True
        End If
        PopulatequestionandAnswer()
    End Sub

    Private Sub butbrowseques_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butbrowseques.Click
        Dim strname As String = functo_pickfile("PDF files|*.pdf", False)
        If strname <> "" Then txtquestion.Text = strname
    End Sub

    Private Sub butbrowseexpln_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butbrowseexpln.Click
        Dim strname As String = functo_pickfile("PDF files|*.pdf", False)
        If strname <> "" Then txtExpln.Text = strname
    End Sub

    Private Sub butexhibit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim strname As String = functo_pickfile("All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;*.png", True)
        If strname <> "" Then txtaudiovideo.Text = strname
    End Sub

    Private Sub butremoveexhibit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butremoveexhibit.Click
        txtaudiovideo.Text = ""
    End Sub

    Private Sub butaudioexpln_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butaudioexpln.Click
        txtaudiovideoexpln.Text = functo_pickfile("Audio/Video|*.mp3;*.mp4;*.wav;*.wmv;*.avi", False)
    End Sub

    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
        cbosubcategory.Items.Clear()
        cbosubcategory.Items.AddRange(functoret_subcategories(strexamscript, cbocategory.Text).ToArray())
    End Sub

    Private Sub cbolevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbolevel.SelectedIndexChanged
        txtscore.Text = functoret_levelscore(cbolevel.SelectedIndex)
    End Sub

    Private Sub clearcontrols()
        txtquestion.Text = ""
        txtExpln.Text = ""
        txtaudiovideo.Text = ""
        txtaudiovideoexpln.Text = ""
        lblenteredby.Text = ""
        lbleditedby.Text = ""
        For i As Integer = 0 To 5
            chkans(i).Checked = False
        Next
        If cbolevel.Items.Count > 0 Then cbolevel.SelectedIndex = 0
    End Sub

    Private Sub clearinnavmode()
        clearcontrols()
    End Sub

    Private Sub filllevel()
        procto_filllevel(cbolevel, "B")
    End Sub

    Private Sub fetch_category_details_fromserver()
        cbocategory.Items.Clear()
        cbocategory.Items.AddRange(functoret_categories(strexamscript).ToArray())
    End Sub

    Private Function fetch_newqidfromserver() As String
        Return functo_posttoserver(strexamscript, functoret_exambody("6"))
    End Function

    Private Sub insertqidtable()
        gstrqids = functoret_qidarray(strexamscript, gstrqtype)
    End Sub

    ''' <summary>
    ''' Loads question gintqid from the server's Question.xml: question and explanation PDF names,
    ''' the number of answer letters, the ticks, level, category and media.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        clearcontrols()
        lblqid.Text = gintqid
        Dim dr As DataRow = functoret_questionrow(strexamscript, gintqid)
        If dr Is Nothing Then
            MsgBox("Could not load the question", MsgBoxStyle.Information, "Exam questions")
            Exit Sub
        End If
        txtquestion.Text = functoret_field(dr, "QName")
        Dim strlevel() As String = Split(functoret_field(dr, "Difflevel"), "#")
        procto_filllevel(cbolevel, strlevel(0))
        If UBound(strlevel) > 0 Then txtaudiovideoexpln.Text = strlevel(1)
        txtscore.Text = functoret_field(dr, "Grade")
        cbocategory.Text = functoret_field(dr, "CatName")
        If functoret_field(dr, "SubCatName") <> "NA" Then cbosubcategory.Text = functoret_field(dr, "SubCatName")
        If functoret_field(dr, "SubQType") <> "" Then cboquesttype.Text = functoret_field(dr, "SubQType")
        If functoret_field(dr, "Expln") <> "NA" Then txtExpln.Text = functoret_field(dr, "Expln")
        If functoret_field(dr, "Exhibit") <> "NA" Then txtaudiovideo.Text = functoret_field(dr, "Exhibit")
        Dim intopts As Integer = 0
        For i As Integer = 0 To 5
            Dim strans As String = functoret_field(dr, "Answer" & (i + 1))
            If strans <> "" And strans <> "NA" Then intopts = i + 1
            chkans(i).Checked = (functoret_field(dr, "AnsCor" & (i + 1)) = "1" Or functoret_field(dr, "Correct" & (i + 1)) = "1")
        Next
        If intopts >= 2 Then cboselnoofansoption.Text = intopts
        ' The question and explanation PDFs are fetched so the author can open them.
        For Each strfile As String In New String() {txtquestion.Text, txtExpln.Text, txtaudiovideo.Text}
            If strfile <> "" Then functo_downloadfile(functoret_examfolder() & "/" & strfile, App_path() & "\" & strfile)
        Next
        lblenteredby.Text = "Entered by: " & functoret_field(dr, "EnteredBy")
        lbleditedby.Text = "Last edited by: " & functoret_field(dr, "LastEditedBy")
    End Sub
End Class
