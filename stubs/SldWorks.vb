' Stand-in for SolidWorks, a CAD host program that can't be had here. It takes the late-bound calls
' that clsSW_LateBind makes, in the form the code writes them, and keeps one shared state in the
' process. The application can be made only while a process named SLDWORKS runs. The documents
' already open when the program first attaches are the paths in the environment variable
' SW_STANDIN_DOCUMENTS, separated by "|"; the first is the active one.
' A stand-in drawing (.slddrw) is plain text: each line "Sheet <name> <width> <height>" is a sheet
' (sizes in metres) and each line "Note <text>" a note on the sheet above it. Parts and assemblies
' may hold anything. Prints and converted files are plain text that say what was asked.

Namespace SwConst

    Public Enum swUserPreferenceIntegerValue_e
        swDxfVersion = 1
        swStepAP = 2
        swDxfOutputNoScale = 3
    End Enum

    Public Enum swUserPreferenceToggle_e
        swIGESComponentsIntoOneFile = 11
        swIGESExportAsWireframe = 12
        swIGESExportFreeCurves = 13
        swIGESExportSketchEntities = 14
        swIGESExportSolidAndSurface = 15
        swIGESHighTrimCurveAccuracy = 16
        swSTLBinaryFormat = 17
        swSTLDontTranslateToPositive = 18
        swSTLComponentsIntoOneFile = 19
        swSTLCheckForInterference = 20
    End Enum

    Public Enum swUserPreferenceDoubleValue_e
        swSTLDeviation = 21
        swSTLAngleTolerance = 22
    End Enum

    Public Enum swUserPreferenceStringValue_e
        swFileSaveAsCoordinateSystem = 31
    End Enum

    Public Enum swSaveAsOptions_e
        swSaveAsOptions_Silent = 1
    End Enum

End Namespace

<ProgId("SldWorks.Application")>
Public Class SldWorks
    Private Shared s_oDocuments As List(Of ModelDoc2)
    Private Shared s_oActiveDoc As ModelDoc2
    ' Each kind of preference (Integer, Toggle, Double) has its own numbers, so the key is kind and number.
    Private Shared s_oPreferences As New Dictionary(Of String, Object) From {
        {"Integer" & SwConst.swUserPreferenceIntegerValue_e.swStepAP, 214}, {"Toggle" & SwConst.swUserPreferenceToggle_e.swSTLBinaryFormat, True},
        {"Double" & SwConst.swUserPreferenceDoubleValue_e.swSTLDeviation, 0.01}, {"Double" & SwConst.swUserPreferenceDoubleValue_e.swSTLAngleTolerance, 10.0}}

    Public Property Visible As Boolean = True

    Public Sub New()
        ' In this stub, creation fails while no SLDWORKS process runs, whereas creating the real
        ' application through COM starts SolidWorks itself.
        If Process.GetProcessesByName("SLDWORKS").Length = 0 Then Throw New COMException("Cannot create ActiveX component.")
        If s_oDocuments Is Nothing Then
            s_oDocuments = New List(Of ModelDoc2)
            For Each sFile As String In Split(Environ("SW_STANDIN_DOCUMENTS"), "|")
                If sFile <> "" Then OpenDoc6(sFile, 0, 0, "", 0, 0)
            Next
            If s_oDocuments.Count > 0 Then s_oActiveDoc = s_oDocuments(0)
        End If
    End Sub

    Public ReadOnly Property ActiveDoc As Object
        Get
            Return s_oActiveDoc
        End Get
    End Property

    Private Function FindDoc(ByVal sName As String) As ModelDoc2
        For Each oDoc As ModelDoc2 In s_oDocuments
            If String.Equals(oDoc.GetPathName, sName, StringComparison.OrdinalIgnoreCase) Or String.Equals(oDoc.GetTitle, sName, StringComparison.OrdinalIgnoreCase) Then Return oDoc
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' This stub ignores Type, Options and Configuration and judges the kind only by the extension,
    ''' unlike SolidWorks, which uses Type to choose the document type to open.
    ''' </summary>
    Public Function OpenDoc6(ByVal FileName As String, ByVal Type As Integer, ByVal Options As Integer, ByVal Configuration As String,
                             ByRef Errors As Integer, ByRef Warnings As Integer) As Object
        Dim oDoc As ModelDoc2 = FindDoc(FileName)
        If oDoc Is Nothing Then
            If Not File.Exists(FileName) Or InStr(".sldprt.sldasm.slddrw", LCase(Path.GetExtension(FileName))) = 0 Or Path.GetExtension(FileName) = "" Then
                Errors = 2
                Return Nothing
            End If
            oDoc = New ModelDoc2(FileName)
            s_oDocuments.Add(oDoc)
        End If
        s_oActiveDoc = oDoc
        Return oDoc
    End Function

    Public Function ActivateDoc2(ByVal Name As String, ByVal Silent As Boolean, ByRef Errors As Integer) As Object
        Dim oDoc As ModelDoc2 = FindDoc(Name)
        If oDoc Is Nothing Then Errors = 1 Else s_oActiveDoc = oDoc
        Return oDoc
    End Function

    Public Sub CloseDoc(ByVal Name As String)
        s_oDocuments.Remove(FindDoc(Name))
        If Not s_oDocuments.Contains(s_oActiveDoc) Then s_oActiveDoc = If(s_oDocuments.Count > 0, s_oDocuments(0), Nothing)
    End Sub

    Public Function GetFirstDocument() As Object
        Return If(s_oDocuments.Count > 0, s_oDocuments(0), Nothing)
    End Function

    Friend Shared Function GetNextDocument(ByVal oDoc As ModelDoc2) As Object
        Dim i As Integer = s_oDocuments.IndexOf(oDoc)
        Return If(i >= 0 And i + 1 < s_oDocuments.Count, s_oDocuments(i + 1), Nothing)
    End Function

    Friend Shared Function Preference(ByVal sKind As String, ByVal iPreference As Integer, ByVal oDefault As Object) As Object
        Return If(s_oPreferences.ContainsKey(sKind & iPreference), s_oPreferences(sKind & iPreference), oDefault)
    End Function

    Public Function GetUserPreferenceIntegerValue(ByVal UserPreferenceValue As Integer) As Integer
        Return Preference("Integer", UserPreferenceValue, 0)
    End Function

    Public Function GetUserPreferenceToggle(ByVal UserPreferenceToggle As Integer) As Boolean
        Return Preference("Toggle", UserPreferenceToggle, False)
    End Function

    Public Function GetUserPreferenceDoubleValue(ByVal UserPreferenceValue As Integer) As Double
        Return Preference("Double", UserPreferenceValue, 0.0)
    End Function

    Public Function SetUserPreferenceIntegerValue(ByVal UserPreferenceValue As Integer, ByVal Value As Integer) As Boolean
        s_oPreferences("Integer" & UserPreferenceValue) = Value
        Return True
    End Function

    Public Function GetExportFileData(ByVal FileType As Integer) As Object
        Return New ExportPdfData
    End Function

