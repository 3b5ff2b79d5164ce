Imports System.Data.OleDb

''' <summary>
''' Answers a drag-and-drop-on-image question (DT1): the image of Type1ImagePath with the drop boxes
''' the author placed (Coordinates, CtlType 'Label'), and the answers of DragDropType1 to drag onto
''' them. Box k takes the answer whose AnsSrNo is Dispcoranssrno k; the AnsSrNo dropped on box k is
''' stored as AnsSel of row k, which frmgrade compares.
''' </summary>
Public Class frmDragandDropImage
    Inherits Form

    Private panimage As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.White}
    Private panans As New FlowLayoutPanel With {.Dock = DockStyle.Right, .Width = 200, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True}
    Private lblques As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 48, .Font = New Font("Segoe UI", 11)}
    Private picmainimage As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}
    Private WithEvents butok As New Button With {.Text = "&OK", .AutoSize = True}
    Private WithEvents butreset As New Button With {.Text = "&Reset", .AutoSize = True}
    Private lstslots As New List(Of Label)

    Public Sub New()
        Me.Text = "Drag && Drop"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(900, 640)
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butok)
        panbuttons.Controls.Add(butreset)
        panimage.Controls.Add(picmainimage)
        Controls.Add(panimage)
        Controls.Add(panans)
        Controls.Add(lblques)
        Controls.Add(panbuttons)
    End Sub

    Private Sub frmDragandDropImage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select ImgPathType1,QName from Type1ImagePath where QID=?", con)
        cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
        dr = cmd.ExecuteReader
        If dr.Read() Then
            lblques.Text = dr(1) & ""
            Dim strimg As String = App_path() & "\" & dr(0)
            If IO.File.Exists(strimg) Then picmainimage.Image = Image.FromFile(IO.Path.GetFullPath(strimg.Replace("\", IO.Path.DirectorySeparatorChar)))
        End If
        dr.Close()

        'drop boxes at the places the author gave them
        cmd = New OleDbCommand("select CtlName,CtlTop,CtlLeft,CtlWidth,CtlHeight,CtlType from Coordinates where Qid=? and CtlVisible=Yes", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        dr = cmd.ExecuteReader
        While dr.Read
            If UCase(dr(5) & "") = "PICTUREBOX" Then
                picmainimage.Location = New Point(0, 0)
            Else
                Dim lblslot As New Label With {.BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.LightGray, .AllowDrop = True, .AutoSize = False,
                    .Left = dr(2), .Top = dr(1), .Width = Math.Max(60, CInt(dr(3))), .Height = Math.Max(20, CInt(dr(4))), .Tag = 0}
                AddHandler lblslot.DragEnter, AddressOf lblslot_DragEnter
                AddHandler lblslot.DragDrop, AddressOf lblslot_DragDrop
                lstslots.Add(lblslot)
                panimage.Controls.Add(lblslot)
                lblslot.BringToFront()
            End If
        End While
        dr.Close()

        'the answers, in the order drawn for this candidate (AnsRnd), with the choices made before
        Dim lstans As New List(Of Object())
        cmd = New OleDbCommand("select AnsSrNo,Answer,AnsRnd,AnsSel from DragDropType1 where QID=? and AnsCtlVisible=Yes order by AnsSrNo", con)
        cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
        dr = cmd.ExecuteReader
        While dr.Read
            lstans.Add(New Object() {CInt(dr(0)), dr(1) & "", CInt(Val(dr(2) & "")), CInt(Val(dr(3) & ""))})
        End While
        dr.Close()
        If lstans.Count > 0 AndAlso lstans(0)(2) = 0 Then
            Dim rnd As New Random
            Dim arrorder = Enumerable.Range(1, lstans.Count).OrderBy(Function(x) rnd.Next()).ToArray()
            For i As Integer = 0 To lstans.Count - 1
                lstans(i)(2) = arrorder(i)
                cmd = New OleDbCommand("update DragDropType1 set AnsRnd=? where QID=? and AnsSrNo=?", con)
                cmd.Parameters.AddWithValue("@AnsRnd", arrorder(i))
                cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
                cmd.Parameters.AddWithValue("@AnsSrNo", lstans(i)(0))
                cmd.ExecuteNonQuery()
            Next
        End If
        For Each ans In lstans.OrderBy(Function(a) a(2))
            Dim lblans As New Label With {.Text = ans(1), .Tag = ans(0), .AutoSize = True, .BorderStyle = BorderStyle.FixedSingle,
                .BackColor = Color.AliceBlue, .Font = New Font("Segoe UI", 10), .Margin = New Padding(6)}
            AddHandler lblans.MouseDown, AddressOf lblans_MouseDown
            panans.Controls.Add(lblans)
        Next
        For Each ans In lstans
            Dim k As Integer = ans(0) - 1
            If k < lstslots.Count AndAlso ans(3) <> 0 Then
                Dim chosen = lstans.FirstOrDefault(Function(a) a(0) = ans(3))
                If chosen IsNot Nothing Then lstslots(k).Text = chosen(1) : lstslots(k).Tag = chosen(0) : lstslots(k).BackColor = Color.AliceBlue
            End If
        Next
        If gblnrevbutclk Or gblnResOpen Then
            butreset.Enabled = False
            panans.Enabled = False
        End If
    End Sub

    Private Sub lblans_MouseDown(sender As Object, e As MouseEventArgs)
        Dim lbl As Label = sender
        lbl.DoDragDrop(lbl, DragDropEffects.Copy)
    End Sub

    Private Sub lblslot_DragEnter(sender As Object, e As DragEventArgs)
        e.Effect = IIf(e.Data.GetDataPresent(GetType(Label)), DragDropEffects.Copy, DragDropEffects.None)
    End Sub

    Private Sub lblslot_DragDrop(sender As Object, e As DragEventArgs)
        Dim lbl As Label = e.Data.GetData(GetType(Label))
        Dim lblslot As Label = sender
        lblslot.Text = lbl.Text
        lblslot.Tag = lbl.Tag
        lblslot.BackColor = Color.AliceBlue
    End Sub

    Private Sub butreset_Click(sender As Object, e As EventArgs) Handles butreset.Click
        For Each lblslot In lstslots
            lblslot.Text = ""
            lblslot.Tag = 0
            lblslot.BackColor = Color.LightGray
        Next
    End Sub

    ''' <summary>Stores the answer of each box as AnsSel of the row of that box (0 = empty).</summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If Not gblnrevbutclk And Not gblnResOpen Then
            For k As Integer = 0 To lstslots.Count - 1
                Dim cmd As New OleDbCommand("update DragDropType1 set AnsSel=? where QID=? and AnsSrNo=?", con)
                cmd.Parameters.AddWithValue("@AnsSel", CStr(lstslots(k).Tag))
                cmd.Parameters.AddWithValue("@QID", CInt(gintqid))
                cmd.Parameters.AddWithValue("@AnsSrNo", k + 1)
                cmd.ExecuteNonQuery()
            Next
        End If
        Me.Close()
    End Sub

End Class
