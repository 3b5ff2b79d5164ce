''' <summary>
''' Start of the exam engine, as 004 calls it: ExamSimulator "&lt;exam folder&gt; [examprop|results|examconf|sync]".
''' frmmain reads the command line in its Load and disposes itself; the message loop runs without a main
''' form and ends on the Application.Exit of the forms. (A class, so that its Main does not hide modcon.main.)
''' </summary>
Public NotInheritable Class modstart

    <STAThread()>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        ' GDI+ text: with Mono's GDI text the drag-and-drop labels, sized to their text, are drawn empty.
        Application.SetCompatibleTextRenderingDefault(True)
        AddHandler Application.Idle, AddressOf hide_disposedforms
        Dim frm As New frmmain
        frm.Show()
        Application.Run()
    End Sub

    ' Under Mono a form that calls Dispose(False) on itself stays on screen (and Hide on it waits forever): the
    ' forms seen open are kept here and, once disposed, moved off the screen.
    Private Shared ReadOnly mlstforms As New List(Of Form)

    Private Shared Sub hide_disposedforms(ByVal sender As Object, ByVal e As EventArgs)
        mlstforms.AddRange(Application.OpenForms.Cast(Of Form)().Except(mlstforms).ToList())
        For Each f As Form In mlstforms.Where(Function(x) x.IsDisposed AndAlso x.Left <> -20000).ToList()
            f.Location = New Point(-20000, -20000)
        Next
    End Sub

End Class
