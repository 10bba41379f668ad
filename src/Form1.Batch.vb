' Runs the form's batch jobs and the file-list tools around them. The start handler checks for a
' SolidWorks session and builds m_cBatch.dtFiles from the active file-selection tab. It then
' copies the Print, Convert or Zip settings onto m_cBatch, calls the matching StartBatch method,
' and afterwards colours the Excel source list by each row's Status. Excel access goes through
' m_cExcel: the same connect, workbook and sheet steps come before reading and before marking.
' Long operations are wrapped in DisableInterface, then ResetsInterface and EnableInterface, with
' btnExit relabelled "Cancel" while they run.
Option Explicit On

Imports Base

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Button Events"
    ''' <summary>
    ''' Steps run in a fixed order: build the file list, validate the action tab, lock the UI and
    ''' run the batch, then mark Excel and restore the UI. A validation failure exits before
    ''' DisableInterface runs, so those early exits leave nothing to undo.
    ''' </summary>
    Private Sub btnStartBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStartBatch.Click
        Dim frm As tfr
        ' While btnr is visible, t.InregClickuri is called, and a t.lZileramase below 1 shows tfr
        ' modally and cancels the run.
        If btnr.Visible = True Then
            t.InregClickuri()
            If t.lZileramase < 1 Then
                frm = New tfr
                frm.ShowDialog()
                Exit Sub
            End If
        End If

        '[ Check running solidworks instances
        Dim iSW_Instances_Running As Integer
        ' A Zip run from Drag and Drop, Load File List or Search Folder skips the session check.
        ' Zip with All Open Documents or Active Document still needs SolidWorks to list the
        ' documents. For example, Zip plus Search Folder makes the inner condition True, so the
        ' check is skipped.
        If Not ((TabPrintConvertZip.SelectedTab.Text = "Zip") And (TabFileSelection.SelectedTab.Text <> "All Open Documents") And (TabFileSelection.SelectedTab.Text <> "Active Document")) Then
            ' The returned value is handled as a process count: more than one, exactly one, or
            ' none.
            iSW_Instances_Running = m_cBatch.IsProcessRunning("SLDWORKS")
            Select Case iSW_Instances_Running
                Case Is > 1
                    MsgBox("You have multiple SolidWorks sessions open!" & vbCrLf & _
                           "Please close the extra SolidWorks session and try again!")
                    ' Calls the exit handler with no sender or arguments, as though Exit had been
                    ' clicked.
                    btnExit_Click(Nothing, Nothing)
                Case 1
                    ' GetSW_2009(True) returning False means no connection was made, so the status
                    ' bar is reset before leaving.
                    If m_cBatch.GetSW_2009(True) = False Then
                        MsgBox("Cannot connect to SolidWorks!" & vbCrLf & _
                               "Please verify that the Batch Print SW version matches the SolidWorks version you use. " & _
                               "If not, download the correct version of Batch Print SW from our website: www.vendor-site.example")
                        ResetsInterface()
                        Exit Sub
                    End If
                Case 0
                    MsgBox("Please start SolidWorks then try again!")
                    ResetsInterface()
                    Exit Sub 'nothing to do
            End Select
        End If
        '] 
        UserDGV1_BatchResults.DataGridView1.DataSource = Nothing
        ' The found and not-found counters are zeroed here and again just before the batch starts.
        m_lFilesFound = 0
        m_lFilesNotFound = 0


        ' Each file-selection tab fills dtFiles with a table whose first column holds full paths.
        ' Tabs are matched by caption text, so a caption change needs the matching string here
        ' changed too.
        If TabFileSelection.SelectedTab.Text = "Drag and Drop" Then
            If UserDGV_DragDrop.DataGridView1.RowCount = 0 Then
                MsgBox("The application is in drag and drop mode, but there are no files in the drag and drop file list.")
                Exit Sub
            End If
            ' DgvToDt turns the drag-and-drop grid into the DataTable that m_cBatch processes.
            m_cBatch.dtFiles = clsDataSetUtility.DgvToDt(UserDGV_DragDrop.DataGridView1)
        ElseIf TabFileSelection.SelectedTab.Text = "Load File List" Then
            ' Checks stop at the first failure and focus the offending box where there is one.
            ' Sheet number and start row must be numeric and at least 1, because they are later
            ' passed through CShort to Excel. The folder box is required only when the folder
            ' option is chosen.
            If txtReadDataFromFile.Text = "" Then
                MsgBox("Please select Excel file to read document list from!")
                Exit Sub
            ElseIf IsNumeric(txtReadSheetNumber.Text) = False Then
                MsgBox("Please enter a numeric value for the 'Sheet Number' box!")
                txtReadSheetNumber.Focus()
                Exit Sub
            ElseIf CDbl(txtReadSheetNumber.Text) < 1 Then
                MsgBox("Please enter a value greater than 0 for the sheet number!")
                txtReadSheetNumber.Focus()
                Exit Sub
            ElseIf txtReadLookUpColumn.Text = "" Then
                MsgBox("Please fill the 'From Column' box!")
                txtReadLookUpColumn.Focus()
                Exit Sub
            ElseIf IsNumeric(txtReadStartAtRow.Text) = False Then
                MsgBox("Please enter a numeric value in the 'Start at Row' box!")
                txtReadStartAtRow.Focus()
                Exit Sub
            ElseIf CDbl(txtReadStartAtRow.Text) < 1 Then
                MsgBox("Please enter a value greater than 0 in the 'Start at Row' box!")
                txtReadStartAtRow.Focus()
                Exit Sub
            ElseIf optFileLocationInExcelLoadList.Checked = False And optUseFolderLoadList.Checked = False Then
                MsgBox("Please select one of the two options for the file locations!")
                Exit Sub
            ElseIf Len(txtUseFolderListTab.Text) = 0 And optUseFolderLoadList.Checked = True Then
                MsgBox("Please select the folder where documents are located!")
                Exit Sub
            End If
            Dim dt As DataTable = Nothing
            ' ReadCellsFromExcelFile shows its own message and returns Nothing on failure, so this
            ' branch just leaves.
            dt = ReadCellsFromExcelFile()
            If dt Is Nothing Then
                Exit Sub
            End If
            m_cBatch.dtFiles = dt
        ElseIf TabFileSelection.SelectedTab.Text = "Search Folder" Then
            If UserDGV1_SearchFolders.DataGridView1.RowCount = 0 Then
                MsgBox("The application is in Search Folder mode, but there are no files in the list.")
                Exit Sub
            End If
            m_cBatch.dtFiles = clsDataSetUtility.DgvToDt(UserDGV1_SearchFolders.DataGridView1)
        ElseIf TabFileSelection.SelectedTab.Text = "All Open Documents" Then
            ' The list comes from the documents open in the SolidWorks session; an empty table
            ' means nothing is open.
            m_cBatch.dtFiles = m_cBatch.GetAllOpenDocumentFullNames
            If m_cBatch.dtFiles.Rows.Count = 0 Then
                MsgBox("There is no document to process!")
                Exit Sub
            End If
        ElseIf TabFileSelection.SelectedTab.Text = "Active Document" Then
            ' The one-row table is built by hand with the same "Path and File Name" column name
            ' the other sources use.
            If m_cBatch.SetActiveModelDoc = False Then
                MsgBox("There is no document to process!")
                Exit Sub
            End If
            Dim dt As New DataTable
            dt.Columns.Add("Path and File Name", GetType(String))
            dt.Rows.Add(m_cBatch.GetActiveDocumentFullName)

            ' A blank active-document name ends the run silently, without a message.
            If dt.Rows(0).Item(0).ToString.Trim = "" Then
                Exit Sub
            End If
            m_cBatch.dtFiles = dt
        End If

        ' Print needs a device. A media size is required unless the size saved in the document is
        ' used.
        If TabPrintConvertZip.SelectedTab.Text = "Print" Then
            If lstPlotDevices.SelectedIndex = -1 Then	'If no printer/plotter selected
                lstPlotDevices.Focus()
                MsgBox("Please select printer or plotter!")
                Exit Sub
            ElseIf lstMediaSizes.SelectedIndex = -1 And chkUseSizeSavedInDoc.Checked = False Then	'If no paper size is selected
                lstMediaSizes.Focus()
                MsgBox("Please select media size!")
                Exit Sub
            ElseIf chkScaleToFit.Checked = False Then
                If IsNumeric(txtScale.Text) = False Then
                    txtScale.Focus()
                    MsgBox("Please enter print scale factor from 1 to 1000")
                    Exit Sub
                ElseIf Len(txtScale.Text) = 0 Then
                    txtScale.Focus()
                    MsgBox("Please enter print scale factor from 1 to 1000")
                    Exit Sub
                ElseIf CInt(txtScale.Text) < 1 Or CInt(txtScale.Text) > 1000 Then
                    txtScale.Focus()
                    MsgBox("Please enter print scale factor from 1 to 1000")
                    Exit Sub
                End If
            Else
                If Len(txtScale.Text) = 0 Then txtScale.Text = "100"
            End If
            m_cBatch.dScale = CDbl(txtScale.Text)

            ' With Option23 checked, the sheet number must be numeric before it is stored.
            ' Unchecked, iSheetNumber keeps whatever m_cBatch already held.
            If Option23.Checked = True Then
                If IsNumeric(txtSheetNumber.Text) = False Then
                    txtSheetNumber.Focus()
                    MsgBox("Please enter the sheet number to print.")
                    Exit Sub
                End If
                m_cBatch.iSheetNumber = CInt(txtSheetNumber.Text)
            End If
            ' An empty copies box defaults to "1" before the numeric check.
            If Len(txtNumberCopies.Text) < 1 Then txtNumberCopies.Text = "1"
            If IsNumeric(txtNumberCopies.Text) = False Then
                txtNumberCopies.Focus()
                MsgBox("Please enter the number of copies to print.")
                Exit Sub
            End If
            m_cBatch.iNumberCopies = CInt(txtNumberCopies.Text)

            m_cBatch.bUseSizeSavedInDoc = chkUseSizeSavedInDoc.Checked 'If no paper size is selected, solidworks print user last saved parameters in the document

        ElseIf TabPrintConvertZip.SelectedTab.Text = "Convert" Then
            ' The output folder is checked only when radUseFolderConvertion is chosen. A missing
            ' or nonexistent folder opens the folder picker after the message.
            If radUseFolderConvertion.Checked = True Then
                If Len(txtConvertedFileLocation.Text) < 1 Then
                    txtConvertedFileLocation.Focus()
                    MsgBox("Please select converted file location.")
                    btnSelectConvertedFileLocation_Click(Nothing, Nothing)
                    Exit Sub
                End If
                If System.IO.Directory.Exists(txtConvertedFileLocation.Text) = False Then
                    txtConvertedFileLocation.Focus()
                    MsgBox("Folder does not exist! Please re-select converted file location.")
                    btnSelectConvertedFileLocation_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If

            'If not conversion format is selected
            If (chkSaveToCATIA.Checked = False) And (chkSaveToDWG.Checked = False) And (chkSaveToDXF.Checked = False) And (chkSaveToeDrawings.Checked = False) _
           And (chkSaveToIGES.Checked = False) And (chkSaveToJPG.Checked = False) And (chkSaveToPDF.Checked = False) And (chkSaveToSTEP.Checked = False) _
           And (chkSaveToSTL.Checked = False) And (chkSaveToTIF.Checked = False) Then

                MsgBox("You are in Convert mode but there is no file format selected to convert to.")
                Exit Sub
            End If

            ' Every format flag is copied, including DWG 1:1, which the empty-selection check
            ' above does not count.
            m_cBatch.bSaveToCATIA = chkSaveToCATIA.Checked
            m_cBatch.bSaveToDWG = chkSaveToDWG.Checked
            m_cBatch.bSaveToDWGScale1To1 = chkSaveToDWGScale1To1.Checked
            m_cBatch.bSaveToDXF = chkSaveToDXF.Checked
            m_cBatch.bSaveToeDrawings = chkSaveToeDrawings.Checked
            m_cBatch.bSaveToIGES = chkSaveToIGES.Checked
            m_cBatch.bSaveToJPG = chkSaveToJPG.Checked
            m_cBatch.bSaveToPDF = chkSaveToPDF.Checked
            m_cBatch.bSaveToSTEP = chkSaveToSTEP.Checked
            m_cBatch.bSaveToSTL = chkSaveToSTL.Checked
            m_cBatch.bSaveToTIF = chkSaveToTIF.Checked

            m_cBatch.bUseInitialFileLocationConvertion = radUseInitialFileLocationConvertion.Checked
            ' The folder text is normalised and stored even when the initial file location option
            ' is selected.
            m_cBatch.sConvertedFileLocation = clsUtil.Path_FixTrailingSeparator(txtConvertedFileLocation.Text, "")

            m_cBatch.bUseSizeSavedInDoc = chkUseSizeSavedInDoc.Checked

        ElseIf TabPrintConvertZip.SelectedTab.Text = "Zip" Then

            ' A file name is required only with radUseThisName; with the other option the name is
            ' left to m_cBatch.
            If radUseThisName.Checked = True AndAlso Len(txtZipFileName.Text) = 0 Then
                txtZipFileName.Focus()
                MsgBox("Please enter the Zip file name.")
                Exit Sub
            End If

            If Len(txtZipFileLocation.Text) < 1 Then
                txtZipFileLocation.Focus()
                MsgBox("Please select Zip file location.")
                btnSelectZipFileLocation_Click(Nothing, Nothing)
                Exit Sub
            End If
            ' A location of just "\" is rejected along with any folder that does not exist.
            If txtZipFileLocation.Text.Trim = "\" OrElse _
                System.IO.Directory.Exists(txtZipFileLocation.Text) = False Then
                txtZipFileLocation.Focus()
                MsgBox("Folder does not exist! Please re-select Zip file location.")
                btnSelectZipFileLocation_Click(Nothing, Nothing)
                Exit Sub
            End If
            ' The normalised path is written back to the box, and the box value is what m_cBatch
            ' receives.
            txtZipFileLocation.Text = clsUtil.Path_FixTrailingSeparator(txtZipFileLocation.Text, "")

            m_cBatch.sZipFileName = txtZipFileName.Text
            m_cBatch.bZipFilesIndividually = radZipFilesIndividually.Checked
            m_cBatch.sZipFileLocation = txtZipFileLocation.Text
        End If
        m_lFilesFound = 0
        m_lFilesNotFound = 0

        ' From here the run is committed. Everything but btnExit is locked, btnExit reads
        ' "Cancel", and the second results tab (index 1) is brought forward.
        DisableInterface()
        btnExit.Enabled = True
        btnExit.Text = "Cancel"
        tabFilesSelection_BatchResults.SelectTab(1)

        ' The printer, paper and scale-to-fit values are copied for every action, not only Print.
        m_cBatch.sPrinterName = lstPlotDevices.Text
        m_cBatch.sPaperName = lstMediaSizes.Text
        m_cBatch.bScaleToFit = chkScaleToFit.Checked

        ' m_cBatch gets the group's Controls collection to read the print sheet options from.
        m_cBatch.m_cntrPrintSheetOptions = grpPrintSheetOptions.Controls

        ToolStripStatusLabel1.Text = "Processing..."
        ToolStripStatusLabel1.ForeColor = Drawing.Color.White
        ToolStripStatusLabel1.BackColor = Drawing.Color.Red
        Me.Cursor = Cursors.WaitCursor 'make cursor "busy"
        ' DoEvents lets the red "Processing..." label and wait cursor paint before the StartBatch
        ' call occupies the UI thread.
        Application.DoEvents()

        Dim iNbrDocsBeforeSWRestart As Integer
        ' An empty box gives -1. Otherwise Val reads the leading number, so "25 files" gives 25
        ' and "abc" gives 0.
        If txtFileCountBeforeRestartSW.Text.Trim.Length = 0 Then
            iNbrDocsBeforeSWRestart = -1
        Else
            iNbrDocsBeforeSWRestart = CInt(Val(txtFileCountBeforeRestartSW.Text))
        End If

        ' An empty SolidWorks path box is filled with a default executable path before it is
        ' passed on.
        If txtSWPath.Text.Trim.Length = 0 Then
            txtSWPath.Text = "C:\Program Files\SolidWorks 2009\SolidWorks\SLDWORKS.exe"
        End If

        ' Only the convert call also receives the form; the zip call gets neither the restart
        ' count nor the path.
        If TabPrintConvertZip.SelectedTab.Text = "Print" Then
            m_cBatch.StartBatchPrint(UserDGV1_BatchResults.DataGridView1, Me.TabFileSelection, iNbrDocsBeforeSWRestart, txtSWPath.Text)
        ElseIf TabPrintConvertZip.SelectedTab.Text = "Convert" Then
            m_cBatch.StartBatchConvert(UserDGV1_BatchResults.DataGridView1, Me.TabFileSelection, Me, iNbrDocsBeforeSWRestart, txtSWPath.Text)
        ElseIf TabPrintConvertZip.SelectedTab.Text = "Zip" Then
            m_cBatch.StartBatchZip(UserDGV1_BatchResults.DataGridView1, Me.TabFileSelection)
        End If
        ' After a Load File List run, each row's result is coloured back into the source sheet.
        If TabFileSelection.SelectedTab.Text = "Load File List" Then
            Call MarkCellsInExcelFile(m_cBatch.dtFiles)
        End If
        ' CloseAllDocuments(False) runs only for the All Open Documents source, and only when
        ' chkCloseAllFiles is checked.
        If TabFileSelection.SelectedTab.Text = "All Open Documents" And chkCloseAllFiles.Checked = True Then
            m_cBatch.CloseAllDocuments(False)
        End If
        ' After the status bar reset and EnableInterface, the two change handlers run again. This
        ' re-applies control states that depend on the action tab and on scale-to-fit.
        ResetsInterface()
        Call EnableInterface()
        Call PrintConvert_Changed(Nothing, Nothing)
        Call chkScaleToFit_CheckedChanged(Nothing, Nothing)

        ' Activate brings the form back to the front after the run.
        Activate()

    End Sub
    ''' <summary>
    ''' Restores the ready status and the "Exit" caption but does not re-enable controls; callers
    ''' pair it with EnableInterface.
    ''' </summary>
    Private Sub ResetsInterface()
        ToolStripStatusLabel1.BackColor = Color.LightGreen
        ToolStripStatusLabel1.ForeColor = System.Drawing.Color.FromName(Control.DefaultForeColor.Name)
        Me.Cursor = Cursors.Default
        ToolStripStatusLabel1.Text = "Ready"
        Application.DoEvents()
        btnExit.Text = "Exit"
    End Sub

#End Region

    ''' <summary>
    ''' Exports the drag-and-drop grid through COM, locking the UI around the export. An empty grid
    ''' only shows a message, and ResetsInterface runs in both cases.
    ''' </summary>
    Private Sub btnExportToExcelDragDrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcelDragDrop.Click
        '[ IN PROGRESS LABEL
        ToolStripStatusLabel1.Text = "Please wait!"
        ToolStripStatusLabel1.ForeColor = Drawing.Color.White
        ToolStripStatusLabel1.BackColor = Drawing.Color.Red
        ' DoEvents lets "Please wait!" paint before the export starts.
        Application.DoEvents()
        '] 

        If UserDGV_DragDrop.DataGridView1.RowCount > 0 Then
            DisableInterface()
            btnExit.Enabled = True
            btnExit.Text = "Cancel"
            m_cDGV_to_XLS.WriteDataGridViewToXLS_COM(UserDGV_DragDrop.DataGridView1, Nothing)
            EnableInterface()
        Else
            MsgBox("There is nothing to export!")
        End If

        ResetsInterface()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The Batch Results grid is exported as the other two lists are.
        If UserDGV1_BatchResults.DataGridView1.RowCount > 0 Then
            DisableInterface()
            btnExit.Enabled = True
            btnExit.Text = "Cancel"
            m_cDGV_to_XLS.WriteDataGridViewToXLS_COM(UserDGV1_BatchResults.DataGridView1, Nothing)
            EnableInterface()
        Else
            MsgBox("There is nothing to export!")
        End If
        ResetsInterface()
    End Sub

    Private Sub btnSelectExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectExcelFile.Click
        ' ConnectToExcel must return 1 for success. FormFoundExelFiles hands back the chosen
        ' workbook through its Tag, and a Nothing Tag leaves the box unchanged.
        If Not (m_cExcel.ConnectToExcel(True, True, True, True) = 1) Then
            MsgBox("Excel is not running! Open an Excel file and try again.")
            Exit Sub
        End If

        Dim frm As New FormFoundExelFiles
        frm.ShowDialog()
        If Not (frm.Tag Is Nothing) Then
            txtReadDataFromFile.Text = frm.Tag.ToString
        End If
        ' The dialog is disposed explicitly, because a form shown with ShowDialog is not disposed
        ' when it closes.
        frm.Dispose()
        Me.Activate()
    End Sub
    Private Sub optUseFolderLoadList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseFolderLoadList.CheckedChanged
        ' The folder box is enabled only while the folder option is checked.
        If optUseFolderLoadList.Checked = True Then
            txtUseFolderListTab.Enabled = True
        Else
            txtUseFolderListTab.Enabled = False
        End If
    End Sub
    Private Sub btnSelectFolderListTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFolderListTab.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        ' An empty box starts the dialog at the active document's folder plus "\"; otherwise it
        ' starts at the box's current path.
        If Len(txtUseFolderListTab.Text) = 0 Then
            FolderBrowserDialog1.SelectedPath = m_cBatch.GetActiveDocPath + "\" 'Default folder on the open dialog box
        Else
            FolderBrowserDialog1.SelectedPath = txtUseFolderListTab.Text
        End If
        FolderBrowserDialog1.Description = "Select a Folder"

        Dim result As Windows.Forms.DialogResult

        result = FolderBrowserDialog1.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then

            txtUseFolderListTab.Text = FolderBrowserDialog1.SelectedPath

            txtUseFolderListTab.Text = clsUtil.Path_FixTrailingSeparator(FolderBrowserDialog1.SelectedPath, "")
        End If
    End Sub


    ''' <summary>
    ''' Finds the list workbook among open workbooks by file name only. For "C:\Lists\parts.xlsx",
    ''' InStrRev finds the last backslash and Mid keeps "parts.xlsx". With no backslash, InStrRev
    ''' returns 0 and the whole text is kept. Each failed step shows a message and returns Nothing.
    ''' </summary>
    Private Function ReadCellsFromExcelFile() As DataTable
        '[TO READ FROM EXCEL FILE
        Dim sFileName As String = txtReadDataFromFile.Text
        sFileName = Mid(sFileName, InStrRev(sFileName, "\", Len(sFileName)) + 1)
        If Not (m_cExcel.ConnectToExcel(True, True, True, True) = 1) Then 'attach to excel
            MsgBox("Excel is not running! Open an Excel file and try again.")
            Return Nothing
        End If
        Dim bOK As Boolean = m_cExcel.GetWorkbookAndActiveSheet(sFileName)
        If bOK = False Then
            MsgBox("The specified Excel file is not open: " & sFileName)
            Return Nothing
        End If
        bOK = m_cExcel.GetSheet(CShort(txtReadSheetNumber.Text), "")    ' set the Sheet to be the active one
        If bOK = False Then
            MsgBox("The specified sheet does not exits: " & txtReadSheetNumber.Text)
            Return Nothing
        End If

        Dim dt As DataTable = Nothing
        ' ReadColumn fills dt by reference from the look-up column, starting at the start row. The
        ' rename gives the column the name that the DataView sort in MarkCellsInExcelFile relies
        ' on.
        m_cExcel.ReadColumn(txtReadLookUpColumn.Text, dt, CShort(txtReadStartAtRow.Text), 0)
        dt.Columns(0).ColumnName = "Path and File Name"
        ' Each cell is prefixed with the normalised folder; a cell "a.sldprt" becomes that folder
        ' text followed by "a.sldprt".
        If optUseFolderLoadList.Checked = True Then
            ' The list holds bare file names, so the chosen folder goes before each.
            For Each DR As DataRow In dt.Rows
                DR(0) = clsUtil.Path_FixTrailingSeparator(txtUseFolderListTab.Text, "") & DR(0).ToString
            Next
        End If
        ' ToTable(True, column) keeps one row per distinct path and only that column.
        If optDuplicatesYes.Checked = False Then
            dt = dt.DefaultView.ToTable(True, dt.Columns(0).ColumnName)
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Re-attaches to the same workbook and sheet as the reader and colours look-up cells by
    ''' Status. It returns False on any failed step and True otherwise.
    ''' </summary>
    Private Function MarkCellsInExcelFile(ByVal dtFiles As DataTable) As Boolean
        '[TO READ FROM EXCEL FILE
        Dim sFileName As String = txtReadDataFromFile.Text
        sFileName = Mid(sFileName, InStrRev(sFileName, "\", Len(sFileName)) + 1)
        If Not (m_cExcel.ConnectToExcel(True, True, True, True) = 1) Then 'attach to excel
            MsgBox("Excel is not running! Open an Excel file and try again.")
            Return False
        End If
        Dim bOK As Boolean = m_cExcel.GetWorkbookAndActiveSheet(sFileName)
        If bOK = False Then
            MsgBox("The specified Excel file is not open: " & sFileName)
            Return False
        End If
        bOK = m_cExcel.GetSheet(CShort(txtReadSheetNumber.Text), "")    ' set the Sheet to be the active one
        If bOK = False Then
            MsgBox("The specified sheet does not exits: " & txtReadSheetNumber.Text)
            Return False
        End If

        Dim dt As DataTable = Nothing
        ' Colours are placed by position: the Nth row colours sheet row StartAtRow + N - 1, e.g.
        ' start 5 puts the third row on sheet row 7. With "Duplicates: No" dtFiles holds one row
        ' per path, so the rows are taken in sheet order, each sheet path finding its own row.
        Dim oRows As IEnumerable = dtFiles.Rows
        ' dvFiles is sorted on the path so Find can locate each sheet cell. Each cell is prefixed
        ' with the folder exactly as in the reader, so the lookup key matches. A path listed twice
        ' maps to the same dtFiles row, so both cells get the same colour.
        If optDuplicatesYes.Checked = False Then
            Dim dvFiles As New DataView(dtFiles, "", "Path and File Name", DataViewRowState.CurrentRows)
            Dim oSheetRows As New ArrayList
            m_cExcel.ReadColumn(txtReadLookUpColumn.Text, dt, CShort(txtReadStartAtRow.Text), 0)
            For Each oCell As DataRow In dt.Rows
                oSheetRows.Add(dvFiles(dvFiles.Find(IIf(optUseFolderLoadList.Checked, clsUtil.Path_FixTrailingSeparator(txtUseFolderListTab.Text, ""), "") & oCell(0).ToString)).Row)
            Next
            oRows = oSheetRows
        End If
        ' Marking starts at the start row and moves down one sheet row per entry.
        Dim iRowIndex As Integer = CShort(txtReadStartAtRow.Text)
        Dim DR As DataRow
        For Each DR In oRows
            ' Only these Status texts colour a cell, each with its own index passed to
            ' ColorInterior. Any other status leaves the cell as is, but the row index still
            ' advances so later rows stay aligned.
            If DR("Status").ToString = "Printed OK." Or DR("Status").ToString = "Converted OK." Or DR("Status").ToString = "Zipped OK." Then
                m_cExcel.ColorInterior(iRowIndex, txtReadLookUpColumn.Text, 4)
            ElseIf DR("Status").ToString = "Cannot open file." Then
                m_cExcel.ColorInterior(iRowIndex, txtReadLookUpColumn.Text, 7)
            ElseIf DR("Status").ToString = "File not found." Then
                m_cExcel.ColorInterior(iRowIndex, txtReadLookUpColumn.Text, 3)
            End If
            iRowIndex = iRowIndex + 1
        Next

        m_cExcel.ReadColumn(txtReadLookUpColumn.Text, dt, CShort(txtReadStartAtRow.Text), 0)
        dt.Columns(0).ColumnName = "Path and File Name"
        If optDuplicatesYes.Checked = False Then
            dt = dt.DefaultView.ToTable(True, dt.Columns(0).ColumnName)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Searches a chosen folder tree for SolidWorks files and appends them to the search grid. The
    ''' grid is not cleared, so repeated searches add to the existing rows.
    ''' </summary>
    Private Sub btnSelectFolderSearchFoldersTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFolderSearchFoldersTab.Click
        DisableInterface()
        btnExit.Enabled = True
        btnExit.Text = "Cancel"

        ' The array is reset to a single empty slot before RecursiveSearch fills it.
        ReDim m_sAllFileNames(0)

        FolderBrowserDialog1.ShowNewFolderButton = False
        ' With the box empty, the dialog starts at the active document's folder when there is one.
        If Len(txtSelectFolderSearchFoldersTab.Text) = 0 Then
            If m_cBatch.SetActiveModelDoc Then
                FolderBrowserDialog1.SelectedPath = clsUtil.Path_FixTrailingSeparator(m_cBatch.GetActiveDocPath, "")
            Else
                FolderBrowserDialog1.SelectedPath = txtSelectFolderSearchFoldersTab.Text
            End If
        Else
            FolderBrowserDialog1.SelectedPath = txtSelectFolderSearchFoldersTab.Text
        End If
        FolderBrowserDialog1.Description = "Select a Folder"
        Dim iResults As Windows.Forms.DialogResult

        iResults = FolderBrowserDialog1.ShowDialog
        ' Any result other than Cancel goes on to the search.
        If iResults <> Windows.Forms.DialogResult.Cancel Then

            ToolStripStatusLabel1.Text = "Please wait!"

            txtSelectFolderSearchFoldersTab.Text = clsUtil.Path_FixTrailingSeparator(FolderBrowserDialog1.SelectedPath, "")

            RecursiveSearch(txtSelectFolderSearchFoldersTab.Text, "*.sld*", m_sAllFileNames)

            Dim lTmp As Integer
            ' The check and the loop treat slot 0 as unused: a lone empty slot means nothing
            ' matched "*.sld*", and real results start at index 1.
            If m_sAllFileNames.Length = 1 And m_sAllFileNames(0) = Nothing Then
                MsgBox("No Solidworks documents found in the specified folder.")
            Else
                For lTmp = 1 To m_sAllFileNames.Length - 1
                    UserDGV1_SearchFolders.DataGridView1.Rows.Add(New Object() {m_sAllFileNames(lTmp)})
                Next
            End If
        End If

        ResetsInterface()
        Call EnableInterface()
        ' Clearing the selection leaves no row highlighted once the list is filled.
        UserDGV1_SearchFolders.DataGridView1.ClearSelection()

    End Sub


End Class
