''' <summary>
''' Start of the paper-exam engine, as 004 calls it: IxlaNo "&lt;exam folder&gt; [presults|pprop|pconf]".
''' Like 003's frmmain it sets the exam folder, reads the server settings, opens and migrates the
''' exam database, then opens the form of the keyword; no keyword opens the candidate login.
''' The message loop runs without a main form and ends on the Application.Exit of the forms.
''' </summary>
Module modstart

    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Call modcon.main()
        Dim frm As Form = functo_startform(Command())
        frm.Show()
        Application.Run()
    End Sub

    ''' <summary>Sets the start state from the command line and returns the form to show.</summary>
    Public Function functo_startform(ByVal strcommand As String) As Form
        Dim strkeyword As String = ""
        strcommand = Trim(strcommand).Trim(""""c).Trim()
        Dim intspace As Integer = strcommand.LastIndexOf(" "c)
        If intspace > -1 Then
            strkeyword = strcommand.Substring(intspace + 1).ToLower()
        End If
        If strkeyword = "presults" Or strkeyword = "pprop" Or strkeyword = "pconf" Then
            gstrexampath = strcommand.Substring(0, intspace).Trim()
        Else
            strkeyword = ""
            gstrexampath = strcommand
        End If
        'server settings: the exam's config.inc, else the default server
        If check_configfileexists() = False OrElse gserverurl = "" Then
            Call procto_setdefaultserver()
        End If
        procto_accdatabase()
        proc_to_datamigration()
        Select Case strkeyword
            Case "presults"
                Return New frmresultslogin
            Case "pprop"
                Return New frmexampaperprop
            Case "pconf"
                Return New frmsupervisorpassword
            Case Else
                Return New frmcandlogin
        End Select
    End Function

End Module