End Class

<ProgId("SldWorks.Application.17")>
Public Class SldWorks2009
    Inherits SldWorks
End Class

Public Class ExportPdfData
    Public Property ExportAs3D As Boolean
End Class

Public Class ModelDoc2
    Private m_sPath As String
    Private m_oSheets As New List(Of Sheet)
    Friend m_oActiveSheet As Sheet
    Public ReadOnly PageSetup As New PageSetup
    Public ReadOnly Extension As ModelDocExtension
    Public Property Visible As Boolean = True

    Friend Sub New(ByVal sPath As String)
        m_sPath = sPath
        Extension = New ModelDocExtension(Me)
        If Not IsDrawing() Then Exit Sub
        For Each sLine As String In File.ReadAllLines(sPath)
            Dim s() As String = Split(Trim(sLine), " ", 2)
            If s(0) = "Sheet" Then
                Dim sSize() As String = Split(s(1), " ")
                m_oSheets.Add(New Sheet(Me, sSize(0), Val(sSize(1)), Val(sSize(2))))
            ElseIf s(0) = "Note" And m_oSheets.Count > 0 Then
                m_oSheets(m_oSheets.Count - 1).Notes.Add(New Note(m_oSheets(m_oSheets.Count - 1), If(s.Length > 1, s(1), "")))
            End If
        Next
        If m_oSheets.Count > 0 Then m_oActiveSheet = m_oSheets(0)
    End Sub

    Private Function IsDrawing() As Boolean
        Return LCase(Path.GetExtension(m_sPath)) = ".slddrw"
    End Function

    Public Function GetPathName() As String
        Return m_sPath
    End Function

    Public Function GetTitle() As String
        Return Path.GetFileName(m_sPath)
    End Function

    Public Function GetNext() As Object
        Return SldWorks.GetNextDocument(Me)
    End Function

    Public Function GetSheetNames() As Object
        Return m_oSheets.ConvertAll(Function(o) CObj(o.Name)).ToArray
    End Function

    Public Function GetSheetCount() As Integer
        Return m_oSheets.Count
    End Function

    Public Function GetCurrentSheet() As Object
        Return m_oActiveSheet
    End Function

    Public Function ActivateSheet(ByVal Name As String) As Boolean
        Dim oSheet As Sheet = m_oSheets.Find(Function(o) o.Name = Name)
        If oSheet IsNot Nothing Then m_oActiveSheet = oSheet
        Return oSheet IsNot Nothing
    End Function

    ''' <summary>
    ''' Only a drawing has views; in it each sheet stands as its own view.
    ''' </summary>
    Public Function GetFirstView() As Object
        If Not IsDrawing() Then Throw New MissingMemberException("GetFirstView")
        Return If(m_oSheets.Count > 0, m_oSheets(0), Nothing)
    End Function

    Friend Function GetNextSheet(ByVal oSheet As Sheet) As Object
        Dim i As Integer = m_oSheets.IndexOf(oSheet)
        Return If(i + 1 < m_oSheets.Count, m_oSheets(i + 1), Nothing)
    End Function

    ''' <summary>
    ''' Sheet number n prints sheet n, -1 the active sheet, and 0 or -2 all sheets.
    ''' </summary>
    Friend Function SheetsToPrint(ByVal iPageArray As Integer) As List(Of Sheet)
        If iPageArray = -1 Then Return New List(Of Sheet) From {m_oActiveSheet}
        If iPageArray > 0 Then Return m_oSheets.Skip(iPageArray - 1).Take(1).ToList
        Return m_oSheets
    End Function

    ''' <summary>
    ''' In this stub every string preference reads as empty, whatever is asked, while SolidWorks
    ''' returns the value stored in the document.
    ''' </summary>
    Public Function GetUserPreferenceStringValue(ByVal UserPreferenceValue As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' In this stub, parts and assemblies are not written at all yet still report success, whereas
    ''' SolidWorks saves every document type.
    ''' </summary>
    Public Function Save3(ByVal Options As Integer, ByRef Errors As Integer, ByRef Warnings As Integer) As Boolean
        If Not IsDrawing() Then Return True
        Dim oLines As New List(Of String)
        For Each oSheet As Sheet In m_oSheets
            oLines.Add("Sheet " & oSheet.Name & " " & Str(oSheet.Width).Trim & " " & Str(oSheet.Height).Trim)
            oLines.AddRange(oSheet.Notes.ConvertAll(Function(o) "Note " & o.GetText))
        Next
        File.WriteAllLines(m_sPath, oLines)
        Return True
    End Function

    Public Function SaveAs3(ByVal NewName As String, ByVal SaveAsVersion As Integer, ByVal Options As Integer) As Integer
        Return If(Extension.WriteConverted(NewName, Nothing), 0, 1)
    End Function

    Public Function SaveAs4(ByVal Name As String, ByVal Version As Integer, ByVal Options As Integer, ByRef Errors As Integer, ByRef Warnings As Integer) As Boolean
        Return Extension.WriteConverted(Name, Nothing)
    End Function

End Class

Public Class Sheet
    Private m_oDoc As ModelDoc2
    Friend Name As String
    Friend Width As Double
    Friend Height As Double
    Friend Notes As New List(Of Note)

    Friend Sub New(ByVal oDoc As ModelDoc2, ByVal sName As String, ByVal dWidth As Double, ByVal dHeight As Double)
        m_oDoc = oDoc
        Name = sName
        Width = dWidth
        Height = dHeight
    End Sub

    Public Function GetName() As String
        Return Name
    End Function

    ''' <summary>
    ''' This stub always returns the same number whatever the sheet, while in SolidWorks the return
    ''' value is the sheet's paper size.
    ''' </summary>
    Public Function GetSize(ByRef Width As Double, ByRef Height As Double) As Integer
        Width = Me.Width
        Height = Me.Height
        Return 12
    End Function

    ''' <summary>
    ''' Paper size, template, scale numerator and denominator, first angle, width and height.
    ''' </summary>
    Public Function GetProperties() As Object
        Return New Double() {12, 0, 1, 1, 0, Width, Height}
    End Function

    Public Function GetFirstNote() As Object
        Return If(Notes.Count > 0, Notes(0), Nothing)
    End Function

    Public Function GetNextView() As Object
        Return m_oDoc.GetNextSheet(Me)
    End Function

End Class

Public Class Note
    Private m_oSheet As Sheet
    Private m_sText As String

    Friend Sub New(ByVal oSheet As Sheet, ByVal sText As String)
        m_oSheet = oSheet
        m_sText = sText
    End Sub

    ''' <summary>
    ''' In this stub a note is never compound, while SolidWorks reports whether each note is.
    ''' </summary>
    Public ReadOnly Property IsCompoundNote As Boolean = False

    Public Function GetText() As String
        Return m_sText
    End Function

    Public Function SetText(ByVal Text As String) As Boolean
        m_sText = Text
        Return True
    End Function

    Public Function GetNext() As Object
        Dim i As Integer = m_oSheet.Notes.IndexOf(Me)
        Return If(i + 1 < m_oSheet.Notes.Count, m_oSheet.Notes(i + 1), Nothing)
    End Function

End Class

Public Class PageSetup
    Private m_iPrinterPaperSize As Integer
    Public Property Orientation As Integer = 1
    Public Property ScaleToFit As Boolean
    Public Property scale2 As Double = 100

    ' The paper size is read as PrinterPaperSize and set as PrinterPaperSize(x), as the code
    ' writes both. 0 is the size saved in the document: its sheet size.
    Public Function PrinterPaperSize() As Integer
        Return m_iPrinterPaperSize
    End Function

    Public Sub PrinterPaperSize(ByVal iPaperSize As Integer)
        m_iPrinterPaperSize = iPaperSize
    End Sub

End Class

Public Class ModelDocExtension
    Private m_oDoc As ModelDoc2

    Friend Sub New(ByVal oDoc As ModelDoc2)
        m_oDoc = oDoc
    End Sub

    ''' <summary>
    ''' Writes the plot text to PrintFileName, or with no file name sends it raw to the printer.
    ''' </summary>
    Public Sub PrintOut2(ByVal PageArray As Object, ByVal Copies As Integer, ByVal Collate As Boolean, ByVal Printer As String, ByVal PrintFileName As String)
        Dim oPageSetup As PageSetup = m_oDoc.PageSetup
        Dim sText As String = "PLOT " & m_oDoc.GetPathName & vbLf &
            "Sheets: " & String.Join(", ", m_oDoc.SheetsToPrint(CInt(PageArray)).ConvertAll(Function(o) o.Name)) & vbLf &
            "Copies: " & Copies & vbLf & "Printer: " & Printer & vbLf &
            "Orientation: " & If(oPageSetup.Orientation = 1, "Portrait", "Landscape") & vbLf &
            "Paper size: " & oPageSetup.PrinterPaperSize & vbLf &
            "Scale: " & If(oPageSetup.ScaleToFit, "to fit", oPageSetup.scale2 & "%") & vbLf &
            "END PLOT" & vbLf
        If PrintFileName <> "" Then
            File.WriteAllText(PrintFileName, sText)
        Else
            Dim sFile As String = Path.GetTempFileName
            File.WriteAllText(sFile, sText)
            ' Collate is ignored in this stub for both the printer and the file output, while
            ' SolidWorks applies it to the copies printed.
            Process.Start("lp", "-d """ & Printer & """ -n " & Copies & " -o raw """ & sFile & """").WaitForExit()
            File.Delete(sFile)
        End If
    End Sub

    Public Function SaveAs(ByVal Name As String, ByVal Version As Integer, ByVal Options As Integer, ByVal ExportData As Object,
                           ByRef Errors As Integer, ByRef Warnings As Integer) As Boolean
        Return WriteConverted(Name, ExportData)
    End Function

    ''' <summary>
    ''' Writes the converted file: its first line names the format and the source document. It
    ''' fails where the file can't be written, e.g. in a folder that does not exist.
    ''' </summary>
    Friend Function WriteConverted(ByVal sName As String, ByVal oExportData As ExportPdfData) As Boolean
        Dim sFormat As String = UCase(Mid(Path.GetExtension(sName), 2))
        Dim sText As String = sFormat & " of " & m_oDoc.GetPathName & vbLf
        If sFormat = "DWG" Or sFormat = "DXF" Then sText &= "Scale 1:1: " & (SldWorks.Preference("Integer", SwConst.swUserPreferenceIntegerValue_e.swDxfOutputNoScale, 0) = 1) & vbLf
        If oExportData IsNot Nothing Then sText &= "3D: " & oExportData.ExportAs3D & vbLf
        Try
            File.WriteAllText(sName, sText)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException Or TypeOf ex Is UnauthorizedAccessException
            Return False
        End Try
    End Function

End Class
