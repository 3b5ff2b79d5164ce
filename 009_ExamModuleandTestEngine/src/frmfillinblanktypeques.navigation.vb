' Handlers for a form where question authors write fill-in-the-blank questions, move between them,
' attach an exhibit image and pick level, category and subcategory. Previous and Next shift the
' shared index curqind and look it up in gstrqids, whose entries read "index#qid"; a match sets
' gintqid and PopulatequestionandAnswer loads that question from the server into the controls.
' Every server call POSTs a form-encoded body with an op code to AuthorExamOperations.php and
' reads the whole reply as text, where short replies such as "1" are status codes. Filling the
' category list selects its first item, which raises SelectedIndexChanged and fetches that
' category's subcategories.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Security.Cryptography
Partial Public Class Frmfillinblanktypeques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps back one question. Each pass scans gstrqids for the entry whose first field equals
    ''' curqind; gintqid is overwritten on every scanned entry, so it holds the matched qid only
    ''' when a match ends the scan. Example with entries "0#15","1#22","2#30": from curqind 1 the
    ''' step gives 0, "0#15" matches, gintqid becomes 15 and the question loads.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        ' Clearing these keeps the previous question's author names from showing if the next load
        ' does not set them.
        streditedby = ""
        strenteredby = ""
        Dim blnnext As Boolean
        Dim inti, intqid As Integer
        Dim aryqid() As String
        Dim i As Integer
        Dim totques As Integer
        totques = fetch_totalques()
        ' Stops only when the form is at index 0 and fetch_totalques reports no questions at all.
        If curqind = 0 And totques = 0 Then
            MsgBox("No Records")
            Exit Sub
        End If
        curqind = curqind - 1
        Do While True
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            ' In add mode ("a") the buttons go back to browse layout, because moving back leaves
            ' the unsaved new question.
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            IntPrevQuestionId = curqind
            ' The scan stops at UBound - 1, so the last slot of gstrqids is never examined.
            For i = 0 To UBound(gstrqids) - 1
                aryqid = Split(gstrqids(i), "#")
                inti = aryqid(0)
                intqid = aryqid(1)
                gintqid = intqid
                If curqind = inti Then
                    blnnext = True
                    Exit For
                End If
            Next
            If blnnext Then
                PopulatequestionandAnswer()
                Exit Do
            End If
            ' A step to a negative index ends the loop with curqind left there and no question
            ' loaded.
            If curqind < 0 Then
                Exit Do
            End If
            IntPrevQuestionId = curqind
            ' Reached when a non-negative index has no entry: Previous is disabled, the user is
            ' told, and curqind moves up one so the next pass looks for the index the click
            ' started from.
            butprevious.Enabled = False
            MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
            curqind = curqind + 1
        Loop

    End Sub
    ''' <summary>
    ''' Steps forward one question using the same lookup as the Previous handler. Example with
    ''' entries "0#15","1#22","2#30": from curqind 2 the step gives 3, nothing matches, Next is
    ''' disabled, a message appears, curqind returns to 2 and the next pass reloads "2#30".
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim blnnext As Boolean
        Dim inti, intqid As Integer
        Dim aryqid() As String
        Dim i As Integer
        Dim totques As Integer
        totques = fetch_totalques()
        streditedby = ""
        strenteredby = ""
        If curqind = 0 And totques = 0 Then
            MsgBox("No Records")
            Exit Sub
        End If
        curqind = curqind + 1
        Do While True
            ' Any forward move means a question before this one exists, so Previous is enabled
            ' again.
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If
            IntPrevQuestionId = curqind
            For i = 0 To UBound(gstrqids) - 1
                aryqid = Split(gstrqids(i), "#")
                inti = aryqid(0)
                intqid = aryqid(1)
                gintqid = intqid
                If curqind = inti Then
                    blnnext = True
                    Exit For
                End If
            Next
            If blnnext Then
                PopulatequestionandAnswer()
                Exit Do
            End If
            ' If the index is 0 or lower with no match, the loop ends without loading anything.
            If curqind > 0 Then
            Else
                Exit Do
            End If
            IntPrevQuestionId = curqind
            butnext.Enabled = False
            MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
            ' IntPrevQuestionId still holds the missed index here, so this moves curqind back one
            ' before the lookup is repeated.
            curqind = IntPrevQuestionId - 1
        Loop

    End Sub
    ''' <summary>
    ''' Counts the blank markers "**" in the question text and shows that many numbered answer boxes
    ''' and labels. Example: "The ** sat on the **" has two markers, so boxes 0 and 1 appear
    ''' labelled "1." and "2.". A run of three stars counts once, because each match skips two
    ''' characters and leaves one star; four stars count twice. The count must not exceed the number
    ''' of answer boxes in txtansopt.
    ''' </summary>
    Private Sub cmdAnswer_Click(ByVal sender As System.Object, ByVal eventSender As System.EventArgs) Handles cmdAnswer.Click

        Dim z As String
        Dim i As Integer
        Dim startpos, j As Short
        Dim tmpqu, tmpans As String
        tmpqu = ""
        Dim tmp As Short
        ' A question with only whitespace is refused before any counting.
        If Trim(rtxtquest.Text) = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            rtxtquest.Focus()
            Exit Sub
        End If
        For j = 0 To UBound(txtansopt) - 1
            If txtansopt(j).Visible Then
                tmp = tmp + 1
            End If
        Next
        intcountspecialchar = 0
        z = rtxtquest.Text
        Do While InStr(1, z, "**") <> 0
            startpos = InStr(1, z, "**", CompareMethod.Text)
            z = Mid(z, startpos + 2)
            intcountspecialchar = intcountspecialchar + 1
        Loop
        ' Without at least one marker there is nothing to answer, so focus goes back to the
        ' question text.
        If intcountspecialchar <= 0 Then
            MsgBox("Please enter the Special character(*) for choices in the question", MsgBoxStyle.Information, "answer")
            rtxtquest.Focus()
            Exit Sub
        End If
        i = intcountspecialchar
        For j = 0 To i - 1
            txtansopt(j).Visible = True
            lblansopt(j).Visible = True
            lblansopt(j).Text = j + 1 & "."
            txtansopt(0).Focus()
        Next
    End Sub
    ''' <summary>
    ''' Returns True only when every character has an ASCII code from 48 to 57, which are the digits
    ''' 0 to 9. "123" gives True and "12a" gives False at the third character. An empty string gives
    ''' False, because the loop body never runs.
    ''' </summary>
    Private Function condtocheck_numeric(ByVal cmdval As String) As Boolean

        Dim strtmpcomboval As String
        Dim strleftval As String
        Dim fletters As Integer
        Dim i As Integer
        condtocheck_numeric = False
        strtmpcomboval = cmdval
        For i = 1 To Len(cmdval)
            strleftval = VB.Left(strtmpcomboval, 1)
            fletters = Asc(strleftval)
            If fletters >= 48 And fletters <= 57 Then
                condtocheck_numeric = True
            Else
                condtocheck_numeric = False
                Exit For
            End If
            ' Drops the first character, so the next pass tests the following one.
            strtmpcomboval = VB.Right(strtmpcomboval, Len(strtmpcomboval) - 1)
        Next
    End Function
    ''' <summary>
    ''' Marks every key as handled, so nothing can be typed and the level can be changed only by
    ''' picking from the list. Backspace is handled in the same way.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress

        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Puts the score for the chosen level into txtScore. functoret_difflevelscore gives beginner,
    ''' intermediate and expert scores joined by "#"; an empty reply or one without "#" leaves all
    ''' three at 1. Example: "1#2#3" with "Intermediate" selected gives 2. A level name outside the
    ''' three listed leaves txtScore unchanged.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim strdiffscore As String = functoret_difflevelscore()
        Dim strscore() As String
        Dim intbegscore, intintscore, intexpscore As Short
        If strdiffscore = "" Then
            intbegscore = 1
            intintscore = 1
            intexpscore = 1
        Else
            strscore = Split(strdiffscore, "#")
            If UBound(strscore) > 0 Then
                intbegscore = CShort(strscore(0))
                intintscore = CShort(strscore(1))
                intexpscore = CShort(strscore(2))
            Else
                intbegscore = 1
                intintscore = 1
                intexpscore = 1
            End If
        End If
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = intbegscore
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = intintscore
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = intexpscore
        End If
    End Sub

    ''' <summary>
    ''' Blocks typing in the category box, so only listed categories can be chosen.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' The button's caption holds the state. "Add Exhibit" opens a picture dialog, checks the file
    ''' name and copies the image into the application folder under the same name. txtExhibitPath
    ''' then holds only the bare file name. "Remove Exhibit" clears the name and caption but does
    ''' not delete the copied file.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim myfileopen As OpenFileDialog = New OpenFileDialog
        Dim strfilename As String = ""
        If butexhibit.Text = "Add Exhibit" Then
            myfileopen.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|" & "Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|" & "GIF Images (*.gif)|*.gif|" _
            & "PNG Images (*.png)|*.png|" & "JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            myfileopen.DefaultExt = ".jpg"
            myfileopen.InitialDirectory = App_path()
            If (myfileopen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                strfilename = myfileopen.FileName
                txtExhibitPath.Text = myfileopen.FileName
                ' This replaces the full path set on the line above, so only the file name is
                ' kept, matching the name given to the copy.
                txtExhibitPath.Text = Path.GetFileName(strfilename)
                Dim strsavedfilename As String = System.IO.Path.GetFileName(strfilename)
                If validate_imagefile(strsavedfilename) = False Then
                    MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name", MsgBoxStyle.Information, "image file")
                    butexhibit.Text = "Add Exhibit"
                    txtExhibitPath.Text = ""
                    Exit Sub
                End If
                copy_thefiles(strfilename, strsavedfilename)
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
                Exit Sub
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If

    End Sub
    ''' <summary>
    ''' OleDb parameters are matched by their position against the "?" placeholders, so ExhibitPath
    ''' must be added before QId; the names given are ignored. A blank path is stored as "NA", the
    ''' same value PopulatequestionandAnswer reads as "no exhibit". The connection in con must
    ''' already be open.
    ''' </summary>
    Private Sub update_ques_tablefor_exhibit()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update Questions set ExhibitPath=? where QId=?", con)
        cmd.Parameters.AddWithValue("@ExhibitPath", IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text))
        cmd.Parameters.AddWithValue("@QId", lblqid.Text)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Copies the chosen image into the application folder under the given name. If a file with
    ''' that name is already there, nothing is copied and the older image stays in place.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdestfilename As String
        Dim strsourcefilename As String
        strdestfilename = App_path() & "\" & strfilename1
        If Not File.Exists(App_path() & "\" & strfilename1) Then
            File.Copy(strfilename, strdestfilename)
        End If
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is attached to the answer boxes at
    ''' run time.
    ''' </summary>
    Private Sub txtansopt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call adding_textscrollbar()
    End Sub
    ''' <summary>
    ''' For each answer box, measures how tall its text would be when wrapped at the box's width. A
    ''' vertical scroll bar is shown only when that height is greater than the box's height.
    ''' Exceptions from setting ScrollBars are ignored.
    ''' </summary>
    Private Sub adding_textscrollbar()
        Dim intcount, intctr As Integer
        Dim actualSize As Size

        ' Like the navigation scans, this stops at UBound - 1, so the last slot of txtansopt is
        ' skipped.
        intcount = UBound(txtansopt) - 1
        For intctr = 0 To intcount
            If txtansopt(intctr) IsNot Nothing Then

                actualSize = TextRenderer.MeasureText(txtansopt(intctr).Text,
                txtansopt(intctr).Font,
                New Size(txtansopt(intctr).Width, Integer.MaxValue),
                TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
                Try
                    txtansopt(intctr).ScrollBars = If(actualSize.Height > txtansopt(intctr).Height, ScrollBars.Vertical, ScrollBars.None)
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks the server (op 4) for the category list and passes it to fill_category. A reply of "1"
    ''' means no categories, and the method then returns without filling anything. If the request
    ''' throws, the error is shown and fill_category still runs with an empty string, which adds no
    ''' items.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim xmlnodes As XmlNodeList
        Dim xmlnode1 As XmlNodeList
        Dim xmlnstr1 As XmlNode
        Dim xmlnstr As XmlNode
        Dim streader As System.Xml.XmlNodeReader
        Dim doc As XmlDocument
        Dim node1, node As XmlNode
        Dim strop As String = "4"
        Dim strresults As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim url As Uri = New Uri(gserverurl + "/AuthorExamOperations.php")

                ' Create the web request  
                Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(url)

                Dim vstrrequest As String = ""

                ' The values are joined into the body as they are; the body starts with "&", which
                ' gives an empty first field before op.
                vstrrequest = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode

                Dim vbytrequest() As Byte = System.Text.Encoding.UTF8.GetBytes(vstrrequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = request.GetRequestStream()
                newStream.Write(vbytrequest, 0, vbytrequest.Length)

                newStream.Close()
                Dim response As Net.WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New IO.StreamReader(newStream)
                Dim tmpstr As String = reader.ReadToEnd 'to store the results
                strresults = tmpstr
                ' The server's "1" reply is checked before the text is used as a list.
                If tmpstr = "1" Then
                    MsgBox("No categories found", MsgBoxStyle.Information, "category")
                    reader.Close()
                    newStream.Close()
                    response.Close()
                    Exit Sub
                End If

                reader.Close()
                newStream.Close()
                response.Close()
            Else
                'No Connection
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Call fill_category(strresults)
    End Sub
    ''' <summary>
    ''' Adds "#"-separated categories to the combo box without clearing it first. When there is more
    ''' than one piece, the last piece is skipped, which suits a reply ending in "#". Example:
    ''' "Math#Science#" splits into "Math", "Science" and "", and adds two items. A single piece
    ''' with no "#" is added as it is.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)
        Dim i As Integer = 0
        If strcategory <> "" Then
            Dim strarycategory() As String = Split(strcategory, "#")
            If UBound(strarycategory) > 0 Then
                For i = 0 To UBound(strarycategory) - 1
                    cboCategory.Items.Add(strarycategory(i))
                Next
            ElseIf UBound(strarycategory) = 0 Then
                cboCategory.Items.Add(strarycategory(0))
            End If
        End If
        ' Selecting index 0 raises cboCategory_SelectedIndexChanged, so the subcategories of the
        ' first category load at once.
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If

    End Sub
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        Call procto_listsubcategory()

    End Sub
    ''' <summary>
    ''' Asks the server (op 20) for the subcategories of the category shown and hands them to
    ''' fill_subcategory. A "1" reply empties the subcategory box and returns.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strresults As String = ""
        Dim strcategory As String = cboCategory.Text
        Dim strop As String = "20"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim url As Uri = New Uri(gserverurl + "/AuthorExamOperations.php")

                ' Create the web request  
                Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(url)

                Dim vstrrequest As String = ""

                ' The category name is escaped so spaces, "&" or "=" in it do not break the form
                ' body.
                vstrrequest = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode + "&category=" + Uri.EscapeDataString(strcategory)
                Dim vbytrequest() As Byte = System.Text.Encoding.UTF8.GetBytes(vstrrequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = request.GetRequestStream()
                newStream.Write(vbytrequest, 0, vbytrequest.Length)

                newStream.Close()
                Dim response As Net.WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New IO.StreamReader(newStream)
                Dim tmpstr As String = reader.ReadToEnd 'to store the results
                strresults = tmpstr
                If tmpstr = "1" Then
                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    reader.Close()
                    newStream.Close()
                    response.Close()
                    Exit Sub
                End If

                reader.Close()
                newStream.Close()
                response.Close()
            Else
                'No Connection
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Call fill_subcategory(strresults)
    End Sub
    ''' <summary>
    ''' Clears the subcategory box, then fills it with the same "#" split rule as fill_category and
    ''' selects the first item when there is one.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        Dim intctr As Integer = 0
        If strcategory <> "" Then
            Dim strarysubcategory() As String = Split(strcategory, "#")
            If UBound(strarysubcategory) > 0 Then
                For intctr = 0 To UBound(strarysubcategory) - 1
                    cbosubcategory.Items.Add(strarysubcategory(intctr))
                Next
            ElseIf UBound(strarysubcategory) = 0 Then
                cbosubcategory.Items.Add(strarysubcategory(0))
            End If
        End If
        If cbosubcategory.Items.Count > 0 Then
            cbosubcategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Marks Delete as handled in the category box so the key is not acted on there.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub cbosubcategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcategory.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub

    Private Sub cbosubcategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Asks the server (op 9) for the questions of type gstrqtype and keeps the raw reply in
    ''' strtmpquesids without parsing it. A "1" reply becomes an empty string. Without a network, or
    ''' after an exception, strtmpquesids keeps whatever it held before.
    ''' </summary>
    Private Sub fetchtotnumofques()
        Dim strop As String = "9"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                'set security protocol
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim url As Uri = New Uri(gserverurl + "/AuthorExamOperations.php")

                ' Create the web request  
                Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(url)

                Dim vstrrequest As String = ""

                vstrrequest = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&qtype=" + gstrqtype + "&as=" + gstrmode

                Dim vbytrequest() As Byte = System.Text.Encoding.UTF8.GetBytes(vstrrequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = request.GetRequestStream()
                newStream.Write(vbytrequest, 0, vbytrequest.Length)

                newStream.Close()
                Dim response As Net.WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New IO.StreamReader(newStream)
                Dim tmpstr As String = reader.ReadToEnd 'to store the results
                strtmpquesids = tmpstr
                If tmpstr = "1" Then
                    strtmpquesids = ""
                    reader.Close()
                    newStream.Close()
                    response.Close()
                    Exit Sub
                End If

                reader.Close()
                newStream.Close()
                response.Close()

            Else
                'No Connection
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks the server (op 6) for a new question id and returns the raw reply text. After an
    ''' exception it returns "". With no network it leaves through Exit Function before any value is
    ''' assigned, so it returns Nothing.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim strop As String = "6"
        Dim strresults As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                'set security protocol
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim url As Uri = New Uri(gserverurl + "/AuthorExamOperations.php")

                ' Create the web request  
                Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(url)

                Dim vstrrequest As String = ""

                vstrrequest = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode

                Dim vbytrequest() As Byte = System.Text.Encoding.UTF8.GetBytes(vstrrequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = request.GetRequestStream()
                newStream.Write(vbytrequest, 0, vbytrequest.Length)

                newStream.Close()
                Dim response As Net.WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New IO.StreamReader(newStream)
                Dim tmpstr As String = reader.ReadToEnd 'to store the results
                strresults = tmpstr
                reader.Close()
                newStream.Close()
                response.Close()
            Else
                'No Connection
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        fetch_newqidfromserver = strresults
    End Function

    ''' <summary>
    ''' Points curqind and gintqid at the entry just before the last slot of gstrqids, the last one
    ''' the navigation scans examine. Example: {"0#15","1#22",""} has UBound 2, so entry 1 gives
    ''' curqind 1 and gintqid 22. When UBound is 0, nothing changes.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim aryqid() As String
        Dim intindex As Short
        Dim intqid As Integer = 0
        Dim tmpqidind As Integer
        Dim tmpqidindex As String
        If UBound(gstrqids) > 0 Then
            intqid = UBound(gstrqids) - 1
            tmpqidindex = gstrqids(intqid)
            aryqid = Split(tmpqidindex, "#")
            tmpqidind = aryqid(1)
            intindex = aryqid(0)
            curqind = intindex
            gintqid = tmpqidind
        End If

    End Sub
    ''' <summary>
    ''' Loads the question gintqid into the form. Both arrays are reset to one slot before the
    ''' server call, so the fill branch below runs only if that call has put a full question back
    ''' into strtmpques. The fields used are: 0 question, 1 category with subcategory, 2 difficulty,
    ''' 3 exhibit and audio, 4 score, 5 category, 6 explanation, 7 subcategory.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        ReDim strtmpans(0)
        ReDim strtmpques(0)
        Dim qid As Integer
        Dim strcatandsubcat As String = ""
        Dim strexhandaud As String = ""
        Dim aryqid() As String
        Dim exhibitpath As String
        Dim audiopath As String = ""
        Dim strcategory, strexplanation As String
        Dim strsubcategory As String = ""
        Dim strdiffandans As String = ""
        qid = gintqid
        proto_sendqid_toserver(qid)

        Call clearcontrol()
        If UBound(strtmpques) > 0 Then
            rtxtquest.Text = strtmpques(0)
            rtxtquest.Text = replace_doublequotes1(rtxtquest.Text)
            ' Collapses stored eight-star runs back to "**", the marker cmdAnswer_Click counts.
            rtxtquest.Text = Replace(Replace(rtxtquest.Text, " ********", "**"), "********", "**")
            rtxtquest.Tag = gintqid
            strdiffandans = strtmpques(2)
            cboLevel.SelectedIndex = Math.Max(0, InStr("BIE", Strings.Left(strdiffandans, 1)) - 1)
            strexhandaud = strtmpques(3)
            txtScore.Text = strtmpques(4)
            strcategory = strtmpques(5)
            strcatandsubcat = strtmpques(1)
            txtexpln.Text = strtmpques(6)
            txtexpln.Text = replace_doublequotes1(txtexpln.Text)
            cboCategory.Text = strcategory
            strsubcategory = strtmpques(7)
            If strsubcategory <> "" Then
                cbosubcategory.Text = strsubcategory
            End If
        End If
        lblqid.Text = gintqid
        ' Field 3 reads "exhibit#audio". Example: "pic.jpg#clip.mp3" gives exhibit "pic.jpg" and
        ' audio "clip.mp3". Without "#", the whole field is the exhibit name.
        aryqid = Split(strexhandaud, "#")
        If UBound(aryqid) > 0 Then
            strexhandaud = aryqid(0)
            audiopath = aryqid(1)
        Else
            audiopath = ""
            strexhandaud = strexhandaud
        End If

        ' "NA" is the stored value for no exhibit. Any other value is shown, the button switches
        ' to "Remove Exhibit", and the image is downloaded.
        If strexhandaud = "NA" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        Else
            butexhibit.Text = "Remove Exhibit"
            txtExhibitPath.Text = strexhandaud
            procto_download_imagefile(strexhandaud)
        End If
        Call populateanswers()
        displayques_enterandeditedby()

    End Sub
    ''' <summary>
    ''' Sends the question id to the server (op 8) and keeps the raw reply in strquesdet. Replies
    ''' "1", "2" and "3" report that the question, its category name or its answers could not be
    ''' fetched. Only "4" leads on to procto_download_quesdetfile.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Integer)
        Dim strop As String = "8"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                'set security protocol
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As IO.Stream = Nothing
                Dim url As Uri = New Uri(gserverurl + "/AuthorExamOperations.php")

                ' Create the web request  
                Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(url)

                Dim vstrrequest As String = ""

                vstrrequest = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" + CStr(shcurqid) + "&as=" + gstrmode

                Dim vbytrequest() As Byte = System.Text.Encoding.UTF8.GetBytes(vstrrequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = request.GetRequestStream()
                newStream.Write(vbytrequest, 0, vbytrequest.Length)

                newStream.Close()
                Dim response As Net.WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New IO.StreamReader(newStream)
                Dim tmpstr As String = reader.ReadToEnd 'to store the results
                strquesdet = tmpstr
                If tmpstr = "1" Then
                    MsgBox("QId not found", MsgBoxStyle.Information, "question")
                    Exit Sub
                End If
                If tmpstr = "2" Then
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "question")
                    Exit Sub
                End If
                If tmpstr = "3" Then
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "question")
                    Exit Sub
                End If
                ' The response streams are closed before the follow-up download starts.
                If tmpstr = "4" Then
                    reader.Close()
                    newStream.Close()
                    response.Close()
                    Call procto_download_quesdetfile()
                    Exit Sub
                End If

                reader.Close()
                newStream.Close()
                response.Close()

            Else
                'No Connection
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Turns each pair of double quotes into one. Example: He said ""hi"" becomes He said "hi". No
    ''' return type is declared, so under Option Strict Off it returns Object holding the string.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strfind As String = """" + """"
        Dim strreplace As String = """"
        strtmpstring = Replace(strtmpstring, strfind, strreplace)
        Return (strtmpstring)
    End Function
End Class
