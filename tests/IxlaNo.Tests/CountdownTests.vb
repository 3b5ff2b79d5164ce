Imports IxlaNo
Imports Xunit

''' <summary>The countdown of the candidate login to a timed start (frmcandlogin), against the server stand-in.</summary>
<Collection("ui")>
Public Class CountdownTests
    Implements IDisposable

    <Fact>
    Public Sub Timed_start_counts_down_then_opens_the_exam_within_a_minute_of_its_start()
        Using mb As New MsgBoxes
            Dim name As String = "Timed" & Date.Now.Ticks
            Dim start As Date = Date.Now.AddMinutes(3)
            Seed.AddSchedule(name, start, Date.Now.AddHours(1)) ' kept in whole minutes
            Dim frm As Form = Seed.Start(extrasql:=RenameExam(name))
            frm.Show()
            Ctl(Of TextBox)(frm, "txtusername").Text = "asha@example.org"
            Ctl(Of TextBox)(frm, "txtpassword").Text = "secret1"
            Run(frm, "butenter_Click")
            Dim left As Double = (start.AddSeconds(-start.Second) - Date.Now).TotalSeconds
            Assert.True(Ctl(Of Control)(frm, "lbltime").Visible, mb.ToString())
            Dim ticks As Integer = 0 ' the form's timer ticks once a second
            Do While OpenForm(Of frmstartexam)() Is Nothing AndAlso ticks < 5 * 60
                Run(frm, "Timer1_Tick")
                ticks += 1
            Loop
            Assert.InRange(ticks, left - 1, left + 60)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
