''' <summary>
''' Works with the running Excel through late binding: it attaches to it, never starts it.
''' </summary>
Public Class clsExcel
    Private m_xlApp As Object
    Private m_xlWorkbook As Object
    Private m_xlSheet As Object

    Public Function ConnectToExcel(ByVal bVisible As Boolean, ByVal bScreenUpdating As Boolean, ByVal bDisplayAlerts As Boolean, ByVal bInteractive As Boolean) As RetVal
        Try
            m_xlApp = GetObject(, "Excel.Application")
            m_xlApp.Visible = bVisible
            m_xlApp.ScreenUpdating = bScreenUpdating
            m_xlApp.DisplayAlerts = bDisplayAlerts
            m_xlApp.Interactive = bInteractive
            Return RetVal.Success
        Catch ex As Exception
            Return RetVal.Failure
        End Try
    End Function

    Public Function GetAllWorkbooks() As Object()
        Dim xlWorkbooks As Object = m_xlApp.Workbooks
        Dim oWorkbooks(xlWorkbooks.Count - 1) As Object
        For i As Integer = 1 To xlWorkbooks.Count
            oWorkbooks(i - 1) = xlWorkbooks(i)
        Next
        Return oWorkbooks
    End Function

    ''' <summary>
    ''' Picks the open workbook of that file name, and its active sheet.
    ''' </summary>
    Public Function GetWorkbookAndActiveSheet(ByVal sFileName As String) As Boolean
        Dim xlWorkbook As Object
        For Each xlWorkbook In GetAllWorkbooks()
            If UCase(xlWorkbook.Name) = UCase(sFileName) Then
                m_xlWorkbook = xlWorkbook
                m_xlSheet = xlWorkbook.ActiveSheet
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Picks a sheet by its number, or by its name when one is given.
    ''' </summary>
    Public Function GetSheet(ByVal iNumber As Integer, ByVal sName As String) As Boolean
        Try
            If Len(sName) > 0 Then m_xlSheet = m_xlWorkbook.Worksheets(sName) Else m_xlSheet = m_xlWorkbook.Worksheets(iNumber)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes dt a one-column table of the cells of column sColumn (letters) from iStartRow down:
    ''' iRows cells, or to the first empty cell when iRows is 0.
    ''' </summary>
    Public Sub ReadColumn(ByVal sColumn As String, ByRef dt As DataTable, ByVal iStartRow As Integer, ByVal iRows As Integer)
        Dim iRow As Integer = iStartRow
        Dim sValue As String = CStr(m_xlSheet.Cells(iRow, sColumn).Value)
        dt = New DataTable
        dt.Columns.Add(sColumn, GetType(String))
        Do While IIf(iRows = 0, sValue <> "", iRow < iStartRow + iRows)
            dt.Rows.Add(sValue)
            iRow = iRow + 1
            sValue = CStr(m_xlSheet.Cells(iRow, sColumn).Value)
        Loop
    End Sub

    Public Sub ColorInterior(ByVal iRow As Integer, ByVal sColumn As String, ByVal iColorIndex As Integer)
        m_xlSheet.Cells(iRow, sColumn).Interior.ColorIndex = iColorIndex
    End Sub

End Class
