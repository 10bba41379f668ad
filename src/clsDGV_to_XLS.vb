''' <summary>
''' Writes a grid's column headers and rows to the first sheet of an Excel workbook.
''' </summary>
Public Class clsDGV_to_XLS

    ''' <summary>
    ''' Nothing as xlWorkbook means a new workbook in a new Excel. The Exit button, read as Cancel,
    ''' stops the export.
    ''' </summary>
    Public Sub WriteDataGridViewToXLS_COM(ByVal dgv As DataGridView, ByVal xlWorkbook As Object)
        Dim xlApp As Object
        Dim xlSheet As Object
        Try
            If xlWorkbook Is Nothing Then
                xlApp = CreateObject("Excel.Application")
                xlApp.Visible = True
                xlWorkbook = xlApp.Workbooks.Add
            End If
            xlSheet = xlWorkbook.Worksheets(1)
            For iColumn As Integer = 0 To dgv.Columns.Count - 1
                xlSheet.Cells(1, iColumn + 1).Value = dgv.Columns(iColumn).HeaderText
            Next
            For iRow As Integer = 0 To dgv.Rows.Count - 1
                Application.DoEvents()
                If Form1.btnExit.Text = "Exit" Then Exit For
                For iColumn As Integer = 0 To dgv.Columns.Count - 1
                    xlSheet.Cells(iRow + 2, iColumn + 1).Value = dgv.Rows(iRow).Cells(iColumn).Value
                Next
            Next
        Catch ex As Exception
            Base.clsError.FormatErrorText(ex, "Export to Excel")
        End Try
    End Sub

End Class
