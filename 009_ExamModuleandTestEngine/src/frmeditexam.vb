' Lets a user pick an existing exam from a server-supplied list and prepares the server-side
' tables and configuration before opening the editor for that exam. On load, and whenever the
' Online/PPE radio buttons change, one of two fetch routines posts the mode-specific request and
' stores the raw reply in strexams. That reply is then parsed into the combo box and a parallel
' array of exam numbers. Clicking OK sets the shared exam globals from the selection, runs the
' server checks, downloads AdminConfig.xml and posts its values back, then opens the editor form
' that matches strexamtype and disposes this form. Every network step swallows exceptions, so
' later steps run even when earlier ones fail.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class frmeditexam
    ''' <summary>
    ''' Folder names from the second '*' part of the exam reply, in the same order as the combo
    ''' items; rebuilt on each parse.
    ''' </summary>
    Private str_tmpfoldername() As String
    ''' <summary>
    ''' Raw reply of the most recent exam-list fetch, or an empty string after a failed request;
    ''' procto_populate_exams_incombo parses it.
    ''' </summary>
    Private strexams As String
    ''' <summary>
    ''' Exam numbers kept by position, so index i belongs to combo item i; butok_Click reads them by
    ''' SelectedIndex.
    ''' </summary>
    Private strtmpexamnumber() As String
    Private stradminemailids As String
    ''' <summary>
    ''' Either "Online" or "PPE": it is sent as the examtype filter on every list fetch and decides
    ''' which editor form OK opens.
    ''' </summary>
    Private strexamtype As String

    ''' <summary>
    ''' Only a user-initiated close (the window's close button or butcancel's Me.Close) reopens a
    ''' form, picked by gstrmode; other close reasons do nothing here.
    ''' </summary>
    Private Sub frmeditexam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then 'candidate
                    Dim objfrmaddexam As New frmaddexam
                    objfrmaddexam.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then 'Author
                    Dim objfrmauthor As New frmauthoraddeditques
                    objfrmauthor.Show()
                    Me.Dispose()
                End If

        End Select
    End Sub

    Private Sub frmeditexam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared on every load so a cancellation flag left by an earlier visit does not carry
        ' into this session.
        gblnftplogincancel = False

        '---display the server we are currently connected
        Dim strtmpdomain As String
        strtmpdomain = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strtmpdomain

        ' Online is the default, and strexamtype is set to match before the first fetch because
        ' both fetch routines post it as the filter.
        rdoonline.Checked = True
        strexamtype = "Online"


        ' Any gstrmode other than "1" or "2" fetches nothing, leaving the combo empty.
        If gstrmode = "1" Then 'candidate
            procto_fetch_examdetails_fromserver()
        ElseIf gstrmode = "2" Then 'author
            procto_fetch_examdetails_fromserver_forauthor()
        End If

    End Sub
    ''' <summary>
    ''' Posts op 2 with the candidate id and exam type, then stores the reply in strexams and parses
    ''' it. Replies of exactly "1" or "2" leave early without repopulating, so a combo that a radio
    ''' click has just cleared stays empty. On an exception strexams becomes "" and the populate
    ''' step clears the combo. With no network, the message is shown and nothing is parsed.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strtmpdetails As String
        strtmpdetails = "2"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oExamDetailsRequest As System.Net.HttpWebRequest
                Dim oExamDetailsResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/AuthorCreatedb.php")
                oExamDetailsRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""
                ' Fields are joined without URL encoding, so the ids and type must not contain '&'
                ' or '=' for the server to split them correctly.
                postdata = "&op=" & strtmpdetails & "&candidateid=" & gstrcandid & "&examtype=" & strexamtype


                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oExamDetailsRequest.Method = "POST"

                oExamDetailsRequest.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As IO.Stream = oExamDetailsRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                oExamDetailsResponse = oExamDetailsRequest.GetResponse
                newStream = oExamDetailsResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()
                strexams = str1
                reader.Close()

                newStream.Close()
                oExamDetailsResponse.Close()

                ' These two reply codes end the routine before procto_populate_exams_incombo,
                ' although strexams already holds the code.
                If str1 = "1" Then
                    Exit Sub
                ElseIf str1 = "2" Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
        End Try
        ' Reached after a normal reply or after an exception, so the combo always reflects the
        ' current strexams.
        procto_populate_exams_incombo()

    End Sub
    ''' <summary>
    ''' Same request pattern as the candidate fetch, but posts op 5 with the author id, gstradminid
    ''' and exam type. Only a "1" reply leaves early. A "2" reply falls through and is parsed;
    ''' Split("2","*") gives a single part, so after the clear no items are added and the combo ends
    ''' empty.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver_forauthor()
        Dim strtmpdetails As String
        strtmpdetails = "5"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oExamDetailsRequest As System.Net.HttpWebRequest
                Dim oExamDetailsResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/AuthorOperations.php")
                oExamDetailsRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""
                postdata = "&op=" & strtmpdetails & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype

                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oExamDetailsRequest.Method = "POST"

                oExamDetailsRequest.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As IO.Stream = oExamDetailsRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                oExamDetailsResponse = oExamDetailsRequest.GetResponse
                newStream = oExamDetailsResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()
                strexams = str1
                reader.Close()
                newStream.Close()
                oExamDetailsResponse.Close()

                If str1 = "1" Then
                    Exit Sub
                ElseIf str1 = "2" Then
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
        End Try
        procto_populate_exams_incombo()

    End Sub

    ''' <summary>
    ''' Parses strexams in the form "names*folders*numbers", where each part is '#'-separated, and
    ''' fills the combo and the two parallel arrays. Example: "A#B#*fA#fB#*3#4#" adds A and B, sets
    ''' str_tmpfoldername to {fA, fB, Nothing} and strtmpexamnumber to {3, 4, Nothing}, then selects
    ''' A.
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim strarray() As String
        Dim strtmpexams, strtmpfoldername, strtmpexamnos As String
        Dim intctr, idx As Integer
        strtmpfoldername = ""
        strtmpexamnos = ""
        intctr = 0
        Dim strarrayfoldername() As String
        Dim strarrayexamnumber() As String
        ' Both arrays restart with one empty slot, so values from an earlier fetch never mix with
        ' the new list.
        ReDim str_tmpfoldername(0)
        ReDim strtmpexamnumber(0)
        cboexamname.Items.Clear()
        If strexams <> "" Then
            strarray = Split(strexams, "*")
            ' A reply without any '*' (such as a status code) adds nothing, but the combo has
            ' already been cleared above.
            If UBound(strarray) > 0 Then
                strtmpexams = strarray(0)
                strtmpfoldername = strarray(1)
                strtmpexamnos = strarray(2)
                strarrayfoldername = Split(strtmpexams, "#")
                If UBound(strarrayfoldername) > 0 Then
                    ' When a '#' is present the final element is skipped, because a trailing '#'
                    ' leaves an empty last piece; "A#B#" adds only A and B.
                    For idx = 0 To UBound(strarrayfoldername) - 1
                        cboexamname.Items.Add(strarrayfoldername(idx))
                    Next
                ElseIf UBound(strarrayfoldername) = 0 Then
                    cboexamname.Items.Add(strarrayfoldername(0))
                End If
                '---select corresponding foldername-At sametime populate exam number
                strarrayfoldername = Split(strtmpfoldername, "#")
                If UBound(strarrayfoldername) > 0 Then
                    For idx = 0 To UBound(strarrayfoldername) - 1
                        ' Writes into the spare last slot, then grows the array by one, so after n
                        ' values the array has n+1 slots with the final one unset.
                        str_tmpfoldername(UBound(str_tmpfoldername)) = strarrayfoldername(idx)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    Next
                ElseIf UBound(strarrayfoldername) = 0 Then
                    str_tmpfoldername(UBound(str_tmpfoldername)) = strarrayfoldername(0)
                    ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                End If
                '---now select the exam number-in same order as foldername
                strarrayexamnumber = Split(strtmpexamnos, "#")
                ' Uses the same trailing-'#' rule as the names, which keeps number i aligned with
                ' combo item i.
                If UBound(strarrayexamnumber) > 0 Then
                    For idx = 0 To UBound(strarrayexamnumber) - 1
                        strtmpexamnumber(UBound(strtmpexamnumber)) = strarrayexamnumber(idx)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    Next
                ElseIf UBound(strarrayexamnumber) = 0 Then
                    strtmpexamnumber(UBound(strtmpexamnumber)) = strarrayexamnumber(0)
                    ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                End If
            End If

            ' Selecting the first item lets OK work without the user choosing, since butok_Click
            ' requires non-empty combo text.
            If cboexamname.Items.Count <> 0 Then
                cboexamname.SelectedIndex = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Parses a plain '#'-separated list into the combo using the same trailing-'#' rule, then
    ''' selects the first item. The combo is not cleared first, so new items are added after any
    ''' existing ones.
    ''' </summary>
    Private Sub procto_populate_exams_incombo_forauthor()
        Dim strarray() As String
        Dim intctr, idx As Integer


        intctr = 0

        If strexams <> "" Then
            strarray = Split(strexams, "#")
            If UBound(strarray) > 0 Then

                For idx = 0 To UBound(strarray) - 1
                    cboexamname.Items.Add(strarray(idx))
                Next
            ElseIf UBound(strarray) = 0 Then
                cboexamname.Items.Add(strarray(0))

            End If


        End If
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns the text before the first underscore when there is one, otherwise the input
    ''' unchanged: "Math_Admin" gives "Math", "Math" stays "Math", and "_x" gives "".
    ''' </summary>
    Private Function procto_extract_examname(ByVal strtmpexamname As String) As String
        Dim tmpstrarray() As String
        tmpstrarray = Split(strtmpexamname, "_")
        If UBound(tmpstrarray) > 0 Then
            strtmpexamname = tmpstrarray(0)
        End If

        Return strtmpexamname
    End Function
    ''' <summary>
    ''' Builds App_path()\&lt;name&gt;\exam.enc and reads the whole file; File.ReadAllText throws if
    ''' the file or folder is absent.
    ''' </summary>
    Private Function procto_readrfrom_directory(ByVal strfilename As String) As String
        Dim strpath As String
        strpath = App_path() & "\" & strfilename & "\exam.enc"
        Dim strdata As String = File.ReadAllText(strpath)
        strdata = RemoveXtraSpaces(strdata)
        Return strdata
    End Function
    ''' <summary>
    ''' True only when exam.enc exists directly inside destpath.
    ''' </summary>
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim blnexists As Boolean = True
        Dim strfile As String = destpath & "\exam.enc"
        If Not File.Exists(strfile) Then
            blnexists = False
        End If
        Return blnexists
    End Function
    ''' <summary>
    ''' Copies the chosen exam into the shared globals, then runs the server steps in a fixed order
    ''' and opens the editor. In mode 2 the two table checks refresh gstradminid before
    ''' proto_update_adminconftable builds the config folder path from it.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click

        Dim strfilename, strdestpath, strsorcepath, strxmldata As String
        Dim idx As Integer
        Dim strtmpexamname, strexamnumber As String
        idx = 0
        strexamnumber = ""

        If cboexamname.Text <> "" Then
            gfoldername = cboexamname.Text
            idx = cboexamname.SelectedIndex
            ' gstradminname is read here, before the table checks below refresh it in mode 2, so
            ' it still holds its value from before this click.
            gstrexamfoldername = gfoldername & "_" & gstradminname
            ' Falls back to "0" when the index lies past the array or the slot is empty. With
            ' strtmpexamnumber = {3, 4, Nothing}, index 1 gives "4". The unset final slot compares
            ' equal to "" in VB, so it would also give "0".
            If UBound(strtmpexamnumber) >= idx Then
                If strtmpexamnumber(idx) <> "" Then
                    gstrexamnumber = strtmpexamnumber(idx)
                Else
                    gstrexamnumber = "0"
                End If
            Else
                gstrexamnumber = "0"
            End If
            Call procto_CheckQuestionsTable()
            Call procto_CheckcategoryTable()
            Call proto_update_adminconftable()
            procto_update_admindeftable()

            ' The editor form is chosen by the radio selection, not by the exam; any other
            ' strexamtype value keeps this form open.
            If strexamtype = "Online" Then
                Dim objfrmauthor As New Frmauthor
                objfrmauthor.Show()
                ' Disposing here ends this form after the editor is shown, so the previous form is
                ' not reopened.
                Me.Dispose()
            ElseIf strexamtype = "PPE" Then

                Dim objfrmauthor As New frmauthorpenpaper
                objfrmauthor.Show()
                Me.Dispose()

            End If
        Else
            MsgBox("Select the exam you want to edit", MsgBoxStyle.Information, "select exam")
        End If

    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both branches mark the key handled, so no character, including backspace (Chr(8)), reaches
    ''' the combo. Together with the Delete block in KeyDown, this means the text changes only by
    ''' picking a listed item.
    ''' </summary>
    Private Sub cboexamname_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboexamname.KeyPress
        If e.KeyChar = Chr(8) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause here; when attached to a control, it swallows every typed character.
    ''' </summary>
    Private Sub cboadminid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    Private Sub cboexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboexamname.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Posts op 6 with gstremailid. A "1" reply shows a not-found message and returns Nothing. Any
    ''' other reply is stored in stradminemailids and returned. An exception or a missing network
    ''' also returns Nothing.
    ''' </summary>
    Private Function fetch_adminemailids() As String
        '---fetch the email id list from candidate table


        Dim strtmpdetails As String

        strtmpdetails = "6"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oExamDetailsRequest As System.Net.HttpWebRequest
                Dim oExamDetailsResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/AuthorOperations.php")
                oExamDetailsRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""
                postdata = "&op=" & strtmpdetails & "&authemailid=" & gstremailid

                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oExamDetailsRequest.Method = "POST"

                oExamDetailsRequest.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As IO.Stream = oExamDetailsRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                oExamDetailsResponse = oExamDetailsRequest.GetResponse
                newStream = oExamDetailsResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()
                If str1 = "1" Then
                    MsgBox("Email-id not present", MsgBoxStyle.Information, "email id not found")
                    Exit Function
                Else
                    stradminemailids = str1
                    fetch_adminemailids = stradminemailids

                End If

                reader.Close()

                newStream.Close()
                oExamDetailsResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function

    Private Sub fill_adminids()

    End Sub
    ''' <summary>
    ''' Resolves the admin id for the current mode and posts it with gfoldername to
    ''' CheckQuestionsTable.php. No result is taken from the reply, and exceptions are swallowed, so
    ''' butok_Click continues regardless of the outcome.
    ''' </summary>
    Private Sub procto_CheckQuestionsTable()
        Dim strtmpdetails, strquestemp, strstr, strtmpuserid As String


        strtmpdetails = ""
        strtmpuserid = ""
        If gstrmode = "1" Then 'candidate
            strtmpdetails = gstrcandid
        ElseIf gstrmode = "2" Then 'Author
            ' In mode 2 this overwrites gstradminid and gstradminname from the server each time it
            ' is called, and later steps rely on that.
            Dim stradminidtmp As String = fetch_adminid_forauthor()
            procto_extractadmin_details(stradminidtmp)
            strtmpdetails = gstradminid
        End If

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oExamDetailsRequest As System.Net.HttpWebRequest
                Dim oExamDetailsResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/CheckQuestionsTable.php")
                oExamDetailsRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""
                postdata = "&adminid=" & strtmpdetails & "&examname=" & gfoldername

                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oExamDetailsRequest.Method = "POST"

                oExamDetailsRequest.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As IO.Stream = oExamDetailsRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                oExamDetailsResponse = oExamDetailsRequest.GetResponse
                newStream = oExamDetailsResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()


                reader.Close()

                newStream.Close()
                oExamDetailsResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Expects "id#name"; with at least two '#' parts, it sets gstradminid and gstradminname from
    ''' the first two, otherwise it leaves both unchanged. "5#Admin" gives id 5 and name Admin.
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim strarray() As String

        strarray = Split(stradmindetails, "#")
        If UBound(strarray) > 0 Then
            gstradminid = strarray(0)
            gstradminname = strarray(1)

        End If
    End Sub
    ''' <summary>
    ''' Same admin-id resolution and request shape as procto_CheckQuestionsTable, posted to
    ''' CheckCategoryTables.php. Per its comments, a "0" reply means an empty table and "1" means it
    ''' has rows, but neither branch acts, so the outcome never affects the caller.
    ''' </summary>
    Private Sub procto_CheckcategoryTable()
        Dim strtmpdetails As String
        strtmpdetails = ""

        If gstrmode = "1" Then 'candidate
            strtmpdetails = gstrcandid
        ElseIf gstrmode = "2" Then 'Author
            Dim stradminidtmp As String = fetch_adminid_forauthor()
            procto_extractadmin_details(stradminidtmp)
            strtmpdetails = gstradminid
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oExamDetailsRequest As System.Net.HttpWebRequest
                Dim oExamDetailsResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/CheckCategoryTables.php")
                oExamDetailsRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""
                postdata = "&adminid=" & strtmpdetails & "&examname=" & gfoldername

                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oExamDetailsRequest.Method = "POST"

                oExamDetailsRequest.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As IO.Stream = oExamDetailsRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                oExamDetailsResponse = oExamDetailsRequest.GetResponse
                newStream = oExamDetailsResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()

                If str1 = "0" Then
                    '**** empty table
                ElseIf str1 = "1" Then
                    '**** table has some values
                End If


                reader.Close()

                newStream.Close()
                oExamDetailsResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same download-then-sync steps as proto_update_adminconftable: it removes any local
    ''' AdminConfig.xml, downloads the one from the user's exam folder, and on success posts its
    ''' values.
    ''' </summary>
    Private Sub proto_update_adminconftable1()
        Dim strfilename, strsorcepath, strdestinpath, strtmpfilename As String
        Dim strtmploc As String
        strtmploc = ""

        '***********************************************


        If gstrmode = "1" Then 'candidate
            strtmploc = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then 'author
            strtmploc = "User" & gstradminid & "_" & gfoldername

        End If
        '************************************************

        strsorcepath = gserverurl & "/" & strtmploc & "/AdminConfig.xml"
        strdestinpath = App_path() & "\" & "AdminConfig.xml"

        If checkfor_fileexists(strdestinpath) = True Then
            procto_delete_file(strdestinpath)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            If GetFile(strsorcepath, strdestinpath) = True Then
                Call procto_writexmltodatatable()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Downloads a URL into newFile and returns True only when no exception occurs. At most
    ''' 1,000,001 bytes are read, the buffer size, and anything past that is not written. Because
    ''' the file opens with OpenOrCreate, which does not truncate, callers delete any existing file
    ''' first so old trailing bytes cannot remain.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
        Dim myStream As System.IO.Stream
        ' Nothing converts to False for a Boolean, so the result is False until a download
        ' completes.
        GetFile = Nothing
        Dim objwebrequest As HttpWebRequest = WebRequest.Create(filename)
        Dim objwebResponse As HttpWebResponse = Nothing
        Try
            objwebResponse = objwebrequest.GetResponse()
            Dim myStreamIncoming As System.IO.Stream = objwebResponse.GetResponseStream
            Dim svcontent(1000000) As Byte
            Dim contentLength As Int32 = svcontent.Length
            Dim totalread As New Int32
            totalread = 0
            ' Read may return fewer bytes than asked for, so reading continues until the stream
            ' reports 0 or the buffer is full.
            While (contentLength > 0)
                Dim currentRead = myStreamIncoming.Read(svcontent, totalread, contentLength)
                If (currentRead = 0) Then Exit While
                totalread += currentRead
                contentLength -= currentRead
            End While
            myStream = New System.IO.FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            myStream.Write(svcontent, 0, totalread)


            myStreamIncoming.Close()
            myStream.Close()
            GetFile = True
        Catch ex As Exception
            If myStream IsNot Nothing Then myStream.Close()
            If objwebResponse IsNot Nothing Then objwebResponse.Close()
            GetFile = False
        End Try
    End Function
    ''' <summary>
    ''' Returns False when the file is absent, because the Nothing assignment is the Boolean
    ''' default.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        checkfor_fileexists = Nothing
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Posts op 22 with the candidate id, exam name and gstrmode as "as". The reply codes are
    ''' listed but ignored, and failures are swallowed.
    ''' </summary>
    Private Sub procto_update_admindeftable()
        Dim strtmp As String
        Dim strstr, strstruserid As String
        '************************************************************
        strtmp = "22"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oEmailRequest As System.Net.HttpWebRequest
                Dim oEmailResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/AuthorCandOperations.php")
                oEmailRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""
                postdata = "&op=" & strtmp & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oEmailRequest.Method = "POST"
                oEmailRequest.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = oEmailRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()
                oEmailResponse = oEmailRequest.GetResponse
                newStream = oEmailResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()

                '0-not updated
                '1-updated status

                If str1 = "0" Then
                    '---not updated
                ElseIf str1 = "1" Then
                    '--updated success
                End If
                reader.Close()

                newStream.Close()
                oEmailResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Delete is blocked here because KeyPress does not see that key; this keeps the combo text
    ''' tied to a listed item.
    ''' </summary>
    Private Sub cboexamname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboexamname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Changes the exam-type filter, clears the list and typed text, then re-fetches. If the fetch
    ''' exits early, for example on a status reply or when offline, the combo stays empty.
    ''' </summary>
    Private Sub rdoonline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoonline.Click
        If rdoonline.Checked = True Then
            strexamtype = "Online"
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            If gstrmode = "1" Then 'candidate
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then 'author
                procto_fetch_examdetails_fromserver_forauthor()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Online handler with "PPE"; the fetch posts this value, and butok_Click then
    ''' opens the pen-and-paper editor.
    ''' </summary>
    Private Sub rdooffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            strexamtype = "PPE"
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            If gstrmode = "1" Then 'candidate
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then 'author
                procto_fetch_examdetails_fromserver_forauthor()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the server path "User&lt;id&gt;_&lt;exam&gt;/AdminConfig.xml", taking the id from
    ''' gstrcandid in mode 1 or gstradminid in mode 2. It then replaces the local copy in the
    ''' application folder and, only when the download succeeds, posts its values through
    ''' procto_writexmltodatatable.
    ''' </summary>
    Private Sub proto_update_adminconftable()
        Dim strfilename, strsorcepath, strdestinpath, strtmpfilename As String
        Dim strtmploc As String
        strtmploc = ""

        '***********************************************


        If gstrmode = "1" Then 'candidate
            strtmploc = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then 'author
            strtmploc = "User" & gstradminid & "_" & gfoldername

        End If
        '************************************************

        strsorcepath = gserverurl & "/" & strtmploc & "/AdminConfig.xml"
        strdestinpath = App_path() & "\" & "AdminConfig.xml"

        ' The delete is needed because GetFile writes with OpenOrCreate; a shorter download would
        ' otherwise leave bytes from the old file at the end.
        If checkfor_fileexists(strdestinpath) = True Then
            procto_delete_file(strdestinpath)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            If GetFile(strsorcepath, strdestinpath) = True Then
                Call procto_writexmltodatatable()
            End If

        End If


    End Sub
    ''' <summary>
    ''' Loads AdminConfig.xml from the application folder into a DataSet, takes its values, and
    ''' posts them as op 18 to AuthorCandOperations.php. If the file is absent, the table has no
    ''' rows, so the defaults are posted: 0 for numbers, False for flags and "" for exam status.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim objds As New DataSet
        Dim tmpdatatable As New DataTable
        Dim strreportcsv, strreportlinks, strreportquiz As Boolean
        Dim blnlearnmode, blnexammode, blnprevious, blndefaultuser As Boolean
        Dim blngeolocation As Boolean
        Dim blnimagecasting, blnvideocasting, blnbookmarkdef, blnpausetimerdef, blnreview, blnccandview As Boolean
        Dim blnfix_section_marks, blnshuffle_ques_answer_option As Boolean
        Dim stremailsep As String
        ' stremailsep is set but not included in the post below.
        stremailsep = ","
        Dim strexamstatus As String = ""
        Dim intnoofques, intpasspercent, intmaxscore, intmaxtime, intbeginscore, intintscore, intexpscore As Integer
        Dim blnotp As Boolean
        Dim intminexamtime As Integer
        Dim blnquescat, blnaddquestype As Boolean
        Dim intnoofexams As Integer

        Dim strfilename As String
        strfilename = ""
        If IO.File.Exists(App_path() & "\AdminConfig.xml") Then
            objds.ReadXml(App_path() & "\AdminConfig.xml")
            ' Only the first table of the XML is used.
            tmpdatatable = objds.Tables(0)
        End If

        If tmpdatatable.Rows.Count > 0 Then
            ' Each row overwrites the same variables, so with several rows only the last row's
            ' values are posted.
            For Each row As DataRow In tmpdatatable.Rows
                ' Columns read this way must exist; only CatEnabled and AddQType below are checked
                ' before reading.
                intnoofexams = row("Exams")
                intnoofques = row("NofQues")
                intpasspercent = row("PassPercentage")
                intmaxscore = row("MaxScore")
                intmaxtime = row("MaxTime")
                intbeginscore = row("BeginScore")
                intintscore = row("IntScore")
                intexpscore = row("ExpScore")
                blnlearnmode = row("LearnMode")
                blnexammode = row("ExamMode")
                blnprevious = row("Previous")
                blnreview = row("Review")
                blnbookmarkdef = row("BookmarkDef")
                blnpausetimerdef = row("Pausetimerdef")
                blndefaultuser = row("default_user")
                ' Candidate view is always posted as False, whatever the file contains.
                blnccandview = False
                intminexamtime = row("MinTime")
                blngeolocation = row("geolocation")
                blnotp = row("otp")
                blnimagecasting = row("imagecasting")
                blnvideocasting = row("videocasting")
                strexamstatus = row("ExamStatus")

                ' These two columns are optional: a missing column or a DBNull value gives False.
                If tmpdatatable.Columns.Contains("CatEnabled") Then
                    blnquescat = CBool(IIf(IsDBNull(row("CatEnabled")), False, row("CatEnabled")))
                Else
                    blnquescat = False
                End If

                If tmpdatatable.Columns.Contains("AddQType") Then
                    blnaddquestype = CBool(IIf(IsDBNull(row("AddQType")), False, row("AddQType")))
                Else
                    blnaddquestype = False
                End If


            Next
        End If
        '--writing to exams configuration table
        Dim strtmp As String
        Dim strstr, strstruserid As String
        '************************************************************
        strtmp = "18"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                '****Access the server to update the file********
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                Dim oExamDetailsRequest As System.Net.HttpWebRequest
                Dim oExamDetailsResponse As System.Net.WebResponse
                Dim readStream As IO.Stream = Nothing
                Dim oURI As New System.Uri(gserverurl & "/AuthorCandOperations.php")
                oExamDetailsRequest = System.Net.WebRequest.Create(oURI)
                Dim poststring As String
                Dim postdata As String
                poststring = ""

                ' Booleans concatenate as "True"/"False" and integers as plain digits, giving for
                ' example "&op=18&...&LearnMode=True&...". Values are not URL-encoded, so
                ' examstatus must avoid '&' and '='.
                postdata = "&op=" & strtmp & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&NofQues=" & intnoofques & "&Passpercentage=" & intpasspercent & _
              "&MaxScore=" & intmaxscore & "&MaxTime=" & intmaxtime & "&BeginScore=" & intbeginscore & "&IntScore=" & intintscore & "&ExpScore=" & intexpscore & "&Exams=" & intnoofexams & "&LearnMode=" & blnlearnmode & _
              "&ExamMode=" & blnexammode & "&Previous=" & blnprevious & "&Review=" & blnreview & "&BookmarkDef=" & blnbookmarkdef & "&Pausetimerdef=" & blnpausetimerdef & "&default_user=" & blndefaultuser & "&as=" & gstrmode & _
              "&adminid=" & gstradminid & "&candview=" & blnccandview & "&MinTime=" & intminexamtime & "&videocasting=" & blnvideocasting & "&imagecasting=" & blnimagecasting & "&geolocation=" & blngeolocation & "&otp=" & blnotp & _
                "&examstatus=" & strexamstatus & "&catenabled=" & blnquescat & "&addqtype=" & blnaddquestype

                Dim encoding As New System.Text.UTF8Encoding
                Dim byteData() As Byte = encoding.GetBytes(postdata)
                oExamDetailsRequest.Method = "POST"

                oExamDetailsRequest.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As IO.Stream = oExamDetailsRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                oExamDetailsResponse = oExamDetailsRequest.GetResponse
                newStream = oExamDetailsResponse.GetResponseStream
                Dim reader As New System.IO.StreamReader(newStream)
                Dim str1 As String = reader.ReadToEnd()

                '0-not updated
                '1-updated status


                If str1 = "0" Then

                ElseIf str1 = "1" Then

                End If


                reader.Close()

                newStream.Close()
                oExamDetailsResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' The cursor is reset after a normal or failed request, but not on the no-network path,
        ' which exits before this line.
        Me.Cursor = Cursors.Default

    End Sub

End Class
