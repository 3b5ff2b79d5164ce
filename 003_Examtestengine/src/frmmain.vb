Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Text.RegularExpressions

Public Class frmmain
    'this is starting launch form for  procot

    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'get db utility get config utility module active ..get open to app config 
        'from data file
        call main()

        procto_exec_exam()

    End Sub
    Private Sub procto_exec_exam()
        Dim strexamname As String = ""
        Dim cnt As Integer

        strexamname = Command()
        ' Keywords are checked in a fixed order (examprop, results, examconf, sync), and the first
        ' one found as the last word decides which form opens.
        cnt = If((" " & strexamname.Trim()).EndsWith(" examprop"), strexamname.LastIndexOf("examprop"), -1)

        If (cnt > -1) Then
            'get exam name is the first argument
            gstrexampath = strexamname.Substring(0, Math.Max(cnt - 1, 0))
            ' Every branch sets up the server settings first, then the database and migration, and
            ' only then opens its form.
            proctocheckfor_userconfigureddatabase()
            procto_accdatabase()
            proc_to_datamigration()
            Dim myform As New frmexamproperties
            myform.Show()
            Me.dispose(false)
            Exit Sub

        End If
        'check if command line string has been passed for results
        'procto_getstudentresults" with exam name
        'this will direct user 
        cnt = If((" " & strexamname.Trim()).EndsWith(" results"), strexamname.LastIndexOf("results"), -1)
        If (cnt > -1) Then
            gstrexampath = strexamname.Substring(0, Math.Max(cnt - 1, 0))
            proctocheckfor_userconfigureddatabase()
            procto_accdatabase()
            proc_to_datamigration()
            Dim myform As New frmresultslogin
            myform.Show()
            Me.dispose(false)
            Exit Sub

        End If
        cnt = If((" " & strexamname.Trim()).EndsWith(" examconf"), strexamname.LastIndexOf("examconf"), -1)
        If (cnt > -1) Then
            gstrexampath = strexamname.Substring(0, Math.Max(cnt - 1, 0))
            proctocheckfor_userconfigureddatabase()
            procto_accdatabase()
            proc_to_datamigration()
            'here onlly if user used -examconfiguration to launch configuration
            'tool got admin access 
            If (gstrexampath = "Demo_Ellerix_06-04-21") Then
                ' Only this exact exam path opens configuration directly, with no supervisor
                ' password and no network check.
                Dim myform As New frmexamconf("")
                myform.Show()
                Me.dispose(false)
            Else
                'check for net connected before upgrade
                If (NetworkInterface.GetIsNetworkAvailable()) Then
                    ' Sync uses the same supervisor password form and differs only in the argument
                    ' it passes.
                    Dim myform As New frmsupervisorpassword("e")
                    myform.Show()
                    Me.dispose(false)
                Else
                    ' Without a network this form stays open and no other form is shown.
                    MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                End If
            End If

            Exit Sub

        End If

        'Check for net connected before upgrade

        cnt = If((" " & strexamname.Trim()).EndsWith(" sync"), strexamname.LastIndexOf("sync"), -1)
        If (cnt > -1) Then
            gstrexampath = strexamname.Substring(0, Math.Max(cnt - 1, 0))
            proctocheckfor_userconfigureddatabase()
            procto_accdatabase()
            proc_to_datamigration()

            If (NetworkInterface.GetIsNetworkAvailable()) Then
                Dim myform As New frmsupervisorpassword("u")
                myform.Show()
                Me.dispose(false)
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
            End If

            Exit Sub

        End If


        ' With no keyword, the whole command line is taken as the exam path.
        gstrexampath = strexamname
        proctocheckfor_userconfigureddatabase()

        procto_accdatabase()
        proc_to_datamigration()
        check_passfileexists()

    End Sub
    Private Sub check_passfileexists()
        Dim passfstrname As String
        passfstrname = "exampass.enc"

        Dim path As String
        Dim strpass As String


        path = App_path() & "\" & passfstrname

        If (File.Exists(path)) Then

            strpass = File.ReadAllText(path)
            'get rid of space
            strpass = Me.remove_spaces(strpass)
            ' Text that is not valid Base64 throws a FormatException, which is not caught here.
            strpass = Me.base64Decode(strpass)


            Dim myform As New frmexportpass(strpass)
            myform.Show()
            Me.dispose(false)

        Else
            Dim myform As New frmuserlogin
            myform.Show()
            Me.dispose(false)

        End If

    End Sub
    ''' <summary>
    ''' Decodes Base64 to UTF-8 text, so "aGk=" gives "hi". An empty input gives an empty string.
    ''' </summary>
    Public Function base64Decode(ByVal sData As String) As String
        Dim encoder As New System.Text.UTF8Encoding
        Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder
        Dim todecodeByte As Byte() = Convert.FromBase64String(sData)
        Dim charCount As Integer = utf8Decode.GetCharCount(todecodeByte, 0, todecodeByte.Length)
        Dim decodedChar(charCount - 1) As Char
        utf8Decode.GetChars(todecodeByte, 0, todecodeByte.Length, decodedChar, 0)
        Dim result As New String(decodedChar)
        Return result

    End Function
    Private Function remove_spaces(ByVal strtmppass As String) As String
        Dim strpass As String
        'remove spcae
        strpass = Regex.Replace(strtmppass, "\s", "")
        Return strpass
    End Function
    Private Sub procto_fetch_form()
        Dim strexamname As String = ""
        Dim cnt As Integer
        Dim strarray() As String


        strexamname = Command()

        ' Split with no delimiter splits on spaces. An empty command line gives one element, so
        ' UBound is 0.
        strarray = Split(strexamname)
        'check code to launch form for usersown login for user prefrene setting


        If UBound(strarray) > 0 Then
            ' Any underscore makes the whole command line the exam path.
            cnt = InStr(strexamname, "_")
            If cnt > 0 Then
                'exam path is the destination for form 
                gstrexampath = strexamname
                procto_accdatabase()
                Dim myform As New frmsingleuser
                myform.Show()
                Me.dispose(false)
            Else
                gstrexampath = strarray(0)
                procto_accdatabase()

                If UBound(strarray) = 1 Then
                    Select Case strarray(1)
                        Case "results"
                            Dim myform As New frmcandresults
                            myform.Show()
                            Me.dispose(false)

                        Case "examconf"

                        Case "examprop"
                            Dim myform As New frmexamproperties
                            myform.Show()
                            Me.dispose(false)
                    End Select
                End If
            End If
        Else
            gstrexampath = strexamname
            procto_accdatabase()
            Dim myform As New frmsingleuser
            myform.Show()
            Me.dispose(false)

        End If
    End Sub
    Private Sub procto_calldll()
    End Sub

    ''' <summary>
    ''' The server URL is cleared first so that it comes only from this read or from the default.
    ''' </summary>
    Private Sub proctocheckfor_userconfigureddatabase()

        'this function will decide whether the trainer or candidate has define
        'a serverurl to run db update 

        gserverurl = ""
        'if the config file does not give a server then set global var to default db values 
        If (check_configfileexists) Then

            If gserverurl = "" Then
                procto_setdefaultserver()

            Else
            End If
        Else
            procto_setdefaultserver()

        End If

    End Sub
    ''' <summary>
    ''' Returns True whenever the file exists, even if it is empty. The caller then falls back to
    ''' the default because the URL stays empty.
    ''' </summary>
    Private Function check_configfileexists() As Boolean
        'this function will check config file exists and read the
        'server settings from it

        Dim strconfig As String

        strconfig = "config.inc"
        Dim fstream As System.IO.FileStream
        Dim reader As System.IO.StreamReader
        Dim strfileinfo As String
        Dim strarraycontact(0) As String


        'check if the  require file are present in the current 

        Dim path As String
        path = App_path() & "\" & strconfig

        If (File.Exists(path)) Then

            fstream = New FileStream(path, FileMode.Open, FileAccess.Read)
            reader = New StreamReader(fstream)
            Try


            'now retriev info from file


            'check for end of file
            Do While reader.Peek() <> -1
                strfileinfo = reader.ReadLine
                strfileinfo = Trim(strfileinfo)
                strfileinfo = base64Decode(strfileinfo)

                ' Each line is stored and the array is grown afterwards, so it always ends with
                ' one empty slot. With N lines, UBound is N.
                strarraycontact(UBound(strarraycontact)) = strfileinfo
                ReDim Preserve strarraycontact(UBound(strarraycontact) + 1)


            Loop

            Finally
                reader.Close()
            End Try
            If (UBound(strarraycontact) > 3) Then
                gstrserusername = strarraycontact(1)
                gstrserpasswd = strarraycontact(2)
                gserverurl = strarraycontact(4)


            End If




            check_configfileexists = True
        Else
            check_configfileexists = False
            gstrserusername = ""
            gstrserpasswd = ""
            gserverurl = ""
        End If


    End Function
End Class
