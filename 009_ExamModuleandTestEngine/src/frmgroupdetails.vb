' Dialog that creates a new class (group) or renames an existing one, checking the name locally
' before posting it to a remote server script. The type code passed to the constructor picks the
' path: "cr" creates through save_groupdetails_toserver and "e" renames through
' update_groupdetails_toserver. Each request is a form-encoded POST carrying an operation number
' and the shared global values gstrcandid, gstrmode and gstradminid, and the server answers with a
' one-character status code. On load the form reads the current class count, and the create path
' uses it to cap additions at three. When the user closes the form, another form is opened based
' on gstrmode.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.NetworkInformation.NetworkInterface
Imports System.Net.NetworkInformation
Imports System.Net
Public Class frmgroupdetails
    ''' <summary>
    ''' Mode code from the constructor: "cr" means create and "e" means edit. Any other value makes
    ''' the OK button do nothing after validation.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' Current class name, used to pre-fill the textbox when editing and sent as the old name when
    ''' renaming.
    ''' </summary>
    Dim strgrpname As String
    ''' <summary>
    ''' Number of classes, loaded once in Load and increased after each successful insert, so the
    ''' three-class cap also counts classes added during this session.
    ''' </summary>
    Dim intgrpcnt As Integer
    ''' <summary>
    ''' Both values must be set before Load runs, because Load and butok_Click branch on strtype.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strgrname As String)
        InitializeComponent()
        strtype = strty
        strgrpname = strgrname
    End Sub

    ''' <summary>
    ''' Validation runs in order: empty name, then allowed characters and length, then the create or
    ''' edit action. Each failure returns focus to the textbox so the user can retry.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If txtgroupname.Text = "" Then
            MsgBox("Please enter the class name", MsgBoxStyle.Information, "Add class")
            txtgroupname.Focus()
            Exit Sub
        End If
        If Not check_groupname_alphanumeric() Then
            MsgBox("Enter valid class name, alphanumeric character,hyphen and space allowed", MsgBoxStyle.Information, "Invalid class name")
            txtgroupname.Focus()
            Exit Sub
        End If
        If strtype = "cr" Then
            '--restrict to insert topic n group count
            '--other domain restriction no need
            If intgrpcnt >= 3 Then
                MsgBox("Standard edition allows to add 3 class only", MsgBoxStyle.Information, "Add class")
                Exit Sub
            End If
            If save_groupdetails_toserver() = False Then
                Exit Sub
            End If
            ' Choosing Yes clears the box so another class can be added without reopening the
            ' form. The updated intgrpcnt keeps the cap in force.
            If MsgBox("Class created. Do You want to add another class?", MsgBoxStyle.YesNo, "Add class") = MsgBoxResult.No Then
                Close()
            Else
                txtgroupname.Text = ""
                txtgroupname.Focus()
            End If
        ElseIf strtype = "e" Then
            ' If the name is unchanged, the form closes without contacting the server.
            If txtgroupname.Text <> strgrpname Then
                If update_groupdetails_toserver() = False Then
                    Exit Sub
                End If
            End If
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only for names of 1 to 15 characters made of ASCII digits, letters, hyphen or
    ''' space. For example, "Class-1" (7 allowed characters) passes, while "Math_2" fails at "_"
    ''' (code 95).
    ''' </summary>
    Private Function check_groupname_alphanumeric() As Boolean
        Dim strgroupname As String = txtgroupname.Text
        Dim strtext, strtest As String
        Dim i, intret As Integer
        Dim blnflag As Boolean
        check_groupname_alphanumeric = False
        strtest = strgroupname
        ' Each pass tests the first character of strtest and then removes it, so the loop walks
        ' the name from left to right.
        For i = 1 To Len(strgroupname)
            strtext = Microsoft.VisualBasic.Left(strtest, 1)
            intret = Asc(strtext)
            ' The ranges are ASCII 48-57 for digits, 65-90 for A-Z and 97-122 for a-z, plus 45 for
            ' hyphen and 32 for space. The first character outside these ranges clears blnflag and
            ' stops the loop.
            If (intret >= 48 And intret <= 57) Or (intret >= 65 And intret <= 90) Or (intret >= 97 And intret <= 122) Or (intret = 45 Or intret = 32) Then
                blnflag = True
            Else
                blnflag = False
                Exit For
            End If
            strtest = Microsoft.VisualBasic.Right(strtest, Len(strtest) - 1)
        Next i
        check_groupname_alphanumeric = False
        ' An empty name never enters the loop, so blnflag stays False. The length check rejects it
        ' as well.
        If Len(strgroupname) > 0 And Len(strgroupname) <= 15 And blnflag = True Then
            check_groupname_alphanumeric = True
        End If
    End Function
    ''' <summary>
    ''' Sends operation 9 to insert the class. It returns True only when the server replies "3". Any
    ''' other reply, no network or an exception leaves the initial False.
    ''' </summary>
    Private Function save_groupdetails_toserver() As Boolean
        ' In mode "1" the admin id sent is forced to "0". The change is written to the global, so
        ' it persists after this call.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        gstradminid = Trim(gstradminid)
        Dim stropdesp As String = "9"
        save_groupdetails_toserver = False
        Try
            If GetIsNetworkAvailable() = True Then
                ' Lets the operating system choose the TLS protocol version for the HTTPS
                ' connection.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim stroperationstmt As String
                Dim strURI As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim httpReq As HttpWebRequest
                Dim fStream As Stream = Nothing
                httpReq = CType(WebRequest.Create(strURI), HttpWebRequest)
                stroperationstmt = ""
                ' The body is built by plain concatenation, so the class name is sent as typed.
                ' The name check limits it to letters, digits, hyphen and space.
                stroperationstmt = "&op=" & stropdesp & "&candidateid=" & gstrcandid & "&groupname=" & txtgroupname.Text & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim encoding As New System.Text.UTF8Encoding
                Dim byteArray As Byte() = encoding.GetBytes(stroperationstmt)
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = httpReq.GetRequestStream
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim httpResponse As WebResponse = httpReq.GetResponse
                dataStream = httpResponse.GetResponseStream
                Dim reader As New IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                httpResponse.Close()
                ' Reply "1" means the name already exists and "2" means the insert failed. Both
                ' show a message and return False, which keeps the dialog open.
                If responseFromServer = "1" Then
                    MsgBox("Class name already present", MsgBoxStyle.Information, "Add class")
                    save_groupdetails_toserver = False
                    Exit Function
                End If
                If responseFromServer = "2" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "Add class")
                    save_groupdetails_toserver = False
                    Exit Function
                End If
                If responseFromServer = "3" Then
                    ' The local count is raised here so the cap check in butok_Click stays correct
                    ' without reloading from the server.
                    intgrpcnt = intgrpcnt + 1
                    save_groupdetails_toserver = True
                    Exit Function
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Sends operation 11 with both the old name (strgrpname) and the new name. Like the insert, it
    ''' returns True only on reply "3", and every other outcome returns the function's default
    ''' False.
    ''' </summary>
    Private Function update_groupdetails_toserver() As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim stroperationstmt As String
        Dim strtypeid As String = "cg"
        Dim stropdesp As String = "11"
        Try
            If GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim strURI As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim httpReq As HttpWebRequest
                Dim fStream As Stream = Nothing
                httpReq = CType(WebRequest.Create(strURI), HttpWebRequest)
                stroperationstmt = ""
                ' The extra fields typeid "cg" and groupnamenew tell the server which record to
                ' rename and what to rename it to.
                stroperationstmt = "&op=" & stropdesp & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname & "&groupnamenew=" & txtgroupname.Text & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim encoding As New System.Text.UTF8Encoding
                Dim byteArray As Byte() = encoding.GetBytes(stroperationstmt)
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = httpReq.GetRequestStream
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim httpResponse As WebResponse = httpReq.GetResponse
                dataStream = httpResponse.GetResponseStream
                Dim reader As New IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                httpResponse.Close()
                If responseFromServer = "1" Then
                    MsgBox("New class name already exist", MsgBoxStyle.Information, "update class")
                    update_groupdetails_toserver = False
                    Exit Function
                End If
                If responseFromServer = "2" Then
                    MsgBox("Could not update", MsgBoxStyle.Information, "update class")
                    update_groupdetails_toserver = False
                    Exit Function
                End If
                ' The success message is shown only here. The create path stays silent on success
                ' and instead asks about adding another class.
                If responseFromServer = "3" Then
                    MsgBox("Class name updated successfully", MsgBoxStyle.Information, "update class")
                    update_groupdetails_toserver = True
                    Exit Function
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Private Function check_groupexists() As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        check_groupexists = False
        Dim stropdesp As String = "8"
        Try
            If GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim stroperationstmt As String
                Dim strURI As New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim httpReq As HttpWebRequest
                Dim fStream As Stream = Nothing
                httpReq = CType(WebRequest.Create(strURI), HttpWebRequest)
                stroperationstmt = ""
                stroperationstmt = "&op=" & stropdesp & "&candidateid=" & gstrcandid & "&groupname=" & txtgroupname.Text & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim encoding As New System.Text.UTF8Encoding
                Dim byteArray As Byte() = encoding.GetBytes(stroperationstmt)
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = httpReq.GetRequestStream
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim httpResponse As WebResponse = httpReq.GetResponse
                dataStream = httpResponse.GetResponseStream
                Dim reader As New IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "1" Then
                    check_groupexists = True
                    Exit Function
                End If
                If responseFromServer = "2" Then
                    MsgBox("Error in fetching email-id", MsgBoxStyle.Information, "add class")
                    Exit Function
                End If
                reader.Close()
                dataStream.Close()
                httpResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Only a UserClosing reason triggers navigation. Mode "1" opens frmaddexam and mode "2" opens
    ''' frmauthoraddeditques; any other mode just closes.
    ''' </summary>
    Private Sub frmgroupdetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim CloseReason As CloseReason = e.CloseReason
        Select Case CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim objaddexam As New frmaddexam
                    objaddexam.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim objauthaddques As New frmauthoraddeditques
                    objauthaddques.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The class count is read once here, before any OK click, because the create path relies on
    ''' intgrpcnt for the three-class limit.
    ''' </summary>
    Private Sub frmgroupdetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        intgrpcnt = functoret_groupcount()
        Dim strdomainname As String
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
        ' In edit mode the textbox starts with the current name, so pressing OK with no change
        ' closes without sending an update.
        If strtype = "e" Then
            txtgroupname.Text = strgrpname
            lblgroupname.Text = "Class Name: "
        End If
    End Sub


    Private Sub procto_accdatabase1()
        '--providing password to make sure that others cannot open this database
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles" & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=" & "YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
    End Sub
    ''' <summary>
    ''' Close raises FormClosing, which opens the next form according to gstrmode.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Close()
    End Sub

    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        Process.Start("xdg-open", "https://www.vendor-help.example/BRAVAVIO/Help/author-add-group.html")
    End Sub
End Class
