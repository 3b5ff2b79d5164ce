' Checks candidate rows read from a spreadsheet sheet, and brings a chosen import file, plus any
' profile pictures a CSV lists, into an import_candidates folder under the application path.
' opendialog picks and copies the file and returns its bare name. validateData takes an already
' loaded DataTable and drops blank rows. It then requires nine named columns and fills the shared
' arrays strcanduseridarr1 and strcandemailidarr1, which the duplicate checks read. Only after
' that does it run the per-field validators row by row, building one message text. validateData
' resets those arrays on every call, so each sheet's duplicate checks see only its own rows.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmaddexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string when every row passes; otherwise it returns the sheet name, a
    ''' newline, and one line per failed check. For a blank sheet or missing columns it returns
    ''' early with a single message instead.
    ''' </summary>
    Private Function validateData(ByVal dtsheetone As DataTable, ByVal currentwrksheetname As String) As String

        Dim strErrorInfo As String = ""
        Dim strSlNo, strstdname, strclass, struserid, stremailid, strpasswd, stremailid2, struserid2, stremailid1, struserid1 As String
        Dim struserid3, stremailid3 As String
        Dim struserid4, stremailid4 As String
        Dim strprofpic, strerrmsg As String
        Dim struserid22, stremailid22 As String

        Dim strsec As String
        Dim strsubsec As String

        ' Both arrays start with one empty slot. That slot is filled and a new empty one is added
        ' per value, so the last element is always an unused slot.
        ReDim strcandemailidarr1(0)
        ReDim strcanduseridarr1(0)

        ' Drops the last character of the sheet name, e.g. "Candidates$" becomes "Candidates". The
        ' name needs at least one character, because a length of minus one is not accepted by
        ' Strings.Left.
        currentwrksheetname = Strings.Left(currentwrksheetname, Len(currentwrksheetname) - 1)

        ' Blank rows are removed before the count, so a sheet holding only blank rows reports "No
        ' Data Found.".
        proctodelete_blankrowsfromdatatable(dtsheetone)

        If dtsheetone.Rows.Count = 0 Then
            strErrorInfo = "No Data Found."
            Return currentwrksheetname + Environment.NewLine + strErrorInfo
        End If

        Dim blcolmnreturn As Boolean

        blcolmnreturn = validatecolumninfo(dtsheetone)

        If blcolmnreturn = False Then
            strErrorInfo = "Unable to import from " & (currentwrksheetname) + "invalid excel file format or sheet Is empty.,please check" & Environment.NewLine
            Return (currentwrksheetname + Environment.NewLine + strErrorInfo)
        End If

        ' First pass, collecting every non-blank UserId and EmailId so the second pass can spot
        ' repeats across the whole sheet, not just earlier rows.
        For Each dw As DataRow In dtsheetone.Rows
            struserid22 = IIf(IsDBNull(dw.Item("UserId")), "", dw.Item("UserId"))
            If struserid22 = "" Then
            Else
                strcanduseridarr1(UBound(strcanduseridarr1)) = struserid22
                ReDim Preserve strcanduseridarr1(UBound(strcanduseridarr1) + 1)
            End If

            stremailid22 = IIf(IsDBNull(dw.Item("EmailId")), "", dw.Item("EmailId"))
            If stremailid22 = "" Then
            Else
                strcandemailidarr1(UBound(strcandemailidarr1)) = stremailid22
                ReDim Preserve strcandemailidarr1(UBound(strcandemailidarr1) + 1)
            End If

        Next

        ' Second pass. Every failing check appends its own line, so one row can produce several
        ' messages, and all rows are checked even after a failure.
        For Each dw As DataRow In dtsheetone.Rows
            strSlNo = IIf(IsDBNull(dw.Item("Slno")), "", dw.Item("Slno"))
            strstdname = IIf(IsDBNull(dw.Item("Name")), "", dw.Item("Name"))
            strclass = IIf(IsDBNull(dw.Item("ClassName")), "", dw.Item("ClassName"))
            stremailid2 = IIf(IsDBNull(dw.Item("EmailId")), "", dw.Item("EmailId"))
            strsec = IIf(IsDBNull(dw.Item("SectionName")), "", dw.Item("SectionName"))
            strsubsec = IIf(IsDBNull(dw.Item("GroupName")), "", dw.Item("GroupName"))

            ' A blank Slno also fails validate_slno, which returns False for an empty string, so
            ' it yields two lines.
            If strSlNo = "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " Slno cannot be blank" + Environment.NewLine
            End If

            If validate_slno(strSlNo) = False Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " Invalid Slno, only numeric" + Environment.NewLine

            End If

            strerrmsg = validate_candidatename(strstdname)
            If strerrmsg <> "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
            End If

            strerrmsg = validate_groupname(strclass, "class")
            If strerrmsg <> "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
            End If

            strerrmsg = validate_groupname(strsec, "section")
            If strerrmsg <> "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
            End If

            strerrmsg = validate_groupname(strsubsec, "subsec")
            If strerrmsg <> "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
            End If

            ' UserId is optional: a blank value skips both the format check and the duplicate
            ' check.
            struserid = IIf(IsDBNull(dw.Item("UserId")), "", dw.Item("UserId"))
            If struserid = "" Then
            Else
                strerrmsg = validate_userid(struserid)
                If strerrmsg <> "" Then
                    strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
                End If
                ' Each row in a duplicated pair reports this, so two equal ids give two identical
                ' lines, without a serial number.
                If check_useridsame(struserid) Then
                    strErrorInfo = strErrorInfo + "Srl No.: Two user ids cannot be same please check" + Environment.NewLine
                End If
            End If

            strerrmsg = validate_emailid(stremailid2)
            If strerrmsg <> "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
            End If

            ' Blank emails never enter the collected array, so a blank email gets only the "cannot
            ' be blank" message, not a duplicate one.
            If check_emailidsame(stremailid2) Then
                strErrorInfo = strErrorInfo + "Srl No.: Two email-ids cannot be same please check" + Environment.NewLine
            End If

            strpasswd = IIf(IsDBNull(dw.Item("Password")), "", dw.Item("Password"))
            strerrmsg = validate_password(strpasswd)

            If strerrmsg <> "" Then
                strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " " + strerrmsg + Environment.NewLine
            End If

            strprofpic = IIf(IsDBNull(dw.Item("ProfilePic")), "", dw.Item("ProfilePic"))
            ' A relative path here is resolved by File.Exists against the process's current
            ' directory, not the sheet's folder.
            If strprofpic <> "" Then
                If File.Exists(strprofpic) = False Then
                    strErrorInfo = strErrorInfo + "Srl No.: " + strSlNo + " Invalid profile pic path or file doesn't exist " + Environment.NewLine
                End If
            End If

        Next
        ' The sheet name is prefixed only when something failed, keeping the empty-string result
        ' that signals success.
        If strErrorInfo <> "" Then
            strErrorInfo = (currentwrksheetname) + Environment.NewLine + strErrorInfo
        End If


        Return strErrorInfo

    End Function

    ''' <summary>
    ''' Deletes rows whose Name, GroupName, EmailId and Password are all null or empty; a row with
    ''' only Slno or ClassName filled is still treated as blank. AcceptChanges commits the removals
    ''' so Rows.Count reflects them.
    ''' </summary>
    Private Sub proctodelete_blankrowsfromdatatable(ByVal dtques As DataTable)
        Dim drr As DataRow()
        Dim dr1 As DataRow
        drr = dtques.Select("isnull(Name,'')='' and isnull(GroupName,'')='' and isnull(EmailId,'')='' and isnull(Password,'')=''")
        For Each dr1 In drr
            dtques.Rows.Remove(dr1)
        Next
        dtques.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Counts case-insensitive matches among the collected ids, skipping the trailing empty slot.
    ''' The id being checked is itself in the array, so a count above one means a repeat: with ids
    ''' "a1" and "A1", checking "a1" counts 2 and returns True.
    ''' </summary>
    Private Function check_useridsame(ByVal struserid As String) As Boolean

        Dim blret As Boolean = False
        Dim ii As Int32
        Dim struserid1 As String
        Dim tmpcount As Int32
        For ii = 0 To UBound(strcanduseridarr1) - 1
            struserid1 = strcanduseridarr1(ii)
            If UCase(struserid1) = UCase(struserid) Then
                tmpcount = tmpcount + 1
            End If
        Next
        If tmpcount > 1 Then
            blret = True
        End If
        Return blret

    End Function

    ''' <summary>
    ''' Same counting rule as check_useridsame, applied to the collected email ids.
    ''' </summary>
    Private Function check_emailidsame(ByVal stremailid As String) As Boolean

        Dim blret As Boolean = False
        Dim ii As Int32
        Dim stremailid1 As String
        Dim tmpcount As Int32

        For ii = 0 To UBound(strcandemailidarr1) - 1
            stremailid1 = strcandemailidarr1(ii)
            If UCase(stremailid1) = UCase(stremailid) Then
                tmpcount = tmpcount + 1
            End If
        Next
        If tmpcount > 1 Then
            blret = True
        End If
        Return blret

    End Function

    ''' <summary>
    ''' Searches strcandemailidarr, not the per-sheet strcandemailidarr1. It stops at the first
    ''' case-insensitive match and, like the other checks, leaves out the array's last element.
    ''' </summary>
    Private Function check_candidateemaild_alreadyexists(ByVal stremailid As String) As Boolean

        Dim blret As Boolean = False
        Dim ii As Int32
        Dim stremailid1 As String

        For ii = 0 To UBound(strcandemailidarr) - 1
            stremailid1 = strcandemailidarr(ii)
            If UCase(stremailid1) = UCase(stremailid) Then
                blret = True
                Exit For
            End If
        Next
        Return blret

    End Function
    ''' <summary>
    ''' Searches strcanduseridarr the same way, returning True on the first case-insensitive match.
    ''' </summary>
    Private Function check_userid_alreadyexists(ByVal struserid As String) As Boolean

        Dim blret As Boolean = False
        Dim ii As Int32
        Dim struserid1 As String

        For ii = 0 To UBound(strcanduseridarr) - 1
            struserid1 = strcanduseridarr(ii)
            If UCase(struserid1) = UCase(struserid) Then
                blret = True
                Exit For
            End If
        Next
        Return blret

    End Function

    ''' <summary>
    ''' Length is counted in characters: "abc12" (5) and a 16-character password both fail, while 6
    ''' through 15 pass.
    ''' </summary>
    Private Function validate_password(ByVal strpasswd As String) As String

        If strpasswd = "" Then
            Return "Password cannot be blank"
        End If

        Dim slen As Int32
        slen = Len(strpasswd)

        If slen < 6 Then
            Return "Password length should be between 6 To 15 characters."
        ElseIf slen > 15 Then
            Return "Password length should be between 6 To 15 characters."
        End If

        Return ""

    End Function
    Private Function validate_emailid(ByVal stremailid As String) As String

        If stremailid = "" Then
            Return "Email Id cannot be blank"
        End If

        If IsValidEmail(stremailid) = False Then
            Return "Please check the email id , Invalid Email id"
        End If

        Return ""

    End Function
    Private Function IsValidEmail(ByVal Email As String) As Boolean

        If IsAlphaNum(Email) = True Then

            Dim i, x, X1, X2, X3, X4, X5 As Integer

            '-----------Seek Invalid Characters

            i = InStr(1, Email, " ", vbTextCompare)
            x = InStrRev(Email, "@", , vbTextCompare)
            X1 = InStr(1, Email, "@", vbTextCompare)
            X2 = InStr(1, Email, "@.", vbTextCompare)
            X3 = InStr(1, Email, ".@", vbTextCompare)
            X4 = InStr(X1 + 2, Email, ".", vbTextCompare)
            X5 = InStr(X1 + 2, Email, "..", vbTextCompare)
            ' x differs from X1 when a second '@' exists, because InStrRev finds the last one and
            ' InStr the first.
            If X2 > 0 Or X3 > 0 Or x <> X1 Or i > 0 _
               Or X1 = 0 Or X4 = 0 Or X5 > 0 _
                    Or Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            Else
                IsValidEmail = True
            End If

            '-----------Seek Invalid Characters End

        Else
            IsValidEmail = False

        End If

    End Function
    ''' <summary>
    ''' The Like pattern matches when any character lies outside the allowed set, so Not gives True
    ''' only if all characters are allowed; an empty string returns True.
    ''' </summary>
    Private Function IsAlphaNum(ByVal sString As String) As Boolean

        '-------Uses Pattern Matching for Invalid Characters
        If Not sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = True
        Else
            IsAlphaNum = False
        End If

        '-------Uses Pattern Matching for Invalid Characters End

    End Function

    ''' <summary>
    ''' An empty id returns no error; callers decide whether blank is allowed. The character check
    ''' comes first, so an id with bad characters and over 15 characters reports only the character
    ''' error.
    ''' </summary>
    Private Function validate_userid(ByVal struserid As String) As String
        If struserid <> "" Then
            If IsAlphaNum2(struserid) = False Then
                Return "Enter valid user-id , alphanumeric characters, hyphen, underscore Is allowed"
            End If
        End If

        If Len(struserid) > 15 Then
            Return "Userid cannot be more than 15 characters"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Same technique as IsAlphaNum without '.' and '@'; the '-' at the end of the bracket list is
    ''' taken literally.
    ''' </summary>
    Private Function IsAlphaNum2(ByVal sString As String) As Boolean

        '-------Uses Pattern Matching for Invalid Characters
        If Not sString Like "*[!0-9A-Za-z_-]*" Then
            IsAlphaNum2 = True
        Else
            IsAlphaNum2 = False
        End If

        '-------Uses Pattern Matching for Invalid Characters End

    End Function

    ''' <summary>
    ''' Blank names, bad characters, and names over 25 characters each return their own message,
    ''' checked in that order.
    ''' </summary>
    Private Function validate_candidatename(ByVal strcandname As String) As String
        If strcandname <> "" Then
            If validate_candidate_name(strcandname) = False Then
                Return "Enter valid candidate name, alphanumeric character And space Is allowed"
            End If
            If Len(strcandname) <= 0 Then
                Return "Candidate name cannot be blank"
            End If
            If Len(strcandname) > 25 Then
                Return "Candidate name cannot be more than 25 characters"
            End If
        Else
            Return "Candidate Name cannot be blank"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Walks the string by reading its first character and then cutting it off, accepting ASCII
    ''' digits (48-57), upper case (65-90), lower case (97-122) and space (32). And binds tighter
    ''' than Or, so each range pair is grouped as written. For an empty string the loop never runs
    ''' and the result is False.
    ''' </summary>
    Private Function validate_candidate_name(ByVal strtmpvalue As String) As Boolean

        Dim retvalue As Boolean = False

        Dim ichar As Int32
        Dim istrlentmp As String
        Dim istraschar As Int32

        Dim strtmp As String
        Dim isvalid As Boolean
        strtmp = strtmpvalue
        For ichar = 1 To Len(strtmpvalue)
            istrlentmp = Strings.Left(strtmp, 1)
            istraschar = Asc(istrlentmp)
            If istraschar >= 48 And istraschar <= 57 Or istraschar >= 65 And _
            istraschar <= 90 Or istraschar >= 97 And istraschar <= 122 Or _
            istraschar = 32 Then
                isvalid = True
            Else
                isvalid = False
                Exit For
            End If
            strtmp = Strings.Right(strtmp, Len(strtmp) - 1)
        Next

        retvalue = False
        If isvalid = True Then
            retvalue = True
        End If

        Return retvalue

    End Function

    ''' <summary>
    ''' A blank value gives "Group Name cannot be blank" whatever the kind, even for class or
    ''' section. An invalid value whose kind is not "class", "section" or "subsec" falls through and
    ''' returns an empty string.
    ''' </summary>
    Private Function validate_groupname(ByVal strgrpname As String, ByVal strstat As String) As String

        If strgrpname <> "" Then
            If check_groupname_alphanumeric(strgrpname) = False Then
                If strstat = "class" Then
                    Return "Enter valid class name, alphanumeric character, hyphen And Space() allowed And cannot be more than 15 characters"
                End If
                If strstat = "section" Then
                    Return "Enter valid section name, alphanumeric character, hyphen And Space() allowed And cannot be more than 15 characters"
                End If
                If strstat = "subsec" Then
                    Return "Enter valid group name, alphanumeric character, hyphen And Space() allowed And cannot be more than 15 characters"
                End If
            End If

        Else
            Return "Group Name cannot be blank"
        End If
        Return ""

    End Function
    ''' <summary>
    ''' Uses the same first-character walk as validate_candidate_name, additionally allowing the
    ''' hyphen (45).
    ''' </summary>
    Private Function check_groupname_alphanumeric(ByVal strgrpname As String) As Boolean
        Dim retvalue As Boolean

        Dim ichar As Int32
        Dim istrlentmp As String
        Dim istraschar As Int32
        Dim isvalid As Boolean

        Dim strtmp As String
        strtmp = strgrpname
        retvalue = False
        For ichar = 1 To Len(strgrpname)
            istrlentmp = Strings.Left(strtmp, 1)
            istraschar = Asc(istrlentmp)
            If istraschar >= 48 And istraschar <= 57 Or istraschar >= 65 And _
                istraschar <= 90 Or istraschar >= 97 And istraschar <= 122 Or _
                istraschar = 45 Or istraschar = 32 Then
                isvalid = True
            Else
                isvalid = False
                Exit For
            End If
            strtmp = Strings.Right(strtmp, Len(strtmp) - 1)
        Next


        retvalue = False
        ' The length is enforced here, not in the character loop: "Grade-10 A" (10) passes, while
        ' a valid 16-character name fails.
        If Len(strgrpname) > 0 And Len(strgrpname) <= 15 And isvalid = True Then
            retvalue = True
        End If

        Return retvalue

    End Function

    ''' <summary>
    ''' Digits only; "12" gives True, "12a" stops at 'a' with False, and an empty string gives False
    ''' because the loop never sets the flag.
    ''' </summary>
    Private Function validate_slno(ByVal strslno As String) As Boolean
        Dim retvalue As Boolean = False

        Dim ichar As Int32
        Dim istrlentmp As String
        Dim istraschar As Int32

        Dim strtmp As String

        strtmp = strslno

        For ichar = 1 To Len(strslno)
            istrlentmp = Strings.Left(strtmp, 1)
            istraschar = Asc(istrlentmp)
            If istraschar >= 48 And istraschar <= 57 Then
                retvalue = True
            Else
                retvalue = False
                Exit For
            End If
            strtmp = Strings.Right(strtmp, Len(strtmp) - 1)
        Next

        Return retvalue

    End Function
    ''' <summary>
    ''' All nine columns must be present; extra columns are ignored, and the first missing one ends
    ''' the search.
    ''' </summary>
    Private Function validatecolumninfo(ByVal dtquestiondtls As DataTable) As Boolean

        Dim arrstring As String()

        arrstring = {"Slno", "Name", "UserId", "EmailId", "Password", "ProfilePic", "ClassName", "SectionName", "GroupName"}

        Dim itmp As Boolean = True

        For Each tmpstr In arrstring
            If dtquestiondtls.Columns.Contains(tmpstr) = False Then
                itmp = False
                Exit For
            End If
        Next

        Return itmp
    End Function

    ''' <summary>
    ''' Returns the selected file's bare name after copying it into import_candidates. It returns
    ''' Nothing when the dialog is cancelled, the reserved sample name is chosen, or the user
    ''' declines to replace an existing copy, so callers must handle Nothing.
    ''' </summary>
    Private Function opendialog() As String

        Dim fd As New OpenFileDialog()
        Dim strFileName As String

        Dim fnameonly, fpathonly As String

        fpathonly = ""

        If Directory.Exists(App_path() & "\import_candidates") = False Then
            Directory.CreateDirectory(App_path() & "\import_candidates")
        End If

        fd.Filter = "Excel File|*.xlsx;*.xls;*.csv"
        fd.DefaultExt = ".xls"
        fd.InitialDirectory = App_path()

        Dim strFullPath As String
        Dim strfiletocopyname As String


        Dim sExt As String

        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then

            strFullPath = fd.FileName
            fpathonly = fd.FileName

            'extract only file  name from the selected filename
            fpathonly = Path.GetFileName(strFullPath)
            strFileName = Path.GetFileName(strFullPath)

            sExt = System.IO.Path.GetExtension(fpathonly)

            ' The name is compared exactly, so a differently cased spelling of the sample file
            ' name is not caught.
            If fpathonly = "SampleCandExcelfile.xls" Then
                MsgBox("Cannot import, file with this name already exist give a different name")
                Exit Function
            End If

            strfiletocopyname = App_path() & "\import_candidates\" & fpathonly
            ' When the chosen file already sits in import_candidates, no replace prompt is shown;
            ' the copy routine then leaves the existing file in place.
            If strFullPath = strfiletocopyname Then
                copy_thefiles_toapppath(strFullPath, strFileName)
            Else
                If File.Exists(App_path() & "\import_candidates\" & fpathonly) Then
                    If MsgBox("File with this name already exist do you want to replace?", vbYesNo) = vbYes Then
                        copy_thefiles_toapppath(strFullPath, strFileName)
                    Else
                        Exit Function
                    End If
                Else
                    copy_thefiles_toapppath(strFullPath, strFileName)
                End If


            End If

        Else
            Exit Function
        End If

        ' Only CSV imports bring their profile pictures along; for Excel files the picture paths
        ' stay as written.
        If sExt = ".csv" Then
            copyfilesfromfoldertoanotherfolder(strFullPath)
        End If

        Return fpathonly

    End Function
    ''' <summary>
    ''' Reads the CSV through the Jet text driver, which treats the folder as the data source and
    ''' the file name as the table, using the first line as headers. For each row naming a
    ''' ProfilePic, it copies that picture from the CSV's folder into import_candidates. The table
    ''' needs a ProfilePic column, or reading the row item fails.
    ''' </summary>
    Private Sub copyfilesfromfoldertoanotherfolder(ByVal strfilepath As String)

        Dim dt As New DataTable
        Dim strprofpic As String
        Dim strconnstring As String
        Dim strinputfile As String

        Dim fpath As String = strfilepath

        ' From here strfilepath holds the CSV's folder, which serves as the source for each
        ' picture path.
        strfilepath = Path.GetDirectoryName(strfilepath)

        strinputfile = Path.GetFullPath(fpath)

        Dim filename As String = Path.GetFileName(strinputfile)
        Dim directory As String = Path.GetDirectoryName(strinputfile)
        strconnstring = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" + directory & "\" & """;Extended Properties=""text;HDR=YES;FMT=Delimited"""
        Dim sqlstring As String = "SELECT * FROM [" & filename & "]"

        Dim da As New OleDbDataAdapter(sqlstring, strconnstring)

        da.Fill(dt)
        da.Dispose()

        ' A picture is copied only if its relative path stays inside both the source folder and
        ' import_candidates. "pics\a.jpg" qualifies, while "..\a.jpg" or an absolute "C:\a.jpg"
        ' (which Path.Combine keeps as is) is skipped.
        For Each dw As DataRow In dt.Rows
            strprofpic = IIf(IsDBNull(dw.Item("ProfilePic")), "", dw.Item("ProfilePic"))
            If strprofpic = "" Then
            ElseIf IsPathInsideFolder(strfilepath, strprofpic) = False OrElse IsPathInsideFolder(App_path() & "\import_candidates", strprofpic) = False Then
            Else
                If File.Exists((strfilepath + "\" + strprofpic)) = True Then
                    ' An existing picture in import_candidates is kept, never overwritten.
                    If File.Exists((App_path() & "\import_candidates\" & strprofpic)) = False Then
                        System.IO.File.Copy(strfilepath + "\" + strprofpic, App_path() & "\import_candidates\" & strprofpic)
                    End If
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Resolves strrelative against strbase, collapsing any "..", and checks the result still
    ''' starts with the base folder, ignoring case. For base "C:\app\imp", "..\x.jpg" resolves to
    ''' "C:\app\x.jpg" and returns False. Any exception from a malformed path returns False.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal strbase As String, ByVal strrelative As String) As Boolean
        Try
            ' The appended separator stops a sibling like "C:\app\imports" from passing as inside
            ' "C:\app\imp".
            Dim strbasefull As String = Path.GetFullPath(strbase).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(Path.Combine(strbasefull, strrelative))
            Return strfull.StartsWith(strbasefull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies strfilename into import_candidates under the name strfilename1. The existing
    ''' destination is deleted first because File.Copy without an overwrite flag refuses an existing
    ''' target.
    ''' </summary>
    Private Sub copy_thefiles_toapppath(ByVal strfilename As String, ByVal strfilename1 As String)

        Dim strdestfile As String = App_path() & "\import_candidates\" & strfilename1
        ' Source and destination are compared with slashes unified, but case-sensitively. When
        ' they match, the file is never copied onto itself, and a copy happens only if the
        ' destination is absent.
        If strdestfile.Replace("\", "/") = strfilename.Replace("\", "/") Then
            If File.Exists(App_path() & "\import_candidates\" & strfilename1) = False Then
                System.IO.File.Copy(strfilename, strdestfile)
            End If
        Else
            If File.Exists(App_path() & "\import_candidates\" & strfilename1) Then
                File.Delete(App_path() & "\import_candidates\" & strfilename1)
            End If
            System.IO.File.Copy(strfilename, strdestfile)
        End If
    End Sub

    ''' <summary>
    ''' Same copy rules as copy_thefiles_toapppath, but the destination is the application folder
    ''' itself rather than import_candidates.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)

        Dim strdestfile As String = App_path() & "\" & strfilename1
        If strdestfile.Replace("\", "/") = strfilename.Replace("\", "/") Then
            If File.Exists(App_path() & "\" & strfilename1) = False Then
                System.IO.File.Copy(strfilename, strdestfile)
            End If
        Else
            If File.Exists(App_path() & "\" & strfilename1) Then
                File.Delete(App_path() & "\" & strfilename1)
            End If
            System.IO.File.Copy(strfilename, strdestfile)
        End If
    End Sub

End Class
