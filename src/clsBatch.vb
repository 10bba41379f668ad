' Runs three batch jobs over the rows of a DataTable of file paths: printing, format conversion
' and zipping. Each Start method first resets a Status column to "Pending.", adds a Date column if
' missing and binds the table to a DataGridView. It then walks the rows, updating Status and
' stamping Date as it goes and pumping UI messages so the grid repaints. Print and convert open
' and close each document through OpenDoc and CloseDocument, and can restart the host application
' once, at a given row count, via RestartSW. Printing gathers per-document plot output under one
' spliced spool file name that Spooling sends to the printer after the loop.
Partial Public Class clsBatch
    Inherits clsSW_LateBind
#Region "Local Variables and Properties"
    ''' <summary>
    ''' Form whose btnExit caption is polled before each row; a caption of "Exit" stops the print,
    ''' convert and per-file zip loops.
    ''' </summary>
    Private m_oForm1 As Form1
    ''' <summary>
    ''' Replaced with a new instance at the start of every StartBatchZip call; an empty string from
    ''' DoZip is treated as success, any other result is written into the Status cell as is.
    ''' </summary>
    Private WithEvents m_cIonicZip As clsIonicZip

    ''' <summary>
    ''' Every batch reads the "Path and File Name" column of each row and writes "Status" and
    ''' "Date", adding those two columns when absent.
    ''' </summary>
    Private m_dtFiles As DataTable
    Private m_sPrinterName As String
    Private m_sPaperName As String
    Private m_dScale As Double
    Private m_iSheetNumber As Integer
    Private m_iNumberCopies As Integer
    ''' <summary>
    ''' StartBatchPrint scans these controls for the checked RadioButton; only the captions "Active
    ''' Sheet", "All Sheets" and "Specify Sheet Number:" are acted on, and other controls are
    ''' ignored.
    ''' </summary>
    Public m_cntrPrintSheetOptions As Windows.Forms.Control.ControlCollection
    Private m_bSaveToCATIA As Boolean
    Private m_bSaveToDWG As Boolean
    Private m_bSaveToDXF As Boolean
    Private m_bSaveToeDrawings As Boolean
    Private m_bSaveToIGES As Boolean
    Private m_bSaveToJPG As Boolean
    Private m_bSaveToPDF As Boolean
    Private m_bSaveToSTEP As Boolean
    Private m_bSaveToSTL As Boolean
    Private m_bSaveToTIF As Boolean
    Private m_bUseInitialFileLocationConvertion As Boolean
    Private m_sConvertedFileLocation As String
    Private m_bUseSizeSavedInDoc As Boolean
    Private m_bScaleToFit As Boolean

    Private m_sZipFileName As String
    Private m_bZipFilesIndividually As Boolean
    Private m_bUseInitialFileLocationZip As Boolean
    Private m_sZipFileLocation As String
    Private m_sExportedFileLocation As String

    Private m_sSplicedFileName As String
    ''' <summary>
    ''' Spool folder under the per-user application data path, ending in a backslash because file
    ''' names are appended to it by plain concatenation.
    ''' </summary>
    Private m_sSpoolPath As String = Application.UserAppDataPath + "\"
    ''' <summary>
    ''' Prefix of the temporary spool files; StartBatchPrint deletes leftover "*.plt" files with
    ''' this prefix, then derives a fresh unique spliced file name from it.
    ''' </summary>
    Private m_sSplicedFilePattern As String = "$__TEMP__oo"

    Public Sub New(ByVal oForm1 As Form1)
        m_oForm1 = oForm1
    End Sub

    Public Property dtFiles() As DataTable
        Get
            Return m_dtFiles
        End Get
        Set(ByVal Value As DataTable)
            m_dtFiles = Value
        End Set
    End Property
    Public Property sPrinterName() As String
        Get
            Return m_sPrinterName
        End Get
        Set(ByVal value As String)
            m_sPrinterName = value
        End Set
    End Property
    Public Property sPaperName() As String
        Get
            Return m_sPaperName
        End Get
        Set(ByVal value As String)
            m_sPaperName = value
        End Set
    End Property
    Public Property dScale() As Double
        Get
            Return m_dScale
        End Get
        Set(ByVal value As Double)
            m_dScale = value
        End Set
    End Property
    ''' <summary>
    ''' Read only when the "Specify Sheet Number:" option is checked; "All Sheets" passes 0 instead
    ''' and "Active Sheet" asks the open document.
    ''' </summary>
    Public Property iSheetNumber() As Integer
        Get
            Return m_iSheetNumber
        End Get
        Set(ByVal value As Integer)
            m_iSheetNumber = value
        End Set
    End Property
    Public Property iNumberCopies() As Integer
        Get
            Return m_iNumberCopies
        End Get
        Set(ByVal value As Integer)
            m_iNumberCopies = value
        End Set
    End Property
    Public Property bSaveToCATIA() As Boolean
        Get
            Return m_bSaveToCATIA
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToCATIA = value
        End Set
    End Property
    Public Property bSaveToDWG() As Boolean
        Get
            Return m_bSaveToDWG
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToDWG = value
        End Set
    End Property
    ''' <summary>
    ''' Write-only: the value is not stored in this class but forwarded at once to
    ''' SetUserPreferenceToggle, so it takes effect when assigned rather than when a batch runs.
    ''' </summary>
    Public WriteOnly Property bSaveToDWGScale1To1() As Boolean
        Set(ByVal Value As Boolean)
            SetUserPreferenceToggle(Value)
        End Set
    End Property
    Public Property bSaveToDXF() As Boolean
        Get
            Return m_bSaveToDXF
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToDXF = value
        End Set
    End Property
    Public Property bSaveToeDrawings() As Boolean
        Get
            Return m_bSaveToeDrawings
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToeDrawings = value
        End Set
    End Property
    Public Property bSaveToIGES() As Boolean
        Get
            Return m_bSaveToIGES
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToIGES = value
        End Set
    End Property
    Public Property bSaveToJPG() As Boolean
        Get
            Return m_bSaveToJPG
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToJPG = value
        End Set
    End Property
    Public Property bSaveToPDF() As Boolean
        Get
            Return m_bSaveToPDF
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToPDF = value
        End Set
    End Property
    Public Property bSaveToSTEP() As Boolean
        Get
            Return m_bSaveToSTEP
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToSTEP = value
        End Set
    End Property
    Public Property bSaveToSTL() As Boolean
        Get
            Return m_bSaveToSTL
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToSTL = value
        End Set
    End Property
    Public Property bSaveToTIF() As Boolean
        Get
            Return m_bSaveToTIF
        End Get
        Set(ByVal value As Boolean)
            m_bSaveToTIF = value
        End Set
    End Property

    Public Property bUseInitialFileLocationConvertion() As Boolean
        Get
            Return m_bUseInitialFileLocationConvertion
        End Get
        Set(ByVal value As Boolean)
            m_bUseInitialFileLocationConvertion = value
        End Set
    End Property
    Public Property bUseSizeSavedInDoc() As Boolean
        Get
            Return m_bUseSizeSavedInDoc
        End Get
        Set(ByVal value As Boolean)
            m_bUseSizeSavedInDoc = value
        End Set
    End Property
    Public Property bScaleToFit() As Boolean
        Get
            Return m_bScaleToFit
        End Get
        Set(ByVal value As Boolean)
            m_bScaleToFit = value
        End Set
    End Property
    ''' <summary>
    ''' Prepended directly to the output file name in StartBatchConvert, so it needs its own
    ''' trailing separator; "D:\out\" with "bolt.sldprt" gives "D:\out\bolt".
    ''' </summary>
    Public Property sConvertedFileLocation() As String
        Get
            Return m_sConvertedFileLocation
        End Get
        Set(ByVal value As String)
            m_sConvertedFileLocation = value
        End Set
    End Property
    ''' <summary>
    ''' In combined zip mode this is the archive base name and ".zip" is appended; in individual
    ''' mode StartBatchZip overwrites it with each row's zip name, so afterwards it holds the last
    ''' row's name.
    ''' </summary>
    Public Property sZipFileName() As String
        Get
            Return m_sZipFileName
        End Get
        Set(ByVal value As String)
            m_sZipFileName = value
        End Set
    End Property
    Public Property bZipFilesIndividually() As Boolean
        Get
            Return m_bZipFilesIndividually
        End Get
        Set(ByVal value As Boolean)
            m_bZipFilesIndividually = value
        End Set
    End Property
    Public Property bUseInitialFileLocationZip() As Boolean
        Get
            Return m_bUseInitialFileLocationZip
        End Get
        Set(ByVal value As Boolean)
            m_bUseInitialFileLocationZip = value
        End Set
    End Property
    ''' <summary>
    ''' Concatenated directly with the zip file name in both zip modes, so it must end with a
    ''' separator.
    ''' </summary>
    Public Property sZipFileLocation() As String
        Get
            Return m_sZipFileLocation
        End Get
        Set(ByVal value As String)
            m_sZipFileLocation = value
        End Set
    End Property
    Public Property sExportedFileLocation() As String
        Get
            Return m_sExportedFileLocation
        End Get
        Set(ByVal value As String)
            m_sExportedFileLocation = value
        End Set
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Batch printing.
    ''' </summary>
    Public Function StartBatchPrint(ByRef dgv As DataGridView, ByRef TabFileSelection As TabControl,
                                    ByVal iFileCountToRestartSW As Integer, ByVal sSWPath As String) As Boolean

        Dim iSheetNumber As Integer
        ' Clears spool files left by an earlier run so they are not spliced into this batch's
        ' output, then reserves a new unique name for the combined plot file.
        clsPrint.DeleteSplicedFiles(m_sSpoolPath, m_sSplicedFilePattern + "*.plt")
        m_sSplicedFileName = clsPrint.CreateUniqueFile(m_sSpoolPath, m_sSplicedFilePattern + "*")

        ' Status is reset on every row before the loop, so a row that the open step leaves
        ' untouched keeps "Pending." and still passes the print guard below.
        If Not dtFiles.Columns.Contains("Status") Then dtFiles.Columns.Add("Status", GetType(System.String))
        Dim oRow As DataRow
        For Each oRow In dtFiles.Rows
            oRow("Status") = "Pending."
        Next
        If Not dtFiles.Columns.Contains("Date") Then dtFiles.Columns.Add("Date", GetType(System.DateTime))
        ' DoEvents lets the form process pending messages, clicks included, while the batch runs
        ' on the UI thread.
        Windows.Forms.Application.DoEvents()
        SetUserDGV1_BatchResults(dgv)

        '''now do printing
        Dim iCounter As Integer = 0
        For Each oRow In dtFiles.Rows
            ' Checked before each row; once the caption reads "Exit" the remaining rows stay
            ' "Pending.", and Spooling still runs for whatever was already printed.
            If m_oForm1.btnExit.Text = "Exit" Then Exit For
            ' On the Active Document tab nothing is opened and the status stays "Pending.", so the
            ' document already active is printed.
            If TabFileSelection.SelectedTab.Text <> "Active Document" Then
                If System.IO.File.Exists(oRow("Path and File Name").ToString) = True Then
                    ' iCounter counts every row, missing files included, so a value of 5 restarts
                    ' before the sixth row; the test runs only for rows whose file exists, and a
                    ' failed restart ends the whole loop.
                    If iFileCountToRestartSW = iCounter Then
                        If RestartSW(sSWPath) = False Then Exit For
                    End If
                    oRow("Status") = "Opening."
                    Windows.Forms.Application.DoEvents()
                    If OpenDoc(oRow("Path and File Name").ToString) = False Then oRow("Status") = "Cannot open file."
                Else
                    oRow("Status") = "File not found."
                End If
            End If
            ' Rows marked missing or unopenable skip printing and closing but still receive a Date
            ' stamp below.
            If CStr(oRow("Status")) <> "File not found." And CStr(oRow("Status")) <> "Cannot open file." Then
                oRow("Status") = "Settings."
                Windows.Forms.Application.DoEvents()
                '''first gets the active sheet number
                Dim bPrintSheetBySheet As Boolean
                Dim dtUserSWDocProperty As DataTable = Nothing
                Dim cntr As Windows.Forms.Control
                ' Exit For here leaves only this control loop. When no recognised option is
                ' checked, iSheetNumber keeps the previous row's value, or 0 on the first row.
                For Each cntr In m_cntrPrintSheetOptions
                    If cntr.GetType Is GetType(Windows.Forms.RadioButton) Then
                        If CType(cntr, Windows.Forms.RadioButton).Checked = True Then
                            Select Case cntr.Text
                                Case "Active Sheet" : iSheetNumber = GetActiveSheetNumber() : Exit For
                                Case "All Sheets" : iSheetNumber = 0 : Exit For
                                Case "Specify Sheet Number:" : iSheetNumber = m_iSheetNumber : Exit For
                            End Select
                        End If
                    End If
                Next

                oRow("Status") = "Printing."
                Windows.Forms.Application.DoEvents()
                ' The two calls differ only in the fourth argument, which carries
                ' bUseSizeSavedInDoc; copies, scale and scale-to-fit are passed per document.
                If bUseSizeSavedInDoc = True Then
                    bPrintSheetBySheet = PrintSheetBySheet(m_sSpoolPath, sPrinterName, _
                                                           iSheetNumber, True, bScaleToFit, dScale, iNumberCopies)
                Else
                    bPrintSheetBySheet = PrintSheetBySheet(m_sSpoolPath, sPrinterName, _
                                                           iSheetNumber, False, bScaleToFit, dScale, iNumberCopies)
                End If

                If bPrintSheetBySheet = True Then
                    oRow("Status") = "Printed OK."
                    Windows.Forms.Application.DoEvents()
                    ' SpliceFiles runs only after a successful print, so a failed document
                    ' contributes nothing to the combined job.
                    clsPrint.SpliceFiles(m_sSpoolPath, m_sSplicedFilePattern, m_sSplicedFileName)
                Else
                    oRow("Status") = "Printing failed."
                    Windows.Forms.Application.DoEvents()
                End If
                Windows.Forms.Application.DoEvents()
                ' Documents are closed only when the batch opened them; on the Active Document and
                ' All Open Documents tabs they stay open.
                If TabFileSelection.SelectedTab.Text <> "Active Document" And TabFileSelection.SelectedTab.Text <> "All Open Documents" Then
                    CloseDocument(oRow("Path and File Name").ToString)
                End If
            End If
            ' DataTable column lookup falls back to a case-insensitive match, so "date" writes the
            ' Date column added above.
            oRow("date") = Now
            iCounter = iCounter + 1
        Next
        ' All printed documents reach the printer as one job, after the loop; the function returns
        ' True whatever the per-row outcome, so results are read from Status.
        Spooling()
        Return True
    End Function

    Private Sub Spooling()
        If System.IO.File.Exists(m_sSpoolPath + m_sSplicedFileName) Then
            ' Sent as one copy because the copy count was already passed to PrintSheetBySheet for
            ' each document.
            clsPrint.SendFileToPrinter(m_sPrinterName, m_sSpoolPath + m_sSplicedFileName, 1)
            ' Forcing a collection and waiting for finalizers gives objects still holding the
            ' spool file a chance to release it before the delete.
            GC.Collect() : GC.WaitForPendingFinalizers()
            System.IO.File.Delete(m_sSpoolPath + m_sSplicedFileName)
        Else
            Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.Application, "Error! Plot file not found. The batch had 1 document and it could not open, or there is a problem with the plotter.", "")
        End If

    End Sub
    Private Function RestartSW(ByVal sPathAndFileName As String) As Boolean
        ' GetProcessesByName expects the executable's name without folder or extension, e.g.
        ' "C:\x\app.exe" becomes "app".
        Dim sFileName As String = System.IO.Path.GetFileNameWithoutExtension(sPathAndFileName) 'Gets just file name
        Dim oProcesses() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(sFileName)   'Get the proc files
        ' A restart needs exactly one running instance: more than one shows a message, none
        ' returns False silently, and either way the calling batch stops.
        If oProcesses.Length > 1 Then MsgBox("SolidWorks cannot be restarted. More than one SolidWorks session running.") : Return False
        If oProcesses.Length = 0 Then Return False
        oProcesses(0).Kill() 'Kills 0 as there's only one.
        ' Waiting for the old process to exit before starting the new one keeps the two from
        ' running side by side.
        oProcesses(0).WaitForExit()

        Dim oProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(sPathAndFileName)
        ' WaitForInputIdle only shows that the new process reached its message loop; the polling
        ' below waits until it can be attached to.
        oProcess.WaitForInputIdle()
        ' The loop runs 121 times at 500 ms, about 60 seconds, until GetSW_2009(True), the
        ' version that Start Batch attaches to, returns True.
        For iCounter As Integer = 0 To 120 '1 minute
            System.Threading.Thread.Sleep(500) 'sleep 500 ms.
            If GetSW_2009(True) = True Then Return True
        Next
        MsgBox("The computer re-start SolidWorks fast enough. Please re-run this batch.", MsgBoxStyle.OkOnly)
        Return False
    End Function

    ''' <summary>
    ''' Opens each listed file as StartBatchPrint does, saves it once per checked export format and
    ''' closes it; unlike printing, the document is closed on every tab. Format choices, the folder
    ''' option and the location text come from oForm1's controls.
    ''' </summary>
    Public Function StartBatchConvert(ByRef dgv As DataGridView, ByRef TabFileSelection As TabControl,
                                      ByVal oForm1 As Form1, ByVal iFileCountToRestartSW As Integer, ByVal sSWPath As String) As Boolean
        If Not dtFiles.Columns.Contains("Status") Then dtFiles.Columns.Add("Status", GetType(System.String))
        Dim oRow As DataRow
        For Each oRow In dtFiles.Rows
            oRow("Status") = "Pending."
        Next
        If Not dtFiles.Columns.Contains("Date") Then dtFiles.Columns.Add("Date", GetType(System.DateTime))
        Windows.Forms.Application.DoEvents()
        SetUserDGV1_BatchResults(dgv)

        Dim bConvertOK As Boolean
        Dim sFileName As String
        Dim iCounter As Integer = 0
        For Each oRow In dtFiles.Rows
            If m_oForm1.btnExit.Text = "Exit" Then Exit For
            If TabFileSelection.SelectedTab.Text <> "Active Document" Then
                If System.IO.File.Exists(oRow("Path and File Name").ToString) = True Then
                    ' Same one-time restart rule as in StartBatchPrint, keyed to the count of rows
                    ' passed so far.
                    If iFileCountToRestartSW = iCounter Then
                        If RestartSW(sSWPath) = False Then Exit For
                    End If
                    oRow("Status") = "Opening."
                    Windows.Forms.Application.DoEvents()
                    If OpenDoc(oRow("Path and File Name").ToString) = False Then oRow("Status") = "Cannot open file."
                Else
                    oRow("Status") = "File not found."
                End If
            End If
            ' Only rows still "Pending." (nothing opened) or "Opening." (opened successfully) are
            ' converted; missing and unopenable rows skip straight to the Date stamp.
            If CStr(oRow("Status")) = "Pending." Or CStr(oRow("Status")) = "Opening." Then
                oRow("Status") = "Settings."
                Windows.Forms.Application.DoEvents()
                If bUseInitialFileLocationConvertion = True Then
                    sFileName = Base.clsUtil.Path_FixTrailingSeparator(System.IO.Path.GetDirectoryName(oRow("Path and File Name").ToString), "") + _
                        System.IO.Path.GetFileNameWithoutExtension(oRow("Path and File Name").ToString)
                Else
                    sFileName = sConvertedFileLocation + System.IO.Path.GetFileNameWithoutExtension(oRow("Path and File Name").ToString)
                End If
                oRow("Status") = "Converting."
                Windows.Forms.Application.DoEvents()
                ' Every checked format is attempted, in this order, and one failed save fails the
                ' row. The choices are read straight from the form controls, so the bSaveTo
                ' properties have no effect here.
                bConvertOK = True
                If oForm1.chkSaveToCATIA.Checked = True Then bConvertOK = SaveToCATIA(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToDWG.Checked = True Then bConvertOK = SaveToDWG(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToDXF.Checked = True Then bConvertOK = SaveToDXF(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToeDrawings.Checked = True Then bConvertOK = SaveToeDrawings(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToIGES.Checked = True Then bConvertOK = SaveToIGES(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToJPG.Checked = True Then bConvertOK = SaveToJPG(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                ' PDF is the one format with an extra argument, the 3D export checkbox, passed on
                ' to SaveToPDF3D.
                If oForm1.chkSaveToPDF.Checked = True Then bConvertOK = SaveToPDF3D(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text, oForm1.chkExportAs3D.Checked) And bConvertOK
                If oForm1.chkSaveToSTEP.Checked = True Then bConvertOK = SaveToSTEP(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToSTL.Checked = True Then bConvertOK = SaveToSTL(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If oForm1.chkSaveToTIF.Checked = True Then bConvertOK = SaveToTIF(oForm1.radUseFolderConvertion.Checked, oForm1.txtConvertedFileLocation.Text) And bConvertOK
                If bConvertOK = True Then oRow("Status") = "Converted OK." Else oRow("Status") = "Converting failed."
                ' Closed whatever the conversion result, including on the Active Document tab.
                CloseDocument(oRow("Path and File Name").ToString)
                Windows.Forms.Application.DoEvents()
            End If
            oRow("date") = Now
            iCounter = iCounter + 1
        Next
        Return True
    End Function

    ''' <summary>
    ''' Zips the listed files either as one archive per file or all into one archive, chosen by
    ''' bZipFilesIndividually. No document is opened, so there is no restart step and no existence
    ''' check here.
    ''' </summary>
    Public Function StartBatchZip(ByRef dgv As DataGridView, ByRef TabFileSelection As TabControl) As Boolean
        Dim arrsToZip() As String, sFileName As String, sError As String
        m_cIonicZip = New clsIonicZip
        sError = ""
        ' Starts with a single slot; the individual branch reuses slot 0 for every row, while the
        ' combined branch fills the last slot and then grows the array by one.
        ReDim arrsToZip(0)
        Dim oRow As DataRow
        If Not dtFiles.Columns.Contains("Status") Then dtFiles.Columns.Add("Status", GetType(System.String))
        For Each oRow In dtFiles.Rows
            oRow("Status") = "Pending."
        Next
        If Not dtFiles.Columns.Contains("Date") Then dtFiles.Columns.Add("Date", GetType(System.DateTime))
        Windows.Forms.Application.DoEvents()
        SetUserDGV1_BatchResults(dgv)

        If bZipFilesIndividually Then
            For Each oRow In dtFiles.Rows
                If m_oForm1.btnExit.Text = "Exit" Then Exit For
                sFileName = sExportedFileLocation + System.IO.Path.GetFileNameWithoutExtension(oRow("Path and File Name").ToString)
                oRow("Status") = "Zipping..."
                Windows.Forms.Application.DoEvents()
                arrsToZip(0) = oRow("Path and File Name").ToString
                ' The archive is named after the source file with its extension changed to zip,
                ' e.g. C:\p\bolt.sldprt gives bolt.zip, and is written to sZipFileLocation rather
                ' than beside the source.
                sZipFileName = System.IO.Path.ChangeExtension(arrsToZip(0), "zip")
                sZipFileName = System.IO.Path.GetFileName(sZipFileName)
                sError = m_cIonicZip.DoZip(arrsToZip, sZipFileLocation + sZipFileName)
                If sError = "" Then oRow("Status") = "Zipped OK." Else oRow("Status") = sError
                Windows.Forms.Application.DoEvents()
                oRow("date") = Now
            Next
        Else
            ' This branch does not poll btnExit, so it cannot be stopped between rows.
            For iCounter As Integer = 0 To dtFiles.Rows.Count - 1
                arrsToZip(UBound(arrsToZip)) = dtFiles.Rows.Item(iCounter).Item("Path and File Name").ToString
                ReDim Preserve arrsToZip(UBound(arrsToZip) + 1)
                dtFiles.Rows.Item(iCounter).Item("Status") = "Zipping..."
            Next iCounter
            ' The loop always leaves one unused trailing slot, which this trims; with three rows
            ' the upper bound goes from 3 to 2, and with no rows the array ends up empty.
            ReDim Preserve arrsToZip(UBound(arrsToZip) - 1)

            ' One archive holds all rows, so a single error text is copied onto every row's
            ' Status.
            sError = m_cIonicZip.DoZip(arrsToZip, sZipFileLocation + sZipFileName + ".zip")
            If sError = "" Then
                For iCounter As Integer = 0 To dtFiles.Rows.Count - 1
                    dtFiles.Rows.Item(iCounter).Item("Status") = "Zipped OK."
                    dtFiles.Rows.Item(iCounter).Item("Date") = Now()
                Next iCounter
            Else
                For iCounter As Integer = 0 To dtFiles.Rows.Count - 1
                    dtFiles.Rows.Item(iCounter).Item("Status") = sError
                    dtFiles.Rows.Item(iCounter).Item("Date") = Now()
                Next iCounter
            End If
        End If
        ' Returns True in both modes; per-file success is recorded only in Status.
        Return True
    End Function

#End Region

#Region "Utility Methods"
    ''' <summary>
    ''' Binds the grid to dtFiles and lets it generate its columns; the first column fills leftover
    ''' width and the next two get fixed widths. It needs at least three columns, which holds once
    ''' Status and Date are added to a table that already has the path column.
    ''' </summary>
    Private Sub SetUserDGV1_BatchResults(ByRef dgv As DataGridView)
        dgv.DataSource = dtFiles
        dgv.AllowUserToAddRows = False
        dgv.AutoGenerateColumns = True
        dgv.BackgroundColor = Color.White

        dgv.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        dgv.Columns(1).Width = 80
        dgv.Columns(2).Width = 110
    End Sub
#End Region

End Class
