Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security
Imports System.Reflection
Imports System.Management
Imports System.Media
Imports System.Threading.Thread
Imports System.ComponentModel

''' <summary>
''' Wraps one late-bound SolidWorks application (m_swApp) and one current document (m_swModelDoc).
''' Most methods act on the current document, which is set by SetActiveModelDoc, OpenDoc,
''' ActivateDocByName or GetSetModelDoc.
''' </summary>
Public Class clsSW_LateBind
    ''' <summary>
    ''' Protected so derived classes share the same connection; it stays Nothing until a Get or
    ''' Create call succeeds.
    ''' </summary>
    Protected m_swApp As Object
    Private m_swModelDoc As Object
    Private m_iMediaSizeIndex As Integer
    ''' <summary>
    ''' The property is typed Object but stores an Integer, so a value that cannot convert to
    ''' Integer raises on Set. Print and PrintSheetBySheet pass it as the paper size when the
    ''' document's own size is not used.
    ''' </summary>
    Public Property iMediaSizeIndex() As Object
        Get
            Return m_iMediaSizeIndex
        End Get
        Set(value As Object)
            m_iMediaSizeIndex = value
        End Set
    End Property

    Public Function IsProcessRunning(ByVal sProcessName As String) As Integer
        'Check how many copies of a program are open, returns number of copies (0 if not running)
        Dim aProcessArray() As Process = System.Diagnostics.Process.GetProcessesByName(sProcessName)
        ' GetProcessesByName returns an empty array when nothing matches, and UBound of an empty
        ' array is -1, so the result is 0. Two running copies give UBound 1 and a result of 2.
        Return (UBound(aProcessArray)) + 1
    End Function

    Public Function GetSW_2013(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            ' GetObject with no path attaches to a running instance registered under this ProgID
            ' and raises when none is running. AcVisiblity is not used by any of the Get
            ' functions.
            m_swApp = GetObject(, "SldWorks.Application.21")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW_2012(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.20")
            Return True
        Catch ex As Exception
            Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Blanks, ex.ToString, "")
            Return False
        End Try
    End Function

    Public Function CreateSW_2012(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try

            ' On failure the same CreateObject is tried once more after logging; False is returned
            ' only when both attempts fail.
            m_swApp = CreateObject("SldWorks.Application.20")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Blanks, ex.ToString, "")
            Try
                m_swApp = CreateObject("SldWorks.Application.20")
                m_swApp.Visible = AcVisiblity
                Return True
            Catch ex1 As Exception
                Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Blanks, ex1.ToString, "")
                Return False
            End Try
        End Try
    End Function

    Public Function GetSW_2011(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.19")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateSW_2011(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            m_swApp = CreateObject("SldWorks.Application.19")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW_2010(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.18")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateSW_2010(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            m_swApp = CreateObject("SldWorks.Application.18")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW_2009(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.17")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateSW_2009(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            m_swApp = CreateObject("SldWorks.Application.17")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW_2008(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.16")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateSW_2008(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            m_swApp = CreateObject("SldWorks.Application.16")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW_2007(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.15")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateSW_2007(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            m_swApp = CreateObject("SldWorks.Application.15")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW_2006(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to an open copy of this version of SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        'Returns True if able to connect to SW, False if failed to connect to SW
        Try
            m_swApp = GetObject(, "SldWorks.Application.14")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateSW_2006(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            m_swApp = CreateObject("SldWorks.Application.14")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSW(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Connect to SW, initialise m_swApp value
        'NOTE Disable SWs "View Startup Process Dialog"
        Try
            ' The ProgID without a version number attaches to whichever SolidWorks version is
            ' registered as current.
            m_swApp = GetObject(, "SldWorks.Application")
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Function CreateSW(Optional ByRef AcVisiblity As Boolean = True) As Boolean
        'Creates an instance of SW, initialise m_swApp value, 
        'if m_swApp returns null then no instance of SW created
        'If AcVisiblity then SW created visible, else if not AcVisiblity created invisible
        Try
            ' m_swApp is assigned before Visible is set, so if setting Visible raises, False is
            ' returned even though m_swApp already holds the new instance.
            m_swApp = CreateObject("SldWorks.Application")
            m_swApp.Visible = AcVisiblity
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' If m_swApp is Nothing, the late-bound call raises and the Catch returns False, the same
    ''' result as when no document is open.
    ''' </summary>
    Public Function SetActiveModelDoc() As Boolean
        'Initialise or update m_swModelDoc to the active document
        'Returns True if m_swModelDoc initialised to the active document, 
        'False if no document open
        Try
            m_swModelDoc = m_swApp.ActiveDoc
            If (m_swModelDoc Is Nothing) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public ReadOnly Property GetActiveDocPath() As String
        Get
            Try
                ' An unsaved document has an empty path, and GetFullPath raises on an empty
                ' string, so "" is returned for unsaved documents as well as when no document is
                ' set.
                Return Path.GetFullPath(m_swModelDoc.GetPathName())
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property GetSheetNames() As Object()
        Get
            Try
                ' Returns Nothing instead of raising when the call fails, for example when no
                ' document is set.
                Return m_swModelDoc.GetSheetNames
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public Function ActivateSheet(ByVal sSheetName As String) As Boolean
        ' There is no error handling here; the document's result is passed straight back, and a
        ' missing document raises.
        Return m_swModelDoc.ActivateSheet(sSheetName)
    End Function

    ''' <summary>
    ''' The constructor does not connect. A Get or Create method must run before anything that uses
    ''' m_swApp.
    ''' </summary>
    Public Sub New()
        'Options In Brid For swActivateDocumentAsReadOnly
        'swNone = 1
        'swRapidDraft = 2
        'swAssemblyAsSymbol = 4
    End Sub


    Public Function ActivateDocByName(ByRef sFullName As String) As Object
        'For swActivateDocumentAsReadOnly NOTE Use Optional
        'swNone = 1
        'swRapidDraft = 2
        'swAssemblyAsSymbol = 4
        Dim iError As Integer
        ' The returned document also replaces m_swModelDoc, so every later call in this class acts
        ' on it. The error code from ActivateDoc2 is not passed back.
        m_swModelDoc = m_swApp.ActivateDoc2(sFullName, True, iError)
        Return m_swModelDoc
    End Function

    ''' <summary>
    ''' Lets a caller swap the current document directly; the value is late bound and not checked.
    ''' </summary>
    Public Property GetSetModelDoc() As Object
        Get
            Return m_swModelDoc
        End Get
        Set(ByVal value As Object)
            m_swModelDoc = value
        End Set
    End Property

    ''' <summary>
    ''' Only visible documents are listed, and an unsaved document is listed by its title because
    ''' its path is empty. sDummy only tells this overload apart from the DataTable one.
    ''' </summary>
    Public Function GetAllOpenDocumentFullNames(ByVal sDummy As String) As String()
        'Gets a list (1D array) of full path names (path + FileName) of the opened documents (opened and closed windows docs).
        Dim swModelDoc As Object
        Dim iCounter As Integer = 0
        ' The array starts with one empty slot. Each visible document fills the last slot and adds
        ' a new empty one, and the final ReDim drops that spare slot. For example, three visible
        ' documents grow the array to 4 slots, trimmed to 3; no visible document gives bounds 0 To
        ' -1, an empty array.
        Dim sNewArray(0 To iCounter) As String

        swModelDoc = m_swApp.GetFirstDocument() 'Get first opened document in memory
        Do While Not swModelDoc Is Nothing
            If swModelDoc.Visible Then
                sNewArray(UBound(sNewArray)) = swModelDoc.GetPathName()
                If Len(sNewArray(UBound(sNewArray))) = 0 Then sNewArray(UBound(sNewArray)) = swModelDoc.GetTitle
                ReDim Preserve sNewArray(0 To UBound(sNewArray) + 1)
            End If
            swModelDoc = swModelDoc.GetNext()
        Loop
        'Remove extra blank line from array
        ReDim Preserve sNewArray(0 To UBound(sNewArray) - 1)

        Return sNewArray
    End Function

    ''' <summary>
    ''' This does the same walk as the array overload but returns a single string column, "Path and
    ''' File Name", with one row per visible document.
    ''' </summary>
    Public Function GetAllOpenDocumentFullNames() As DataTable
        Dim oDT As DataTable = New DataTable
        Dim swModelDoc As Object

        oDT.Columns.Add("Path and File Name", GetType(String))
        swModelDoc = m_swApp.GetFirstDocument() 'Get first opened document in memory
        Do While Not swModelDoc Is Nothing
            If swModelDoc.Visible Then
                If Len(swModelDoc.GetPathName()) = 0 Then
                    oDT.Rows.Add(swModelDoc.GetTitle)
                Else
                    oDT.Rows.Add(swModelDoc.GetPathName)
                End If
            End If
            swModelDoc = swModelDoc.GetNext
        Loop
        Return oDT
    End Function

    Public Function GetActiveDocumentFullName() As String
        'Gets full path name (path + FileName) of the active model document
        'NOTE Returned when checked is a sldasm, slddrw or sldprt 
        'NOTE Returns the title if Document not saved
        Dim swModelFullName As String

        ' This raises when m_swModelDoc is Nothing. For an unsaved document the title is returned,
        ' which has no folder, so the Save methods then build a name without one.
        swModelFullName = m_swModelDoc.GetPathName()
        If Len(swModelFullName) = 0 Then swModelFullName = m_swModelDoc.GetTitle
        Return swModelFullName
    End Function

    Public Function OpenDoc(ByVal sDocumentName) As Boolean
        'Open a document given full path name (path plus FileName, FileName includes extn) 
        'Works with .sldprt, .sldasm and .slddrw files, returns True if opens OK or if doc already open
        'Does not give access dialogs, returns false if the document not open, including if read only or restricted
        Dim swDocumentType As Integer
        Dim lErrors As Integer
        Dim lDummy As Integer
        Try
            ' The type test is a plain substring search on the lowered full path, checked in the
            ' order part, assembly, drawing, so the first of these words found anywhere in the
            ' path decides the type. Any other name returns False before SolidWorks is called and
            ' leaves m_swModelDoc unchanged.
            If InStr(LCase(sDocumentName), "sldprt") > 0 Then
                swDocumentType = 1
            ElseIf InStr(LCase(sDocumentName), "sldasm") > 0 Then
                swDocumentType = 2
            ElseIf InStr(LCase(sDocumentName), "slddrw") > 0 Then
                swDocumentType = 3
            Else
                swDocumentType = 0
                Return False
            End If
            ' m_swModelDoc is overwritten with the result, so a failed open leaves it Nothing
            ' rather than keeping the previous document.
            m_swModelDoc = m_swApp.OpenDoc6(sDocumentName, swDocumentType, &H21, "", lErrors, lDummy)
            If m_swModelDoc Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only drawings are measured; parts and assemblies always get 2. m_swModelDoc must be set
    ''' before this is called.
    ''' </summary>
    Private Function AutoSelectOrientation() As Integer
        'When selecting the best orientation, if the page is the same length for both the height and width
        'then the orientation can be forced to either left or right, as we know the top of any Engineering
        'drawing is always on the left, we are always forcing orientation to the right.
        'Usually for parts have the part drawing just as wide as it is deep making it square, that's a major
        'reason we always force all square drawings to print landscape, so at a quick glance you can see
        'clearly (width to height) what is being looked at.  If you have a few sheets that print portrait
        'and want the orientation to come out the same for all sheets we have to force portrait as well,
        'so we simply force all drawings to be landscape making it easier to view and review.
        'NOTE LH 0 degrees, RH 90 Degrees
        'Returns 1 for portrait, 2 for landscape
        Dim iOrientation As Long
        Dim dFormat1Length As Double
        Dim dFormat2Length As Double

        'Most sheets have an assigned size, so we get the size of the sheet itself and do a simple comparison.
        If InStr(LCase(m_swModelDoc.GetPathName), ".slddrw") > 0 Then
            ' GetSize fills the two lengths through its arguments. When it raises, the sheet
            ' properties are tried instead, and when both fail the lengths stay 0 and the
            ' equal-length case gives landscape.
            Try
                iOrientation = m_swModelDoc.GetCurrentSheet.GetSize(dFormat1Length, dFormat2Length)
            Catch ex As Exception
                'If No SheetFormatSize, infer page size, get W & H of the format
                Try
                    Dim vFormatSize As Object = m_swModelDoc.GetCurrentSheet.GetProperties()  ' 5 width of the sheet; 6 height of the sheet
                    If IsArray(vFormatSize) Then
                        ' Elements 5 and 6 of the property array are read as width and height, in
                        ' the same order as the comparison below.
                        dFormat1Length = vFormatSize(5)
                        dFormat2Length = vFormatSize(6)
                    End If
                Catch ex1 As Exception
                End Try
            End Try
            'If the page is the same length for both the height and width then it can't tell which way the best direction is.
            'We have to force it, so we force all drawings to be landscape increasing efficiency for the end user.
            If dFormat2Length > dFormat1Length Then
                ' For example, a 0.297 wide by 0.210 high sheet gives 2, a 0.210 by 0.297 sheet
                ' gives 1, and a square sheet gives 2.
                Return 1 'Portrait
            ElseIf dFormat2Length < dFormat1Length Then
                Return 2 'Landscape
            Else
                Return 2 'Equal Length, Defaulted To Landscape
            End If
        Else
            'If the file is not a drawing we still want the format to default to landscape
            Return 2 'Landscape
        End If

    End Function

    ''' <summary>
    ''' Orientation is set before paper size and scale. The method returns True whenever PrintOut2
    ''' does not raise; COM errors reach the caller as exceptions.
    ''' </summary>
    Public Function Print(ByRef sPrinterName As String, ByVal iSheetNumber As Integer, ByRef iOrientation As Integer, ByVal bUseSizeSavedInDoc As Boolean, ByVal bScaleToFit As Boolean, ByVal dScale As Double, ByRef iNumCopies As Integer) As Boolean
        'Code to create a print in SolidWorks using DCOM
        Dim swPageSetup As Object

        swPageSetup = m_swModelDoc.PageSetup()
        swPageSetup.Orientation = iOrientation

        'Set print size IS obtained from document
        If bUseSizeSavedInDoc Then
            ' Passing the document's current paper size back to PrinterPaperSize keeps the size
            ' saved in the document.
            m_swModelDoc.PageSetup.PrinterPaperSize(m_swModelDoc.PageSetup.PrinterPaperSize)
        Else
            '---------------------------------------------------------------------
            'Set print size NOT obtained from document (take from form)
            'swPrintSetup_PaperSheet Specify the size of the drawing sheet.
            'swPrintSetup_PaperA  Specify ANSI A (Letter) size.
            'swPrintSetup_PaperB  Specify ANSI B (Ledger) size.
            'swPrintSetup_PaperC  Specify ANSI C size.
            'swPrintSetup_PaperD  Specify ANSI D size.
            'swPrintSetup_PaperE  Specify ANSI E size.
            'swPrintSetup_PaperA4 Specify ISO/DIN A4 size.
            'swPrintSetup_PaperA3 Specify ISO/DIN A3 size.
            'swPrintSetup_PaperA1 Specify ISO/DIN A1 size.
            'swPrintSetup_PaperA0 Specify ISO/DIN A0 size.
            'NOTE For sheet size the A paper size is 21.59 cm x 27.94 Cm
            m_swModelDoc.PageSetup.PrinterPaperSize(iMediaSizeIndex)
        End If

        swPageSetup.ScaleToFit = bScaleToFit
        ' ScaleToFit is read back after being set, and scale2 is written only when fitting is off,
        ' so dScale has no effect when bScaleToFit is True.
        If swPageSetup.ScaleToFit = False Then swPageSetup.scale2 = dScale

        '-2 for all
        '-1 for active sheet (sheet in the drawing window)
        '1..n for specific sheet
        m_swModelDoc.Extension.PrintOut2(iSheetNumber, iNumCopies, True, sPrinterName, "")

        Return True
    End Function

    Public Function PrintSheetBySheet(ByVal sSpoolPath As String, ByRef sPrinterName As String, ByVal iSheetNumber As Integer, _
                                      ByVal bUseSizeSavedInDoc As Boolean, ByVal bScaleToFit As Boolean, ByVal dScale As Double, ByRef iNumCopies As Integer) As Boolean
        'Code to create a print in SolidWorks using DCOM
        Dim swPageSetup As Object
        Dim varSheetNameArray As Object
        Dim varSheetNames As Object
        Dim sActiveSheet As String
        Dim sPLTFile As String = ""
        Dim iOrientation As Integer

        'Make sure the spool folder exists
        If Not Directory.Exists(sSpoolPath) Then Directory.CreateDirectory(sSpoolPath)

        ' Paper size and scale are set once, before the orientation is chosen, and apply to
        ' whichever branch prints below.
        swPageSetup = m_swModelDoc.PageSetup

        If bUseSizeSavedInDoc Then
            m_swModelDoc.PageSetup.PrinterPaperSize(m_swModelDoc.PageSetup.PrinterPaperSize)
        Else
            m_swModelDoc.PageSetup.PrinterPaperSize(iMediaSizeIndex)
        End If

        swPageSetup.ScaleToFit = bScaleToFit
        If swPageSetup.ScaleToFit = False Then swPageSetup.scale2 = dScale

        If InStr(LCase(m_swModelDoc.GetPathName), ".slddrw") > 0 Then
            varSheetNameArray = m_swModelDoc.GetSheetNames
            sActiveSheet = m_swModelDoc.GetCurrentSheet.GetName

            ' The orientation choice is read from Form1's default instance on every call, so it
            ' follows the current state of that form. The Option22 branch differs from the other
            ' drawing branch only in passing False as the third PrintOut2 argument.
            If Form1.Option22.Checked = True Then 
                varSheetNames = m_swModelDoc.GetSheetNames
                Select Case True
                    Case Form1.radAutoSelectOrientation.Checked
                        iOrientation = AutoSelectOrientation()
                    Case Form1.rad0Degrees.Checked
                        iOrientation = 1 'Portrait
                    Case Form1.rad90Degrees.Checked
                        iOrientation = 2 'Landscape
                End Select
                swPageSetup.Orientation = iOrientation
                ' The spool path is joined to the file name with &, so sSpoolPath must end with a
                ' folder separator. For example, "C:\Spool\" and the title "Frame.SLDDRW" give
                ' "C:\Spool\Frame.plt".
                sPLTFile = sSpoolPath & System.IO.Path.ChangeExtension(m_swModelDoc.GetTitle, "plt")
                'ERROR PrintOut2 error with E_INVALIDARG if runing as a dll in PrintToSheetBySheet
                m_swModelDoc.Extension.PrintOut2(iSheetNumber, iNumCopies, False, sPrinterName, sPLTFile)
            Else
                Select Case True
                    Case Form1.radAutoSelectOrientation.Checked
                        iOrientation = AutoSelectOrientation()
                    Case Form1.rad0Degrees.Checked
                        iOrientation = 1 'Portrait
                    Case Form1.rad90Degrees.Checked
                        iOrientation = 2 'Landscape
                End Select
                swPageSetup.Orientation = iOrientation
                sPLTFile = sSpoolPath & System.IO.Path.ChangeExtension(m_swModelDoc.GetTitle, "plt")
                'ERROR PrintOut2 error with E_INVALIDARG if runing as a dll in PrintToSheetBySheet
                m_swModelDoc.Extension.PrintOut2(iSheetNumber, iNumCopies, True, sPrinterName, sPLTFile)
            End If
        Else
            Select Case True 
                Case Form1.radAutoSelectOrientation.Checked
                    iOrientation = AutoSelectOrientation()
                Case Form1.rad0Degrees.Checked
                    iOrientation = 1 'Portrait
                Case Form1.rad90Degrees.Checked
                    iOrientation = 2 'Landscape
            End Select
            swPageSetup.Orientation = iOrientation
            sPLTFile = sSpoolPath & System.IO.Path.ChangeExtension(m_swModelDoc.GetTitle, "plt")
            'ERROR PrintOut2 error with E_INVALIDARG if runing as a dll in PrintToSheetBySheet
            m_swModelDoc.Extension.PrintOut2(iSheetNumber, iNumCopies, True, sPrinterName, sPLTFile)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sheet numbers are 1-based to match the PrintOut2 sheet argument. Parts and assemblies give
    ''' 0, and a drawing whose current sheet name is not in the list falls through and also returns
    ''' the default 0.
    ''' </summary>
    Public Function GetActiveSheetNumber() As Integer
        Dim varSheetNameArray As Object
        Dim sActiveSheet As String
        Dim iLoop As Long
        If InStr(LCase(m_swModelDoc.GetPathName), ".slddrw") > 0 Then
            varSheetNameArray = m_swModelDoc.GetSheetNames
            sActiveSheet = m_swModelDoc.GetCurrentSheet.GetName
            For iLoop = 0 To m_swModelDoc.GetSheetCount - 1
                If varSheetNameArray(iLoop) = sActiveSheet Then
                    Return iLoop + 1
                End If
            Next
        Else
            Return 0
        End If
    End Function

    '**************************************************************************************************
    '   File Types To Save a Model As
    '**************************************************************************************************
    Public Function SaveToCATIA(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim sSaveFileType As String = ".CGR"
        Dim sActiveDocumentFullName As String

        ' bUseFolder is compared with True, so only a value that converts to True uses
        ' sConvertedFileLocation. The folder is joined with +, so it must end with a separator;
        ' "C:\Out\" and "D:\Parts\Bracket.SLDPRT" give "C:\Out\Bracket.CGR". Setting the extension
        ' again after the join gives the same name.
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        sActiveDocumentFullName = Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        'saveAs3 method
        'Path/name of the destination file
        'value that indicates which version of SOLIDWORKS to save the document as (0 = current version)
        'value that indicates the SaveAs options to use (0 = none)
        'returns 0 if the document saved successfully
        If m_swModelDoc.SaveAs3(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, 0) = 0 Then Return True
        ' Only a SaveAs3 result of 0 counts as success; any other code gives False with no detail.
        Return False
    End Function

    Public Function SaveToDWG() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".dwg"
        ' The copy is written beside the source document with only the extension changed, and
        ' SolidWorks picks the output format from that extension. An unsaved document yields its
        ' title, which has no folder.
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        ' SaveAs4's error and warning codes are dropped; only its Boolean result reaches the
        ' caller.
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToDWG(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".dwg"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        ' The same folder rule as SaveToCATIA applies: bUseFolder must convert to True, and the
        ' location must end with a separator.
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public ReadOnly Property GetDXF_Settings() As String
        Get
            Dim sMsg As String = "Current DXF Settings:"
            Dim iDxfVersion As Integer

            If Not m_swApp Is Nothing Then
                ' Values 0 to 5 map to R12 through R2007; any other value leaves the format line
                ' out. When m_swApp is Nothing, only the heading is returned.
                iDxfVersion = m_swApp.GetUserPreferenceIntegerValue(swConst.swUserPreferenceIntegerValue_e.swDxfVersion)

                Select Case iDxfVersion
                    Case 0
                        sMsg = sMsg & vbCrLf & "Dxf Format = R12"
                    Case 1
                        sMsg = sMsg & vbCrLf & "Dxf Format = R13"
                    Case 2
                        sMsg = sMsg & vbCrLf & "Dxf Format = R14"
                    Case 3
                        sMsg = sMsg & vbCrLf & "Dxf Format = R2000"
                    Case 4
                        sMsg = sMsg & vbCrLf & "Dxf Format = R2004"
                    Case 5
                        sMsg = sMsg & vbCrLf & "Dxf Format = R2007"
                End Select

                sMsg = sMsg & vbCrlf & vbCrLf & "Use SolidWorks to change this setting."
            End If
            Return sMsg
        End Get
    End Property

    Public Function SaveToDXF() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        'NOTE iSaveAsDxfNoScale value reset when SW reopens
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".dxf"
        'Treated as by default not using a folder
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToDXF(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        'NOTE iSaveAsDxfNoScale value reset when SW reopens
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".dxf"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToeDrawings(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim sSaveFileType As String = ""
        Dim sActiveDocumentFullName As String
        'FYI .EDRW = eDrawings drawing
        'FYI .EPRT = eDrawings part
        'FYI .EASM = eDrawings assembly

        sActiveDocumentFullName = GetActiveDocumentFullName()
        ' Drawings, parts and assemblies each get their eDrawings extension; the test ignores case.
        If System.IO.Path.GetExtension(sActiveDocumentFullName).ToUpper() = ".SLDDRW" Then
            sSaveFileType = ".EDRW"
        ElseIf System.IO.Path.GetExtension(sActiveDocumentFullName).ToUpper() = ".SLDPRT" Then
            sSaveFileType = ".EPRT"
        ElseIf System.IO.Path.GetExtension(sActiveDocumentFullName).ToUpper() = ".SLDASM" Then
            sSaveFileType = ".EASM"
        End If

        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        sActiveDocumentFullName = Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If m_swModelDoc.SaveAs3(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, 0) = 0 Then Return True
        Return False
    End Function

    '------------------------------------------IGES----------------------------------------------------

    Public ReadOnly Property GetIGES_Settings() As String
        Get
            ' Returns an empty string when not connected. Unlike the STEP and STL properties, it
            ' does not try to connect.
            Dim sIGES_Settings As String = String.Empty
            If Not (m_swApp Is Nothing) Then
                sIGES_Settings = "Current IGES Settings:"
                sIGES_Settings = sIGES_Settings & vbCrLf & "IGES Components Into One File = " & m_swApp.GetUserPreferenceToggle _
                        (swConst.swUserPreferenceToggle_e.swIGESComponentsIntoOneFile)
                sIGES_Settings = sIGES_Settings & vbCrLf & "IGES Export As Wireframe = " & m_swApp.GetUserPreferenceToggle _
                        (swConst.swUserPreferenceToggle_e.swIGESExportAsWireframe)
                sIGES_Settings = sIGES_Settings & vbCrLf & "IGES Export Free Curves = " & m_swApp.GetUserPreferenceToggle _
                        (swConst.swUserPreferenceToggle_e.swIGESExportFreeCurves)
                sIGES_Settings = sIGES_Settings & vbCrLf & "IGES Export Sketch Entities = " & m_swApp.GetUserPreferenceToggle _
                        (swConst.swUserPreferenceToggle_e.swIGESExportSketchEntities)
                sIGES_Settings = sIGES_Settings & vbCrLf & "IGES Export Solid And Surface = " & m_swApp.GetUserPreferenceToggle _
                        (swConst.swUserPreferenceToggle_e.swIGESExportSolidAndSurface)
                sIGES_Settings = sIGES_Settings & vbCrLf & "IGES High Trim Curve Accuracy = " & m_swApp.GetUserPreferenceToggle _
                        (swConst.swUserPreferenceToggle_e.swIGESHighTrimCurveAccuracy)
                sIGES_Settings = sIGES_Settings & vbCrLf & vbCrLf & "Use SolidWorks to change these settings."
            End If
            Return sIGES_Settings
        End Get
     End Property

    Public Function SaveToIGES() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".igs"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToIGES(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".igs"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function


    Public Function SaveToJPG() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".jpg"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToJPG(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".jpg"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToPDF() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".pdf"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToPDF(ByVal bUseFolder As Boolean, ByVal sConvertedFileLocation As String) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".pdf"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Enum swFileSaveWarning_e
        'swFileSaveWarning_e specifies warnings that are reported when files are saved. 
        'Use the bit flag values to check for multiple warnings
        swFileSaveWarning_RebuildError = 1
    End Enum

    Public Enum swSaveAsVersion_e
        'swSaveAsVersion_e specifies available versions of SOLIDWORKS software for which 
        'files can be saved in the SaveAs3 method 
        swSaveAsCurrentVersion = 0
        swSaveAsSW98plus = 1
        swSaveAsFormatProE = 2
    End Enum

    Public Enum swSTLQuality_e
        'swSTLQuality_e defines the constants for STL facet file coarseness. 
        swSTLQuality_Coarse = 1
        swSTLQuality_Fine = 2
        swSTLQuality_Custom = 3
    End Enum

#Region " Export To PDF in 3D "
    'NOTE Used for turning on and off the 3D export of PDF files
    Public Enum swExportDataFileType_e
        ''' <summary>
        ''' Passed to GetExportFileData to ask for the PDF export settings object.
        ''' </summary>
        swExportPdfData = 1 'Portable Document File
    End Enum
    Public Function SaveToPDF3D(ByVal bUseFolder As Boolean, ByVal sConvertedFileLocation As String, ByVal bExportAs3D As Boolean) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer

        Dim ExportData As Object

        ' The PDF export data comes from the application; ExportAs3D is set on that object and
        ' passed into SaveAs, so the 3D choice applies to this save.
        ExportData = m_swApp.GetExportFileData(swExportDataFileType_e.swExportPdfData)

        ExportData.ExportAs3D = bExportAs3D

        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".pdf"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        ' The same folder rule as the other Save methods applies: the location must end with a
        ' separator.
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        'Save the file as a PDF with 3D data:
        Return m_swModelDoc.Extension.SaveAs(sActiveDocumentFullName, _
                                                   swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                                   swConst.swSaveAsOptions_e.swSaveAsOptions_Silent, _
                                                   ExportData, _
                                                   iError, _
                                                   iWarning)

    End Function

#End Region

    Public Function SaveToSLDLFP() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".sldlfp"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToSLDLFP(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".sldlfp"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public ReadOnly Property GetSTEP_Settings() As String
        Get
            Dim sSTEP_Settings As String = String.Empty

            ' Reading this property connects to a running SolidWorks, or starts one visible, and
            ' replaces m_swApp. It can also show a message box, so it is not a plain getter.
            If GetSW() = False Then
                Application.DoEvents()
                'GetSW returns false if SW has not finished loading
                'Application.DoEvents allows things to load, then try to create SW
                If CreateSW() = False Then
                    MsgBox("Cannot connect to SolidWorks!" & vbCrLf & "Verify that it is installed and that enough memory is available.")
                    Return sSTEP_Settings
                End If
            End If
            If Not (m_swApp Is Nothing) Then
                Try
                    sSTEP_Settings = "Current STEP Settings:"
                    sSTEP_Settings = sSTEP_Settings & vbCrLf & "STEP version number = STEP AP" & _
                        m_swApp.GetUserPreferenceIntegerValue(swConst.swUserPreferenceIntegerValue_e.swStepAP).ToString & " format"
                Catch ex As Exception
                End Try
                sSTEP_Settings = sSTEP_Settings & vbCrlf & vbCrLf & "Use SolidWorks to change this setting."
            End If
            Return sSTEP_Settings
        End Get
    End Property

    Public Function SaveToSTEP() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".step"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToSTEP(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".step"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public ReadOnly Property GetSTL_Settings() As String
        Get
            Dim sSTL_Settings As String = String.Empty

            ' Same connection side effects as GetSTEP_Settings.
            If GetSW() = False Then
                Application.DoEvents()
                'GetSW returns false if SW has not finished loading
                'Application.DoEvents allows things to load, then try to create SW
                If CreateSW() = False Then
                    MsgBox("Cannot connect to SolidWorks!" & vbCrLf & "Verify that it is installed and that enough memory is available.")
                    Return sSTL_Settings
                End If
            End If

            If Not (m_swApp Is Nothing) Then
                sSTL_Settings = "Current STL Settings:"
                sSTL_Settings = sSTL_Settings & vbCrLf & "STL Binary Format = " & m_swApp.GetUserPreferenceToggle _
                    (swConst.swUserPreferenceToggle_e.swSTLBinaryFormat)
                sSTL_Settings = sSTL_Settings & vbCrLf & "STL Dont Translate To Positive = " & m_swApp.GetUserPreferenceToggle _
                    (swConst.swUserPreferenceToggle_e.swSTLDontTranslateToPositive)
                sSTL_Settings = sSTL_Settings & vbCrLf & "STL Components Into One File = " & m_swApp.GetUserPreferenceToggle _
                    (swConst.swUserPreferenceToggle_e.swSTLComponentsIntoOneFile)
                sSTL_Settings = sSTL_Settings & vbCrLf & "STL Check For Interference = " & m_swApp.GetUserPreferenceToggle _
                    (swConst.swUserPreferenceToggle_e.swSTLCheckForInterference)
                sSTL_Settings = sSTL_Settings & vbCrLf & "STL Deviation = " & m_swApp.GetUserPreferenceDoubleValue _
                    (swConst.swUserPreferenceDoubleValue_e.swSTLDeviation)
                sSTL_Settings = sSTL_Settings & vbCrLf & "STL Angle Tolerance = " & m_swApp.GetUserPreferenceDoubleValue _
                    (swConst.swUserPreferenceDoubleValue_e.swSTLAngleTolerance)
                ' The coordinate system is read from the current document, not the application,
                ' and is left out when no document is set.
                Try
                    sSTL_Settings = sSTL_Settings & vbCrLf & "Save As Coordinate System = " & m_swModelDoc.GetUserPreferenceStringValue _
                        (swConst.swUserPreferenceStringValue_e.swFileSaveAsCoordinateSystem)
                Catch ex As Exception
                End Try

                sSTL_Settings = sSTL_Settings & vbCrlf & vbCrlf & "Use SolidWorks to change these settings."
            End If
            Return sSTL_Settings
        End Get
    End Property

    ''' <summary>
    ''' bValue only sets the DXF no-scale preference; no other preference can be set through this
    ''' method.
    ''' </summary>
    Public Sub SetUserPreferenceToggle(ByVal bValue As Boolean)
        'sets the SolidWorks DXF no-scale preference, an integer value (1 = 1:1 scale), from bValue.
        'Handy method for setting up standard toggle DXF settings
        m_swApp.SetUserPreferenceIntegerValue( _
            swConst.swUserPreferenceIntegerValue_e.swDxfOutputNoScale, IIf(bValue, 1, 0))
    End Sub

    Public Function SaveToSTL() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".stl"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToSTL(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".stl"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToTIF() As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".tif"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function

    Public Function SaveToTIF(ByVal bUseFolder As Object, ByVal sConvertedFileLocation As Object) As Boolean
        'Converts (Saves a copy of the active model document to different file types)
        Dim iError As Integer
        Dim iWarning As Integer
        Dim sActiveDocumentFullName As String
        Dim sSaveFileType As String = ".tif"
        sActiveDocumentFullName = GetActiveDocumentFullName()
        'Converted (Save a copy of the active document as different file type)
        'NOTE If the .sldprt or .sldasm converted to older sw version, with a lot of change sw can fall over
        sActiveDocumentFullName = System.IO.Path.ChangeExtension(sActiveDocumentFullName, sSaveFileType)
        If bUseFolder = True Then sActiveDocumentFullName = sConvertedFileLocation + Path.GetFileName(sActiveDocumentFullName)
        Return m_swModelDoc.SaveAs4(sActiveDocumentFullName, swSaveAsVersion_e.swSaveAsCurrentVersion, _
                                    0, iError, iWarning)
    End Function
    '**************************************************************************************************
    'End of File Types To Save a Model As
    '**************************************************************************************************

    Public Sub SaveAndCloseDocument(ByVal sDocumentName As String)
        ' The save applies to m_swModelDoc, while sDocumentName only chooses which document is
        ' closed, so both must refer to the same document.
        Dim iErrors As Integer
        Dim iWarnings As Integer
        m_swModelDoc.Save3(swConst.swSaveAsOptions_e.swSaveAsOptions_Silent, iErrors, iWarnings)
        Try
            ' CloseDoc is tried once more on failure. The second failure is logged, not raised, so
            ' the caller cannot tell that the document stayed open.
            m_swApp.CloseDoc(sDocumentName)
        Catch
            Try
                m_swApp.CloseDoc(sDocumentName)
            Catch ex1 As Exception
                Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Blanks, ex1.Message, "")
            End Try
        End Try
    End Sub

    Public Sub CloseDocument(ByVal sDocumentName As String)
        ' Same single retry as in SaveAndCloseDocument; only the second error is logged.
        Try
            m_swApp.CloseDoc(sDocumentName)
        Catch
            Try
                m_swApp.CloseDoc(sDocumentName)
            Catch ex1 As Exception
                Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Blanks, ex1.Message, "")
            End Try
        End Try
    End Sub

    Public Sub CloseAllDocuments(ByVal bSaveDocument As Boolean)
        Dim sOpenDocuments As String()
        Dim sFile As String
        Dim iErrors As Integer
        Dim iWarnings As Integer
        'Close all open documents
        sOpenDocuments = GetAllOpenDocumentFullNames("")
        For Each sFile In sOpenDocuments
            If bSaveDocument = True Then
                ActivateDocByName(sFile)
                m_swModelDoc.Save3(swConst.swSaveAsOptions_e.swSaveAsOptions_Silent, iErrors, iWarnings)
            End If

            Try
                ' A failed close is tried once more; a second failure is logged and the loop goes
                ' on to the next file.
                m_swApp.CloseDoc(sFile)
            Catch
                Try
                    m_swApp.CloseDoc(sFile)
                Catch ex1 As Exception
                    Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Blanks, ex1.Message, "")
                End Try
            End Try
        Next
    End Sub

    ' ******************************************************************
    'TextNoteSearchReplace - replace text in all text notes
    '            in a drawing with data from an Excel spreadsheet.
    '
    ' ******************************************************************
    '
    Function TextNoteSearchReplace(ByRef lTextMatches As Long, ByRef sLookupDataFromExcel() As String, ByRef sReplaceDataFromExcel() As String, _
                                   ByVal bCaseSensitive As Boolean) As Boolean
        ' Look up keys in sLookupDataFromExcel and replace the found key with data from sReplaceDataFromExcel
        Dim sOldText As String
        Dim sNewText As String
        Dim iNumNotes As Long
        Dim iNoteCounter As Long
        Dim iTextCounter As Long

        Dim swDraw As Object
        Dim theView As Object
        Dim vNote As Object

        ' lTextMatches is only added to and never reset, so the caller must set it before the
        ' call. It grows by one for each key that changed a note text, not for each occurrence.
        ' For example, a note "M6 BOLT, M6 NUT" with keys "M6" and "NUT" adds 2.
        swDraw = m_swModelDoc

        Try
            ' A document without views raises here and the method returns False before any note is
            ' touched. For a drawing the walk starts at the sheet, so sheet-level notes are
            ' processed as well as view notes.
            theView = swDraw.GetFirstView 'Within a drawing, get the first sheet or view.
        Catch ex As Exception
            Return False
        End Try

        ' The loop ends when GetNextView returns Nothing, so each sheet and view is visited once.
        Do While Not theView Is Nothing
            'Loop through all sheets and views, replacing words in textnotes found in the lookup file
            'This code replace all the instances of all occurances of each key word.

            'Iterate through the sheet or view.
            vNote = theView.GetFirstNote 'Get the first note in the sheet or view columns
            Do While Not vNote Is Nothing
                ' DoEvents keeps the form repainting during large drawings, but it also lets other
                ' UI events run in the middle of the replace.
                System.Windows.Forms.Application.DoEvents()
                'Actually do the replace in this note for one or more words.
                If vNote.IsCompoundNote = True Then
                    'NOTE Process compound note.
                    'Use GetTextCount and GetTextAtIndex for compound notes only.
                    iNumNotes = vNote.GetTextCount
                    ' Compound note parts are numbered from 1 to GetTextCount; a count of 0 skips
                    ' the note.
                    For iNoteCounter = 1 To iNumNotes
                        sOldText = vNote.GetTextAtIndex(iNoteCounter)
                        ' Keys are applied in array order to the same text, so a later key can
                        ' match text put in by an earlier replacement.
                        sNewText = sOldText
                        ' The loop starts at LBound + 1, so the first entry of the lookup array is
                        ' never used as a key. The replace array must hold a value at every index
                        ' from LBound + 1 to UBound of the lookup array, or an
                        ' IndexOutOfRangeException is raised.
                        For iTextCounter = LBound(sLookupDataFromExcel) + 1 To UBound(sLookupDataFromExcel)
                            'This code replaces all the instances of all occurances of each key word.
                            If DoReplaceString(sNewText, sLookupDataFromExcel(iTextCounter), sReplaceDataFromExcel(iTextCounter), bCaseSensitive) > 0 Then 'found and replaced a string
                                ' SetTextAtIndex is called after every matching key with the text
                                ' built so far, so the part ends up holding all replacements even
                                ' though it is written several times.
                                vNote.SetTextAtIndex(iNoteCounter, sNewText)
                                lTextMatches = lTextMatches + 1
                            End If
                        Next
                    Next iNoteCounter
                Else
                    'This code replaces all the instances of all occurances of each key word.
                    sOldText = vNote.GetText()
                    sNewText = sOldText
                    ' A simple note is handled as one string, and SetText is written again after
                    ' each key that matched.
                    For iTextCounter = LBound(sLookupDataFromExcel) + 1 To UBound(sLookupDataFromExcel)
                        If DoReplaceString(sNewText, sLookupDataFromExcel(iTextCounter), sReplaceDataFromExcel(iTextCounter), bCaseSensitive) > 0 Then 'found and replaced a string
                            vNote.SetText(sNewText)
                            lTextMatches = lTextMatches + 1
                        End If
                    Next
                End If
                vNote = vNote.GetNext '(Gets the next note in a sheet or view)
            Loop
            theView = theView.GetNextView 'Get the next sheet and view 
        Loop
        Return True
    End Function

    ''' <summary>
    ''' sText is ByRef and is rewritten in place, so the caller reads the new text back from its own
    ''' variable.
    ''' </summary>
    Private Function DoReplaceString(ByRef sText As String, ByVal sLookupData As String, ByVal sReplaceData As String, ByVal bCaseSensitive As Boolean) As Integer
        ' With bCaseSensitive False, the key "bolt" matches and replaces "BOLT" and "Bolt"; with
        ' True only the exact case is replaced. The InStr test and the Replace use the same
        ' compare mode, so the text found is the text replaced.
        If bCaseSensitive = False Then 'Case insensitive match
            ' InStr finds an empty key at position 1, so the sLookupData <> "" test is what stops
            ' an empty key from counting as a match.
            If (InStr(1, sText, sLookupData, vbTextCompare) > 0 And sLookupData <> "") Then
                If InStr(1, sText, "<", vbTextCompare) > 0 And InStr(1, sText, ">", vbTextCompare) > 0 Then
                    'process text containing properties such as <CONNECTOR_MFG_NAME>
                    'vbTextCompare ignores case
                    'Start at 1 (the beginning of sText), -1 replaces all occurances in sText.
                    sText = Replace(sText, sLookupData, sReplaceData, 1, -1, vbTextCompare)
                Else
                    'vbTextCompare ignores case
                    'Start at 1 (the beginning of sText), -1 replaces all occurances in sText.
                    sText = Replace(sText, sLookupData, sReplaceData, 1, -1, vbTextCompare)
                End If
                ' This returns 1 however many occurrences were replaced, which is why the note
                ' loop counts keys per note rather than occurrences.
                Return 1 'Replaced, counted once per note
            End If
        Else 'Case sensitive match
            If (InStr(1, sText, sLookupData, vbBinaryCompare) > 0 And sLookupData <> "") Then
                If InStr(1, sText, "<", vbTextCompare) > 0 And InStr(1, sText, ">", vbTextCompare) > 0 Then
                    'process text containing properties such as <CONNECTOR_MFG_NAME>
                    'vbBinaryCompare keeps the match case sensitive
                    'Start at 1 (the beginning of sText), -1 replaces all occurances in sText.
                    sText = Replace(sText, sLookupData, sReplaceData, 1, -1, vbBinaryCompare)
                Else
                    'vbBinaryCompare keeps the match case sensitive
                    'Start at 1 (the beginning of sText), -1 replaces all occurances in sText.
                    sText = Replace(sText, sLookupData, sReplaceData, 1, -1, vbBinaryCompare)
                End If
                Return 1 'Replaced number of times
            End If
        End If
        Return 0 'Replaced number of times
    End Function

End Class
