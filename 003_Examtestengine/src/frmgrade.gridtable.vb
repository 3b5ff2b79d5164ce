''' <summary>
''' The category grid of the grade screen as a table for the grade-sheet PDF (frmscorereport).
''' </summary>
Partial Public Class frmgrade

    ''' <summary>One column a grid column (its header text), one row a grid row, the cells as shown;
    ''' with blnvisibleonly the hidden columns are left out.</summary>
    Private Function GetDataTable(ByVal dgv As DataGridView, ByVal blnvisibleonly As Boolean) As DataTable
        Dim dt As New DataTable
        Dim lstcols As New List(Of DataGridViewColumn)
        For Each col As DataGridViewColumn In dgv.Columns
            If col.Visible Or Not blnvisibleonly Then
                lstcols.Add(col)
                Dim strname As String = IIf(col.HeaderText = "", col.Name, col.HeaderText)
                While dt.Columns.Contains(strname)
                    strname = strname & " "
                End While
                dt.Columns.Add(strname, GetType(String))
            End If
        Next
        For Each row As DataGridViewRow In dgv.Rows
            If row.IsNewRow Then Continue For
            Dim dr As DataRow = dt.NewRow()
            For i As Integer = 0 To lstcols.Count - 1
                dr(i) = row.Cells(lstcols(i).Index).FormattedValue & ""
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

End Class
