' The version the dashboard shows ("Version 2.0.0") and the update check compares with Author.xml.
<Assembly: Reflection.AssemblyVersion("2.0.0.0")>

''' <summary>
''' The program's start: frmstarttrial opens first (its Load registers the licence through
''' Modcon.main and checks the trial registration). The forms hand over to each other by showing
''' the next one and disposing or hiding themselves, so the message loop is not tied to one form:
''' it runs until the code calls Application.Exit, or until no window of the program is left.
''' </summary>
Friend Class StartUp
    <STAThread()>
    Shared Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' Many requests leave their response open (an early Exit, or a next form opened before the
        ' Close); Mono keeps such connections counted until they are closed, and with the default
        ' limit of two per host the next request to the server would wait for ever.
        Net.ServicePointManager.DefaultConnectionLimit = 1000
        Dim frm As New frmstarttrial
        frm.Show()
        Application.Run(New StartUpContext)
    End Sub

    ''' <summary>Ends the loop once no open, visible form remains.</summary>
    Private Class StartUpContext
        Inherits ApplicationContext
        WithEvents tmrcheck As New Timer With {.Interval = 500, .Enabled = True}

        Private Sub tmrcheck_Tick(sender As Object, e As EventArgs) Handles tmrcheck.Tick
            If Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible AndAlso Not f.IsDisposed) Then
                tmrcheck.Enabled = False
                ExitThread()
            End If
        End Sub
    End Class
End Class
