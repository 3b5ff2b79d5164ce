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
        Dim frm As New frmmain
        frm.Show()
        Application.Run()
    End Sub

End Class
