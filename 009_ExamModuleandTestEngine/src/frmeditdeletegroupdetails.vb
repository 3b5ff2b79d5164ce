' Lists a user's classes from a remote server in a grid and lets the user open one for editing or
' delete it. On load, fetch_groupdetails_fromserver posts op 10 to AuthorCandOperations.php and
' keeps the '#'-separated reply in strgrpsname, and fill_groupdetails_ingrid then splits that text
' into numbered rows. Deleting first asks the server (op 14) whether candidates belong to the
' class and confirms with the user. It then drops the grid row and posts op 12. Every request
' reads the shared globals gserverurl, gstrcandid, gstrmode and gstradminid, and in mode "1" it
' first sets gstradminid to "0". Closing the form returns to a screen chosen by gstrmode.
Imports System.Data.OleDb
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Net.NetworkInformation
Public Class frmeditdeletegroupdetails
    ''' <summary>
    ''' Raw reply from the class-list request, holding class names separated by '#'. It is set to
    ''' empty when the server answers with a status code instead of names, and only
    ''' fill_groupdetails_ingrid reads it.
    ''' </summary>
    Dim strgrpsname As String
    ''' <summary>
    ''' Only a close with CloseReason.UserClosing opens a follow-on screen: mode "1" goes to
    ''' frmaddexam and mode "2" to frmauthoraddeditques, and any other mode simply closes. Dispose
    ''' releases this form after the next one is shown.
    ''' </summary>
    Private Sub frmeditdeletegroupdetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason

            Case CloseReason.UserClosing

                If gstrmode = "1" Then
                    Dim frmaddexam As New frmaddexam
                    frmaddexam.Show()
                    Dispose()
                ElseIf gstrmode = "2" Then
                    Dim obj As New frmauthoraddeditques
                    obj.Show()
                    Dispose()
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Fetch and fill run before the server label is set, so any message box from the request
    ''' appears while the form is still loading.
    ''' </summary>
    Private Sub frmeditdeletegroupdetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        populate_groupdetails()
        Dim strdomainname2 As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname2
    End Sub

    Private Sub procto_accdatabase1()

        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles" & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here, because the fill reads strgrpsname and only the fetch sets it.
    ''' </summary>
    Private Sub populate_groupdetails()

        fetch_groupdetails_fromserver()
        fill_groupdetails_ingrid()

    End Sub

    ''' <summary>
    ''' Row indexes come from the loop counter, which assumes the grid starts with no rows, as it
    ''' does on load.
    ''' </summary>
    Private Sub fill_groupdetails_ingrid()

        Dim arrgrpname() As String
        Dim intct As Integer
        intct = 0

        ' An empty or unset strgrpsname leaves the grid without rows; in VB a Nothing string also
        ' compares equal to "". This is the case after a status reply or when there is no network.
        If Not strgrpsname = "" Then
            arrgrpname = Split(strgrpsname, "#")
            ' With at least one '#', the last piece of the split is not shown. For
            ' "Maths#Physics#", Split gives {"Maths","Physics",""} and UBound is 2. The loop runs
            ' 0 to 1 and adds rows 1 Maths and 2 Physics, leaving out the empty piece after the
            ' final '#'.
            If UBound(arrgrpname) > 0 Then
                For intct = 0 To UBound(arrgrpname) - 1

                    dgeditreuseract.Rows.Add()

                    dgeditreuseract.Rows(intct).Cells(0).Value = intct + 1
                    dgeditreuseract.Rows(intct).Cells(1).Value = arrgrpname(intct)

                Next

            ElseIf UBound(arrgrpname) = 0 Then


                ' A reply with no '#' is a single name: "Maths" gives UBound 0 and one row
                ' numbered 1.
                dgeditreuseract.Rows.Add()

                dgeditreuseract.Rows(intct).Cells(0).Value = intct + 1
                dgeditreuseract.Rows(intct).Cells(1).Value = arrgrpname(0)

            End If
        End If
    End Sub

    Private Sub fetch_groupdetails_fromserver()
        ' Mode "1" sends an admin id of "0". This changes the shared global, so later code also
        ' sees "0".
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "10"

        Try
            ' This only checks that some network interface is up, not that the server can be
            ' reached. Failures past this point end in the Catch and show no message.
            If NetworkInterface.GetIsNetworkAvailable() = True Then



                ' SecurityProtocol is a process-wide setting, so this also applies TLS 1.2 to any
                ' later requests the program makes.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12


                Dim request As HttpWebRequest

                Dim oResponse As WebResponse

                Dim sr As StreamReader

                Dim receiveStream As IO.Stream

                Dim encode As Encoding

                Dim byteArray() As Byte

                Dim writeStream As IO.Stream

                Dim st As IO.Stream



                Dim sendstring As String

                st = Nothing



                Dim serveruri As Uri = New Uri(gserverurl & "/AuthorCandOperations.php")

                request = WebRequest.Create(serveruri)

                sendstring = ""

                ' op 10 selects the class-list operation on AuthorCandOperations.php, while
                ' candidateid, as and adminid identify whose classes come back.
                sendstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                'sending variable

                byteArray = System.Text.Encoding.UTF8.GetBytes(sendstring)


                request.Method = "POST"

                request.ContentType = "application/x-www-form-urlencoded"


                ' The request stream is written and closed before GetResponse, so the whole body
                ' has been sent when the reply is requested.
                writeStream = request.GetRequestStream

                writeStream.Write(byteArray, 0, byteArray.Length)

                writeStream.Close()


                'getting response from request
                oResponse = request.GetResponse


                receiveStream = oResponse.GetResponseStream

                sr = New StreamReader(receiveStream)

                Dim str As String = sr.ReadToEnd

                ' The reply is stored first and cleared afterwards if it is one of the two status
                ' codes: "1" (no classes at all) or "2" (none linked to this account). Any other
                ' text is treated as the name list.
                strgrpsname = str

                If str = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                ElseIf str = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                End If
                sr.Close()
                receiveStream.Close()
                oResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens the first selected row in frmgroupdetails with mode "e" and the class name, then
    ''' disposes this form.
    ''' </summary>
    Private Sub butedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedit.Click

        Dim intrc As Integer
        Dim intsel As Integer
        Dim strgrpname As String
        strgrpname = ""

        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("Classes are not found", MsgBoxStyle.Information, "Edit/Delete class")

            Exit Sub
        Else
            intsel = -1

            ' Exit For leaves intrc at the selected index, so intrc and intsel agree when the name
            ' is read below.
            For intrc = 0 To dgeditreuseract.Rows.Count - 1
                If dgeditreuseract.Rows(intrc).Selected = True Then
                    intsel = intrc
                    Exit For
                End If
            Next

            If intsel = -1 Then
                MsgBox("Please select a row for edit a class", MsgBoxStyle.Information, "Edit/Delete class")
                Exit Sub

            Else

                strgrpname = dgeditreuseract.Rows(intrc).Cells(1).Value

                Dim objgdet As New frmgroupdetails("e", strgrpname)
                objgdet.Show()
                Me.Dispose()


            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the first selected class. It asks the server whether candidates are assigned, shows
    ''' a matching yes/no prompt, then removes the grid row and sends the delete. Answering No
    ''' leaves both the grid and the server untouched.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click

        Dim strgrpname As String
        Dim intsel As Integer
        Dim intct As Integer
        Dim introw As Integer

        strgrpname = ""

        If dgeditreuseract.Rows.Count > 0 Then

            intsel = -1

            If dgeditreuseract.Rows.Count = 0 Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Delete class")
                Exit Sub
            Else
                'fetching the selected row

                Dim intdg As Integer

                For intdg = 0 To dgeditreuseract.Rows.Count - 1
                    If dgeditreuseract.Rows(intdg).Selected = True Then
                        introw = dgeditreuseract.CurrentRow.Index
                        intsel = intdg
                        strgrpname = dgeditreuseract.Rows(intdg).Cells(1).Value

                        ' A False result also comes back when the check throws or replies "2", so
                        ' the plain prompt is shown in those cases too.
                        If check_candassignto_group_inserver(strgrpname) = True Then
                            If MsgBox("Do you want to delete this class ? candidates are there in this class", MsgBoxStyle.YesNo, "Delete class") = MsgBoxResult.No Then
                                Exit Sub
                            End If

                        Else
                            If MsgBox("Do you want to delete this class ?", MsgBoxStyle.YesNo, "delete class") = MsgBoxResult.No Then
                                Exit Sub

                            End If
                        End If

                        'deleting row from datagrid
                        dgeditreuseract.Rows.RemoveAt(intdg)

                        'Delete a row from db
                        delete_groupdetails(strgrpname)

                        ' Only one row is handled per click, even when several are selected. The
                        ' row is removed from the grid before the server call, and the list is not
                        ' fetched again, so the serial numbers in column 0 keep their old values.
                        Exit For
                    End If
                Next

                'Checking if rows are not selected

                If intsel = -1 Then

                    ' intsel stays -1 only when the loop found no selected row.
                    MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete class")
                    Exit Sub

                Else


                End If
            End If
        Else
            MsgBox("Class details not exitst", MsgBoxStyle.Information, "Delete class")
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Posts op 12 with the class name. The reply "1" reports failure and "2" reports success, each
    ''' shown to the user; any other reply closes the streams without a message.
    ''' </summary>
    Private Sub delete_groupdetails(ByVal strgrpname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "12"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then



                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12


                Dim request As HttpWebRequest

                Dim oResponse As WebResponse

                Dim sr As StreamReader

                Dim receiveStream As IO.Stream

                Dim encode As Encoding

                Dim byteArray() As Byte

                Dim writeStream As IO.Stream

                Dim st As IO.Stream



                Dim sendstring As String

                st = Nothing



                Dim serveruri As Uri = New Uri(gserverurl & "/AuthorCandOperations.php")

                request = WebRequest.Create(serveruri)

                sendstring = ""

                ' The class name goes out URL-encoded, so the server reads exactly the name in the grid
                ' cell, which must match its stored name.
                sendstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & WebUtility.UrlEncode(strgrpname) & "&as=" & gstrmode & "&adminid=" & gstradminid

                'sending variable

                byteArray = System.Text.Encoding.UTF8.GetBytes(sendstring)


                request.Method = "POST"

                request.ContentType = "application/x-www-form-urlencoded"


                writeStream = request.GetRequestStream

                writeStream.Write(byteArray, 0, byteArray.Length)

                writeStream.Close()


                'getting response from request
                oResponse = request.GetResponse


                receiveStream = oResponse.GetResponseStream

                sr = New StreamReader(receiveStream)

                Dim str As String = sr.ReadToEnd


                ' Each status branch closes the reader and response before leaving, because Exit
                ' Sub skips the shared close calls further down.
                If str = "1" Then
                    MsgBox("Could not delete", MsgBoxStyle.Information, "Delete class")
                    sr.Close()
                    oResponse.Close()
                    Exit Sub
                ElseIf str = "2" Then
                    MsgBox("Class name Deleted sucessfully", MsgBoxStyle.Information, "Delete class")
                    sr.Close()
                    oResponse.Close()
                    Exit Sub
                End If
                sr.Close()
                receiveStream.Close()
                oResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try


    End Sub
    Private Sub delete_tblgroup(ByVal strgrpname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim strtypeid As String = "cg"

        Dim strop As String = "13"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then



                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12


                Dim request As HttpWebRequest

                Dim oResponse As WebResponse

                Dim sr As StreamReader

                Dim receiveStream As IO.Stream

                Dim encode As Encoding

                Dim byteArray() As Byte

                Dim writeStream As IO.Stream

                Dim st As IO.Stream



                Dim sendstring As String

                st = Nothing



                Dim serveruri As Uri = New Uri(gserverurl & "/AuthorCreatedb.php")

                request = WebRequest.Create(serveruri)

                sendstring = ""

                sendstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & WebUtility.UrlEncode(strgrpname) & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid

                'sending variable

                byteArray = System.Text.Encoding.UTF8.GetBytes(sendstring)


                request.Method = "POST"

                request.ContentType = "application/x-www-form-urlencoded"


                writeStream = request.GetRequestStream

                writeStream.Write(byteArray, 0, byteArray.Length)

                writeStream.Close()


                'getting response from request
                oResponse = request.GetResponse


                receiveStream = oResponse.GetResponseStream

                sr = New StreamReader(receiveStream)

                Dim str As String = sr.ReadToEnd

                If str = "1" Then
                    MsgBox("Candidate with this name already exists,give different name", MsgBoxStyle.Information, "Edit/Delete class")

                    sr.Close()
                    oResponse.Close()
                    Exit Sub
                ElseIf str = "2" Then
                    MsgBox("Class Name added sucessfully", MsgBoxStyle.Information, "Edit/Delete class")
                ElseIf str = "3" Then
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "Edit/Delete class")
                    sr.Close()
                    oResponse.Close()
                    Exit Sub
                ElseIf str = "4" Then
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "Edit/Delete class")
                    sr.Close()
                    oResponse.Close()
                    Exit Sub
                ElseIf str = "5" Then
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "Edit/Delete class")
                    sr.Close()
                    oResponse.Close()
                    Exit Sub
                End If
                sr.Close()
                receiveStream.Close()
                oResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Function check_candassignto_group(ByVal strgrpname As String) As Boolean

        Dim cmdgrp As OleDbCommand
        Dim drgrp As OleDbDataReader
        cmdgrp = New OleDbCommand("select * from Tbl_Examgrouplink where groupname=? and typeid='cg'", con)
        cmdgrp.Parameters.AddWithValue("@groupname", strgrpname)
        drgrp = cmdgrp.ExecuteReader
        If drgrp.HasRows Then
            drgrp.Close()
            Return True

        Else
            drgrp.Close()
            Return False

        End If
    End Function
    ''' <summary>
    ''' Asks AuthorCreatedb.php (op 14, typeid "cg") whether candidates are assigned to the class.
    ''' Only the reply "1" gives True. The reply "2" shows a message and gives False, and any other
    ''' reply, no network or an exception also give False through the default held in strresult.
    ''' </summary>
    Private Function check_candassignto_group_inserver(ByVal strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strresult As Boolean = False
        Dim strtypeid As String = "cg"

        Dim strop As String = "14"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then



                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12


                Dim request As HttpWebRequest

                Dim oResponse As WebResponse

                Dim sr As StreamReader

                Dim receiveStream As IO.Stream

                Dim encode As Encoding

                Dim byteArray() As Byte

                Dim writeStream As IO.Stream

                Dim st As IO.Stream



                Dim sendstring As String

                st = Nothing



                Dim serveruri As Uri = New Uri(gserverurl & "/AuthorCreatedb.php")

                request = WebRequest.Create(serveruri)

                sendstring = ""

                sendstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & WebUtility.UrlEncode(strgrpname) & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid

                'sending variable

                byteArray = System.Text.Encoding.UTF8.GetBytes(sendstring)


                request.Method = "POST"

                request.ContentType = "application/x-www-form-urlencoded"


                writeStream = request.GetRequestStream

                writeStream.Write(byteArray, 0, byteArray.Length)

                writeStream.Close()


                'getting response from request
                oResponse = request.GetResponse


                receiveStream = oResponse.GetResponseStream

                sr = New StreamReader(receiveStream)

                Dim str As String = sr.ReadToEnd

                ' Reply "1" means at least one candidate is linked to the class, which makes the
                ' delete prompt warn about them.
                If str = "1" Then

                    strresult = True
                    sr.Close()
                    oResponse.Close()
                    Return strresult
                ElseIf str = "2" Then
                    MsgBox("Error in fetching email-id", MsgBoxStyle.Information, "Edit/Delete class")
                    sr.Close()
                    oResponse.Close()
                    Return strresult
                End If
                sr.Close()
                receiveStream.Close()
                oResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return strresult
            End If
        Catch ex As Exception

        End Try

        ' Reached after an unrecognised reply or a swallowed exception, returning the initial
        ' False.
        Return strresult
    End Function
    ''' <summary>
    ''' Close raises FormClosing, where gstrmode picks the screen to return to.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Process.Start returns as soon as the opener is launched and does not wait for the browser.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        Dim help As String = "https://www.examhelp.example/BRAVAVIO/Help/author-edit-del-group.html"
        ' xdg-open hands the URL to the desktop's default browser.
        System.Diagnostics.Process.Start("xdg-open", help)
    End Sub
End Class
