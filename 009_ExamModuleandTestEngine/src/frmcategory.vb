' Manages an exam's categories and subcategories through one PHP endpoint on the server, where
' each HTTP POST carries an op code that picks the action and the reply comes back as a short
' status code or a '#'-separated list. On load the form fetches the category list into three combo
' boxes, and selecting entries there fetches subcategories and score values in turn. Add and edit
' handlers validate names and scores before posting, checking score totals summed from XML files
' downloaded from the exam's folder against the exam max read from AdminConfig.xml. The field
' strcategory carries the last reply from a fetch to the fill routine that parses it.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml

Public Class frmcategory

    ''' <summary>
    ''' Holds the raw text of the most recent server reply. fill_category and fill_subcategory split
    ''' it, so each must run right after the fetch that set it; the add, edit, delete and check
    ''' routines also overwrite it with their status codes. Subs that declare a local strcategory
    ''' reach this field as Me.strcategory.
    ''' </summary>
    Dim strcategory As String
    ''' <summary>
    ''' Exam max score, read at load from the seventh child element of the AdminConfig.xml root. If
    ''' that download fails it stays 0, and every max score check then rejects any positive value,
    ''' since a max score must not exceed it.
    ''' </summary>
    Dim intadminmaxscore As Integer
    ''' <summary>
    ''' Running sums filled from the score XML files. inttotcatmaxscore and inttotsubcatmaxscore are
    ''' set to the exam max when their fetch fails. Callers reset them before each fetch because
    ''' the fetch adds onto them.
    ''' </summary>
    Dim inttotcatmaxscore As Integer
    Dim inttotsubcatmaxscore As Integer
    Dim inttotcatpassscore As Integer
    Dim inttotsubcatpassscore As Integer
    ''' <summary>
    ''' Max score of the category last loaded by fill_catscore. validate_catscore subtracts it from
    ''' the server total so the category's old value is replaced, not counted twice: a total of 80
    ''' holding this category's 30, with a new value of 40, gives 80 - 30 + 40 = 90.
    ''' </summary>
    Dim inteditcatmaxscore As Integer
    Dim inteditcatpassscore As Integer
    ''' <summary>
    ''' Same role for the selected subcategory: set by fill_subcatscore and subtracted from the
    ''' subcategory total in validate_subcategory_score.
    ''' </summary>
    Dim inteditsubcatmaxscore As Integer
    Dim inteditsubcatpassscore As Integer

    ''' <summary>
    ''' The count check comes first, so when functoret_catcount returns 3 or more nothing is
    ''' validated or posted.
    ''' </summary>
    Private Sub butadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butadd.Click
        Dim intresult As Integer

        intresult = functoret_catcount()
        If intresult >= 3 Then
            MsgBox("Trial version allows to add maximum 3 categories only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Add category")
            Exit Sub
        End If

        If validate_data() = False Then
            Exit Sub
        End If

        procto_add_category()

    End Sub
    ''' <summary>
    ''' Posts op 1 with the new name and its scores, then reacts to the reply code. The must-pass
    ''' box is sent as 1 or 0, and an empty score box is sent as 0.
    ''' </summary>
    Private Sub procto_add_category()
        Dim bytedirection As Byte
        Dim strcat As String
        Dim strop As String = "1"
        Dim intcatmaxscore As Integer = 0
        Dim intcatpassscore As Integer = 0
        Dim intcatmustpass As Integer = 0

        If chkcatmustpass.Checked = True Then
            intcatmustpass = 1
        Else
            intcatmustpass = 0
        End If
        If txtcatmaxscore.Text = "" Then
            intcatmaxscore = 0
        Else
            ' Val reads the leading number of the text, so "40" gives 40; the KeyPress filters
            ' keep typed input to digits.
            intcatmaxscore = Val(txtcatmaxscore.Text)
        End If
        If txtcatpassscore.Text = "" Then
            intcatpassscore = 0
        Else
            intcatpassscore = Val(txtcatpassscore.Text)

        End If
        strcat = txtCatName.Text
        bytedirection = 0

        Try
            ' GetIsNetworkAvailable reports only whether some network interface is up; a server
            ' that can't be reached surfaces as an exception from GetRequestStream or GetResponse
            ' and lands in the Catch below.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' SecurityProtocol is a process-wide setting; it is set before every request in
                ' this form so the HTTPS calls use TLS 1.2.
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                ' The max score goes out under the key categorymin and the pass score under
                ' categorypass; the body starts with "&", so its first pair is empty.
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcat & "&as=" & gstrmode & "&categorymin=" & intcatmaxscore & "&categorypass=" & intcatpassscore & "&categorymust=" & intcatmustpass
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()

                ' From here strcategory holds a status code, not a list, so fill_category must not
                ' run until the list is fetched again.
                strcategory = serverresponse
                serverreply.Close()
                ' Reply codes: "1" means the name exists, "2" failure, "3" success. Any other
                ' reply shows nothing and falls through to close the streams.
                If serverresponse = "1" Then
                    MsgBox("This Category name already exists", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "category alredy exist")
                    Exit Sub
                ElseIf serverresponse = "2" Then
                    MsgBox("Could not add category", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "category add failure")
                    Exit Sub
                ElseIf serverresponse = "3" Then

                    MsgBox("Category added successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add category successful")
                    ' On success the name is appended to all three category combos locally instead
                    ' of fetching the list again, and the inputs are cleared for the next entry.
                    cboCategory.Items.Add(txtCatName.Text)
                    cbomaincatname.Items.Add(txtCatName.Text)
                    cbomaincat1name.Items.Add(txtCatName.Text)
                    txtCatName.Text = ""
                    txtcatmaxscore.Text = ""
                    txtcatpassscore.Text = ""
                    chkcatmustpass.CheckState = CheckState.Unchecked
                    Exit Sub
                End If

                ' Reached only for a reply other than "1", "2" or "3", since each of those exits
                ' above.
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' This and the sub category add are the only server calls in the form that show the
            ' exception text. The others end silently in their Catch.
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Checks the add-category inputs in a fixed order and stops at the first failure with its own
    ''' message and focus. The category total is reset and refetched first, because
    ''' functo_ret_totalcatscore adds onto it. With both score boxes empty both score blocks are
    ''' skipped and the result stays True, so a category can be added with 0 and 0.
    ''' </summary>
    Private Function validate_data() As Boolean
        inttotcatmaxscore = 0
        functo_ret_totalcatscore()
        validate_data = True
        If txtCatName.Text = "" Then
            MsgBox("Please Enter Category Name", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category Name")
            validate_data = False
            txtCatName.Text = ""
            txtCatName.Focus()
            Exit Function
        End If
        ' validate_catname also returns False for an empty string, though that case is caught by
        ' the check above.
        If validate_catname(txtCatName.Text) = False Then
            MsgBox("Enter valid category name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "invalid category")
            validate_data = False
            txtCatName.Focus()
            Exit Function
        End If

        If Len(txtCatName.Text) <= 0 Then
            MsgBox("Category Name cannot be blank", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category Name")
            validate_data = False
            txtCatName.Text = ""
            txtCatName.Focus()
            Exit Function
        End If
        If Len(txtCatName.Text) > 50 Then
            MsgBox("Category Name cannot be more than 50 characters", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category Name")
            validate_data = False
            txtCatName.Text = ""
            txtCatName.Focus()
            Exit Function
        End If
        ' Pass score checks run only when a pass score is typed. With the max box empty Val gives
        ' 0, so any positive pass score stops at the "more than max score" check and a pass of 0
        ' stops at the zero check.
        If txtcatpassscore.Text <> "" Then
            If Val(txtcatpassscore.Text) > 100 Then
                MsgBox("Category Pass score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_data = False
                txtcatpassscore.Text = ""
                txtcatpassscore.Focus()
                Exit Function
            End If

            If Val(txtcatpassscore.Text) > Val(txtcatmaxscore.Text) Then
                MsgBox("Category Pass score cannot be more than max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_data = False
                txtcatpassscore.Text = ""
                txtcatpassscore.Focus()
                Exit Function
            End If

            If Val(txtcatpassscore.Text) = 0 Then
                MsgBox("Category Pass score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_data = False
                txtcatpassscore.Text = ""
                txtcatpassscore.Focus()
                Exit Function
            End If
            If txtcatmaxscore.Text = "" Then
                MsgBox("Please enter the Max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_data = False
                txtcatmaxscore.Focus()
                Exit Function
            End If

        End If
        ' inttotscore is the sum of all existing category max scores plus the new one. Example:
        ' exam max 100, existing total 70 and new max 40 give 110, which passes the first four
        ' tests and fails the last. The tests are ordered, so a value of 150 reports the 100 limit
        ' before the exam max.
        If txtcatmaxscore.Text <> "" Then
            Dim inttotscore As Integer
            inttotscore = inttotcatmaxscore + Val(txtcatmaxscore.Text)
            If Val(txtcatmaxscore.Text) > 100 Then
                MsgBox("Category Max score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_data = False
                txtcatmaxscore.Text = ""
                txtcatmaxscore.Focus()
            ElseIf Val(txtcatmaxscore.Text) > intadminmaxscore Then
                MsgBox("Category Max score should be Less than or Equal to Max Exam Score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_data = False
                txtcatmaxscore.Text = ""
                txtcatmaxscore.Focus()
            ElseIf Val(txtcatmaxscore.Text) = 0 Then
                MsgBox("Category Max score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_data = False
                txtcatmaxscore.Text = ""
                txtcatmaxscore.Focus()
            ElseIf txtcatpassscore.Text = "" Then
                MsgBox("Please enter the pass score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_data = False
                txtcatpassscore.Focus()
            ElseIf inttotscore > intadminmaxscore Then
                MsgBox("Max score is not greater than total category score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_data = False
                txtcatpassscore.Focus()
            Else

            End If
        Else

        End If
    End Function
    ''' <summary>
    ''' Edit-side counterpart of the score part of validate_data, working on the edit boxes. The
    ''' zero test comes before the exam max test here, and the total swaps the category's old max
    ''' for the new one through inteditcatmaxscore. Unlike validate_data, an empty pass score with a
    ''' max score set is not rejected.
    ''' </summary>
    Private Function validate_catscore() As Boolean
        Dim inttotscore As Integer
        validate_catscore = True
        inttotcatmaxscore = 0
        functo_ret_totalcatscore()
        ' With both boxes empty this returns True; procto_editcategory then sends 0 for both
        ' scores.
        If txteditcatpassscore.Text <> "" Then
            If Val(txteditcatpassscore.Text) > 100 Then
                MsgBox("Category Pass score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_catscore = False
                txteditcatpassscore.Text = ""
                txteditcatpassscore.Focus()
                Exit Function
            End If

            If Val(txteditcatpassscore.Text) > Val(txteditcatmaxscore.Text) Then
                MsgBox("Category Pass score cannot be more than max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txteditcatpassscore.Text = ""
                txteditcatpassscore.Focus()
                validate_catscore = False
                Exit Function
            End If

            If Val(txteditcatpassscore.Text) = 0 Then
                MsgBox("Category Pass score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_catscore = False
                txteditcatpassscore.Text = ""
                txteditcatpassscore.Focus()
                Exit Function
            End If

        End If
        If txteditcatmaxscore.Text <> "" Then
            ' Example: server total 90 including this category's old 30; typing 20 gives 90 - 30 +
            ' 20 = 80, which is then checked against intadminmaxscore.
            inttotscore = inttotcatmaxscore - inteditcatmaxscore
            inttotscore = inttotscore + Val(txteditcatmaxscore.Text)

            If Val(txteditcatmaxscore.Text) > 100 Then
                MsgBox("Category Max score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_catscore = False
                txteditcatmaxscore.Text = ""
                txteditcatmaxscore.Focus()
            ElseIf Val(txteditcatmaxscore.Text) = 0 Then
                MsgBox("Category Max score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_catscore = False
                txteditcatmaxscore.Text = ""
                txteditcatmaxscore.Focus()
            ElseIf Val(txteditcatmaxscore.Text) > intadminmaxscore Then
                MsgBox("Category Max score should be Less than or Equal to Max Exam Score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                validate_catscore = False
                txteditcatmaxscore.Text = ""
                txteditcatmaxscore.Focus()
            ElseIf inttotscore > intadminmaxscore Then
                MsgBox("Max score is not greater than total category score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                validate_catscore = False
                txteditcatmaxscore.Text = ""
                txteditcatmaxscore.Focus()
            Else

            End If
        Else

        End If

    End Function

    ''' <summary>
    ''' Validates the subcategory edit boxes against the category picked in cbomaincat1name. It
    ''' fetches that category's max score and the subcategory totals before any check, resetting
    ''' both totals first because the fetch adds onto them.
    ''' </summary>
    Private Function validate_subcategory_score() As Boolean
        Dim inttotscore As Integer
        Dim objcatmaxscore As Object

        inttotsubcatmaxscore = 0
        inttotsubcatpassscore = 0

        validate_subcategory_score = True
        ' functoret_catmaxscore has no declared return type, so its result is an Object, compared
        ' late-bound with the Val result below.
        objcatmaxscore = functoret_catmaxscore(cbomaincat1name.Text)

        functo_ret_totalsubcatscore(cbomaincat1name.Text)
        If txtesubcatpassscore.Text <> "" Then
            If Val(txtesubcatpassscore.Text) > 100 Then
                MsgBox("Sub Category Pass score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txtesubcatpassscore.Text = ""
                txtesubcatpassscore.Focus()
                validate_subcategory_score = False

                Exit Function
            End If

            If Val(txtesubcatpassscore.Text) > Val(txtesubcatmaxscore.Text) Then
                MsgBox("Sub Category Pass score cannot be more than max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txtesubcatpassscore.Text = ""
                txtesubcatpassscore.Focus()
                validate_subcategory_score = False

                Exit Function
            End If

            If Val(txtesubcatpassscore.Text) = 0 Then
                MsgBox("Sub Category Pass score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txtesubcatpassscore.Text = ""
                txtesubcatpassscore.Focus()
                validate_subcategory_score = False

                Exit Function
            End If

        End If
        ' Order: 100 limit, zero, exam max, the category's own max, then the running total against
        ' the exam max. Example: subcategory total 50 with this one's old 20 and a new value of 35
        ' gives 50 - 20 + 35 = 65, which must not exceed intadminmaxscore; the total is not
        ' compared with the category max.
        If txtesubcatmaxscore.Text <> "" Then
            inttotscore = inttotsubcatmaxscore - inteditsubcatmaxscore
            inttotscore = inttotscore + Val(txtesubcatmaxscore.Text)

            If Val(txtesubcatmaxscore.Text) > 100 Then
                MsgBox("Sub Category Max score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtesubcatmaxscore.Text = ""
                txtesubcatmaxscore.Focus()
                validate_subcategory_score = False
            ElseIf Val(txtesubcatmaxscore.Text) = 0 Then
                MsgBox("Sub Category Max score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtesubcatmaxscore.Text = ""
                txtesubcatmaxscore.Focus()
                validate_subcategory_score = False
            ElseIf Val(txtesubcatmaxscore.Text) > intadminmaxscore Then
                MsgBox("Sub Category Max score should be Less than or Equal to Max Exam Score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtesubcatmaxscore.Text = ""
                txtesubcatmaxscore.Focus()
                validate_subcategory_score = False
            ElseIf Val(txtesubcatmaxscore.Text) > objcatmaxscore Then
                MsgBox("Sub Category Max score cannot be more than category max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtesubcatmaxscore.Text = ""
                txtesubcatmaxscore.Focus()
                validate_subcategory_score = False

            ElseIf inttotscore > intadminmaxscore Then
                MsgBox("Max score is not greater than total sub category score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtesubcatmaxscore.Text = ""
                txtesubcatmaxscore.Focus()
                validate_subcategory_score = False
            Else

            End If
        Else

        End If
    End Function

    Private Function validate_catname_onedit(ByVal strcatname As String) As Boolean

        validate_catname_onedit = True
        Exit Function


    End Function
    ''' <summary>
    ''' Walks the string one character at a time, taking its left character and then dropping it,
    ''' and accepts ASCII digits (48-57), upper case letters (65-90), lower case letters (97-122),
    ''' hyphen (45) and space (32). The loop stops at the first other character. boolvalid starts
    ''' False and is set only inside the loop, so an empty string returns False. Example: "Unit-1 A"
    ''' is accepted; "Unit_1" stops at "_" (95) and is rejected.
    ''' </summary>
    Private Function validate_catname(ByVal strtmpvalue As String) As Boolean
        Dim i As Integer
        Dim strtmp As String
        Dim strsingle As String
        Dim byttmp As Integer
        Dim boolvalid As Boolean
        validate_catname = False
        strtmp = strtmpvalue
        For i = 1 To Len(strtmpvalue)
            strsingle = Strings.Left(strtmp, 1)
            byttmp = Asc(strsingle)
            If (byttmp >= 48 And byttmp <= 57) Or (byttmp >= 65 And byttmp <= 90) Or (byttmp >= 97 And byttmp <= 122) Or byttmp = 45 Or byttmp = 32 Then
                boolvalid = True
            Else
                boolvalid = False
                Exit For
            End If
            strtmp = Strings.Right(strtmp, Len(strtmp) - 1)
        Next
        validate_catname = False
        If boolvalid = True Then
            validate_catname = True
        End If
    End Function


    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Close()
    End Sub
    Private Function IsAlphaNum2(ByVal sString As String) As Boolean
        IsAlphaNum2 = IIf(sString Like "*[!0-9A-Za-z]*", False, True)
    End Function

    Private Sub butedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedit.Click
        procto_editcategory()

    End Sub
    ''' <summary>
    ''' Edits the category selected in cboCategory with op 2. The request sends the current name as
    ''' category and, as categorynew, either the typed new name or the current name again, so a
    ''' score-only edit keeps the name. The scores come from the edit boxes, empty ones as 0.
    ''' </summary>
    Private Sub procto_editcategory()
        Dim stroldcat As String
        Dim intcidx As Integer
        Dim strnewcat As String
        Dim bytedirection As Byte
        Dim strcat As String
        Dim strop As String = "2"
        strnewcat = txtCat.Text
        Dim intcatmaxscore As Integer = 0
        Dim intcatpassscore As Integer = 0
        Dim intcatmustpass As Integer = 0

        If chkeditcatmustpass.Checked = True Then
            intcatmustpass = 1
        Else
            intcatmustpass = 0
        End If
        If txteditcatmaxscore.Text = "" Then
            intcatmaxscore = 0
        Else
            intcatmaxscore = Val(txteditcatmaxscore.Text)
        End If
        If txteditcatpassscore.Text = "" Then
            intcatpassscore = 0

        Else
            intcatpassscore = Val(txteditcatpassscore.Text)
        End If
        ' SelectedItem is read before the index check; with nothing selected it is Nothing and the
        ' sub exits at the check below.
        stroldcat = cboCategory.SelectedItem
        intcidx = cboCategory.SelectedIndex

        If intcidx = -1 Then
            MsgBox("Please select a Category to edit", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "select Category")
            cboCategory.Focus()
            Exit Sub
        End If

        ' A blank new name is allowed only when a score is non-zero or the must-pass box is
        ' checked; with everything empty there is nothing to change.
        If txtCat.Text = "" Then
            If Val(txteditcatmaxscore.Text) = 0 And Val(txteditcatpassscore.Text) = 0 And chkeditcatmustpass.Checked = False Then
                MsgBox("Please enter a new category name", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add new Category")
                txtCat.Focus()
                Exit Sub
            End If

        End If

        If txtCat.Text <> "" Then
            If validate_catname(txtCat.Text) = False Then
                MsgBox("Enter valid category name, alphanumeric character and space and hyphen is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Invalid Category")
                txtCat.Focus()
                Exit Sub
            End If

            If Len(txtCat.Text) <= 0 Then
                MsgBox("New category name cannot be blank", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add category")
                txtCat.Focus()
                Exit Sub
            End If
            If Len(txtCat.Text) > 50 Then
                MsgBox("New caegory name cannot be more than 50 characters", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add Category")
                txtCat.Focus()
                Exit Sub
            End If
        End If
        'check that the total of the category scores does not exceed the maximum exam score
        If validate_catscore() = False Then
            Exit Sub
        End If

        strcat = txtCat.Text
        If txtCat.Text <> "" Then
            strcat = txtCat.Text
        Else
            strcat = cboCategory.Text
        End If
        bytedirection = 0

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""


                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & cboCategory.Text & "&categorynew=" & strcat & "&as=" & gstrmode & "&categorymin=" & intcatmaxscore & "&categorypass=" & intcatpassscore & "&categorymust=" & intcatmustpass
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                ' Reply codes match the add: "1" name exists, "2" failure, "3" success. Exceptions
                ' end in the empty Catch with no message.
                If serverresponse = "1" Then
                    MsgBox("This Category name already exists", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "duplicate category")
                    Exit Sub
                ElseIf serverresponse = "2" Then
                    MsgBox("Could not update category", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update category failure")
                    Exit Sub
                ElseIf serverresponse = "3" Then

                    MsgBox("Category updated successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add category")
                    ' The lists change only on a rename. The old entry is removed, the new name is
                    ' appended to cboCategory, and procto_fillcategory copies cboCategory into the
                    ' other two combos, which leaves them with no selection. A score-only edit
                    ' leaves the boxes as they are.
                    If txtCat.Text <> "" Then

                        cboCategory.Items.RemoveAt(intcidx)


                        cboCategory.Text = "[SELECT]"
                        cboCategory.Items.Add(strnewcat)
                        txtCat.Text = ""
                        txteditcatmaxscore.Text = ""
                        txteditcatpassscore.Text = ""
                        cbosubcatname.Items.Clear()
                        cbosubcatname.Text = "[SELECT]"
                        chkeditcatmustpass.CheckState = CheckState.Unchecked
                        procto_fillcategory()
                    End If

                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Load order matters. fetch_category_details_fromserver fills the combos and selects their
    ''' first items, which fires the selection handlers and so fetches the first category's scores
    ''' and subcategories. The exam max is read last, so it is still 0 during those fetches; none of
    ''' them checks scores against it.
    ''' </summary>
    Private Sub frmcategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strdomainname As String
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
        fetch_category_details_fromserver()

        proctoead_maxscorefrom_adminconf()
    End Sub
    ''' <summary>
    ''' Fetches the category list with op 4 into strcategory and passes it to fill_category. A reply
    ''' of "1" or no network exits without filling. After an exception fill_category still runs on
    ''' whatever strcategory held; on a fresh form that is Nothing, which VB compares equal to an
    ''' empty string, so nothing is added.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strop As String
        Dim byttest As Byte
        strop = "4"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then
                    Exit Sub

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

        End Try

        fill_category()
    End Sub
    ''' <summary>
    ''' Parses strcategory as names separated by "#". A reply with a trailing "#" such as "A#B#"
    ''' splits into "A", "B" and an empty last element; the loop runs to UBound - 1 and so skips
    ''' that empty element. A reply with no "#" gives one element, added whole. Items are appended
    ''' to what the combos already hold.
    ''' </summary>
    Private Sub fill_category()
        Dim strarray() As String
        Dim i As Integer
        Dim intcount As Integer
        i = 0
        If strcategory <> "" Then
            strarray = Split(strcategory, "#")
            If UBound(strarray) > 0 Then
                intcount = UBound(strarray) - 1
                For i = 0 To intcount
                    cboCategory.Items.Add(strarray(i))
                    cbomaincatname.Items.Add(strarray(i))
                    cbomaincat1name.Items.Add(strarray(i))
                Next

            ElseIf UBound(strarray) = 0 Then
                cboCategory.Items.Add(strarray(0))
                cbomaincatname.Items.Add(strarray(0))
                cbomaincat1name.Items.Add(strarray(0))

            End If
            ' Setting index 0 fires cboCategory_SelectedIndexChanged and
            ' cbomaincat1name_SelectedIndexChanged, which start further server calls for scores
            ' and subcategories.
            If cboCategory.Items.Count > 0 Then
                cboCategory.SelectedIndex = 0
                cbomaincatname.SelectedIndex = 0
                cbomaincat1name.SelectedIndex = 0
            End If
        End If

    End Sub
    Private Sub fetchcategory()
        Dim cmd As OleDbCommand

        cmd = New OleDb.OleDbCommand("SELECT Index,CatName FROM Categories", con)
        Dim Reader As OleDbDataReader
        Reader = cmd.ExecuteReader()
        Do While Reader.Read()
            cboCategory.Items.Add(Reader(1))
        Loop
        Reader.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
            txtCat.Text = cboCategory.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Whichever branch runs, the key press is marked handled, so typing never changes the combo
    ''' text and the user can only pick an entry.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = True Else e.Handled = True
    End Sub

    ''' <summary>
    ''' Loads the chosen category's scores into the edit boxes; the guard skips the call while the
    ''' selection is cleared.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        If cboCategory.Text <> "" And cboCategory.SelectedIndex > -1 Then
            proctofetch_catscore()
        End If
    End Sub

    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        procto_delete_category()

    End Sub
    ''' <summary>
    ''' Deletes the selected category with op 3 after a Yes on the confirmation. The question check
    ''' runs first, and since it returns True on an exception, a failed check also blocks the
    ''' delete.
    ''' </summary>
    Private Sub procto_delete_category()
        Dim stroldcat As String
        Dim intcidx As Integer
        Dim strnewcat As String
        Dim bytedirection As Byte
        Dim strcat As String
        Dim strop As String = "3"
        If MsgBox("Are you sure to Delete?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "Confirmation") = MsgBoxResult.Yes Then
            If cboCategory.SelectedIndex = -1 Then
                MsgBox("Please select a Category to delete", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete category")
                cboCategory.Focus()
                Exit Sub
            End If

            If check_question_existsin_thiscategory() = True Then 'checks if any questions exists in this category
                MsgBox("This Category cannot be deleted, there are questions under this Category, Please delete the questions and continue", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "delete category")
                Exit Sub
            End If

            stroldcat = cboCategory.SelectedItem
            intcidx = cboCategory.SelectedIndex
            strcat = stroldcat
            bytedirection = 0

            Try
                If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                    Dim sendreq As System.Net.HttpWebRequest
                    Dim serverreqstream As IO.Stream = Nothing
                    Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                    sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                    Dim postData As String = ""
                    postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcat & "&as=" & gstrmode
                    Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                    sendreq.Method = "POST"
                    sendreq.ContentType = "application/x-www-form-urlencoded"
                    Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                    serverdatastream.Write(data, 0, data.Length)
                    serverdatastream.Close()
                    Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                    serverdatastream = serverreply.GetResponseStream()
                    Dim reader As New IO.StreamReader(serverdatastream)
                    Dim serverresponse As String = reader.ReadToEnd()
                    strcategory = serverresponse
                    ' Reply "1" means the delete failed and "2" that it succeeded; on success the
                    ' entry is removed locally, the other two combos are rebuilt from cboCategory,
                    ' and the subcategory combo and edit boxes are cleared.
                    If serverresponse = "1" Then
                        MsgBox("Could not delete category", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "delete category")
                        Exit Sub
                    ElseIf serverresponse = "2" Then
                        cboCategory.Items.RemoveAt(intcidx)

                        MsgBox(strcat & " is deleted")
                        cboCategory.Text = "[SELECT]"
                        procto_fillcategory()
                        cbosubcatname.Items.Clear()
                        cbosubcatname.Text = "[SELECT]"
                        txtCat.Text = ""
                        txteditcatmaxscore.Text = ""
                        txteditcatpassscore.Text = ""
                        chkeditcatmustpass.CheckState = CheckState.Unchecked
                    End If

                    reader.Close()
                    serverdatastream.Close()
                    serverreply.Close()

                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                    Exit Sub
                End If

            Catch ex As Exception
            End Try

        End If
        ' Runs after the confirmation block whether or not anything was deleted, including after
        ' No, and reselects the first category, which fires its score fetch. The Exit Subs above
        ' skip it.
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If

    End Sub
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmd As OleDbCommand

        cmd = New OleDb.OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        Dim BkReader As OleDbDataReader
        BkReader = cmd.ExecuteReader()

        If BkReader.HasRows = True Then

            BkReader.Read()

            fetch_categoryindex = BkReader(0)

        End If
        BkReader.Close()

    End Function

    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        ' Passes the help page address to xdg-open, which opens it with the desktop's default
        ' handler.
        Process.Start("xdg-open", "https://www.examvendor.example/BRAVAVIO/Help/author-categories.html")
    End Sub

    ''' <summary>
    ''' Despite its name this handler is wired to cbomaincatname and, like the other combo KeyPress
    ''' handlers, discards every key.
    ''' </summary>
    Private Sub cboaddsubcatname_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbomaincatname.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = True Else e.Handled = True
    End Sub

    Private Sub cbosubcatname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcatname.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = True Else e.Handled = True
    End Sub

    ''' <summary>
    ''' Validates and saves a new subcategory under the category picked in cbomaincatname. The
    ''' category max and the subcategory totals are fetched before the selection check, so these
    ''' server calls happen even when no category is chosen. Checks stop at the first failure; the
    ''' count limit comes last, then procto_save_subcategorydetailsto_server posts.
    ''' </summary>
    Private Sub butaddsubcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddsubcat.Click
        Dim intcidx As Integer
        Dim strmaincatname As String
        Dim gbl_intcatmaxscore As Integer
        Dim objcatmaxscore As Object
        inttotsubcatmaxscore = 0
        inttotsubcatpassscore = 0
        objcatmaxscore = functoret_catmaxscore(cbomaincatname.Text)

        functo_ret_totalsubcatscore(cbomaincatname.Text)

        intcidx = cbomaincatname.SelectedIndex
        If intcidx = -1 Then
            MsgBox("Please select a Category to which subcategory added", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category")
            cbomaincatname.Focus()
            Exit Sub
        End If
        strmaincatname = cbomaincatname.Text

        If txtsubcatname.Text = "" Then
            MsgBox("Please Enter Sub Category Name", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sub Category Name")
            txtsubcatname.Text = ""
            txtsubcatname.Focus()
            Exit Sub
        End If
        If validate_catname(txtsubcatname.Text) = False Then
            MsgBox("Enter valid sub category,Alpha numeric character,space and hyphen is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "invalid sub category")
            txtsubcatname.Focus()
            Exit Sub
        End If
        If Len(txtsubcatname.Text) <= 0 Then
            MsgBox("Sub Category Name cannot be blank", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sub Category Name")
            txtsubcatname.Text = ""
            txtsubcatname.Focus()
            Exit Sub
        End If
        If Len(txtsubcatname.Text) > 50 Then
            MsgBox("Sub Category Name cannot be more than 50 characters", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sub Category Name")
            txtsubcatname.Text = ""
            txtsubcatname.Focus()
            Exit Sub
        End If
        ' Pass score rules mirror the category ones: at most 100, not above the max score, not
        ' zero.
        If txtsubcatpassscore.Text <> "" Then
            If Val(txtsubcatpassscore.Text) > 100 Then
                MsgBox("Sub Category Pass score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txtsubcatpassscore.Text = ""
                txtsubcatpassscore.Focus()
                Exit Sub
            End If


            If Val(txtsubcatpassscore.Text) > Val(txtsubcatmaxscore.Text) Then
                MsgBox("Sub Category Pass score cannot be more than max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txtsubcatpassscore.Text = ""
                txtsubcatpassscore.Focus()
                Exit Sub
            End If

            If Val(txtsubcatpassscore.Text) = 0 Then
                MsgBox("Sub Category Pass score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass Score")
                txtsubcatpassscore.Text = ""
                txtsubcatpassscore.Focus()
                Exit Sub
            End If

        End If

        If txtsubcatmaxscore.Text <> "" Then
            Dim inttotscore As Integer
            ' inttotscore adds the new max to the subcategory total fetched above. Example: total
            ' 60, new max 30 and exam max 80 give 90, rejected at the last check even when 30 is
            ' within the category max.
            inttotscore = inttotsubcatmaxscore + Val(txtsubcatmaxscore.Text)
            If Val(txtsubcatmaxscore.Text) > 100 Then
                MsgBox("Sub Category Max score should be Less than or Equal to 100", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtsubcatmaxscore.Text = ""
                txtsubcatmaxscore.Focus()
                Exit Sub
            End If

            If Val(txtsubcatmaxscore.Text) = 0 Then
                MsgBox("Sub Category Max score cannot be zero", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtsubcatmaxscore.Text = ""
                txtsubcatmaxscore.Focus()
                Exit Sub
            End If

            If Val(txtsubcatmaxscore.Text) > intadminmaxscore Then
                MsgBox("Sub Category Max score should be Less than or Equal to Max Exam Score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtsubcatmaxscore.Text = ""
                txtsubcatmaxscore.Focus()
                Exit Sub
            End If

            ' objcatmaxscore comes from functoret_catmaxscore; when that returns 0, any positive
            ' value fails this check.
            If Val(txtsubcatmaxscore.Text) > objcatmaxscore Then
                MsgBox("Sub Category Max score cannot be more than category max score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtsubcatmaxscore.Text = ""
                txtsubcatmaxscore.Focus()
                Exit Sub
            End If

            If inttotscore > intadminmaxscore Then
                MsgBox("Max score is not greater than total sub category score", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Max Score")
                txtsubcatmaxscore.Text = ""
                txtsubcatmaxscore.Focus()
                Exit Sub
            End If

        End If
        Dim intresult As Integer

        ' The limit of 10 subcategories applies only when gblndefserv is True.
        intresult = functoret_subcatcount(cbomaincatname.Text)
        If gblndefserv = True Then
            If intresult >= 10 Then
                MsgBox("Standard edition allows to add maximum 10 sub categories only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add sub category")
                Exit Sub

            End If

        End If
        procto_save_subcategorydetailsto_server()


    End Sub
    ''' <summary>
    ''' Gets a category's record with op 41 and returns its second "#"-separated field as the max
    ''' score. Example: a reply "Math#40#25#1" returns 40; fill_catscore reads the same layout, with
    ''' pass score and must-pass flag in fields 2 and 3. On a reply of "1" or no network the
    ''' function exits without assigning a result; an empty reply or one without "#" returns 0.
    ''' </summary>
    Private Function functoret_catmaxscore(ByVal strcatname As String)
        Dim strop As String
        Dim bytedirection As Byte
        Dim strcat As String
        Dim strsubcat As String
        strop = "41"
        Dim serverresponse As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&categoryname=" & strcatname
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim strreply As String = reader.ReadToEnd()
                serverresponse = strreply
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If strreply = "1" Then

                    Exit Function

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
        End Try

        Dim intmaxscore As Integer
        Dim strarray() As String
        Dim i As Integer
        i = 0
        intmaxscore = 0
        If serverresponse <> "" Then
            strarray = Split(serverresponse, "#")
            If UBound(strarray) > 0 Then

                intmaxscore = strarray(1)

            End If

        End If

        functoret_catmaxscore = intmaxscore
    End Function
    ''' <summary>
    ''' Posts a new subcategory with op 17 under the category in cbomaincatname. Reply codes follow
    ''' the category add: "1" duplicate, "2" failure, "3" success.
    ''' </summary>
    Private Sub procto_save_subcategorydetailsto_server()
        Dim strcat As String
        Dim strsubcat As String
        Dim strop As String
        strop = "17"
        Dim intsubcatmaxscore As Integer = 0
        Dim intsubcatpassscore As Integer = 0
        Dim intsubcatmustpass As Integer = 0

        strcat = cbomaincatname.Text
        strsubcat = txtsubcatname.Text
        If chksubcatmustpass.Checked = True Then
            intsubcatmustpass = 1
        Else
            intsubcatmustpass = 0
        End If
        If txtsubcatmaxscore.Text = "" Then
            intsubcatmaxscore = 0
        Else
            intsubcatmaxscore = Val(txtsubcatmaxscore.Text)
        End If
        If txtsubcatpassscore.Text = "" Then
            intsubcatpassscore = 0

        Else
            intsubcatpassscore = Val(txtsubcatpassscore.Text)
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcat & "&as=" & gstrmode & "&subcategory=" & txtsubcatname.Text & "&subcategorymin=" & intsubcatmaxscore & "&subcategorypass=" & intsubcatpassscore & "&subcategorymust=" & intsubcatmustpass
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then
                    MsgBox("This Sub Category name already exists", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "duplicate sub category")
                    Exit Sub

                ElseIf serverresponse = "2" Then
                    MsgBox("Could not add sub category", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add sub category failure")
                    Exit Sub

                ElseIf serverresponse = "3" Then
                    ' On success the inputs are cleared but cbosubcatname is not touched; it lists
                    ' the subcategories of the category in cbomaincat1name and is refilled when
                    ' that selection changes.
                    MsgBox("Sub Category added successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add sub category")
                    txtsubcatname.Text = ""
                    txtsubcatmaxscore.Text = ""
                    txtsubcatpassscore.Text = ""
                    chksubcatmustpass.CheckState = CheckState.Unchecked

                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the subcategory selected in cbosubcatname under the category in cbomaincat1name with
    ''' op 18. The local strcategory shadows the form field and holds the new subcategory name,
    ''' typed or the current one; the server reply goes to Me.strcategory. Name checks run before
    ''' validate_subcategory_score, so a bad name is reported without the score fetches.
    ''' </summary>
    Private Sub buteditsubcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditsubcat.Click
        Dim strnewcat As String
        Dim intcidx As Integer
        Dim strcategory As String = ""
        Dim strop As String = "18"
        strnewcat = txteditsubcatname.Text
        intcidx = cbosubcatname.SelectedIndex
        Dim intsubcatmaxscore As Integer = 0
        Dim intsubcatpassscore As Integer = 0
        Dim intsubcatmustpass As Integer = 0

        If chkesubcatmustpass.Checked = True Then
            intsubcatmustpass = 1
        Else
            intsubcatmustpass = 0
        End If
        If txtesubcatmaxscore.Text = "" Then
            intsubcatmaxscore = 0
        Else
            intsubcatmaxscore = Val(txtesubcatmaxscore.Text)
        End If
        If txtesubcatpassscore.Text = "" Then
            intsubcatpassscore = 0
        Else
            intsubcatpassscore = Val(txtesubcatpassscore.Text)
        End If

        If intcidx = -1 Then
            MsgBox("Please select a Sub Category to edit", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category")
            cbosubcatname.Focus()
            Exit Sub
        End If

        If txteditsubcatname.Text = "" Then

            ' As with categories, a blank new name is accepted only if a score is non-zero or the
            ' must-pass box is checked.
            If Val(txtesubcatmaxscore.Text) = 0 And Val(txtesubcatpassscore.Text) = 0 And chkesubcatmustpass.Checked = False Then
                MsgBox("Please enter a new sub category name", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sub Category")
                txteditsubcatname.Focus()
                Exit Sub
            End If
        End If
        If txteditsubcatname.Text <> "" Then


            If validate_catname(txteditsubcatname.Text) = False Then
                MsgBox("Enter valid sub category name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category")
                txteditsubcatname.Focus()
                Exit Sub
            End If

            If Len(txteditsubcatname.Text) <= 0 Then
                MsgBox("Enter new sub category name")
                txteditsubcatname.Focus()
                Exit Sub
            End If
            If Len(txteditsubcatname.Text) > 50 Then
                MsgBox("New sub category name cannot be more than 50 characters", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add category")
                txteditsubcatname.Focus()
                Exit Sub
            End If
        End If

        If txteditsubcatname.Text <> "" Then
            strcategory = txteditsubcatname.Text
        Else
            strcategory = cbosubcatname.Text
        End If
        If validate_subcategory_score() = False Then
            Exit Sub
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""

                ' subcategory carries the current name and subcategorynew either the typed name or
                ' that same current name.
                postData = "&op=" & strop _
                    & "&candidateid=" & gstrcandid _
                    & "&examname=" & gfoldername _
                    & "&category=" & cbomaincat1name.Text _
                    & "&subcategory=" & cbosubcatname.Text _
                    & "&subcategorynew=" & strcategory _
                    & "&as=" & gstrmode _
                    & "&subcategorymin=" & intsubcatmaxscore _
                    & "&subcategorypass=" & intsubcatpassscore _
                    & "&subcategorymust=" & intsubcatmustpass
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                Me.strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then
                    MsgBox("This SubCategory name already exists", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "add sub category")
                    Exit Sub
                ElseIf serverresponse = "2" Then
                    MsgBox("Could not update subcategory", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update sub category")
                    Exit Sub

                ElseIf serverresponse = "3" Then
                    MsgBox("SubCategory updated successfully", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "update sub category")
                    ' Only a rename changes the list: the old entry is removed and the new name,
                    ' read from the text box at the start of the sub, is appended.
                    If txteditsubcatname.Text <> "" Then

                        cbosubcatname.Items.RemoveAt(intcidx)
                        cbosubcatname.Text = "[SELECT]"

                        cbosubcatname.Items.Add(strnewcat)
                        txteditsubcatname.Text = ""
                        txtesubcatmaxscore.Text = ""
                        txtesubcatpassscore.Text = ""
                        chkesubcatmustpass.CheckState = CheckState.Unchecked

                    End If
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub cbomaincat1name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbomaincat1name.SelectedIndexChanged

        fetch_subcategory_fromserver()
    End Sub
    ''' <summary>
    ''' Fetches the subcategories of the category selected in cbomaincat1name with op 20 and hands
    ''' the reply to fill_subcategory through Me.strcategory. Reply "1" clears the combo and exits.
    ''' An exception sets the field to an empty string, so fill_subcategory just clears the combo.
    ''' With no network the combo keeps its old entries.
    ''' </summary>
    Private Sub fetch_subcategory_fromserver()
        Dim strcategory As String
        Dim intcatidx As Integer
        strcategory = cbomaincat1name.SelectedItem
        intcatidx = cbomaincat1name.SelectedIndex
        If intcatidx = -1 Then
            Exit Sub
        End If
        Dim strop As String
        strop = "20"


        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strcategory

                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                Me.strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then
                    cbosubcatname.Items.Clear()
                    cbosubcatname.Text = ""
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            Me.strcategory = ""
        End Try
        ' fill_subcategory runs after the Try whether the fetch returned a list or threw.
        fill_subcategory()
    End Sub
    ''' <summary>
    ''' Clears the combo, then parses Me.strcategory in the same "#"-separated layout as
    ''' fill_category. Selecting the first entry fires cbosubcatname_SelectedIndexChanged, which
    ''' loads that subcategory's scores.
    ''' </summary>
    Private Sub fill_subcategory()
        Dim strarray() As String
        Dim i As Integer
        Dim intcount As Integer
        cbosubcatname.Items.Clear()
        i = 0
        If strcategory <> "" Then
            strarray = Split(strcategory, "#")
            If UBound(strarray) > 0 Then
                intcount = UBound(strarray) - 1
                For i = 0 To intcount
                    cbosubcatname.Items.Add(strarray(i))

                Next
            ElseIf UBound(strarray) = 0 Then
                cbosubcatname.Items.Add(strarray(0))

            End If
            If cbosubcatname.Items.Count > 0 Then
                cbosubcatname.SelectedIndex = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected subcategory with op 19 after confirmation, a selection check on both
    ''' combos and the question check, which also blocks on an exception. Reply "1" reports failure;
    ''' "2" removes the entry locally and clears the edit boxes.
    ''' </summary>
    Private Sub butdelsubcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelsubcat.Click
        Dim stroldcat As String
        Dim strnewcat As String
        Dim intcidx As Integer
        Dim strsubcat As String
        Dim strcat As String
        Dim strop As String = "19"
        Dim bytedirection As Byte
        Dim strcategory As String = ""

        If MsgBox("Are you sure to Delete?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "delete sub category") = MsgBoxResult.Yes Then
            If cbomaincat1name.SelectedIndex = -1 Then
                MsgBox("Please select a Category to delete", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Category")
                cboCategory.Focus()
                Exit Sub
            End If
            If cbosubcatname.SelectedIndex = -1 Then
                MsgBox("Please select a sub Category to delete", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "SubCategory")
                cboCategory.Focus()
                Exit Sub
            End If


            If check_question_existsin_thissubcategory() = True Then 'checks if any questions exists in this subcategory
                MsgBox("This SubCategory cannot be deleted, there are questions under this SubCategory, Please delete the questions and continue", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Sub category")
                Exit Sub
            End If

            ' The category comes from cbomaincat1name, the same combo whose selection filled
            ' cbosubcatname.
            strcat = cbomaincat1name.SelectedItem
            intcidx = cboCategory.SelectedIndex
            strsubcat = cbosubcatname.SelectedItem
            Dim intscidx As Integer
            intscidx = cbosubcatname.SelectedIndex
            bytedirection = 0


            Try
                If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                    Dim sendreq As System.Net.HttpWebRequest
                    Dim serverreqstream As IO.Stream = Nothing
                    Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                    sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                    Dim postData As String = ""
                    postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcat & "&as=" & gstrmode & "&subcategory=" & strsubcat
                    Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                    sendreq.Method = "POST"
                    sendreq.ContentType = "application/x-www-form-urlencoded"
                    Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                    serverdatastream.Write(data, 0, data.Length)
                    serverdatastream.Close()
                    Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                    serverdatastream = serverreply.GetResponseStream()
                    Dim reader As New IO.StreamReader(serverdatastream)
                    Dim serverresponse As String = reader.ReadToEnd()
                    Me.strcategory = serverresponse
                    If serverresponse = "1" Then
                        MsgBox("Could not delete category", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Delete Category")

                        Exit Sub
                    ElseIf serverresponse = "2" Then
                        cbosubcatname.Items.RemoveAt(intscidx)

                        MsgBox(strsubcat & " is deleted")
                        cbosubcatname.Text = "[SELECT]"
                        txteditsubcatname.Text = ""
                        txtesubcatmaxscore.Text = ""
                        txtesubcatpassscore.Text = ""
                        chkesubcatmustpass.CheckState = CheckState.Unchecked

                    End If

                    reader.Close()
                    serverdatastream.Close()
                    serverreply.Close()

                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                    Exit Sub
                End If

            Catch ex As Exception
            End Try

        End If
        ' As in procto_delete_category, this reselection runs after any outcome of the
        ' confirmation block that reaches it, and fires the score fetch for the first subcategory.
        If cbosubcatname.Items.Count > 0 Then
            cbosubcatname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds cbomaincatname and cbomaincat1name as copies of cboCategory's items and leaves both
    ''' with no selection, showing "[SELECT]". It runs after a category rename or delete, so the
    ''' subcategory sections need a fresh category pick before they act.
    ''' </summary>
    Private Sub procto_fillcategory()
        Dim strcat As String
        Dim i As Integer
        cbomaincat1name.Items.Clear()
        cbomaincatname.Items.Clear()
        cbomaincat1name.Text = ""
        cbomaincatname.Text = ""
        strcat = ""
        i = 0
        For i = 0 To cboCategory.Items.Count - 1
            strcat = cboCategory.Items(i)
            cbomaincat1name.Items.Add(strcat)
            cbomaincatname.Items.Add(strcat)


        Next
        cbomaincat1name.Text = "[SELECT]"
        cbomaincatname.Text = "[SELECT]"

    End Sub

    ''' <summary>
    ''' Returns True on a reply of "2" or an exception. A reply of "1", any other reply, or no
    ''' network all leave the default False.
    ''' </summary>
    Private Function check_question_existsin_thiscategory() As Boolean
        Dim boolresult As Boolean
        ' The local strcategory shadows the field; the reply still lands in Me.strcategory,
        ' replacing any list held there.
        Dim strcategory As String = ""
        Dim strop As String = "22"
        strcategory = cboCategory.SelectedItem


        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcategory & "&as=" & gstrmode
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                Me.strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then
                    check_question_existsin_thiscategory = False

                    Exit Function

                ElseIf serverresponse = "2" Then
                    check_question_existsin_thiscategory = True
                    Exit Function

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")

                Exit Function
            End If

        Catch ex As Exception
            check_question_existsin_thiscategory = True
        End Try

    End Function

    ''' <summary>
    ''' Asks with op 23 whether questions exist under the selected subcategory. As with the category
    ''' check, a reply of "2" or an exception returns True, while "1", any other reply or no network
    ''' return False.
    ''' </summary>
    Private Function check_question_existsin_thissubcategory() As Boolean
        Dim boolresult As Boolean
        Dim strcategory As String = ""
        Dim strsubcategory As String = ""
        Dim strop As String = "23"
        strcategory = cbomaincat1name.SelectedItem

        strsubcategory = cbosubcatname.SelectedItem


        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcategory & "&as=" & gstrmode & "&subcategory=" & strsubcategory
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                Me.strcategory = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then

                    check_question_existsin_thissubcategory = False

                    Exit Function

                ElseIf serverresponse = "2" Then
                    check_question_existsin_thissubcategory = True
                    Exit Function

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")

                Exit Function
            End If

        Catch ex As Exception
            check_question_existsin_thissubcategory = True
        End Try

    End Function

    ''' <summary>
    ''' Rejects every typed character that is neither a digit nor a control character, so Backspace
    ''' still works; the same filter guards the other score boxes below.
    ''' </summary>
    Private Sub txtcatmaxscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcatmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Invalid category max score")

        Else
        End If
    End Sub

    Private Sub txtcatpassscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcatpassscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Invalid category pass score")

        Else
        End If
    End Sub
    Private Sub txtsubcatmaxscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsubcatmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "sub category max score")

        Else
        End If
    End Sub
    Private Sub txtsubcatpassscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsubcatpassscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "sub category pass score")

        Else
        End If
    End Sub

    ''' <summary>
    ''' Swallows the Delete key so it can't clear the combo text; together with the KeyPress handler
    ''' the combo takes no typing.
    ''' </summary>
    Private Sub cboCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbomaincat1name_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbomaincat1name.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = True Else e.Handled = True
    End Sub

    Private Sub cbomaincat1name_KeyDown(sender As Object, e As KeyEventArgs) Handles cbomaincat1name.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbomaincatname_KeyDown(sender As Object, e As KeyEventArgs) Handles cbomaincatname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubcatname_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubcatname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Loads the scores of the category in cboCategory with op 41 and passes the reply to
    ''' fill_catscore. On a reply of "1" or no network it exits and the boxes keep the previous
    ''' category's values. After an exception the reply is empty and fill_catscore clears the boxes.
    ''' </summary>
    Private Sub proctofetch_catscore()
        Dim strop As String = "41"
        Dim strcategoryscore As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&categoryname=" & cboCategory.Text
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strcategoryscore = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "1" Then

                    Exit Sub

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try

        fill_catscore(strcategoryscore)
    End Sub
    ''' <summary>
    ''' Resets the edit boxes and the stored old scores first, then fills them from the reply
    ''' fields: 1 is the max, 2 the pass score and 3 the must-pass flag, where 1 checks the box.
    ''' Example: "Math#40#25#1" gives max 40, pass 25 and a checked box, and inteditcatmaxscore
    ''' becomes 40 for validate_catscore.
    ''' </summary>
    Private Sub fill_catscore(ByVal strcatscore As String)
        Dim strarray() As String
        Dim i As Integer
        i = 0
        txteditcatmaxscore.Text = ""
        txteditcatpassscore.Text = ""
        inteditcatmaxscore = 0
        inteditcatpassscore = 0

        chkeditcatmustpass.CheckState = CheckState.Unchecked
        If strcatscore <> "" Then
            strarray = Split(strcatscore, "#")
            If UBound(strarray) > 0 Then
                txteditcatmaxscore.Text = strarray(1)
                inteditcatmaxscore = Val(txteditcatmaxscore.Text)
                txteditcatpassscore.Text = strarray(2)
                inteditcatpassscore = Val(txteditcatpassscore.Text)
                Dim intmustpass As Integer
                intmustpass = strarray(3)
                If intmustpass = 1 Then
                    chkeditcatmustpass.CheckState = CheckState.Checked
                Else
                    chkeditcatmustpass.CheckState = CheckState.Unchecked
                End If

            End If


        End If
    End Sub
    ''' <summary>
    ''' Downloads AdminConfig.xml from the exam's folder on the server and reads the exam max score.
    ''' The folder is "User" plus the candidate id when gstrmode is "1" or the admin id when it is
    ''' "2", then "_" and gfoldername; for any other mode the name is empty. The local copy is
    ''' deleted first because GetFile opens with OpenOrCreate and doesn't truncate, so a longer old
    ''' file would leave its tail behind.
    ''' </summary>
    Private Sub proctoead_maxscorefrom_adminconf()
        Dim serverfile As String = ""
        Dim localfile As String = ""
        Dim filename As String = ""
        If gstrmode = "1" Then
            filename = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then
            filename = "User" & gstradminid & "_" & gfoldername
        End If
        serverfile = gserverurl & "/" & filename & "/AdminConfig.xml"
        localfile = App_path() & "\AdminConfig.xml"

        Dim appPath2 As String = App_path() & "/"
        If checkfor_fileexists(localfile) = True Then procto_delete_file(localfile)

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(serverfile, localfile) = True Then
                Dim xmldoc As XmlDocument
                Dim node As XmlNode
                xmldoc = New XmlDocument
                ' With XmlResolver set to Nothing, Load resolves no external DTDs or entities.
                xmldoc.XmlResolver = Nothing
                xmldoc.Load(localfile)
                Dim xmlnodelist As XmlNodeList

                xmlnodelist = xmldoc.SelectNodes("AdminConfig")
                For Each node In xmlnodelist
                    ' Reads the seventh child (index 6) of each AdminConfig element; the
                    ' assignment converts its text to Integer.
                    intadminmaxscore = node.ChildNodes.Item(6).InnerText

                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the file exists and otherwise the default False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim fs As FileStream
        If File.Exists(strfname) = True Then

            checkfor_fileexists = True

        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then

            File.Delete(strfname)
        End If

    End Sub
    ''' <summary>
    ''' Downloads a URL into newFile and returns True, or False on any exception, which includes
    ''' HTTP error statuses because GetResponse throws for them. The body goes into a fixed buffer
    ''' of 1,000,001 bytes (array bounds 0 to 1000000); reading stops at end of stream or when the
    ''' buffer is full, and bytes past that are not read.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        Dim request As Net.HttpWebRequest = DirectCast(Net.WebRequest.Create(filename), Net.HttpWebRequest)
        Try

            Using response As Net.HttpWebResponse = DirectCast(request.GetResponse, Net.HttpWebResponse)
            Dim rs As IO.Stream = response.GetResponseStream

            Dim buffer(1000000) As Byte ' 1MB max file size
            Dim total As Integer = buffer.Length
            Dim offset As Integer = 0

            ' Read may return fewer bytes than asked, so the loop advances offset and shrinks
            ' total until the stream ends or the buffer fills. Example: 300 bytes arriving as 200
            ' and then 100 end with offset 300 and the next Read returning 0.
            While total > 0

                Dim red As Integer = rs.Read(buffer,
                                            offset,
                                            total)

                If red = 0 Then Exit While ' EOS

                offset += red
                total -= red

            End While

            ' OpenOrCreate keeps any existing content past the bytes written, which is why callers
            ' delete the local file before downloading.
            Using fs As New FileStream(newFile,
                                    FileMode.OpenOrCreate,
                                    FileAccess.Write)

            fs.Write(buffer,
                    0,
                    offset)

            rs.Close()
            fs.Close()
            End Using
            End Using

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function
    Private Sub cbosubcatname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbosubcatname.SelectedIndexChanged
        proctofetch_subcategoryscore()
    End Sub
    ''' <summary>
    ''' Loads the selected subcategory's scores with op 28, using the category in cbomaincat1name
    ''' and the subcategory in cbosubcatname, and hands the reply to fill_subcatscore. Reply "1" or
    ''' no network leave the boxes as they were; an exception leaves the reply empty, so the boxes
    ''' are cleared.
    ''' </summary>
    Private Sub proctofetch_subcategoryscore()
        Dim strop As String = "28"
        Dim strsubcategoryscore As String = ""
        Dim strcatname As String = ""
        strcatname = cbomaincat1name.Text
        Dim strsubcat As String = ""
        strsubcat = cbosubcatname.Text
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strcatname & "&subcategory=" & strsubcat
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strsubcategoryscore = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()

                If serverresponse = "1" Then

                    Exit Sub

                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try

        fill_subcatscore(strsubcategoryscore)
    End Sub
    ''' <summary>
    ''' Same layout as fill_catscore: fields 1, 2 and 3 hold max, pass and must-pass.
    ''' inteditsubcatmaxscore keeps the loaded max for validate_subcategory_score.
    ''' </summary>
    Private Sub fill_subcatscore(ByVal strsubcatscore As String)
        Dim strarray() As String
        Dim i As Integer
        i = 0
        inteditsubcatpassscore = 0
        inteditsubcatmaxscore = 0
        txtesubcatmaxscore.Text = ""
        txtesubcatpassscore.Text = ""

        chkesubcatmustpass.CheckState = CheckState.Unchecked
        If strsubcatscore <> "" Then
            strarray = Split(strsubcatscore, "#")
            If UBound(strarray) > 0 Then
                txtesubcatmaxscore.Text = strarray(1)
                inteditsubcatmaxscore = Val(txtesubcatmaxscore.Text)
                txtesubcatpassscore.Text = strarray(2)
                inteditsubcatpassscore = Val(txtesubcatpassscore.Text)
                Dim intmustpass As Integer
                intmustpass = strarray(3)
                If intmustpass = 1 Then
                    chkesubcatmustpass.CheckState = CheckState.Checked
                Else
                    chkesubcatmustpass.CheckState = CheckState.Unchecked
                End If

            End If


        End If
    End Sub

    ''' <summary>
    ''' Asks with op 26 whether category scores exist. Reply "0" leaves the total as the caller
    ''' reset it; "1" downloads CategoryScores.xml and adds its scores onto the totals. Any other
    ''' reply, or no network, also leaves the total unchanged.
    ''' </summary>
    Private Sub functo_ret_totalcatscore()
        Dim strop As String = "26"
        Dim strcategoryscore As String = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strcategoryscore = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "0" Then

                    Exit Sub

                ElseIf serverresponse = "1" Then
                    fetch_categoryscorefromxmlfile()

                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' With the totals unread, the total is taken as the exam max so that no larger max
            ' score passes the total check.
            inttotcatmaxscore = intadminmaxscore
        End Try

    End Sub
    ''' <summary>
    ''' Builds the folder name as proctoead_maxscorefrom_adminconf does and downloads
    ''' CategoryScores.xml after deleting the local copy. For each CategoryList/Category element the
    ''' third and fourth children (indexes 2 and 3) are the max and pass scores, added onto the
    ''' totals. Example: two categories with max 30 and 40 raise inttotcatmaxscore from 0 to 70. A
    ''' failed download adds nothing.
    ''' </summary>
    Private Sub fetch_categoryscorefromxmlfile()
        Dim serverfile As String = ""
        Dim localfile As String = ""
        Dim filename As String = ""
        If gstrmode = "1" Then
            filename = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then
            filename = "User" & gstradminid & "_" & gfoldername
        End If
        serverfile = gserverurl & "/" & filename & "/CategoryScores.xml"
        localfile = App_path() & "\CategoryScores.xml"
        Dim catmaxscore As Integer
        Dim catpassscore As Integer
        Dim appPath2 As String = App_path() & "/"
        If checkfor_fileexists(localfile) = True Then procto_delete_file(localfile)

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(serverfile, localfile) = True Then
                Dim xmldoc As XmlDocument
                Dim node As XmlNode
                xmldoc = New XmlDocument
                xmldoc.XmlResolver = Nothing
                xmldoc.Load(localfile)
                Dim xmlnodelist As XmlNodeList

                xmlnodelist = xmldoc.SelectNodes("CategoryList/Category")
                For Each node In xmlnodelist
                    catmaxscore = node.ChildNodes.Item(2).InnerText
                    catpassscore = node.ChildNodes.Item(3).InnerText

                    inttotcatmaxscore = inttotcatmaxscore + catmaxscore
                    inttotcatpassscore = inttotcatpassscore + catpassscore
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Subcategory version of functo_ret_totalcatscore with op 27; the category name is trimmed
    ''' before it is sent. Reply "1" triggers the XML sum, and an exception sets the subcategory
    ''' total to the exam max, so in butaddsubcat_Click any positive new max then fails the total
    ''' check.
    ''' </summary>
    Private Sub functo_ret_totalsubcatscore(ByVal strmaincatname As String)
        Dim strop As String = "27"
        strmaincatname = Trim(strmaincatname)
        Dim strsubcategoryscore As String = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim sendreq As System.Net.HttpWebRequest
                Dim serverreqstream As IO.Stream = Nothing
                Dim url As New Uri(gserverurl + "/AuthorExamOperations.php")
                sendreq = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)

                Dim postData As String = ""
                postData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strmaincatname
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                sendreq.Method = "POST"
                sendreq.ContentType = "application/x-www-form-urlencoded"
                Dim serverdatastream As IO.Stream = sendreq.GetRequestStream()
                serverdatastream.Write(data, 0, data.Length)
                serverdatastream.Close()
                Dim serverreply As System.Net.WebResponse = sendreq.GetResponse()
                serverdatastream = serverreply.GetResponseStream()
                Dim reader As New IO.StreamReader(serverdatastream)
                Dim serverresponse As String = reader.ReadToEnd()
                strsubcategoryscore = serverresponse
                reader.Close()
                serverdatastream.Close()
                serverreply.Close()
                If serverresponse = "0" Then

                    Exit Sub

                ElseIf serverresponse = "1" Then

                    fetch_subcategoryscorefromxmlfile()
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            inttotsubcatmaxscore = intadminmaxscore
        End Try


    End Sub
    ''' <summary>
    ''' Downloads SubCategoryScores.xml and sums the third and fourth children of every
    ''' SubCategoryList/SubCategory element; the node list is not filtered by category, so the sum
    ''' covers every subcategory the file holds.
    ''' </summary>
    Private Sub fetch_subcategoryscorefromxmlfile()
        Dim serverfile As String = ""
        Dim localfile As String = ""
        Dim filename As String = ""
        If gstrmode = "1" Then
            filename = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then
            filename = "User" & gstradminid & "_" & gfoldername
        End If
        serverfile = gserverurl & "/" & filename & "/SubCategoryScores.xml"
        localfile = App_path() & "\SubCategoryScores.xml"
        Dim subcatmaxscore As Integer
        Dim subcatpassscore As Integer
        Dim appPath2 As String = App_path() & "/"
        If checkfor_fileexists(localfile) = True Then procto_delete_file(localfile)

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(serverfile, localfile) = True Then
                Dim xmldoc As XmlDocument
                Dim node As XmlNode
                xmldoc = New XmlDocument
                xmldoc.XmlResolver = Nothing
                xmldoc.Load(localfile)
                Dim xmlnodelist As XmlNodeList

                xmlnodelist = xmldoc.SelectNodes("SubCategoryList/SubCategory")
                For Each node In xmlnodelist
                    subcatmaxscore = node.ChildNodes.Item(2).InnerText
                    subcatpassscore = node.ChildNodes.Item(3).InnerText

                    inttotsubcatmaxscore = inttotsubcatmaxscore + subcatmaxscore
                    inttotsubcatpassscore = inttotsubcatpassscore + subcatpassscore
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digit filter for the category edit boxes, with the same rule as the add boxes and its own
    ''' message title.
    ''' </summary>
    Private Sub txteditcatmaxscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txteditcatmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "invalid category max score")

        Else
        End If
    End Sub

    Private Sub txteditcatpassscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txteditcatpassscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "invalid category pass score")

        Else
        End If
    End Sub

    Private Sub txtesubcatpassscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtesubcatpassscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "invalid sub category pass score")

        Else
        End If
    End Sub

    Private Sub txtesubcatmaxscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtesubcatmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "invalid sub category max score")

        Else
        End If
    End Sub


End Class
