' Builds the main window and wires its printer and folder choices. The constructor creates the
' helper objects, loads saved form settings and then either collapses three panels or applies
' first-run defaults. The Load handler sets the caption, shows a splash on a second thread, adds
' tooltips, creates the batch object, lists installed printers and sets up the single link column
' of the two file grids. Choosing a printer refills the paper-size list, and choosing a paper size
' stores that paper's RawKind on the batch object, so the batch object must exist before either
' list changes.
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Configuration
Imports System.IO
Imports Base

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

	Public Sub New()
		' These helpers are created before InitializeComponent, so they already exist while the
		' designer code builds the controls.
		m_cExcel = New Base.clsExcel()
		m_oPrinterSettings = New System.Drawing.Printing.PrinterSettings()
		m_cDGV_to_XLS = New clsDGV_to_XLS()

		' This call is required by the designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
        Base.clsLogToFile.WriteToErrorLog(Base.clsLogToFile.Title.ApplicationStart, "", "")

        'Setup the configuration. This is used to store application specific information
        m_cMainFormSettings = New Base.clsMainFormSettings()
        ' Runs after InitializeComponent so the form's controls exist when the settings object is
        ' handed the form; FirstRunOnThisPC is read from it just below.
        m_cMainFormSettings.LoadFormSettings(Me)

		txtFileCountBeforeRestartSW.Visible = False
		txtSWPath.Visible = False

		' The hide handlers are called directly with Nothing for sender and e, so they must not
		' rely on either argument.
		If m_cMainFormSettings.FirstRunOnThisPC = False Then
			lblHide1_Click(Nothing, Nothing)
			lblHide2_Click(Nothing, Nothing)
			lblHide3_Click(Nothing, Nothing)
		Else
			'Default settings for first run should be here (since the default will not populate 
			'if the settings file exists and can be improved through testing.)
			'Load this with defaults first time form loads on this PC
			chkSaveToCATIA.Checked = False
			chkSaveToDWG.Checked = False
			chkSaveToDXF.Checked = False
			chkSaveToeDrawings.Checked = False
			chkSaveToIGES.Checked = False
			chkSaveToJPG.Checked = False
			chkSaveToPDF.Checked = False
			chkSaveToSTEP.Checked = False
			chkSaveToSTL.Checked = False
			chkSaveToTIF.Checked = False
			optFileLocationInExcelLoadList.Checked = True
		End If

		' Applied after the settings load, so the x offset of -2 replaces whatever horizontal
		' position the panels had at that point.
		TableLayoutPanel1.Location = New System.Drawing.Point(-2, TableLayoutPanel1.Location.Y) 'Go past the left border here.
		TableLayoutPanel2.Location = New System.Drawing.Point(-2, TableLayoutPanel2.Location.Y)
		TableLayoutPanel3.Location = New System.Drawing.Point(-2, TableLayoutPanel3.Location.Y)

	End Sub

	''' <summary>
	''' Opens the same tfr dialog that Form1_Load opens when t.ein is False.
	''' </summary>
	Private Sub btnr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnr.Click
		Dim f As New tfr
		f.ShowDialog()
	End Sub

	Private Sub ShowSplash()
        Dim f As New Base.frmSplashScreen
		f.ShowDialog()
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = My.Application.Info.AssemblyName & " ~ Ver." & My.Application.Info.Version.Major.ToString() & "." & My.Application.Info.Version.Minor.ToString() & " ~ BriteVio"
            Me.Visible = True

            tabFilesSelection_BatchResults.SelectTab(0)
            txtNumberCopies.Text = "1"

            ' ShowDialog blocks the thread that calls it, so running the splash on its own thread
            ' lets Load carry on while the splash is open.
            Dim oThread As New Thread(AddressOf Me.ShowSplash)
            oThread.Start()

            ToolTip1.SetToolTip(Me.Image1, "Click here to visit our web site and explore more software!")

            ToolTip1.SetToolTip(Me.TabPage1, "Drag and drop files here. Double click to remove one item at a time from the list.")
            ToolTip1.SetToolTip(Me.UserDGV_DragDrop.DataGridView1, "Drag and drop files here. Double click to remove one item at a time from the list.")
            ToolTip1.SetToolTip(Me.btnSelectExcelFile, "Lists all opened Excel files. Select the appropriate Excel file from the list.")

            ToolTip1.SetToolTip(Me.GroupBox11, "Controls whether to print duplicate file names or not")
            ToolTip1.SetToolTip(Me.optDuplicatesYes, "Controls whether to print duplicate file names or not")
            ToolTip1.SetToolTip(Me.optDuplicatesNo, "Controls whether to print duplicate file names or not")
            ToolTip1.SetToolTip(Me.btnSelectFolderListTab, "If the paths of the files are not included in the list, browse to the folder where files are located.")
            ToolTip1.SetToolTip(Me.btnExportToExcelDragDrop, "Export list to Excel for future use.")

            ToolTip1.SetToolTip(Me.btnSelectFolderSearchFoldersTab, "Search for files in the selected folder(s). You can click Select Folder button again and add other files to the list.")
            ToolTip1.SetToolTip(Me.UserDGV1_SearchFolders, "Double click to remove one item at a time from the list.")
            ToolTip1.SetToolTip(Me.btnExportToExcelSearchFolders, "Export list to Excel for future use.")
            ToolTip1.SetToolTip(Me.btnHelp, "Click here to visit our web site for help on this software and to explore more software!")

            ToolTip1.SetToolTip(Me.txtScale, "Print scale factor from 1% to 1000%")
            ToolTip1.SetToolTip(Me.Option23, "Enter the sheet number to print.")
            ToolTip1.SetToolTip(Me.txtSheetNumber, "Enter the sheet number to print.")

            optProcessActiveDoc.Checked = True
            optProcessAllOpenDoc.Checked = True

            ' Created before the printer list is filled, because reselecting a printer below can
            ' run the list handlers, and the media-size handler writes to m_cBatch.
            m_cBatch = New clsBatch(Me)

            ' List the names of all installed printers
            Dim strPlotDevice As String
            For Each strPlotDevice In PrinterSettings.InstalledPrinters
                lstPlotDevices.Items.Add(strPlotDevice)
            Next
            ' Assigning Text to itself selects the list item that matches the current text, which
            ' can raise SelectedIndexChanged and fill the paper-size list.
            lstPlotDevices.Text = lstPlotDevices.Text

            ToolStripStatusLabel1.Text = "Please wait. Initializing!"
            ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
            ToolStripStatusLabel1.BackColor = System.Drawing.Color.Red
            ' Lets the red status text paint before the slower grid setup and the ResetsInterface
            ' call run.
            System.Windows.Forms.Application.DoEvents()   'let windows update

            Dim dgvCellStyle As New DataGridViewCellStyle()
            dgvCellStyle.SelectionBackColor = Color.SkyBlue

            '++=========================================================================
            'Set up the User Control DragDrop
            'Format the Single Column of the Datagridview with a Hyper Link for double clicking it

            Dim cPathFileName As New DataGridViewLinkColumn()
            ' With AutoGenerateColumns off, a bound source column must be named exactly "Path and
            ' File Name" to fill this column, and no other source columns are shown.
            cPathFileName.DataPropertyName = "Path and File Name"

            cPathFileName.Name = "Path and File Name"
            cPathFileName.HeaderText = "Path and File Name"

            cPathFileName.SortMode = DataGridViewColumnSortMode.Automatic
            cPathFileName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            UserDGV_DragDrop.DataGridView1.Columns.Add(cPathFileName)
            UserDGV_DragDrop.DataGridView1.AutoGenerateColumns = False

            cPathFileName.Width = 780


            ' The same cell style object is assigned to both grids.
            UserDGV_DragDrop.DataGridView1.DefaultCellStyle = dgvCellStyle
            UserDGV_DragDrop.DataGridView1.AllowDrop = True
            UserDGV_DragDrop.DataGridView1.AllowUserToAddRows = False
            UserDGV_DragDrop.DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            '++=========================================================================
            'Set up the User Control Search Folder
            'Format the Single Column of the Datagridview with a Hyper Link for double clicking it

            Dim cPathFileNameSearchFolders As New DataGridViewLinkColumn()
            cPathFileNameSearchFolders.DataPropertyName = "Path and File Name"

            cPathFileNameSearchFolders.Name = "Path and File Name"
            cPathFileNameSearchFolders.HeaderText = "Path and File Name"

            cPathFileNameSearchFolders.SortMode = DataGridViewColumnSortMode.Automatic
            cPathFileNameSearchFolders.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            UserDGV1_SearchFolders.DataGridView1.Columns.Add(cPathFileNameSearchFolders)
            UserDGV1_SearchFolders.DataGridView1.AutoGenerateColumns = False

            cPathFileNameSearchFolders.Width = 780

            UserDGV1_SearchFolders.DataGridView1.DefaultCellStyle = dgvCellStyle
            UserDGV1_SearchFolders.DataGridView1.AllowUserToAddRows = False
            UserDGV1_SearchFolders.DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            UserDGV1_SearchFolders.GroupBox1.Text = "SolidWorks files found in the specified folder(s):"


            '==========================================================================

            ResetsInterface()
            Dim u As Long

            ' When t.ein is False the btnr button is shown and the tfr dialog opens modally before
            ' Load finishes; otherwise the button is hidden.
            If t.ein = False Then
                Me.btnr.Visible = True
                u = t.preatirziu
                Dim f As New tfr
                f.ShowDialog()

            Else
                btnr.Visible = False
            End If

        Catch ex As Exception
            ' Any exception skips the rest of Load and is passed to clsError.FormatErrorText.
            clsError.FormatErrorText(ex, "")
        End Try

    End Sub

    Private Sub lstPlotDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPlotDevices.SelectedIndexChanged
        ToolStripStatusLabel1.Text = "Getting Media Sizes..."
        ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        ToolStripStatusLabel1.BackColor = System.Drawing.Color.Red
        System.Windows.Forms.Application.DoEvents()   'let windows update

        With lstMediaSizes
            .BeginUpdate()
            .Items.Clear()

            ' The selected list text is used as the printer name; if IsValid is False the paper
            ' list is left empty.
            m_oPrinterSettings.PrinterName = lstPlotDevices.Text

            If m_oPrinterSettings.IsValid Then
                ' List the names of all possible paper sizes
                For Each m_oPaperSize In m_oPrinterSettings.PaperSizes
                    .Items.Add(m_oPaperSize.PaperName)
                Next
            End If

            .EndUpdate()
        End With

        ' Reselects the previously shown paper name if the new printer offers it; otherwise
        ' SelectedIndex is -1 and the text is cleared below.
        lstMediaSizes.Text = lstMediaSizes.Text
        If lstMediaSizes.SelectedIndex < 0 Then
            lstMediaSizes.Text = ""
        End If
        ResetsInterface()

    End Sub

    Private Sub lstMediaSizes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMediaSizes.SelectedIndexChanged
        'Convert from the Name of the Paper to its assigned Type.
        If Len(lstMediaSizes.Text) > 0 Then
            ' The loop does not stop at the first match, so if two paper sizes share a name, the
            ' RawKind of the later one is kept.
            For Each m_oPaperSize In m_oPrinterSettings.PaperSizes
                If lstMediaSizes.Text = m_oPaperSize.PaperName Then
                    ' Stores the printer's raw paper kind code, not the position in the list,
                    ' despite the field's name.
                    m_cBatch.iMediaSizeIndex = m_oPaperSize.RawKind
                End If
            Next
        End If
    End Sub

	Private Sub radUseInitialFileLocationConvertion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radUseInitialFileLocationConvertion.CheckedChanged
		' The target-folder box is enabled only while the keep-original-location option is
		' unchecked.
		If radUseInitialFileLocationConvertion.Checked = True Then
			txtConvertedFileLocation.Enabled = False
		Else
			txtConvertedFileLocation.Enabled = True
		End If
	End Sub

	Private Sub btnSelectConvertedFileLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectConvertedFileLocation.Click
		Dim ret As System.Windows.Forms.DialogResult

		Dim sTemp As String = txtConvertedFileLocation.Text
		FolderBrowserDialog1.ShowNewFolderButton = True

		If Len(sTemp) = 0 Then
			' With an empty box, the browser starts in the active document's folder, with a
			' backslash appended.
			FolderBrowserDialog1.SelectedPath = m_cBatch.GetActiveDocPath & "\"
		Else
			FolderBrowserDialog1.SelectedPath = sTemp
		End If

		FolderBrowserDialog1.Description = "Select a Folder"
		ret = FolderBrowserDialog1.ShowDialog

		If ret = Windows.Forms.DialogResult.OK Then
			sTemp = FolderBrowserDialog1.SelectedPath
			' Mid reads only the last character, so "C:\Out" becomes "C:\Out\" while "C:\" stays
			' unchanged; the box therefore always ends with a backslash after OK.
			If Mid(sTemp, Len(sTemp), 1) <> "\" Then
				sTemp = FolderBrowserDialog1.SelectedPath & "\"
			End If

			' If the dialog is cancelled, the box keeps its previous text.
			txtConvertedFileLocation.Text = sTemp
		End If

	End Sub

End Class
