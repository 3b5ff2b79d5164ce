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

    <Fact>
    Public Sub DeletingTheSecondOfTwoResultsDeletesThatOne()
        Dim strfirst As String = SaveUnansweredResult("SeedDelete")
        Threading.Thread.Sleep(1100)
        Dim frmg As New frmgrade
        frmg.Show()
        Application.DoEvents()
        Invoke(frmg, "saveres_tofile")
        frmg.Dispose()
        'both under one index, as results synced from another machine can be
        Dim strsecond As String = CStr(Scalar("select FileName from ResultsBrief where [Index]=2"))
        Exec("update ResultsBrief set [Index]=1")
        modcon.gintcid = 1
        Dim frms As New frmsavedres
        frms.Show()
        Application.DoEvents()
        Dim dg As DataGridView = frms.Controls.Find("dgsavedres", True)(0)
        dg.CurrentCell = dg.Rows(1).Cells(0)
        dg.ClearSelection()
        dg.Rows(1).Selected = True
        'Delete asks first (a message box, answered Yes here)
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(f)
                                                                                                                                           f.DialogResult = DialogResult.Yes
                                                                                                                                           f.Close()
                                                                                                                                       End Sub)
        tmr.Start()
        CType(frms.Controls.Find("butdelete", True)(0), Button).PerformClick()
        tmr.Dispose()
        frms.Dispose()
        Dim strresults As String = IO.Path.Combine(CStr(modcon.App_path()), "results")
        Assert.Equal(strfirst, CStr(Scalar("select FileName from ResultsBrief")))
        Assert.True(IO.File.Exists(IO.Path.Combine(strresults, strfirst)))
        Assert.False(IO.File.Exists(IO.Path.Combine(strresults, strsecond)))
    End Sub

    <Fact>
    Public Sub ReopenedResultKeepsTheVerdictItWasSavedWith()
        SaveUnansweredResult("SeedReopen")
        Assert.Equal("Fail", CStr(Scalar("select Result from ResultsBrief")))
        'the pass percentage is lowered afterwards: 0 % would pass now
        Exec("update AdminConfig set PassPercentage=0")
        modcon.gintcid = CInt(Scalar("select [Index] from ResultsBrief"))
        Dim frms As New frmsavedres
        frms.Show()
        Application.DoEvents()
        Invoke(frms, "view_suserdet")
        Application.DoEvents()
        Dim frmg As frmgrade = Application.OpenForms.OfType(Of frmgrade)().Last()
        Dim strshown As String = frmg.Controls.Find("lblresult", True)(0).Text
        frmg.Dispose()
        modcon.gblnResOpen = False
        Assert.Equal("Fail", strshown)
    End Sub

    <Fact>
    Public Sub ResultAnalysisCaptionStandsOverItsFirstGroup()
        SaveUnansweredResult("SeedCaptions")
        modcon.gintcid = CInt(Scalar("select [Index] from ResultsBrief"))
        Dim frms As New frmsavedres
        frms.Show()
        Application.DoEvents()
        Dim dg As DataGridView = frms.Controls.Find("datagridresanalysis", True)(0)
        'the caption band (top third of the header) over "# Qs", the first column of "Correctly answered Qs"
        Dim r As Rectangle = dg.GetCellDisplayRectangle(1, -1, True)
        Dim intink As Integer = 0
        Using bmp As New Bitmap(dg.Width, dg.Height)
            dg.DrawToBitmap(bmp, New Rectangle(0, 0, dg.Width, dg.Height))
            For x As Integer = r.Left + 3 To r.Right - 3
                For y As Integer = r.Top + 2 To r.Top + r.Height \ 3 - 2
                    If bmp.GetPixel(x, y).R < 100 Then intink += 1
                Next
            Next
        End Using
        frms.Dispose()
        Assert.True(intink > 0)
    End Sub

End Class
