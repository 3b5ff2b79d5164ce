Imports Examtestengine
Imports Xunit

''' <summary>Closing the grade screen and saving, listing, deleting and reopening results, on the seed exam (same collection and helpers as EngineTests).</summary>
Partial Public Class EngineTests

    ''' <summary>The grade screen of an unanswered exam (0 %, Fail at the seed's pass percentage of 50), saved once.</summary>
    Private Shared Function SaveUnansweredResult(ByVal strfolder As String) As String
        StartExam(strfolder)
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        Invoke(frmg, "saveres_tofile")
        frmg.Dispose()
        Return CStr(Scalar("select FileName from ResultsBrief order by [Index] desc"))
    End Function

    <Fact>
    Public Sub MultiUserResultIsSavedWhereItsIndexIsCounted()
        StartExam("SeedMuser")
        modcon.gblnmuser = True
        Try
            Dim frmg As New frmgrade
            frmg.Show()
            Application.DoEvents()
            Invoke(frmg, "saveres_tofile")
            frmg.Dispose()
            Assert.Equal(1, CInt(Scalar("select count(*) from Muser_ResultsBrief where [Index]=1")))
        Finally
            modcon.gblnmuser = False
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheGradeScreenTakesItsWindowAway()
        StartExam("SeedGradeClose")
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        CType(frmg.Controls.Find("butclose", True)(0), Button).PerformClick()
        Application.DoEvents()
        Dim blnshown As Boolean = frmg.Visible
        Application.OpenForms.OfType(Of frmmode)().ToList().ForEach(Sub(f) f.Dispose())
        Assert.False(blnshown)
    End Sub

End Class
