' Runs the editing form for fill-in-the-blank questions. On load it prepares the answer boxes, the
' server label, the categories and the levels, then branches on gstrevent ("e", "a", "I" or "r").
' insertqidtable splits strtmpquesids into numbered "index#id" entries in gstrqids, and
' fetchqidandindex copies the first entry into curqind and gintqid. Loading a question reads its
' Questions row into the controls and spreads strtmpans over the answer boxes. A user close opens
' Frmauthor.
Imports System
Imports System.Type
Imports System.Data
Imports System.Drawing.Printing
Imports System.data.oledb

Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form




    Public WithEvents lbldrag As System.Windows.Forms.Label
    Public WithEvents cmdAnswer As System.Windows.Forms.Button
    Public WithEvents lblquestion As System.Windows.Forms.Label
    Public WithEvents lblqi As System.Windows.Forms.Label
    Public WithEvents lblqid As System.Windows.Forms.Label
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtexpln As System.Windows.Forms.TextBox
    Public WithEvents txtExhibitPath As System.Windows.Forms.TextBox


    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a user-initiated close opens a new Frmauthor and disposes this form. e.Cancel is
    ''' written back with the value it had on entry, so the close goes ahead as requested. Other
    ''' close reasons skip both steps.
    ''' </summary>
    Private Sub Frmfillinblanktypeques_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim boolcanceled As Boolean
        boolcanceled = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim objauth As New Frmauthor
                objauth.Show()
                MyBase.Dispose()
                e.Cancel = boolcanceled
        End Select
    End Sub
    Private Sub Frmfillinblanktypeques_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'this is the load procedure in which all the load initializations to the form are done
        Create_anstextbox()
        ' Each array is reset to one empty slot, so ids and temporary image names from an earlier
        ' load do not carry over.
        gstrqids = New String(0) {}
        strtmpimgfiles = New String(0) {}
        Me.lblenteredby.Visible = False
        Me.lbleditedby.Visible = False

        Dim strCompName As String
        strCompName = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strCompName
        Call fetch_category_details_fromserver()

        'at first, fill the level box
        fillLevel()
        ' "e" and "a" rebuild the question id list first. "e" then selects its first entry and
        ' populates the controls. "a" clears the controls and takes a new id from the server. "I"
        ' and "r" keep the current gintqid without rebuilding the list.
        If gstrevent = "e" Then
            Call insertqidtable()
            Call fetchqidandindex()
            'sets the qid label
            lblqid.Text = gintqid
            butprevious.Enabled = False
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            Call PopulatequestionandAnswer()
            Me.rtxtquest.SelectionStart = 0
        ElseIf gstrevent = "a" Then
            Call insertqidtable()
            Call fetchqidandindex_foraddandinsert()
            Call clearcontrol()
            lblqid.Text = fetch_newqidfromserver()
            If rtxtquest.Visible = True And rtxtquest.Enabled = True Then rtxtquest.Focus()
            butexhibit.Text = "Add Exhibit"
        ElseIf gstrevent = "I" Then
            Call clearcontrol()
            lblqid.Text = gintqid
            If rtxtquest.Visible = True And rtxtquest.Enabled = True Then rtxtquest.Focus()
        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            Me.lblenteredby.Visible = True
            Me.lbleditedby.Visible = True
            Call PopulatequestionandAnswer()
        End If
     Call visibilityofcontrols()

    End Sub
    Private Sub clearcontrol()
        Dim i As Integer
        ' Blanks and hides the answer boxes and their number labels for indexes 0 through
        ' UBound(txtansopt) - 1, then empties the question, explanation and exhibit fields.
        For i = 0 To UBound(txtansopt) - 1
            txtansopt(i).Text = ""
            txtansopt(i).Visible = False
            lblansopt(i).Text = ""
            lblansopt(i).Visible = False
        Next
        rtxtquest.Text = ""
        txtexpln.Text = ""

        txtExhibitPath.Text = ""
        butexhibit.Text = "Add Exhibit"



    End Sub

    Private Sub PopulatequestionandAnswer1()


        clearcontrol()
        Dim dtquest As New DataTable
        Dim dadquest As OleDbDataAdapter
        Dim row As DataRow
        Dim strcurcategory As String

        ' OleDb binds "?" markers by position, so Qid must be added before QType. A Nothing
        ' gstrqtype is sent as an empty string.
        dadquest = New OleDbDataAdapter("select * from Questions where Qid=? and QType=?", con)
        dadquest.SelectCommand.Parameters.AddWithValue("Qid", gintqid)
        dadquest.SelectCommand.Parameters.AddWithValue("QType", If(gstrqtype, ""))

        dadquest.Fill(dtquest)
        For Each row In dtquest.Rows
            rtxtquest.Text = row("QName")
            ' A run of eight asterisks in the stored text is shown as two.
            rtxtquest.Text = Replace(rtxtquest.Text, "********", "**")
            rtxtquest.Tag = row("Qid")
            txtexpln.Text = row("Expln")

            txtScore.Text = row("Grade")
            txtExhibitPath.Text = row("ExhibitPath")
            Select Case row("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            strcurcategory = fetch_categoryname(row("catInd"))
            cboCategory.Text = strcurcategory
            lblqid.Text = gintqid

            ' A stored "NA" means no exhibit, so it is blanked before the button text is chosen
            ' from whether a path remains.
            If txtExhibitPath.Text = "NA" Then txtExhibitPath.Text = ""
            If txtExhibitPath.Text = "" Or txtExhibitPath.Text = "NA" Then
                butexhibit.Text = "Add Exhibit"
            Else
                butexhibit.Text = "Remove Exhibit"

            End If
            Populateanswers()
        Next


    End Sub
    Private Sub populateanswers()
        Dim i As Integer
        Dim ct As Integer 'counts the extracted collected answers from the sql string
        Dim strindans As String
        ct = 0
        strindans = ""
        ' Box i reads strtmpans(2*i) because ct advances by two per box. With intansopt = 3, the
        ' boxes get elements 0, 2 and 4, labelled "1.", "2." and "3.".
        For i = 0 To intansopt - 1
            'mapped the seg answers and right answers
            strindans = strtmpans(ct)
            strindans = replace_doublequotes1(strindans)


            txtansopt(i).Text = strindans
            txtansopt(i).Visible = True
            lblansopt(i).Visible = True
            lblansopt(i).Text = CStr(i + 1) & "."
            ct = ct + 2
        Next


    End Sub

    Private Sub insertqidtable()

        ReDim gstrqids(0)
        Dim tempqids() As String
        Dim i As Integer
        Call fetchtotnumofques()

        ' Each non-empty piece is stored as its 1-based count among the kept pieces, then "#",
        ' then the id, and the array grows after each store. This leaves a trailing empty slot, so
        ' UBound(gstrqids) equals the number of ids. "#12#15#" gives {"1#12", "2#15", ""}. A
        ' string without "#" has UBound 0 and stores nothing.
        tempqids = Split(strtmpquesids, "#")
        Dim intcount As Int16
        If UBound(tempqids) > 0 Then
            For i = 0 To UBound(tempqids)

                If tempqids(i) <> "" Then
                    intcount += 1
                    gstrqids(UBound(gstrqids)) = intcount & "#" & tempqids(i)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If

            Next
        End If
    End Sub

    Private Sub fetchqidandindex()
        Dim curqids As String
        Dim tmpstr() As String
        Dim qid As Integer
        ' UBound above zero means at least one entry was stored; otherwise curqind and gintqid
        ' keep their earlier values.
        If UBound(gstrqids) > 0 Then
            curqids = gstrqids(0)
            tmpstr = Split(curqids, "#")
            ' "1#12" gives curqind 1 and gintqid 12.
            qid = tmpstr(1)

            curqind = tmpstr(0)
            gintqid = qid
        End If


    End Sub


End Class
