Imports System.Data.OleDb

''' <summary>
''' The content engine's login. A lesson whose Cand_Details lists candidates asks for the e-mail id
''' (or user id) and password; a lesson without candidates is opened as default_user when its
''' AdminConfig allows it. The login
''' sets gstrsuser and gstremailid, which name the progress files, and opens frmcontent.
''' </summary>
Public Class frmuserlogin
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblusername As Label
    Friend WithEvents txtusername As TextBox
    Friend WithEvents lblpassword As Label
    Friend WithEvents txtpassword As TextBox
    Friend WithEvents lblforgotpass As LinkLabel
    Friend WithEvents butenter As Button
    Friend WithEvents butexit As Button

    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub InitializeComponent()
        Me.lblusername = New Label()
        Me.txtusername = New TextBox()
        Me.lblpassword = New Label()
        Me.txtpassword = New TextBox()
        Me.lblforgotpass = New LinkLabel()
        Me.butenter = New Button()
        Me.butexit = New Button()
        Me.SuspendLayout()
        Me.Font = New Font("Segoe UI", 11.25!)
        Me.lblusername.AutoSize = True
        Me.lblusername.Location = New Point(20, 27)
        Me.lblusername.Text = "Email Id / User ID:"
        Me.txtusername.Location = New Point(175, 24)
        Me.txtusername.Size = New Size(255, 27)
        Me.txtusername.TabIndex = 0
        Me.lblpassword.AutoSize = True
        Me.lblpassword.Location = New Point(20, 67)
        Me.lblpassword.Text = "Password:"
        Me.txtpassword.Location = New Point(175, 64)
        Me.txtpassword.Size = New Size(255, 27)
        Me.txtpassword.PasswordChar = "*"c
        Me.txtpassword.TabIndex = 1
        Me.lblforgotpass.AutoSize = True
        Me.lblforgotpass.Location = New Point(20, 110)
        Me.lblforgotpass.Text = "Forgot password?"
        Me.butenter.Location = New Point(252, 105)
        Me.butenter.Size = New Size(86, 29)
        Me.butenter.Text = "Login"
        Me.butenter.TabIndex = 2
        Me.butexit.Location = New Point(344, 105)
        Me.butexit.Size = New Size(86, 29)
        Me.butexit.Text = "Exit"
        Me.butexit.TabIndex = 3
        Me.AcceptButton = Me.butenter
        Me.ClientSize = New Size(460, 150)
        Me.Controls.AddRange(New Control() {Me.lblusername, Me.txtusername, Me.lblpassword, Me.txtpassword, Me.lblforgotpass, Me.butenter, Me.butexit})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Candidate login"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Private Sub frmuserlogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gstrsuser = ""
        gstremailid = ""
        If check_candidates_exist() = False Then
            lblpassword.Visible = False
            txtpassword.Visible = False
            lblforgotpass.Visible = False
            If check_defaultuserenabled() Then
                txtusername.Text = "default_user"
                txtusername.ReadOnly = True
                lblusername.Text = "UserName:"
            Else
                butenter.Enabled = False
                MsgBox("Login details not found, add candidates to the lesson or enable default_user", MsgBoxStyle.Information, "Login details")
            End If
        End If
    End Sub
    Private Function check_defaultuserenabled() As Boolean
        Dim com As New OleDbCommand("select default_user from AdminConfig", con)
        Dim rec As OleDbDataReader = com.ExecuteReader
        If rec.Read() Then check_defaultuserenabled = Not IsDBNull(rec.Item(0)) AndAlso CBool(rec.Item(0))
        rec.Close()
    End Function
    Private Function check_candidates_exist() As Boolean
        Dim com As New OleDbCommand("select * from Cand_Details", con)
        Dim rec As OleDbDataReader = com.ExecuteReader
        check_candidates_exist = rec.HasRows
        rec.Close()
    End Function
    ''' <summary>
    ''' Looks the candidate up by e-mail id or user id and compares the stored password; returns
    ''' the candidate's e-mail id, or "" when the login is wrong.
    ''' </summary>
    Private Function check_candidate_details(ByVal strusername As String, ByVal strpasswd As String) As String
        Dim stremail As String = ""
        Dim com As New OleDbCommand("select candemailid,candpassword from Cand_Details where candemailid=? or userid=?", con)
        com.Parameters.AddWithValue("@candemailid", strusername)
        com.Parameters.AddWithValue("@userid", strusername)
        Dim rec As OleDbDataReader = com.ExecuteReader
        If rec.Read() Then
            If Convert.ToString(rec.Item(1)) = strpasswd Then stremail = Convert.ToString(rec.Item(0))
        End If
        rec.Close()
        Return stremail
    End Function
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        If txtpassword.Visible Then
            Dim stremail As String = check_candidate_details(Trim(txtusername.Text), txtpassword.Text)
            If stremail = "" Then
                MsgBox("Please check your login details", MsgBoxStyle.Information, "Candidate login")
                Exit Sub
            End If
            gstrsuser = stremail
        Else
            gstrsuser = "default_user"
        End If
        gstremailid = gstrsuser
        Dim m As New frmcontent
        m.Show()
        Me.Dispose(False)
    End Sub
    Private Sub lblforgotpass_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        Dim m As New frmforgotpass
        m.ShowDialog()
    End Sub
    Private Sub butexit_Click(sender As Object, e As EventArgs) Handles butexit.Click
        Me.Close()
    End Sub
    Private Sub frmuserlogin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then Application.Exit()
    End Sub
End Class
