' Stand-in for Microsoft Excel, a host program that can't be had here, under the ProgId
' "Excel.Application". Excel "is running" when the environment variable EXCEL_STANDIN_DIR names an
' existing folder: the .xlsx files in it are the open workbooks. Workbooks are read and written
' with ClosedXML; each change to a cell is saved to its file at once. Only the members that
' clsExcel and clsDGV_to_XLS call.
Imports ClosedXML.Excel

<ProgId("Excel.Application")>
Public Class ExcelApplication
    Public Property Visible As Boolean
    Public Property ScreenUpdating As Boolean
    Public Property DisplayAlerts As Boolean
    Public Property Interactive As Boolean

    Public Sub New()
        If Not Directory.Exists(Folder) Then Throw New COMException("Cannot create ActiveX component.")
    End Sub

    Friend Shared Function Folder() As String
        Return Environ("EXCEL_STANDIN_DIR")
    End Function

    Public ReadOnly Property Workbooks As ExcelWorkbooks
        Get
            Return New ExcelWorkbooks
        End Get
    End Property

End Class

Public Class ExcelWorkbooks
    Private m_sFiles() As String = Directory.GetFiles(ExcelApplication.Folder, "*.xlsx")

    Public ReadOnly Property Count As Integer
        Get
            Return m_sFiles.Length
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As ExcelWorkbook
        Get
            Return New ExcelWorkbook(m_sFiles(Index - 1))
        End Get
    End Property

    ''' <summary>
    ''' A new workbook is the first free BookN.xlsx in the folder, with one sheet.
    ''' </summary>
    Public Function Add() As ExcelWorkbook
        Dim i As Integer = 1
        Do While File.Exists(Path.Combine(ExcelApplication.Folder, "Book" & i & ".xlsx"))
            i += 1
        Loop
        Dim sFile As String = Path.Combine(ExcelApplication.Folder, "Book" & i & ".xlsx")
        Dim oBook As New XLWorkbook
        oBook.AddWorksheet("Sheet1")
        oBook.SaveAs(sFile)
        Return New ExcelWorkbook(sFile)
    End Function

End Class

Public Class ExcelWorkbook
    Private m_sFile As String
    Friend m_oBook As XLWorkbook

    Friend Sub New(ByVal sFile As String)
        m_sFile = sFile
        m_oBook = New XLWorkbook(sFile)
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return IO.Path.GetFileName(m_sFile)
        End Get
    End Property

    Public ReadOnly Property Path As String
        Get
            Return IO.Path.GetDirectoryName(m_sFile)
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As ExcelWorksheet
        Get
            For Each oSheet As IXLWorksheet In m_oBook.Worksheets
                If oSheet.TabActive Then Return New ExcelWorksheet(Me, oSheet)
            Next
            Return New ExcelWorksheet(Me, m_oBook.Worksheet(1))
        End Get
    End Property

    ''' <summary>
    ''' A sheet by its number, or by its name when a name is given.
    ''' </summary>
    Public ReadOnly Property Worksheets(ByVal Index As Object) As ExcelWorksheet
        Get
            If TypeOf Index Is String Then Return New ExcelWorksheet(Me, m_oBook.Worksheet(CStr(Index)))
            Return New ExcelWorksheet(Me, m_oBook.Worksheet(CInt(Index)))
        End Get
    End Property

End Class

Public Class ExcelWorksheet
    Friend m_oBook As ExcelWorkbook
    Private m_oSheet As IXLWorksheet

    Friend Sub New(ByVal oBook As ExcelWorkbook, ByVal oSheet As IXLWorksheet)
        m_oBook = oBook
        m_oSheet = oSheet
    End Sub

    ''' <summary>
    ''' The column is a number or letters, as Excel takes it.
    ''' </summary>
    Public ReadOnly Property Cells(ByVal Row As Integer, ByVal Column As Object) As ExcelRange
        Get
            If TypeOf Column Is String Then Return New ExcelRange(m_oBook, m_oSheet.Cell(Row, CStr(Column)))
            Return New ExcelRange(m_oBook, m_oSheet.Cell(Row, CInt(Column)))
        End Get
    End Property

End Class

Public Class ExcelRange
    Friend m_oBook As ExcelWorkbook
    Friend m_oCell As IXLCell

    Friend Sub New(ByVal oBook As ExcelWorkbook, ByVal oCell As IXLCell)
        m_oBook = oBook
        m_oCell = oCell
    End Sub

    Public Property Value As Object
        Get
            Return m_oCell.Value
        End Get
        Set(ByVal value As Object)
            m_oCell.Value = value
            m_oBook.m_oBook.Save()
        End Set
    End Property

    Public ReadOnly Property Interior As ExcelInterior
        Get
            Return New ExcelInterior(Me)
        End Get
    End Property

End Class

Public Class ExcelInterior
    Private m_oRange As ExcelRange

    Friend Sub New(ByVal oRange As ExcelRange)
        m_oRange = oRange
    End Sub

    Public WriteOnly Property ColorIndex As Integer
        Set(ByVal value As Integer)
            m_oRange.m_oCell.Style.Fill.BackgroundColor = XLColor.FromIndex(value)
            m_oRange.m_oBook.m_oBook.Save()
        End Set
    End Property

End Class
