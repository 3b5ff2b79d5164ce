Imports System.Data.OleDb

''' <summary>
''' Login for the saved results (frmmain with the keyword "results"): a candidate of a group assigned
''' to this exam signs in with e-mail or user id and password, or default_user when no group is
''' assigned and AdminConfig allows it; frmcandresults then lists the results. Written after 005's
''' form of the same name, for the exam groups ('eg') and 003's frmforgotpass(e-mail).
''' </summary>
Public Class frmresultslogin
    Inherits Form

    Private lblusername As New Label With {.Text = "E-mail / User ID:", .AutoSize = True}
    Private txtusername As New TextBox With {.Width = 240}
    Private lblpassword As New Label With {.Text = "Password:", .AutoSize = True}
    Private txtpassword As New TextBox With {.Width = 240, .UseSystemPasswordChar = True}
    Private WithEvents lblforgotpass As New LinkLabel With {.Text = "Forgot password", .AutoSize = True}
    Private WithEvents butenter As New Button With {.Text = "&Enter", .AutoSize = True}
    Private WithEvents butexit As New Button With {.Text = "E&xit", .AutoSize = True}
    Private blnmovingon As Boolean

    Public Sub New()
        Me.Text = "Results login"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(440, 220)
        Me.MaximizeBox = False
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(12)}
        tbl.Controls.Add(lblusername, 0, 0)
        tbl.Controls.Add(txtusername, 1, 0)
        tbl.Controls.Add(lblpassword, 0, 1)
        tbl.Controls.Add(txtpassword, 1, 1)
        tbl.Controls.Add(lblforgotpass, 1, 2)
        Dim panbuttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        panbuttons.Controls.Add(butexit)
        panbuttons.Controls.Add(butenter)
        Controls.Add(tbl)
        Controls.Add(panbuttons)
        Me.AcceptButton = butenter
    End Sub

    Private Sub frmresultslogin_Load(sender As Object, e As EventArgs) Handles Me.Load
        gstrsuser = ""
        gstremailid = ""
        If functo_examgroups().Count = 0 Then
            Dim cmd As New OleDbCommand("select default_user from AdminConfig", con)
            Dim objdef As Object = cmd.ExecuteScalar()
            If objdef IsNot Nothing AndAlso Not IsDBNull(objdef) AndAlso CBool(objdef) Then
                txtusername.Text = "default_user"
                txtusername.ReadOnly = True
                lblusername.Text = "UserName:"
                lblpassword.Visible = False
                txtpassword.Visible = False
                lblforgotpass.Visible = False
            Else
                butenter.Enabled = False
                MsgBox("Login details not found, assign exam to group or enable default_user", vbInformation, "Default user")
            End If
        End If
    End Sub

    ''' <summary>The groups assigned to this exam (and its sub-test, when the exam name holds one).</summary>
    Private Function functo_examgroups() As List(Of String)
        Dim lst As New List(Of String)
        Dim cmd As New OleDbCommand("select ExamName from AdminConfig", con)
        Dim arrname() As String = Split(cmd.ExecuteScalar() & "", "#")
        If UBound(arrname) > 0 Then
            cmd = New OleDbCommand("select groupname from Tbl_Examgrouplink where typeid='eg' and subtestname=? and examname=?", con)
            cmd.Parameters.AddWithValue("@subtestname", arrname(1))
        Else
            cmd = New OleDbCommand("select groupname from Tbl_Examgrouplink where typeid='eg' and examname=?", con)
        End If
        cmd.Parameters.AddWithValue("@examname", arrname(0))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            lst.Add(dr(0) & "")
        End While
        dr.Close()
        Return lst
    End Function

    ''' <summary>True when the e-mail or user id and password fit a candidate of an assigned group; sets the user.</summary>
    Private Function check_candidate_details() As Boolean
        Dim cmd As New OleDbCommand("select candid,candname,candemailid,candpassword from Cand_Details where candemailid=? or user_id=?", con)
        cmd.Parameters.AddWithValue("@candemailid", Trim(txtusername.Text))
        cmd.Parameters.AddWithValue("@user_id", Trim(txtusername.Text))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If Not dr.Read() Then
            dr.Close()
            Return False
        End If
        Dim intcandid As Integer = dr(0)
        Dim strname As String = dr(1) & ""
        Dim stremail As String = dr(2) & ""
        Dim strpass As String = ""
        Try
            strpass = base64Decode(dr(3) & "")
        Catch ex As Exception
        End Try
        dr.Close()
        If strpass <> txtpassword.Text Then Return False
        Dim lstgroups As List(Of String) = functo_examgroups()
        cmd = New OleDbCommand("select groupname from Tbl_Examgrouplink where typeid='cg' and candid=?", con)
        cmd.Parameters.AddWithValue("@candid", intcandid)
        dr = cmd.ExecuteReader
        Dim blningroup As Boolean = False
        While dr.Read
            If lstgroups.Contains(dr(0) & "") Then blningroup = True
        End While
        dr.Close()
        If blningroup Then
            gstrsuser = stremail
            gstremailid = stremail
            gstrcname = strname
        End If
        Return blningroup
    End Function

    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtpassword.Visible Then
            If check_candidate_details() = False Then
                MsgBox("Check your login details or you have not been assigned to this exam", MsgBoxStyle.Information, "Candidate Login")
                Exit Sub
            End If
        Else
            gstrsuser = txtusername.Text
            gstremailid = gstrsuser
            gstrcname = txtusername.Text
        End If
        blnmovingon = True
        Dim objfrmres As New frmcandresults
        objfrmres.Show()
        Me.Dispose(False)
    End Sub

    Private Sub lblforgotpass_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        Dim objfrmforgotpass As New frmforgotpass(txtusername.Text)
        objfrmforgotpass.ShowDialog()
    End Sub

    Private Sub butexit_Click(sender As Object, e As EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    Private Sub frmresultslogin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing And Not blnmovingon Then Application.Exit()
    End Sub

End Class
