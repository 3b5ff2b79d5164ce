Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Public Class frmexpversnum
    ''' <summary>
    ''' Set by assign_supervisor_toexam to the number of ticked supervisors the server accepted for
    ''' this exam. For example, two ticked rows with one save failing leaves 1.
    ''' </summary>
    Private intcntsup As Integer 'stores intsupid for supervisor include

    ''' <summary>
    ''' Set only after butenter_Click has saved at least one supervisor assignment. FormClosing
    ''' reads it to decide whether the export goes ahead.
    ''' </summary>
    Private blnok As Boolean
    ''' <summary>
    ''' Set by the Cancel button. FormClosing treats it the same as a close with neither flag set.
    ''' </summary>
    Private blncancel As Boolean
    ''' <summary>
    ''' Turns the two flags into the shared gblnexportcancel value that the caller reads after the
    ''' form closes. Only a close that follows a successful Enter leaves the export uncancelled.
    ''' </summary>
    Private Sub frmexpversnum_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' blncancel and the Else branch both give True, so the window's close box counts
                ' as a cancel just like the Cancel button.
                If blnok = True Then
                    gblnexportcancel = False
                ElseIf blncancel = True Then
                    gblnexportcancel = True
                Else
                    gblnexportcancel = True
                End If

                ' Undoes the TopMost and wait cursor set in Load, so that whatever the caller
                ' shows next is not hidden behind this form.
                Me.TopMost = False
                Me.Cursor = Cursors.Default
        End Select
    End Sub
    ''' <summary>
    ''' Resets all per-export state and then fills the supervisor grid from the server. The order
    ''' matters because the assignment check reads row Tags that only exist once the grid is
    ''' populated.
    ''' </summary>
    Private Sub frmexpversnum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim curserverusing As String

        ' The form is kept on top while it waits for the server. Every path that gives the user a
        ' message or a dialog clears TopMost again.
        Me.TopMost = True
        Me.Cursor = Cursors.WaitCursor
        ' Cleared at open so that a cancel from an earlier export does not stop this one before
        ' the user chooses.
        gblnexportcancel = False 'cancel button is not clicked
        exportpass = "" ' a password of an earlier export (or another flag set in it) does not carry over
        blnok = False
        blncancel = False
        curserverusing = ""
        ' The server name is shown so the author can see which server the supervisor list and
        ' assignments come from.
        curserverusing = functo_display_domainname() 'stores the server currently using


        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & curserverusing

        ' The grid must be built first. procto_check_supervisorassigned walks its rows and ticks
        ' Cells(2) for each supervisor already assigned.
        populate_supervisor() 'populates supervisor on grid
        procto_check_supervisorassigned() 'checks which supervisor assigned to exam
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Validates the version and the optional password into the shared expversnum and exportpass,
    ''' then writes the ticked supervisors to the server. The form closes only if at least one
    ''' assignment was saved. Any failed check clears the offending box, focuses it and stops
    ''' without closing.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click

        ' An empty version falls back to "1.0". That value then goes through the same checks
        ' below, which it passes.
        If txtversnum.Text = "" Then
            txtversnum.Text = "1.0"
            expversnum = txtversnum.Text
        End If

        If txtversnum.Text <> "" Then 'version numbers like 1.0,1.1 are validated and stored in variable
            ' Rejects any character other than a digit or a period. For example, "1a" fails here,
            ' while "1.2.3" passes this check and is caught by the period count below.
            If validate_versionnumber(txtversnum.Text) = False Then
                MsgBox("Enter valid version number numeric and period is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
                txtversnum.Text = ""
                txtversnum.Focus()
                Exit Sub
            End If

            ' Rejects a version that starts with a period, such as ".5". A trailing period, as in
            ' "1.", still passes every check.
            If check_number_notenetred() = False Then 'if period entered first then version number is invalid
                MsgBox("Enter valid version number numeric and period is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
                txtversnum.Text = ""
                txtversnum.Focus()
                Exit Sub
            End If

            ' At most one period is allowed. For example, "1.2.3" has two and fails.
            If CountCharacter(txtversnum.Text, ".") > 1 Then 'if more than one period entered
                MsgBox("Enter valid version number numeric and period is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
                txtversnum.Text = ""
                txtversnum.Focus()
                Exit Sub
            End If
            expversnum = txtversnum.Text 'stores export version
        End If
        ' The password is optional. When the box is empty, exportpass keeps the empty value set in
        ' Load.
        If txtexppassword.Text <> "" Then 'if export password is entered
            If validate_exportpass(txtexppassword.Text) = False Then 'password validation
                MsgBox("Enter valid export password,minimum 6 characters,alphanumeric characters allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
                txtexppassword.Text = ""
                txtexppassword.Focus()
                Exit Sub
            End If
            Dim intcnt As Integer
            ' Characters are checked first and length second. The accepted length is 6 to 10
            ' characters inclusive.
            intcnt = Len(txtexppassword.Text)
            If intcnt < 6 Then
                MsgBox("Password length should be b6 characters.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
                txtexppassword.Text = ""
                txtexppassword.Focus()
                Exit Sub
            End If
            If intcnt > 10 Then
                MsgBox("Password length should be 10 characters.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
                txtexppassword.Text = ""
                txtexppassword.Focus()
                Exit Sub
            End If


            exportpass = txtexppassword.Text 'stores export password
        End If


        ' Without any grid rows nothing can be assigned, so the user is pointed to the link that
        ' creates a supervisor.
        If dgsupdetails.Rows.Count = 0 Then
            MsgBox("Supervisor doesnot exist please create a Supervisor by clicking" & vbNewLine & "Create New Supervisor link", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
            Me.TopMost = False
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        ' Each ticked row is saved and each unticked row is deleted on the server. A False result
        ' means none of the ticked rows were accepted, including the case where nothing is ticked.
        If assign_supervisor_toexam() = False Then
            MsgBox("Supervisor is not assigned to exam, please check", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export password and version no")
            Me.TopMost = False
            Exit Sub
        Else
            blnok = True
            blncancel = False
            Me.TopMost = False
            Me.Cursor = Cursors.Default
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Syncs the server with the checkbox column. Each row's supervisor id comes from Cells(0).Tag,
    ''' as stored by display_supervisordet_ongrid. Returns True when at least one save succeeded.
    ''' For example, three rows with two ticked and one of those saves failing gives intcntsupadded
    ''' = 1 and True.
    ''' </summary>
    Private Function assign_supervisor_toexam() As Boolean
        Dim blnassignexam As Boolean
        Dim intsupid As Integer
        Dim strauthname As String
        Dim blnincludesup As Boolean

        Dim intcntsupadded As Integer


        blnassignexam = False
        strauthname = ""
        intcntsupadded = 0

        For intcnt As Integer = 0 To dgsupdetails.Rows.Count - 1
            intsupid = dgsupdetails.Rows(intcnt).Cells(0).Tag
            strauthname = dgsupdetails.Rows(intcnt).Cells(1).Value

            ' Cells(2) holds the tick that procto_check_supervisorassigned set or the user
            ' changed. Unticking a supervisor here removes a previous assignment from the server.
            blnincludesup = dgsupdetails.Rows(intcnt).Cells(2).Value

            If blnincludesup = True Then
                If save_supervisor_examdetails_toserver(intsupid) = True Then
                    intcntsupadded = intcntsupadded + 1
                End If
            ElseIf blnincludesup = False Then
                ' The result of the delete is not looked at, so a failed removal does not stop the
                ' export.
                delete_supervisor_examdetails_fromserver(intsupid)

            End If
        Next

        intcntsup = intcntsupadded
        If intcntsupadded > 0 Then
            blnassignexam = True
        End If

        Return blnassignexam
    End Function
    ''' <summary>
    ''' Posts operation "10" to AuthorOperations.php with the author id, the supervisor id and the
    ''' exam name taken from gfoldername. Returns True for a server reply of "1" or "2". It returns
    ''' False for "3", for any other reply, when offline, or when any exception occurs, because the
    ''' Catch block swallows the exception.
    ''' </summary>
    Private Function save_supervisor_examdetails_toserver(ByVal intsupid As Integer) As Boolean
        Dim blninsert As Boolean


        Dim strexpname As String
        Dim strcandid As String
        Dim strop = "10"
        Dim strurl As String
        Dim eventLogEntry As EventLogEntry

        strexpname = gfoldername
        strcandid = ""
        ' The author id sent to the server depends on gstrmode. Mode "1" uses the candidate id and
        ' mode "2" uses the admin id. Any other mode sends an empty id.
        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcandid = gstradminid
        End If
        Try
            Dim request As HttpWebRequest
            Dim uri As Uri
            Dim stream As IO.Stream = Nothing

            ' This check runs once per grid row, so offline the message box can appear once for
            ' each ticked supervisor.
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' Create the security protocals that the web request will use
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                uri = New Uri(gserverurl & "/AuthorOperations.php")

                request = WebRequest.Create(uri)

                Dim Params = ""
                ' The form body is built by plain concatenation of name=value pairs. The values
                ' are sent exactly as they stand.
                Params = "&op=" & strop _
                        & "&candidateid=" & strcandid _
                        & "&supid=" & intsupid _
                        & "&examname=" & strexpname

                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Params)

                request.Method = "POST" ' Use POST Mehod type
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()

                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim r As StreamReader = New StreamReader(stream)
                Dim result As String = r.ReadToEnd()

                ' Both "1" and "2" count as a successful save.
                If result = "1" Then
                    blninsert = True

                ElseIf result = "2" Then

                    blninsert = True


                ElseIf result = "3" Then

                    blninsert = False

                End If


                r.Close()
                stream.Close()
                response.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception

        End Try
        Return blninsert
    End Function
    ''' <summary>
    ''' Posts operation "11" with the same fields as the save. The server's reply is read and then
    ''' discarded, and any exception is swallowed.
    ''' </summary>
    Private Sub delete_supervisor_examdetails_fromserver(ByVal intsupid As Integer)


        Dim strcandid As String
        Dim strop = "11"
        Dim strurl As String
        Dim eventLogEntry As EventLogEntry


        strcandid = ""
        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcandid = gstradminid
        End If
        Try
            Dim request As HttpWebRequest
            Dim uri As Uri
            Dim stream As IO.Stream = Nothing

            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' Create the security protocals that the web request will use
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                uri = New Uri(gserverurl & "/AuthorOperations.php")

                request = WebRequest.Create(uri)

                Dim Params = ""
                Params = "&op=" & strop _
                        & "&candidateid=" & strcandid _
                        & "&supid=" & intsupid _
                        & "&examname=" & gfoldername

                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Params)

                request.Method = "POST" ' Use POST Mehod type
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()

                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim r As StreamReader = New StreamReader(stream)
                Dim result As String = r.ReadToEnd()

                If result = "1" Then


                ElseIf result = "2" Then



                ElseIf result = "3" Then


                End If

                r.Close()
                stream.Close()
                response.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Walks the string one character at a time by taking its first character and then dropping it.
    ''' Only ASCII digits, upper- and lower-case letters, and - _ $ # @ are accepted, and the walk
    ''' stops at the first other character. An empty string never enters the loop and returns False,
    ''' although the caller only passes non-empty text.
    ''' </summary>
    Private Function validate_exportpass(ByVal strtmpvalue As String) As Boolean
        Dim blnvalidvalue As Boolean
        Dim strtmp As String
        Dim strsingleletter As String
        Dim intasciiletter As Integer
        Dim blnallalphanumericletters As Boolean

        blnvalidvalue = False
        strtmp = strtmpvalue

        For intcnt As Integer = 1 To Len(strtmpvalue)

            strsingleletter = Microsoft.VisualBasic.Left(strtmp, 1)
            intasciiletter = Asc(strsingleletter)
            ' The ranges 48-57, 65-90 and 97-122 are the digits and the two letter cases. 45, 95,
            ' 36, 35 and 64 are -, _, $, # and @, as listed in the comment below.
            If (intasciiletter >= 48 And intasciiletter <= 57) Or (intasciiletter >= 65 And intasciiletter <= 90) Or (intasciiletter >= 97 And intasciiletter <= 122) Or (intasciiletter = 45) Or (intasciiletter = 95) Or (intasciiletter = 36) Or (intasciiletter = 35) Or (intasciiletter = 64) Then
                blnallalphanumericletters = True 'Accepts only a to z, A to Z, 0 to 9,-,_,$,#,@
            Else
                blnallalphanumericletters = False
                Exit For
            End If
            ' Drops the character just checked, so the next pass sees the following one.
            strtmp = Microsoft.VisualBasic.Right(strtmp, Len(strtmp) - 1)

        Next

        blnvalidvalue = False
        If blnallalphanumericletters = True Then
            blnvalidvalue = True
        End If

        Return blnvalidvalue
    End Function
    ''' <summary>
    ''' InStr is 1-based and returns 0 when there is no period. Only a period in the very first
    ''' position gives False. For example, ".1" gives 1 and is rejected, while "1.1" gives 2 and
    ''' passes.
    ''' </summary>
    Private Function check_number_notenetred() As Boolean
        Dim strnum As String
        Dim nextpos As Integer

        strnum = txtversnum.Text
        nextpos = InStr(strnum, ".")
        If nextpos = 1 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Counts exact matches of ch in value. butenter_Click uses it to allow at most one period.
    ''' </summary>
    Private Function CountCharacter(ByVal value As String, ByVal ch As Char) As Integer
        Dim cnt As Integer = 0
        For Each c As Char In value
            If c = ch Then cnt += 1
        Next
        Return cnt
    End Function
    ''' <summary>
    ''' The Like pattern matches any string that contains at least one character outside 0-9 and the
    ''' period, and such a match means invalid. For example, "1.0" does not match and is valid,
    ''' while "1b" matches. An empty string also does not match and counts as valid.
    ''' </summary>
    Private Function validate_versionnumber(ByVal strtmpvalue As String) As Boolean
        Dim blnvalid As Boolean

        If strtmpvalue Like "*[!0-9.]*" Then
            blnvalid = False
        Else
            blnvalid = True
        End If
        Return blnvalid
    End Function
    ''' <summary>
    ''' TopMost is cleared first so the modal dialog is not hidden behind this form.
    ''' </summary>
    Private Sub lblcreatesupervisor_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblcreatesupervisor.LinkClicked
        Me.TopMost = False
        ' When gblndefserv is set, the grid may hold at most 5 supervisors, counted from the rows
        ' currently shown.
        If gblndefserv = True Then 'minimal edition
            If dgsupdetails.Rows.Count >= 5 Then
                MsgBox("Standard edition allows to create maximum 5 supervisor only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "create supervisor")
                Exit Sub
            End If
        End If
        Dim objcreatesup As New frmsuperviserpassword
        objcreatesup.ShowDialog()
        ' Once the dialog closes, the grid is rebuilt so that a newly created supervisor appears
        ' with its assignment tick.
        frmexpversnum_Activated(sender, e)
    End Sub
    ''' <summary>
    ''' Posts operation "13" with only the author id. A reply of "2" leads to downloading the
    ''' supervisor XML and rebuilding the grid. Any other reply, no network, or a swallowed
    ''' exception leaves the grid as it was.
    ''' </summary>
    Private Sub populate_supervisor()

        Dim strop = "13"
        Dim strcandid As String
        Dim strtmpsupname As String
        strcandid = ""
        strtmpsupname = ""
        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcandid = gstradminid
        End If
        Try
            Dim request As HttpWebRequest
            Dim uri As Uri
            Dim stream As IO.Stream = Nothing

            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' Create the security protocals that the web request will use
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                uri = New Uri(gserverurl & "/AuthorOperations.php")

                request = WebRequest.Create(uri)

                Dim Params = ""
                Params = "&op=" & strop _
                        & "&candidateid=" & strcandid

                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Params)

                request.Method = "POST" ' Use POST Mehod type
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()

                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim r As StreamReader = New StreamReader(stream)
                Dim result As String = r.ReadToEnd()

                If result = "1" Then

                ElseIf result = "2" Then 'read supervisor file
                    proctoread_supdetfrom_xmlfile()

                End If
                r.Close()
                stream.Close()
                response.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Downloads User&lt;author id&gt;/SupDetails.xml from the server into the application folder.
    ''' It then adds one grid row per Authors/SupDetails node, in file order.
    ''' </summary>
    Private Sub proctoread_supdetfrom_xmlfile()



        Dim xmlsupfilename As String
        Dim localsupfilename As String

        Dim intsupid As Integer
        Dim strsupfname As String
        Dim strsuplname As String
        Dim strsupemailid As String
        Dim xmlDoc As Xml.XmlDocument
        Dim xmlNodes As Xml.XmlNodeList
        Dim x As Integer = 0
        Dim strtmpsupname As String
        Dim strauthname As String
        Dim strdirectoryname As String
        strauthname = ""

        If gstrmode = "1" Then
            strauthname = gstrcandid
        ElseIf gstrmode = "2" Then
            strauthname = gstradminid
        End If


        ' The folder name is "User" followed by the same author id that the POST requests send.
        strdirectoryname = "User" & strauthname
        xmlsupfilename = gserverurl & "/" & strdirectoryname & "/SupDetails.xml"
        localsupfilename = App_path() & "\" & "SupDetails.xml"
        strtmpsupname = ""
        ' The old local copy is deleted first because GetFile opens with FileMode.OpenOrCreate.
        ' That mode does not truncate, so a shorter new download would otherwise leave old bytes
        ' at the end of the file.
        If checkfor_fileexists(localsupfilename) = True Then
            procto_delete_file(localsupfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(xmlsupfilename, localsupfilename) = True Then


                ' The grid is cleared only after a successful download. A failed download
                ' therefore keeps the rows that were already shown.
                Me.dgsupdetails.Rows.Clear()

                xmlDoc = New Xml.XmlDocument

                xmlDoc.Load(localsupfilename)
                xmlNodes = xmlDoc.SelectNodes("Authors/SupDetails")

                ' Each node's child elements are read by position: supervisor id, first name, last
                ' name, email. A reordered file would load the wrong fields into the row.
                For Each strpassXmlNode As Xml.XmlNode In xmlNodes

                    ' InnerText is converted to Integer implicitly. A non-numeric id throws here,
                    ' and the exception is swallowed by the Try in populate_supervisor.
                    intsupid = strpassXmlNode.ChildNodes.Item(0).InnerText()
                    strsupfname = strpassXmlNode.ChildNodes.Item(1).InnerText()
                    strsuplname = strpassXmlNode.ChildNodes.Item(2).InnerText()
                    strsupemailid = strpassXmlNode.ChildNodes.Item(3).InnerText()

                    ' x is passed as the row index. It starts at 0 to match the freshly cleared
                    ' grid, so row x is the row just added.
                    display_supervisordet_ongrid(x, strsupfname, strsuplname, strsupemailid, intsupid)
                    x = x + 1
                Next

            End If


        End If
    End Sub
    ''' <summary>
    ''' Appends a row and then fills it by index. This relies on i being the index of the row
    ''' Rows.Add just created, which holds when the grid starts empty.
    ''' </summary>
    Private Sub display_supervisordet_ongrid(ByVal i As Integer, ByVal strsupfname As String, ByVal strsuplname As String, ByVal strsupemailid As String, ByVal intsupid As Integer)
        Dim strname As String
        Me.dgsupdetails.Rows.Add()
        ' The visible first column is a 1-based serial number. The real supervisor id is kept in
        ' the same cell's Tag, and the assignment methods read it from there.
        dgsupdetails.Rows(i).Cells(0).Value = i + 1
        dgsupdetails.Rows(i).Cells(0).Tag = intsupid

        strname = ""
        strname = strsupfname & " " & strsuplname
        dgsupdetails.Rows(i).Cells(1).Value = strname
    End Sub
    ''' <summary>
    ''' Reads the whole response into memory and then writes it to newFile. Returns False on any
    ''' exception, such as an HTTP error from GetResponse. The Finally block closes the file and the
    ''' response on every path.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ' Create the security protocals that the web request will use
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim rq As HttpWebRequest = WebRequest.Create(filename)
        Dim rp As HttpWebResponse = Nothing
        Dim fs As FileStream = Nothing
        Try
            rp = rq.GetResponse
            Dim sm As IO.Stream = rp.GetResponseStream
            ' A VB array bound is its upper index, so this buffer holds 5,000,001 bytes. Any
            ' response data beyond that is never read.
            Dim buffer(5 * 1000 * 1000) As Byte ' your download must be less than this value (in bytes)
            Dim blk As Integer = buffer.Length
            Dim count As Integer = 0
            ' Read may return fewer bytes than asked for. The loop therefore keeps filling from
            ' offset count until the stream returns 0 or the buffer is full. For example, reads of
            ' 4,000 and then 1,000 bytes leave count = 5,000.
            Do Until blk <= 0
                Dim b As Integer = sm.Read(buffer, count, blk)
                If b = 0 Then Exit Do
                count += b
                blk -= b
            Loop
            fs = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(buffer, 0, count)
            sm.Close()
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
            If rp IsNot Nothing Then rp.Close()
        End Try
    End Function
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim blnfexists As Boolean
        If File.Exists(strfname) Then
            blnfexists = True
        End If
        Return blnfexists
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Sets the checkbox in Cells(2) for every row from the server's answer, one request per
    ''' supervisor. This is what lets assign_supervisor_toexam later tell ticked rows from unticked
    ''' ones.
    ''' </summary>
    Private Sub procto_check_supervisorassigned()
        Dim intcnt As Integer
        Dim strtmpexname As String
        Dim strauthname As String
        Dim intsupid As Integer


        strtmpexname = ""
        strauthname = ""
        intcnt = 0
        For intcnt = 0 To dgsupdetails.Rows.Count - 1
            strtmpexname = gfoldername
            intsupid = dgsupdetails.Rows(intcnt).Cells(0).Tag
            ' The row's display name is passed along, but the request below sends only the author
            ' id, the supervisor id and the exam name.
            strauthname = dgsupdetails.Rows(intcnt).Cells(1).Value

            If check_supervisor_assigneto_exam(strauthname, intsupid, strtmpexname) = True Then
                dgsupdetails.Rows(intcnt).Cells(2).Value = True
            Else
                dgsupdetails.Rows(intcnt).Cells(2).Value = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Posts operation "12". Only a reply of "1" returns True. Replies "2" and "3", any other
    ''' reply, no network and any swallowed exception all return False, which unticks the row.
    ''' </summary>
    Private Function check_supervisor_assigneto_exam(ByVal strauthname As String, ByVal intsupid As Integer, ByVal strtmpexname As String) As Boolean
        Dim blnassigntoexam As Boolean

        Dim strop = "12"
        Dim strcandid As String
        Dim eventLogEntry As EventLogEntry

        strcandid = ""

        blnassigntoexam = False

        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcandid = gstradminid
        End If

        Try
            Dim request As HttpWebRequest
            Dim uri As Uri
            Dim stream As IO.Stream = Nothing
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                uri = New Uri(gserverurl & "/AuthorOperations.php")

                request = WebRequest.Create(uri)

                Dim Params = ""
                Params = "&op=" & strop _
                        & "&candidateid=" & strcandid _
                        & "&supid=" & intsupid _
                        & "&examname=" & strtmpexname

                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Params)

                request.Method = "POST" ' Use POST Mehod type
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()

                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim r As StreamReader = New StreamReader(stream)
                Dim result As String = r.ReadToEnd()

                If result = "1" Then 'supervisor assigned to exam
                    blnassigntoexam = True

                ElseIf result = "2" Then

                ElseIf result = "3" Then  'supervisor not assigned then false

                End If
                r.Close()
                stream.Close()
                response.Close()
            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception

        End Try
        Return blnassigntoexam
    End Function
    ''' <summary>Reloads the supervisor grid after a supervisor was created (the unsaved ticks go).</summary>
    Private Sub frmexpversnum_Activated(sender As Object, e As EventArgs)
        populate_supervisor()
        procto_check_supervisorassigned()

    End Sub

    ''' <summary>
    ''' The Close call raises FormClosing, which turns blncancel into gblnexportcancel = True.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        blncancel = True
        blnok = False
        Me.Close()
    End Sub
End Class
