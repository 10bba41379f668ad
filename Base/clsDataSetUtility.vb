Public Class clsDataSetUtility

    ''' <summary>
    ''' Copies a grid into a table: a column for each grid column, named as the column, and a row
    ''' for each grid row.
    ''' </summary>
    Public Shared Function DgvToDt(ByVal dgv As DataGridView) As DataTable
        Dim dt As New DataTable
        Dim oColumn As DataGridViewColumn
        Dim oRow As DataGridViewRow
        For Each oColumn In dgv.Columns
            dt.Columns.Add(oColumn.Name)
        Next
        For Each oRow In dgv.Rows
            If Not oRow.IsNewRow Then
                Dim oValues(dgv.Columns.Count - 1) As Object
                For Each oColumn In dgv.Columns
                    oValues(oColumn.Index) = oRow.Cells(oColumn.Index).Value
                Next
                dt.Rows.Add(oValues)
            End If
        Next
        Return dt
    End Function

End Class
