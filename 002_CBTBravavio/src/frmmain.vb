Imports System.IO

Public Class frmmain
    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Called before procto_exec_content, so whatever it prepares in Modcon exists before the
        ' server settings, database steps and next form use it.
        Modcon.main()

        procto_exec_content()

    End Sub

    Private Sub procto_exec_content()
        ' A folder typed in quotes (it holds a space) reaches Command() with its quotes on Mono.
        gstrexampath = Trim(Command()).Trim(""""c)


        ' Server settings are loaded first. check_passfileexists runs last because it shows the
        ' next form and disposes this one.
        proctocheckfor_userconfigureddatabase()

        procto_accdatabase()
        proc_to_datamigration()
        check_passfileexists()

    End Sub
    ''' <summary>
    ''' Checks for the reader first. Then, if notespass.enc sits beside the application, its text is
    ''' decoded and handed to ContentPassForm; otherwise frmuserlogin opens. Either way this form is
    ''' disposed once the next one is shown.
    ''' </summary>
    Private Sub check_passfileexists()
        Dim wincode As Integer = 0

        Dim strfilename As String = "notespass.enc"

        Dim strretrunpath As String

        strretrunpath = Modcon.App_path() & "\" & strfilename


        If checkforadobereader_toopenthemanual() = False Then
            MsgBox("Acrobat Reader is not installed")
            ' Yes opens the download page through explorer.exe and exits the application. No
            ' disposes this form but still falls through to the file check below, so the next form
            ' opens anyway.
            If MsgBox("Do you want to install?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                MsgBox("Please install 32 bit Adobe Acrobat reader DC, Application is compatible with 32 bit Adobe Acrobat reader")
                wincode = Shell("explorer.exe http://get.adobe.com/reader/", AppWinStyle.NormalFocus, False)
                System.Windows.Forms.Application.Exit()
                Exit Sub

            Else
                Me.Dispose(False)
            End If
        End If

        If System.IO.File.Exists(strretrunpath) Then
            Dim strreadtext As String = ""

            strreadtext = System.IO.File.ReadAllText(strretrunpath)
            ' All whitespace, line breaks included, is removed so the base64 decode sees one
            ' continuous string.
            strreadtext = remove_spaces(strreadtext)

            strreadtext = Modcon.base64Decode(strreadtext)

            Dim opencntpassfrm As New ContentPassForm(strreadtext)
            opencntpassfrm.Show()
            Me.Dispose(False)


        Else
            Dim openloginfrm As New frmuserlogin()

            openloginfrm.Show()
            Me.Dispose(False)


        End If


    End Sub
    Private Function remove_spaces(ByVal strtmppass As String) As String

        ' \s matches spaces, tabs, carriage returns and line feeds anywhere, so "ab c" followed by
        ' a line break becomes "abc".
        strtmppass = System.Text.RegularExpressions.Regex.Replace(strtmppass, "\s", "")

        remove_spaces = strtmppass

    End Function

    Private Sub proctocheckfor_userconfigureddatabase()

        ' Cleared first so a url survives only if check_configfileexists read one. A missing file,
        ' or a file that yields no url, both end in procto_setdefaultserver.
        gserverurl = ""

        If check_configfileexists() = True Then
            If gserverurl <> "" Then
            Else
                procto_setdefaultserver()
            End If
        Else
            'not exists
            procto_setdefaultserver()

        End If


    End Sub
    Private Function check_configfileexists() As Boolean
        Dim strfilename As String = "config.inc"
        Dim strreadline As String
        ' Starts with one empty slot. Each line fills the last slot and then grows the array by
        ' one, so after n lines UBound equals n and the final slot stays unfilled.
        Dim strconfigarr() As String = New String(0) {}

        Dim strretrunpath As String

        strretrunpath = Modcon.App_path() & "\" & strfilename

        If System.IO.File.Exists(strretrunpath) Then

            Dim projtfile As FileStream = New FileStream(strretrunpath, FileMode.Open, FileAccess.Read)
            Dim filer As StreamReader = New StreamReader(projtfile)

            While (filer.Peek() <> -1)
                strreadline = filer.ReadLine()
                strreadline = Trim(strreadline)
                ' Each line is trimmed and base64-decoded on its own, so every line of config.inc
                ' holds one encoded value.
                strreadline = Modcon.base64Decode(strreadline)
                strconfigarr(UBound(strconfigarr)) = strreadline
                ReDim Preserve strconfigarr(UBound(strconfigarr) + 1)
            End While

            filer.Close()

            ' UBound > 3 means at least four lines were read. Indices 1, 2 and 4 (the second,
            ' third and fifth lines) are used. With exactly four lines, index 4 is the unfilled
            ' trailing slot, so no url is obtained.
            If UBound(strconfigarr) > 3 Then

                Modcon.gstrserusername = strconfigarr(1)
                Modcon.gstrserpasswd = strconfigarr(2)
                Modcon.gserverurl = strconfigarr(4)
            End If
            ' True whenever the file exists, whatever its content; the caller checks the url
            ' separately.
            check_configfileexists = True

        Else
            check_configfileexists = False
            gstrserusername = ""
            Modcon.gstrserpasswd = ""
            gserverurl = ""
        End If


    End Function
    ''' <summary>
    ''' Three registry checks run in order, and the first to succeed returns True. They are an
    ''' InstallPath subkey under any version key of this vendor path, the same scan under a second
    ''' path in checkforadobereader, then an App Paths entry in check_adobe_other.
    ''' </summary>
    Private Function checkforadobereader_toopenthemanual() As Boolean
        Dim regKey, regkey1, regkey2 As Microsoft.Win32.RegistryKey
        Dim intvercompare As Integer = 0
        Dim struserassignedvalue As String = ""

        Dim flgfound As Boolean = False

        checkforadobereader_toopenthemanual = False
        regkey1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software").OpenSubKey("Adobe")

        If regkey1 IsNot Nothing Then
            regkey2 = regkey1.OpenSubKey("Adobe Acrobat")

            If regkey2 IsNot Nothing Then

                Dim arrsubkeysnames As String() = regkey2.GetSubKeyNames()

                For Each subkeyname As String In arrsubkeysnames
                    struserassignedvalue = subkeyname
                    ' A version key counts only if it has an InstallPath subkey. One such key
                    ' anywhere in the list is enough, and the value read from it does not affect
                    ' the result.
                    regKey = regkey2.OpenSubKey(subkeyname & "\InstallPath", False)
                    If regKey IsNot Nothing Then

                        Dim strkeyvalue As String = CStr(regKey.GetValue(""))
                        flgfound = True
                        regKey.Close()

                    End If

                Next
                regkey2.Close()
                regkey1.Close()
            Else
                flgfound = False
            End If
        Else
            flgfound = False
        End If

        If flgfound = True Then
            checkforadobereader_toopenthemanual = True
            Exit Function
        End If

        If checkforadobereader() = True Then
            checkforadobereader_toopenthemanual = True
            Exit Function
        End If

        If check_adobe_other() = True Then
            checkforadobereader_toopenthemanual = True
            Exit Function
        End If
        checkforadobereader_toopenthemanual = False

    End Function
    Private Function check_adobe_other() As Boolean
        check_adobe_other = False
        Dim regkey2 As Microsoft.Win32.RegistryKey
        ' SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths
        regkey2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe")
        If regkey2 IsNot Nothing Then
            Dim objac32 As Object
            ' The key's default value only has to exist; its content is not checked.
            objac32 = regkey2.GetValue("")

            If objac32 IsNot Nothing Then
                check_adobe_other = True
            End If
            regkey2.Close()

        End If

        If check_adobe_other = True Then
            check_adobe_other = True

        Else
            check_adobe_other = False

        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Same scan as the first check in checkforadobereader_toopenthemanual, but under a different
    ''' subkey of the vendor key. True as soon as any version key there has an InstallPath subkey.
    ''' </summary>
    Private Function checkforadobereader() As Boolean
        Dim regKey, regkey1, regkey2 As Microsoft.Win32.RegistryKey
        Dim struserassignedvalue As String = ""
        Dim flgfound As Boolean = False


        checkforadobereader = False
        regkey1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software").OpenSubKey("Adobe")
        If regkey1 IsNot Nothing Then
            regkey2 = regkey1.OpenSubKey("Acrobat Reader")

            If regkey2 IsNot Nothing Then

                Dim arrsubkeysnames As String() = regkey2.GetSubKeyNames()

                For Each subkeyname As String In arrsubkeysnames
                    struserassignedvalue = subkeyname
                    regKey = regkey2.OpenSubKey(subkeyname & "\InstallPath", False)
                    If regKey IsNot Nothing Then
                        Dim strkeyvalue As String = CStr(regKey.GetValue(""))
                        flgfound = True
                        regKey.Close()

                    End If

                Next
                regkey2.Close()
                regkey1.Close()
            Else
                flgfound = False
            End If
        Else
            flgfound = False
        End If
        If flgfound = True Then
            checkforadobereader = True
        Else
            checkforadobereader = False
        End If
        Exit Function


    End Function


End Class
