''' <summary>
''' Lists the saved results of the logged-in candidate and lets them open one. On load it clears the
''' shared transaction-sheet filename and reads resultlist.xml from the application folder into a
''' DataTable. Each row whose UserName equals gstrcandemailid is copied into the grid, and that
''' row's result file name is stored in the Result cell's Tag. Double-clicking a row copies that Tag
''' into gstranssheetfilename, shows frmscoresheet and disposes this form. Closing the form by the
''' user logs the candidate out and exits the whole application.
''' </summary>
Public Class frmsaveres

    Dim dtresults As DataTable
    '==============================================================
    'Procdure   : Form Load
    'Purpose    : Load the Saved result xml file  in datatable to be displayed
    '==============================================================
    Private Sub frmsaveres_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'initializing the global transaction sheet variable as empty string
        gstranssheetfilename = ""
        procto_writexmltodatatable()
    End Sub

    Private Sub procto_writexmltodatatable()
        Dim ds As New DataSet()
        dtresults = New DataTable()

        dtresults.Rows.Clear()
        dgsavedres.Rows.Clear()

        ' If the file is missing or gives no tables, dtresults stays the new empty table, so the
        ' count check below sees zero rows instead of Nothing and the grid stays empty.
        If IO.File.Exists(App_path() & "\resultlist.xml") Then
            ds.ReadXml(App_path() & "\resultlist.xml")
            If ds.Tables.Count > 0 Then dtresults = ds.Tables(0)
        End If


        Dim strexamname, strsubtestname As String
        ' intslno starts at 0 and counts only matching rows, so it is the index of the grid row
        ' just added and, plus one, its serial number; for example, the third match goes to grid
        ' row 2 with serial 3.
        Dim intslno As Integer
        If dtresults.Rows.Count > 0 Then
            For Each datarow As DataRow In dtresults.Rows
                If datarow("UserName") = gstrcandemailid Then
                    'add a row in datagrid
                    dgsavedres.Rows.Add()
                    dgsavedres.Rows(intslno).Cells(0).Value = intslno + 1
                    dgsavedres.Rows(intslno).Cells(1).Value = datarow("CandidateName")
                    strexamname = datarow("ExamName")
                    strsubtestname = datarow("SubTestName")
                    ' "NA" means the exam has no subtest, so the exam name is shown instead.
                    If strsubtestname = "NA" Then
                        dgsavedres.Rows(intslno).Cells(2).Value = strexamname
                    Else
                        dgsavedres.Rows(intslno).Cells(2).Value = strsubtestname
                    End If
                    dgsavedres.Rows(intslno).Cells(3).Value = datarow("ExDate")
                    dgsavedres.Rows(intslno).Cells(4).Value = datarow("ExTime")
                    dgsavedres.Rows(intslno).Cells(5).Value = datarow("Score")
                    dgsavedres.Rows(intslno).Cells(6).Value = datarow("Percentage")
                    dgsavedres.Rows(intslno).Cells(7).Value = datarow("Result")
                    dgsavedres.Rows(intslno).Cells(7).Tag = datarow("FileName")             'Tagging the result file in the grid
                    intslno = intslno + 1
                End If
            Next

        End If
        'If no data is available, then keep the grid empty always
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmsaveres_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close logs out and exits; other close reasons just close this form.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                update_candidate_loggedout()            ' added 20160704
                Application.Exit()
        End Select
    End Sub


    Private Sub dgsavedres_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgsavedres.CellDoubleClick
        ' Clicks on the header row give a RowIndex of -1 and are ignored.
        If e.RowIndex < 0 OrElse dgsavedres.CurrentRow Is Nothing Then Exit Sub
        Dim intcurrowindex As Integer
        Dim strfilename As String
        intcurrowindex = dgsavedres.CurrentRow.Index
        ' Reads the file name that was tagged on column 7 during load.
        strfilename = dgsavedres.Rows(intcurrowindex).Cells(7).Tag

        'Share the result file through the global variable
        gstranssheetfilename = strfilename                              'strfilename will contain the response file 


        Dim nextform As frmscoresheet
        nextform = New frmscoresheet
        nextform.Show()
        Me.Dispose()
    End Sub
End Class
