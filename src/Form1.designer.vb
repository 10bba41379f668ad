Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstPlotDevices = New System.Windows.Forms.ListBox
        Me.chkSaveToTIF = New System.Windows.Forms.CheckBox
        Me.chkSaveToPDF = New System.Windows.Forms.CheckBox
        Me.chkSaveToJPG = New System.Windows.Forms.CheckBox
        Me.chkSaveToDXF = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkUseSizeSavedInDoc = New System.Windows.Forms.CheckBox
        Me.lstMediaSizes = New System.Windows.Forms.ListBox
        Me.TabFileSelection = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnExportToExcelDragDrop = New System.Windows.Forms.Button
        Me.UserDGV_DragDrop = New Base.UserDGV
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.optDuplicatesYes = New System.Windows.Forms.RadioButton
        Me.optDuplicatesNo = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.btnSelectFolderListTab = New System.Windows.Forms.Button
        Me.txtUseFolderListTab = New System.Windows.Forms.TextBox
        Me.optFileLocationInExcelLoadList = New System.Windows.Forms.RadioButton
        Me.optUseFolderLoadList = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtReadStartAtRow = New System.Windows.Forms.TextBox
        Me.txtReadLookUpColumn = New System.Windows.Forms.TextBox
        Me.txtReadSheetNumber = New System.Windows.Forms.TextBox
        Me.btnSelectExcelFile = New System.Windows.Forms.Button
        Me.txtReadDataFromFile = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnExportToExcelSearchFolders = New System.Windows.Forms.Button
        Me.txtSelectFolderSearchFoldersTab = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnSelectFiles = New System.Windows.Forms.Button
        Me.btnSelectFolderSearchFoldersTab = New System.Windows.Forms.Button
        Me.chkUseSubFolders = New System.Windows.Forms.CheckBox
        Me.UserDGV1_SearchFolders = New Base.UserDGV
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.chkCloseAllFiles = New System.Windows.Forms.CheckBox
        Me.optProcessAllOpenDoc = New System.Windows.Forms.RadioButton
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.optProcessActiveDoc = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rad90Degrees = New System.Windows.Forms.RadioButton
        Me.radAutoSelectOrientation = New System.Windows.Forms.RadioButton
        Me.rad0Degrees = New System.Windows.Forms.RadioButton
        Me.btnStartBatch = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtNumberCopies = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnr = New System.Windows.Forms.Button
        Me.chkScaleToFit = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtScale = New System.Windows.Forms.TextBox
        Me.grpPrintSheetOptions = New System.Windows.Forms.GroupBox
        Me.txtSheetNumber = New System.Windows.Forms.TextBox
        Me.Option23 = New System.Windows.Forms.RadioButton
        Me.Option22 = New System.Windows.Forms.RadioButton
        Me.radActiveSheet = New System.Windows.Forms.RadioButton
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.btnSelectConvertedFileLocation = New System.Windows.Forms.Button
        Me.txtConvertedFileLocation = New System.Windows.Forms.TextBox
        Me.radUseInitialFileLocationConvertion = New System.Windows.Forms.RadioButton
        Me.radUseFolderConvertion = New System.Windows.Forms.RadioButton
        Me.TabPrintConvertZip = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkExportAs3D = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkSaveToDWG = New System.Windows.Forms.CheckBox
        Me.chkSaveToDWGScale1To1 = New System.Windows.Forms.CheckBox
        Me.chkSaveToIGES = New System.Windows.Forms.CheckBox
        Me.chkSaveToSTEP = New System.Windows.Forms.CheckBox
        Me.chkSaveToSTL = New System.Windows.Forms.CheckBox
        Me.chkSaveToCATIA = New System.Windows.Forms.CheckBox
        Me.chkSaveToeDrawings = New System.Windows.Forms.CheckBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.radZipFilesIndividually = New System.Windows.Forms.RadioButton
        Me.radUseThisName = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtZipFileName = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSelectZipFileLocation = New System.Windows.Forms.Button
        Me.txtZipFileLocation = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblHide1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblHide3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblHide2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tabFilesSelection_BatchResults = New System.Windows.Forms.TabControl
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.Button1 = New System.Windows.Forms.Button
        Me.UserDGV1_BatchResults = New Base.UserDGV
        Me.btnOptions = New System.Windows.Forms.Button
        Me.txtFileCountBeforeRestartSW = New System.Windows.Forms.TextBox
        Me.txtSWPath = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabFileSelection.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.grpPrintSheetOptions.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPrintConvertZip.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.tabFilesSelection_BatchResults.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstPlotDevices)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(415, 185)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Print Devices"
        '
        'lstPlotDevices
        '
        Me.lstPlotDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPlotDevices.FormattingEnabled = True
        Me.lstPlotDevices.Location = New System.Drawing.Point(6, 17)
        Me.lstPlotDevices.Name = "lstPlotDevices"
        Me.lstPlotDevices.Size = New System.Drawing.Size(403, 160)
        Me.lstPlotDevices.TabIndex = 0
        '
        'chkSaveToTIF
        '
        Me.chkSaveToTIF.AutoSize = True
        Me.chkSaveToTIF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToTIF.Location = New System.Drawing.Point(678, 69)
        Me.chkSaveToTIF.Name = "chkSaveToTIF"
        Me.chkSaveToTIF.Size = New System.Drawing.Size(94, 17)
        Me.chkSaveToTIF.TabIndex = 25
        Me.chkSaveToTIF.Text = "Convert to TIF"
        Me.chkSaveToTIF.UseVisualStyleBackColor = True
        '
        'chkSaveToPDF
        '
        Me.chkSaveToPDF.AutoSize = True
        Me.chkSaveToPDF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToPDF.Location = New System.Drawing.Point(10, 16)
        Me.chkSaveToPDF.Name = "chkSaveToPDF"
        Me.chkSaveToPDF.Size = New System.Drawing.Size(99, 17)
        Me.chkSaveToPDF.TabIndex = 24
        Me.chkSaveToPDF.Text = "Convert to PDF"
        Me.chkSaveToPDF.UseVisualStyleBackColor = True
        '
        'chkSaveToJPG
        '
        Me.chkSaveToJPG.AutoSize = True
        Me.chkSaveToJPG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToJPG.Location = New System.Drawing.Point(16, 69)
        Me.chkSaveToJPG.Name = "chkSaveToJPG"
        Me.chkSaveToJPG.Size = New System.Drawing.Size(98, 17)
        Me.chkSaveToJPG.TabIndex = 25
        Me.chkSaveToJPG.Text = "Convert to JPG"
        Me.chkSaveToJPG.UseVisualStyleBackColor = True
        '
        'chkSaveToDXF
        '
        Me.chkSaveToDXF.AutoSize = True
        Me.chkSaveToDXF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToDXF.Location = New System.Drawing.Point(240, 46)
        Me.chkSaveToDXF.Name = "chkSaveToDXF"
        Me.chkSaveToDXF.Size = New System.Drawing.Size(99, 17)
        Me.chkSaveToDXF.TabIndex = 25
        Me.chkSaveToDXF.Text = "Convert to DXF"
        Me.chkSaveToDXF.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkUseSizeSavedInDoc)
        Me.GroupBox3.Controls.Add(Me.lstMediaSizes)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(446, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(415, 185)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Media Sizes"
        '
        'chkUseSizeSavedInDoc
        '
        Me.chkUseSizeSavedInDoc.AutoSize = True
        Me.chkUseSizeSavedInDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSizeSavedInDoc.Location = New System.Drawing.Point(6, 19)
        Me.chkUseSizeSavedInDoc.Name = "chkUseSizeSavedInDoc"
        Me.chkUseSizeSavedInDoc.Size = New System.Drawing.Size(159, 17)
        Me.chkUseSizeSavedInDoc.TabIndex = 23
        Me.chkUseSizeSavedInDoc.Text = "Use size saved in document"
        Me.chkUseSizeSavedInDoc.UseVisualStyleBackColor = True
        '
        'lstMediaSizes
        '
        Me.lstMediaSizes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMediaSizes.FormattingEnabled = True
        Me.lstMediaSizes.Location = New System.Drawing.Point(6, 43)
        Me.lstMediaSizes.Name = "lstMediaSizes"
        Me.lstMediaSizes.Size = New System.Drawing.Size(403, 134)
        Me.lstMediaSizes.TabIndex = 1
        '
        'TabFileSelection
        '
        Me.TabFileSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabFileSelection.Controls.Add(Me.TabPage1)
        Me.TabFileSelection.Controls.Add(Me.TabPage2)
        Me.TabFileSelection.Controls.Add(Me.TabPage3)
        Me.TabFileSelection.Controls.Add(Me.TabPage4)
        Me.TabFileSelection.Controls.Add(Me.TabPage5)
        Me.TabFileSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabFileSelection.Location = New System.Drawing.Point(6, 6)
        Me.TabFileSelection.Name = "TabFileSelection"
        Me.TabFileSelection.SelectedIndex = 0
        Me.TabFileSelection.Size = New System.Drawing.Size(855, 255)
        Me.TabFileSelection.TabIndex = 0
        Me.TabFileSelection.Tag = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnExportToExcelDragDrop)
        Me.TabPage1.Controls.Add(Me.UserDGV_DragDrop)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(847, 229)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Drag and Drop"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnExportToExcelDragDrop
        '
        Me.btnExportToExcelDragDrop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportToExcelDragDrop.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportToExcelDragDrop.Location = New System.Drawing.Point(581, 202)
        Me.btnExportToExcelDragDrop.Name = "btnExportToExcelDragDrop"
        Me.btnExportToExcelDragDrop.Size = New System.Drawing.Size(108, 19)
        Me.btnExportToExcelDragDrop.TabIndex = 44
        Me.btnExportToExcelDragDrop.Text = "Export to Excel"
        Me.btnExportToExcelDragDrop.UseVisualStyleBackColor = True
        '
        'UserDGV_DragDrop
        '
        Me.UserDGV_DragDrop.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserDGV_DragDrop.Location = New System.Drawing.Point(6, 6)
        Me.UserDGV_DragDrop.Name = "UserDGV_DragDrop"
        Me.UserDGV_DragDrop.Size = New System.Drawing.Size(835, 217)
        Me.UserDGV_DragDrop.TabIndex = 27
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(847, 229)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Load File List"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.txtReadStartAtRow)
        Me.GroupBox9.Controls.Add(Me.txtReadLookUpColumn)
        Me.GroupBox9.Controls.Add(Me.txtReadSheetNumber)
        Me.GroupBox9.Controls.Add(Me.btnSelectExcelFile)
        Me.GroupBox9.Controls.Add(Me.txtReadDataFromFile)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(834, 215)
        Me.GroupBox9.TabIndex = 19
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Load Document List from Excel File:"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.optDuplicatesYes)
        Me.GroupBox11.Controls.Add(Me.optDuplicatesNo)
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(445, 71)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(103, 39)
        Me.GroupBox11.TabIndex = 21
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Print Duplicates:"
        '
        'optDuplicatesYes
        '
        Me.optDuplicatesYes.AutoSize = True
        Me.optDuplicatesYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicatesYes.Location = New System.Drawing.Point(13, 17)
        Me.optDuplicatesYes.Name = "optDuplicatesYes"
        Me.optDuplicatesYes.Size = New System.Drawing.Size(43, 17)
        Me.optDuplicatesYes.TabIndex = 21
        Me.optDuplicatesYes.Text = "Yes"
        Me.optDuplicatesYes.UseVisualStyleBackColor = True
        '
        'optDuplicatesNo
        '
        Me.optDuplicatesNo.AutoSize = True
        Me.optDuplicatesNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicatesNo.Location = New System.Drawing.Point(62, 17)
        Me.optDuplicatesNo.Name = "optDuplicatesNo"
        Me.optDuplicatesNo.Size = New System.Drawing.Size(39, 17)
        Me.optDuplicatesNo.TabIndex = 22
        Me.optDuplicatesNo.Text = "No"
        Me.optDuplicatesNo.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnSelectFolderListTab)
        Me.GroupBox10.Controls.Add(Me.txtUseFolderListTab)
        Me.GroupBox10.Controls.Add(Me.optFileLocationInExcelLoadList)
        Me.GroupBox10.Controls.Add(Me.optUseFolderLoadList)
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(6, 122)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(824, 87)
        Me.GroupBox10.TabIndex = 16
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "SolidWorks document location"
        '
        'btnSelectFolderListTab
        '
        Me.btnSelectFolderListTab.Location = New System.Drawing.Point(713, 56)
        Me.btnSelectFolderListTab.Name = "btnSelectFolderListTab"
        Me.btnSelectFolderListTab.Size = New System.Drawing.Size(108, 23)
        Me.btnSelectFolderListTab.TabIndex = 21
        Me.btnSelectFolderListTab.Text = "Select folder"
        Me.btnSelectFolderListTab.UseVisualStyleBackColor = True
        '
        'txtUseFolderListTab
        '
        Me.txtUseFolderListTab.Enabled = False
        Me.txtUseFolderListTab.Location = New System.Drawing.Point(93, 58)
        Me.txtUseFolderListTab.Name = "txtUseFolderListTab"
        Me.txtUseFolderListTab.Size = New System.Drawing.Size(610, 20)
        Me.txtUseFolderListTab.TabIndex = 23
        '
        'optFileLocationInExcelLoadList
        '
        Me.optFileLocationInExcelLoadList.AutoSize = True
        Me.optFileLocationInExcelLoadList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFileLocationInExcelLoadList.Location = New System.Drawing.Point(11, 26)
        Me.optFileLocationInExcelLoadList.Name = "optFileLocationInExcelLoadList"
        Me.optFileLocationInExcelLoadList.Size = New System.Drawing.Size(302, 17)
        Me.optFileLocationInExcelLoadList.TabIndex = 21
        Me.optFileLocationInExcelLoadList.Text = "Document locations are specified in the selected Excel file."
        Me.optFileLocationInExcelLoadList.UseVisualStyleBackColor = True
        '
        'optUseFolderLoadList
        '
        Me.optUseFolderLoadList.AutoSize = True
        Me.optUseFolderLoadList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseFolderLoadList.Location = New System.Drawing.Point(11, 61)
        Me.optUseFolderLoadList.Name = "optUseFolderLoadList"
        Me.optUseFolderLoadList.Size = New System.Drawing.Size(76, 17)
        Me.optUseFolderLoadList.TabIndex = 22
        Me.optUseFolderLoadList.Text = "Use folder:"
        Me.optUseFolderLoadList.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(227, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Start at Row:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "From Column:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Sheet Number:"
        '
        'txtReadStartAtRow
        '
        Me.txtReadStartAtRow.Location = New System.Drawing.Point(248, 68)
        Me.txtReadStartAtRow.Name = "txtReadStartAtRow"
        Me.txtReadStartAtRow.Size = New System.Drawing.Size(27, 20)
        Me.txtReadStartAtRow.TabIndex = 19
        Me.txtReadStartAtRow.Text = "1"
        '
        'txtReadLookUpColumn
        '
        Me.txtReadLookUpColumn.Location = New System.Drawing.Point(140, 68)
        Me.txtReadLookUpColumn.Name = "txtReadLookUpColumn"
        Me.txtReadLookUpColumn.Size = New System.Drawing.Size(27, 20)
        Me.txtReadLookUpColumn.TabIndex = 19
        '
        'txtReadSheetNumber
        '
        Me.txtReadSheetNumber.Location = New System.Drawing.Point(34, 68)
        Me.txtReadSheetNumber.Name = "txtReadSheetNumber"
        Me.txtReadSheetNumber.Size = New System.Drawing.Size(27, 20)
        Me.txtReadSheetNumber.TabIndex = 19
        Me.txtReadSheetNumber.Text = "1"
        '
        'btnSelectExcelFile
        '
        Me.btnSelectExcelFile.Location = New System.Drawing.Point(719, 25)
        Me.btnSelectExcelFile.Name = "btnSelectExcelFile"
        Me.btnSelectExcelFile.Size = New System.Drawing.Size(108, 23)
        Me.btnSelectExcelFile.TabIndex = 18
        Me.btnSelectExcelFile.Text = "Select Excel File"
        Me.btnSelectExcelFile.UseVisualStyleBackColor = True
        '
        'txtReadDataFromFile
        '
        Me.txtReadDataFromFile.Location = New System.Drawing.Point(10, 27)
        Me.txtReadDataFromFile.Name = "txtReadDataFromFile"
        Me.txtReadDataFromFile.Size = New System.Drawing.Size(694, 20)
        Me.txtReadDataFromFile.TabIndex = 17
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnExportToExcelSearchFolders)
        Me.TabPage3.Controls.Add(Me.txtSelectFolderSearchFoldersTab)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.btnSelectFiles)
        Me.TabPage3.Controls.Add(Me.btnSelectFolderSearchFoldersTab)
        Me.TabPage3.Controls.Add(Me.chkUseSubFolders)
        Me.TabPage3.Controls.Add(Me.UserDGV1_SearchFolders)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(847, 229)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Search Folder"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnExportToExcelSearchFolders
        '
        Me.btnExportToExcelSearchFolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportToExcelSearchFolders.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportToExcelSearchFolders.Location = New System.Drawing.Point(581, 202)
        Me.btnExportToExcelSearchFolders.Name = "btnExportToExcelSearchFolders"
        Me.btnExportToExcelSearchFolders.Size = New System.Drawing.Size(108, 19)
        Me.btnExportToExcelSearchFolders.TabIndex = 44
        Me.btnExportToExcelSearchFolders.Text = "Export to Excel"
        Me.btnExportToExcelSearchFolders.UseVisualStyleBackColor = True
        '
        'txtSelectFolderSearchFoldersTab
        '
        Me.txtSelectFolderSearchFoldersTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectFolderSearchFoldersTab.Location = New System.Drawing.Point(306, 7)
        Me.txtSelectFolderSearchFoldersTab.Name = "txtSelectFolderSearchFoldersTab"
        Me.txtSelectFolderSearchFoldersTab.Size = New System.Drawing.Size(25, 20)
        Me.txtSelectFolderSearchFoldersTab.TabIndex = 31
        Me.txtSelectFolderSearchFoldersTab.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSelectFolderSearchFoldersTab.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(111, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "or"
        '
        'btnSelectFiles
        '
        Me.btnSelectFiles.Location = New System.Drawing.Point(6, 6)
        Me.btnSelectFiles.Name = "btnSelectFiles"
        Me.btnSelectFiles.Size = New System.Drawing.Size(92, 23)
        Me.btnSelectFiles.TabIndex = 36
        Me.btnSelectFiles.Text = "Select files"
        Me.btnSelectFiles.UseVisualStyleBackColor = True
        '
        'btnSelectFolderSearchFoldersTab
        '
        Me.btnSelectFolderSearchFoldersTab.Location = New System.Drawing.Point(138, 6)
        Me.btnSelectFolderSearchFoldersTab.Name = "btnSelectFolderSearchFoldersTab"
        Me.btnSelectFolderSearchFoldersTab.Size = New System.Drawing.Size(92, 23)
        Me.btnSelectFolderSearchFoldersTab.TabIndex = 17
        Me.btnSelectFolderSearchFoldersTab.Text = "Select Folder"
        Me.btnSelectFolderSearchFoldersTab.UseVisualStyleBackColor = True
        '
        'chkUseSubFolders
        '
        Me.chkUseSubFolders.AutoSize = True
        Me.chkUseSubFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSubFolders.Location = New System.Drawing.Point(239, 10)
        Me.chkUseSubFolders.Name = "chkUseSubFolders"
        Me.chkUseSubFolders.Size = New System.Drawing.Size(114, 17)
        Me.chkUseSubFolders.TabIndex = 6
        Me.chkUseSubFolders.Text = "Include Subfolders"
        Me.chkUseSubFolders.UseVisualStyleBackColor = True
        '
        'UserDGV1_SearchFolders
        '
        Me.UserDGV1_SearchFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserDGV1_SearchFolders.Location = New System.Drawing.Point(3, 35)
        Me.UserDGV1_SearchFolders.Name = "UserDGV1_SearchFolders"
        Me.UserDGV1_SearchFolders.Size = New System.Drawing.Size(837, 188)
        Me.UserDGV1_SearchFolders.TabIndex = 38
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkCloseAllFiles)
        Me.TabPage4.Controls.Add(Me.optProcessAllOpenDoc)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(847, 229)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "All Open Documents"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkCloseAllFiles
        '
        Me.chkCloseAllFiles.AutoSize = True
        Me.chkCloseAllFiles.Location = New System.Drawing.Point(24, 45)
        Me.chkCloseAllFiles.Name = "chkCloseAllFiles"
        Me.chkCloseAllFiles.Size = New System.Drawing.Size(252, 17)
        Me.chkCloseAllFiles.TabIndex = 20
        Me.chkCloseAllFiles.Text = "Close documents when finished (without saving)"
        Me.chkCloseAllFiles.UseVisualStyleBackColor = True
        '
        'optProcessAllOpenDoc
        '
        Me.optProcessAllOpenDoc.AutoSize = True
        Me.optProcessAllOpenDoc.Location = New System.Drawing.Point(24, 22)
        Me.optProcessAllOpenDoc.Name = "optProcessAllOpenDoc"
        Me.optProcessAllOpenDoc.Size = New System.Drawing.Size(158, 17)
        Me.optProcessAllOpenDoc.TabIndex = 19
        Me.optProcessAllOpenDoc.TabStop = True
        Me.optProcessAllOpenDoc.Text = "Process all open documents"
        Me.optProcessAllOpenDoc.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.optProcessActiveDoc)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(847, 229)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Active Document"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'optProcessActiveDoc
        '
        Me.optProcessActiveDoc.AutoSize = True
        Me.optProcessActiveDoc.Checked = True
        Me.optProcessActiveDoc.Location = New System.Drawing.Point(24, 22)
        Me.optProcessActiveDoc.Name = "optProcessActiveDoc"
        Me.optProcessActiveDoc.Size = New System.Drawing.Size(167, 17)
        Me.optProcessActiveDoc.TabIndex = 18
        Me.optProcessActiveDoc.TabStop = True
        Me.optProcessActiveDoc.Text = "Process active document only"
        Me.optProcessActiveDoc.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.rad90Degrees)
        Me.GroupBox6.Controls.Add(Me.radAutoSelectOrientation)
        Me.GroupBox6.Controls.Add(Me.rad0Degrees)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(12, 559)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(145, 91)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Drawing Orientation:"
        '
        'rad90Degrees
        '
        Me.rad90Degrees.AutoSize = True
        Me.rad90Degrees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad90Degrees.Location = New System.Drawing.Point(42, 67)
        Me.rad90Degrees.Name = "rad90Degrees"
        Me.rad90Degrees.Size = New System.Drawing.Size(78, 17)
        Me.rad90Degrees.TabIndex = 1
        Me.rad90Degrees.Text = "Landscape"
        Me.rad90Degrees.UseVisualStyleBackColor = True
        '
        'radAutoSelectOrientation
        '
        Me.radAutoSelectOrientation.AutoSize = True
        Me.radAutoSelectOrientation.Checked = True
        Me.radAutoSelectOrientation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAutoSelectOrientation.Location = New System.Drawing.Point(42, 21)
        Me.radAutoSelectOrientation.Name = "radAutoSelectOrientation"
        Me.radAutoSelectOrientation.Size = New System.Drawing.Size(80, 17)
        Me.radAutoSelectOrientation.TabIndex = 0
        Me.radAutoSelectOrientation.TabStop = True
        Me.radAutoSelectOrientation.Text = "Auto Select"
        Me.radAutoSelectOrientation.UseVisualStyleBackColor = True
        '
        'rad0Degrees
        '
        Me.rad0Degrees.AutoSize = True
        Me.rad0Degrees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad0Degrees.Location = New System.Drawing.Point(42, 44)
        Me.rad0Degrees.Name = "rad0Degrees"
        Me.rad0Degrees.Size = New System.Drawing.Size(58, 17)
        Me.rad0Degrees.TabIndex = 0
        Me.rad0Degrees.Text = "Portrait"
        Me.rad0Degrees.UseVisualStyleBackColor = True
        '
        'btnStartBatch
        '
        Me.btnStartBatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStartBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartBatch.Location = New System.Drawing.Point(755, 559)
        Me.btnStartBatch.Name = "btnStartBatch"
        Me.btnStartBatch.Size = New System.Drawing.Size(108, 23)
        Me.btnStartBatch.TabIndex = 8
        Me.btnStartBatch.Text = "Start Batch"
        Me.btnStartBatch.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(755, 623)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(108, 23)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.txtNumberCopies)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(261, 559)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(105, 91)
        Me.GroupBox8.TabIndex = 11
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Number of Copies:"
        '
        'txtNumberCopies
        '
        Me.txtNumberCopies.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberCopies.Location = New System.Drawing.Point(23, 49)
        Me.txtNumberCopies.Name = "txtNumberCopies"
        Me.txtNumberCopies.Size = New System.Drawing.Size(68, 20)
        Me.txtNumberCopies.TabIndex = 0
        Me.txtNumberCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Image1
        '
        Me.Image1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(838, 12)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(56, 33)
        Me.Image1.TabIndex = 14
        Me.Image1.TabStop = False
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(610, 623)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(108, 23)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnr
        '
        Me.btnr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnr.Location = New System.Drawing.Point(610, 559)
        Me.btnr.Name = "btnr"
        Me.btnr.Size = New System.Drawing.Size(108, 23)
        Me.btnr.TabIndex = 23
        Me.btnr.Text = "Register"
        Me.btnr.UseVisualStyleBackColor = True
        '
        'chkScaleToFit
        '
        Me.chkScaleToFit.AutoSize = True
        Me.chkScaleToFit.Checked = True
        Me.chkScaleToFit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScaleToFit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScaleToFit.Location = New System.Drawing.Point(11, 25)
        Me.chkScaleToFit.Name = "chkScaleToFit"
        Me.chkScaleToFit.Size = New System.Drawing.Size(83, 17)
        Me.chkScaleToFit.TabIndex = 23
        Me.chkScaleToFit.Text = "Scale To Fit"
        Me.chkScaleToFit.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.chkScaleToFit)
        Me.GroupBox7.Controls.Add(Me.txtScale)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(164, 559)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(91, 91)
        Me.GroupBox7.TabIndex = 11
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Scale:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(74, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "%"
        '
        'txtScale
        '
        Me.txtScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScale.Location = New System.Drawing.Point(11, 49)
        Me.txtScale.Name = "txtScale"
        Me.txtScale.Size = New System.Drawing.Size(57, 20)
        Me.txtScale.TabIndex = 0
        Me.txtScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpPrintSheetOptions
        '
        Me.grpPrintSheetOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrintSheetOptions.Controls.Add(Me.txtSheetNumber)
        Me.grpPrintSheetOptions.Controls.Add(Me.Option23)
        Me.grpPrintSheetOptions.Controls.Add(Me.Option22)
        Me.grpPrintSheetOptions.Controls.Add(Me.radActiveSheet)
        Me.grpPrintSheetOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPrintSheetOptions.Location = New System.Drawing.Point(372, 559)
        Me.grpPrintSheetOptions.Name = "grpPrintSheetOptions"
        Me.grpPrintSheetOptions.Size = New System.Drawing.Size(180, 91)
        Me.grpPrintSheetOptions.TabIndex = 24
        Me.grpPrintSheetOptions.TabStop = False
        Me.grpPrintSheetOptions.Text = "Print Sheet Options"
        '
        'txtSheetNumber
        '
        Me.txtSheetNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSheetNumber.Location = New System.Drawing.Point(157, 67)
        Me.txtSheetNumber.Name = "txtSheetNumber"
        Me.txtSheetNumber.Size = New System.Drawing.Size(21, 20)
        Me.txtSheetNumber.TabIndex = 0
        Me.txtSheetNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Option23
        '
        Me.Option23.AutoSize = True
        Me.Option23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option23.Location = New System.Drawing.Point(17, 67)
        Me.Option23.Name = "Option23"
        Me.Option23.Size = New System.Drawing.Size(134, 17)
        Me.Option23.TabIndex = 2
        Me.Option23.Text = "Specify Sheet Number:"
        Me.Option23.UseVisualStyleBackColor = True
        '
        'Option22
        '
        Me.Option22.AutoSize = True
        Me.Option22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option22.Location = New System.Drawing.Point(17, 44)
        Me.Option22.Name = "Option22"
        Me.Option22.Size = New System.Drawing.Size(72, 17)
        Me.Option22.TabIndex = 1
        Me.Option22.Text = "All Sheets"
        Me.Option22.UseVisualStyleBackColor = True
        '
        'radActiveSheet
        '
        Me.radActiveSheet.AutoSize = True
        Me.radActiveSheet.Checked = True
        Me.radActiveSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radActiveSheet.Location = New System.Drawing.Point(17, 21)
        Me.radActiveSheet.Name = "radActiveSheet"
        Me.radActiveSheet.Size = New System.Drawing.Size(86, 17)
        Me.radActiveSheet.TabIndex = 0
        Me.radActiveSheet.TabStop = True
        Me.radActiveSheet.Text = "Active Sheet"
        Me.radActiveSheet.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.btnSelectConvertedFileLocation)
        Me.GroupBox12.Controls.Add(Me.txtConvertedFileLocation)
        Me.GroupBox12.Controls.Add(Me.radUseInitialFileLocationConvertion)
        Me.GroupBox12.Controls.Add(Me.radUseFolderConvertion)
        Me.GroupBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.Location = New System.Drawing.Point(6, 96)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(855, 98)
        Me.GroupBox12.TabIndex = 16
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Converted file location:"
        '
        'btnSelectConvertedFileLocation
        '
        Me.btnSelectConvertedFileLocation.Location = New System.Drawing.Point(733, 65)
        Me.btnSelectConvertedFileLocation.Name = "btnSelectConvertedFileLocation"
        Me.btnSelectConvertedFileLocation.Size = New System.Drawing.Size(108, 23)
        Me.btnSelectConvertedFileLocation.TabIndex = 21
        Me.btnSelectConvertedFileLocation.Text = "Select folder"
        Me.btnSelectConvertedFileLocation.UseVisualStyleBackColor = True
        '
        'txtConvertedFileLocation
        '
        Me.txtConvertedFileLocation.Location = New System.Drawing.Point(91, 68)
        Me.txtConvertedFileLocation.Name = "txtConvertedFileLocation"
        Me.txtConvertedFileLocation.Size = New System.Drawing.Size(638, 20)
        Me.txtConvertedFileLocation.TabIndex = 23
        '
        'radUseInitialFileLocationConvertion
        '
        Me.radUseInitialFileLocationConvertion.AutoSize = True
        Me.radUseInitialFileLocationConvertion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radUseInitialFileLocationConvertion.Location = New System.Drawing.Point(11, 28)
        Me.radUseInitialFileLocationConvertion.Name = "radUseInitialFileLocationConvertion"
        Me.radUseInitialFileLocationConvertion.Size = New System.Drawing.Size(183, 17)
        Me.radUseInitialFileLocationConvertion.TabIndex = 21
        Me.radUseInitialFileLocationConvertion.Text = "Use initial SolidWorks file location"
        Me.radUseInitialFileLocationConvertion.UseVisualStyleBackColor = True
        '
        'radUseFolderConvertion
        '
        Me.radUseFolderConvertion.AutoSize = True
        Me.radUseFolderConvertion.Checked = True
        Me.radUseFolderConvertion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radUseFolderConvertion.Location = New System.Drawing.Point(11, 70)
        Me.radUseFolderConvertion.Name = "radUseFolderConvertion"
        Me.radUseFolderConvertion.Size = New System.Drawing.Size(76, 17)
        Me.radUseFolderConvertion.TabIndex = 22
        Me.radUseFolderConvertion.TabStop = True
        Me.radUseFolderConvertion.Text = "Use folder:"
        Me.radUseFolderConvertion.UseVisualStyleBackColor = True
        '
        'TabPrintConvertZip
        '
        Me.TabPrintConvertZip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPrintConvertZip.Controls.Add(Me.TabPage6)
        Me.TabPrintConvertZip.Controls.Add(Me.TabPage7)
        Me.TabPrintConvertZip.Controls.Add(Me.TabPage8)
        Me.TabPrintConvertZip.Location = New System.Drawing.Point(12, 320)
        Me.TabPrintConvertZip.Name = "TabPrintConvertZip"
        Me.TabPrintConvertZip.SelectedIndex = 0
        Me.TabPrintConvertZip.Size = New System.Drawing.Size(875, 226)
        Me.TabPrintConvertZip.TabIndex = 25
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(867, 200)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Print"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox13)
        Me.TabPage7.Controls.Add(Me.GroupBox4)
        Me.TabPage7.Controls.Add(Me.chkSaveToIGES)
        Me.TabPage7.Controls.Add(Me.chkSaveToSTEP)
        Me.TabPage7.Controls.Add(Me.chkSaveToSTL)
        Me.TabPage7.Controls.Add(Me.chkSaveToTIF)
        Me.TabPage7.Controls.Add(Me.GroupBox12)
        Me.TabPage7.Controls.Add(Me.chkSaveToJPG)
        Me.TabPage7.Controls.Add(Me.chkSaveToCATIA)
        Me.TabPage7.Controls.Add(Me.chkSaveToeDrawings)
        Me.TabPage7.Controls.Add(Me.chkSaveToDXF)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(867, 200)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Convert"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkExportAs3D)
        Me.GroupBox13.Controls.Add(Me.chkSaveToPDF)
        Me.GroupBox13.Location = New System.Drawing.Point(445, 4)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(228, 39)
        Me.GroupBox13.TabIndex = 27
        Me.GroupBox13.TabStop = False
        '
        'chkExportAs3D
        '
        Me.chkExportAs3D.AutoSize = True
        Me.chkExportAs3D.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExportAs3D.Location = New System.Drawing.Point(121, 16)
        Me.chkExportAs3D.Name = "chkExportAs3D"
        Me.chkExportAs3D.Size = New System.Drawing.Size(76, 17)
        Me.chkExportAs3D.TabIndex = 25
        Me.chkExportAs3D.Text = "Enable 3D"
        Me.chkExportAs3D.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkSaveToDWG)
        Me.GroupBox4.Controls.Add(Me.chkSaveToDWGScale1To1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(228, 39)
        Me.GroupBox4.TabIndex = 26
        Me.GroupBox4.TabStop = False
        '
        'chkSaveToDWG
        '
        Me.chkSaveToDWG.AutoSize = True
        Me.chkSaveToDWG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToDWG.Location = New System.Drawing.Point(10, 16)
        Me.chkSaveToDWG.Name = "chkSaveToDWG"
        Me.chkSaveToDWG.Size = New System.Drawing.Size(105, 17)
        Me.chkSaveToDWG.TabIndex = 25
        Me.chkSaveToDWG.Text = "Convert to DWG"
        Me.chkSaveToDWG.UseVisualStyleBackColor = True
        '
        'chkSaveToDWGScale1To1
        '
        Me.chkSaveToDWGScale1To1.AutoSize = True
        Me.chkSaveToDWGScale1To1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToDWGScale1To1.Location = New System.Drawing.Point(121, 16)
        Me.chkSaveToDWGScale1To1.Name = "chkSaveToDWGScale1To1"
        Me.chkSaveToDWGScale1To1.Size = New System.Drawing.Size(105, 17)
        Me.chkSaveToDWGScale1To1.TabIndex = 25
        Me.chkSaveToDWGScale1To1.Text = "Enable scale 1:1"
        Me.chkSaveToDWGScale1To1.UseVisualStyleBackColor = True
        '
        'chkSaveToIGES
        '
        Me.chkSaveToIGES.AutoSize = True
        Me.chkSaveToIGES.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToIGES.Location = New System.Drawing.Point(678, 46)
        Me.chkSaveToIGES.Name = "chkSaveToIGES"
        Me.chkSaveToIGES.Size = New System.Drawing.Size(103, 17)
        Me.chkSaveToIGES.TabIndex = 25
        Me.chkSaveToIGES.Text = "Convert to IGES"
        Me.chkSaveToIGES.UseVisualStyleBackColor = True
        '
        'chkSaveToSTEP
        '
        Me.chkSaveToSTEP.AutoSize = True
        Me.chkSaveToSTEP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToSTEP.Location = New System.Drawing.Point(240, 69)
        Me.chkSaveToSTEP.Name = "chkSaveToSTEP"
        Me.chkSaveToSTEP.Size = New System.Drawing.Size(106, 17)
        Me.chkSaveToSTEP.TabIndex = 25
        Me.chkSaveToSTEP.Text = "Convert to STEP"
        Me.chkSaveToSTEP.UseVisualStyleBackColor = True
        '
        'chkSaveToSTL
        '
        Me.chkSaveToSTL.AutoSize = True
        Me.chkSaveToSTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToSTL.Location = New System.Drawing.Point(455, 69)
        Me.chkSaveToSTL.Name = "chkSaveToSTL"
        Me.chkSaveToSTL.Size = New System.Drawing.Size(98, 17)
        Me.chkSaveToSTL.TabIndex = 25
        Me.chkSaveToSTL.Text = "Convert to STL"
        Me.chkSaveToSTL.UseVisualStyleBackColor = True
        '
        'chkSaveToCATIA
        '
        Me.chkSaveToCATIA.AutoSize = True
        Me.chkSaveToCATIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToCATIA.Location = New System.Drawing.Point(16, 46)
        Me.chkSaveToCATIA.Name = "chkSaveToCATIA"
        Me.chkSaveToCATIA.Size = New System.Drawing.Size(109, 17)
        Me.chkSaveToCATIA.TabIndex = 25
        Me.chkSaveToCATIA.Text = "Convert to CATIA"
        Me.chkSaveToCATIA.UseVisualStyleBackColor = True
        '
        'chkSaveToeDrawings
        '
        Me.chkSaveToeDrawings.AutoSize = True
        Me.chkSaveToeDrawings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveToeDrawings.Location = New System.Drawing.Point(455, 46)
        Me.chkSaveToeDrawings.Name = "chkSaveToeDrawings"
        Me.chkSaveToeDrawings.Size = New System.Drawing.Size(128, 17)
        Me.chkSaveToeDrawings.TabIndex = 25
        Me.chkSaveToeDrawings.Text = "Convert to eDrawings"
        Me.chkSaveToeDrawings.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox5)
        Me.TabPage8.Controls.Add(Me.GroupBox1)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(867, 200)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "Zip"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.radZipFilesIndividually)
        Me.GroupBox5.Controls.Add(Me.radUseThisName)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtZipFileName)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(6, 113)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(855, 81)
        Me.GroupBox5.TabIndex = 27
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Zip File Name:"
        '
        'radZipFilesIndividually
        '
        Me.radZipFilesIndividually.AutoSize = True
        Me.radZipFilesIndividually.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radZipFilesIndividually.Location = New System.Drawing.Point(11, 53)
        Me.radZipFilesIndividually.Name = "radZipFilesIndividually"
        Me.radZipFilesIndividually.Size = New System.Drawing.Size(254, 17)
        Me.radZipFilesIndividually.TabIndex = 36
        Me.radZipFilesIndividually.TabStop = True
        Me.radZipFilesIndividually.Text = "Zip files individually using the original files' names"
        Me.radZipFilesIndividually.UseVisualStyleBackColor = True
        '
        'radUseThisName
        '
        Me.radUseThisName.AutoSize = True
        Me.radUseThisName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radUseThisName.Location = New System.Drawing.Point(11, 22)
        Me.radUseThisName.Name = "radUseThisName"
        Me.radUseThisName.Size = New System.Drawing.Size(101, 17)
        Me.radUseThisName.TabIndex = 35
        Me.radUseThisName.TabStop = True
        Me.radUseThisName.Text = "Use This Name:"
        Me.radUseThisName.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(737, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = ".zip"
        '
        'txtZipFileName
        '
        Me.txtZipFileName.Location = New System.Drawing.Point(113, 19)
        Me.txtZipFileName.Name = "txtZipFileName"
        Me.txtZipFileName.Size = New System.Drawing.Size(616, 20)
        Me.txtZipFileName.TabIndex = 26
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSelectZipFileLocation)
        Me.GroupBox1.Controls.Add(Me.txtZipFileLocation)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(855, 96)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Zip file location:"
        '
        'btnSelectZipFileLocation
        '
        Me.btnSelectZipFileLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectZipFileLocation.Location = New System.Drawing.Point(733, 40)
        Me.btnSelectZipFileLocation.Name = "btnSelectZipFileLocation"
        Me.btnSelectZipFileLocation.Size = New System.Drawing.Size(108, 23)
        Me.btnSelectZipFileLocation.TabIndex = 21
        Me.btnSelectZipFileLocation.Text = "Select folder"
        Me.btnSelectZipFileLocation.UseVisualStyleBackColor = True
        '
        'txtZipFileLocation
        '
        Me.txtZipFileLocation.Location = New System.Drawing.Point(20, 42)
        Me.txtZipFileLocation.Name = "txtZipFileLocation"
        Me.txtZipFileLocation.Size = New System.Drawing.Size(709, 20)
        Me.txtZipFileLocation.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(333, 65)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = resources.GetString("Label8.Text")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(29, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(429, 65)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = resources.GetString("Label18.Text")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(29, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "2"
        '
        'lblHide1
        '
        Me.lblHide1.AutoSize = True
        Me.lblHide1.BackColor = System.Drawing.Color.DarkOrange
        Me.lblHide1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHide1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHide1.Location = New System.Drawing.Point(29, 92)
        Me.lblHide1.Name = "lblHide1"
        Me.lblHide1.Size = New System.Drawing.Size(430, 27)
        Me.lblHide1.TabIndex = 1
        Me.lblHide1.Text = "Click here to hide these instructions; click again to re-display."
        Me.lblHide1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.MintCream
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblHide1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-452, 348)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(465, 122)
        Me.TableLayoutPanel1.TabIndex = 28
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(14, 59)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(29, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(382, 39)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Select Drawing Orientation, Scale, Number of Copies and Print Sheet Options if ne" & _
            "cessary." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Finally, click the Start Batch button to start the batch."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(29, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 18)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "3"
        '
        'lblHide3
        '
        Me.lblHide3.AutoSize = True
        Me.lblHide3.BackColor = System.Drawing.Color.DarkOrange
        Me.lblHide3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHide3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHide3.Location = New System.Drawing.Point(29, 66)
        Me.lblHide3.Name = "lblHide3"
        Me.lblHide3.Size = New System.Drawing.Size(430, 27)
        Me.lblHide3.TabIndex = 1
        Me.lblHide3.Text = "Click here to hide these instructions; click again to re-display."
        Me.lblHide3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.MintCream
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblHide3, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label17, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label22, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox3, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(-452, 571)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(465, 96)
        Me.TableLayoutPanel3.TabIndex = 30
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(6, 27)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(14, 33)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 34
        Me.PictureBox3.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.MintCream
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblHide2, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(-452, 91)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(465, 162)
        Me.TableLayoutPanel2.TabIndex = 29
        '
        'lblHide2
        '
        Me.lblHide2.AutoSize = True
        Me.lblHide2.BackColor = System.Drawing.Color.DarkOrange
        Me.lblHide2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHide2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHide2.Location = New System.Drawing.Point(29, 131)
        Me.lblHide2.Name = "lblHide2"
        Me.lblHide2.Size = New System.Drawing.Size(430, 28)
        Me.lblHide2.TabIndex = 1
        Me.lblHide2.Text = "Click here to hide these instructions; click again to re-display."
        Me.lblHide2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(29, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(425, 104)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(6, 59)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(14, 33)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 34
        Me.PictureBox2.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 662)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(899, 22)
        Me.StatusStrip1.TabIndex = 33
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(12, 17)
        Me.ToolStripStatusLabel1.Text = "-"
        '
        'tabFilesSelection_BatchResults
        '
        Me.tabFilesSelection_BatchResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabFilesSelection_BatchResults.Controls.Add(Me.TabPage9)
        Me.tabFilesSelection_BatchResults.Controls.Add(Me.TabPage10)
        Me.tabFilesSelection_BatchResults.Location = New System.Drawing.Point(12, 19)
        Me.tabFilesSelection_BatchResults.Name = "tabFilesSelection_BatchResults"
        Me.tabFilesSelection_BatchResults.SelectedIndex = 0
        Me.tabFilesSelection_BatchResults.Size = New System.Drawing.Size(875, 295)
        Me.tabFilesSelection_BatchResults.TabIndex = 36
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TabFileSelection)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(867, 269)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Files Selection"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Button1)
        Me.TabPage10.Controls.Add(Me.UserDGV1_BatchResults)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(867, 269)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Batch Results"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(588, 282)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 19)
        Me.Button1.TabIndex = 45
        Me.Button1.Text = "Export to Excel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'UserDGV1_BatchResults
        '
        Me.UserDGV1_BatchResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserDGV1_BatchResults.Location = New System.Drawing.Point(6, 6)
        Me.UserDGV1_BatchResults.Name = "UserDGV1_BatchResults"
        Me.UserDGV1_BatchResults.Size = New System.Drawing.Size(855, 257)
        Me.UserDGV1_BatchResults.TabIndex = 34
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Location = New System.Drawing.Point(755, 592)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(108, 23)
        Me.btnOptions.TabIndex = 37
        Me.btnOptions.Text = "Options"
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'txtFileCountBeforeRestartSW
        '
        Me.txtFileCountBeforeRestartSW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileCountBeforeRestartSW.Location = New System.Drawing.Point(728, 594)
        Me.txtFileCountBeforeRestartSW.Name = "txtFileCountBeforeRestartSW"
        Me.txtFileCountBeforeRestartSW.Size = New System.Drawing.Size(15, 20)
        Me.txtFileCountBeforeRestartSW.TabIndex = 38
        '
        'txtSWPath
        '
        Me.txtSWPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSWPath.Location = New System.Drawing.Point(728, 620)
        Me.txtSWPath.Name = "txtSWPath"
        Me.txtSWPath.Size = New System.Drawing.Size(15, 20)
        Me.txtSWPath.TabIndex = 38
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(899, 684)
        Me.Controls.Add(Me.txtSWPath)
        Me.Controls.Add(Me.txtFileCountBeforeRestartSW)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.tabFilesSelection_BatchResults)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TabPrintConvertZip)
        Me.Controls.Add(Me.grpPrintSheetOptions)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.btnr)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnStartBatch)
        Me.Controls.Add(Me.GroupBox6)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(915, 722)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabFileSelection.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.grpPrintSheetOptions.ResumeLayout(False)
        Me.grpPrintSheetOptions.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPrintConvertZip.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tabFilesSelection_BatchResults.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
