' Handles Form1's user interface: filling the search grid from a file dialog, exporting that grid
' to Excel, searching folders recursively into a string array, and switching controls off and on
' around long operations. The Exit button's text is the shared cancel flag. Long work relabels it
' "Cancel", and btnExit_Click sets it back to "Exit" when pressed. RecursiveSearch checks that
' text after each DoEvents call. The remaining handlers open clicked grid paths, expand or
' collapse the side panels, show export settings as tooltips, pick the zip folder, paint the
' form's gradient and exchange values with the options dialog.
Imports System.IO
Imports Base
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region " Options Tab "
    Private Sub btnSelectFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFiles.Click

        Dim I As Integer

        OpenFileDialog1.Title = "Select one or more files. Use Ctrl or Shift keys for multiple selections."

        ' The filter string is description|pattern pairs. With the default filter index the first
        ' pair applies, so "*.sld*" is the pattern shown when the dialog opens.
        OpenFileDialog1.Filter = "*.sld*|*.sld*|*.sldprt|*.sldprt|*.sldasm|*.sldasm|*.slddrw|*.slddrw|*.prt|*.prt|*.sldprt|*.sldprt|*.asm|*.asm|*.sldasm|*.sldasm|*.drw|*.drw|*.slddrw|*.slddrw|*.*|*.*"

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Each selected path becomes a new row with the full path in its first cell, which the
            ' CellContentClick handler later passes to Process.Start.
            For I = 0 To OpenFileDialog1.FileNames.Length - 1
                UserDGV1_SearchFolders.DataGridView1.Rows.Add(OpenFileDialog1.FileNames(I))
            Next
        End If
        ' Runs whether or not the dialog was cancelled, so no row is left highlighted after
        ' adding.
        UserDGV1_SearchFolders.DataGridView1.ClearSelection()
    End Sub
#End Region


#Region " SearchFolders Tab "

    Private Sub btnExportToExcelSearchFolders_Click(sender As System.Object, e As System.EventArgs) Handles btnExportToExcelSearchFolders.Click

        ToolStripStatusLabel1.Text = "Please wait!"
        ToolStripStatusLabel1.ForeColor = Color.White
        ToolStripStatusLabel1.BackColor = Color.Red
        ' Lets the status label repaint in red before the blocking export starts.
        Application.DoEvents()

        If UserDGV1_SearchFolders.DataGridView1.RowCount > 0 Then
            ' DisableInterface turns off every top-level Button, btnExit included, so it is
            ' switched back on and relabelled "Cancel" to give the user a way to stop.
            DisableInterface()
            btnExit.Enabled = True
            btnExit.Text = "Cancel"
            m_cDGV_to_XLS.WriteDataGridViewToXLS_COM(UserDGV1_SearchFolders.DataGridView1, Nothing)
            EnableInterface()
        Else
            MsgBox("There is nothing to export!")

        End If

        ' Runs after both the export and the empty-grid message.
        Call ResetsInterface()
    End Sub

    Private Sub RecursiveSearch(ByVal sPath As String, ByVal strPattern As String, ByRef m_sAllFileNames() As String)
#Region "Purpose"
        'Reason: Finds all files in a folder and its subfolders.
        'Pass:
        '   1) sPath = folder to begin search
        '   2) strPattern = search criteria such as *.* 
        '   3) m_sAllFileNames() = empty string array
        'Calls: itself
        'Calls To: clsFileInfoEx
#End Region

        Dim cFileInfoEx As clsFileInfoEx
        Dim sDirs() As String
        Dim sFiles() As String
        Dim sFile As String
        Dim sSubFolder As String

        ' Pending clicks are handled here. If Cancel was pressed, btnExit_Click has set the text
        ' back to "Exit", and each level of the recursion returns at once. The caller must set the
        ' text to "Cancel" first, or the search ends before reading any folder.
        Call Application.DoEvents()
        If Me.btnExit.Text = "Exit" Then Exit Sub

        ' Any exception, such as a folder that cannot be read, ends the search of this folder and
        ' its remaining subfolders. Paths already added stay in the array.
        Try
            'Get list of specified folders 
            sDirs = Directory.GetDirectories(sPath)

            'Get list of specified files 
            sFiles = Directory.GetFiles(sPath, strPattern)
            cFileInfoEx = Nothing

            For Each sFile In sFiles
                cFileInfoEx = New clsFileInfoEx(sFile)
                With cFileInfoEx.FileInfo

                    'Redim and preserve each time.  This can slow things down 
                    'if there are thousands of files, but lets keep it simple for now.
                    ReDim Preserve m_sAllFileNames(m_sAllFileNames.Length)
                    m_sAllFileNames(m_sAllFileNames.Length - 1) = .DirectoryName & "\" & .Name
                End With
            Next

            ' The array is passed ByRef, so every level appends to the same array. A folder's own
            ' files come before any file from its subfolders.
            If Me.chkUseSubFolders.CheckState = CheckState.Checked Then
                For Each sSubFolder In sDirs
                    RecursiveSearch(sSubFolder, strPattern, m_sAllFileNames)
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Common"
    Private Sub dgvSearchFolders_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles UserDGV1_SearchFolders.DataGridView_CellContentClick
        ' Row and column indexes of -1 mean a header cell, which holds no path.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            Try
                ' Opens the path with its associated program. An empty cell or a missing file
                ' throws, and the catch ignores it.
                Process.Start(UserDGV1_SearchFolders.DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString)
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        ' While a long operation runs, the button stops it instead of closing the application.
        If btnExit.Text = "Cancel" Then
            EnableInterface()
            btnExit.Text = "Exit"
        Else
            Application.Exit()
        End If
    End Sub


    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Form settings are saved before the closing log entry is written.
        Call m_cMainFormSettings.SaveFormSettings(Me)
        GC.Collect()
        clsLogToFile.WriteToErrorLog(clsLogToFile.Title.ErrorNumber, "", "")
    End Sub


    Private Sub DisableInterface()
        ' Only controls placed directly on the form are checked. Controls inside a GroupBox are
        ' disabled through their container.
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is Button Or _
                TypeOf ctl Is ListBox Or _
                TypeOf ctl Is TextBox Or _
                TypeOf ctl Is CheckBox Or _
                TypeOf ctl Is DataGridView Or _
                TypeOf ctl Is GroupBox Then
                ctl.Enabled = False
            End If
        Next

        Cursor.Current = Cursors.WaitCursor
    End Sub

    Private Sub EnableInterface()

        btnExit.Tag = "Exit"

        ' Every top-level control is enabled, whatever its type. A control on the form that was
        ' disabled for another reason is enabled again too.
        For Each ctl As Control In Me.Controls
            ctl.Enabled = True
        Next

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub dgvDragDrop_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles UserDGV_DragDrop.DataGridView_CellContentClick
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            Try
                Process.Start(UserDGV_DragDrop.DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Image1_Click(sender As System.Object, e As System.EventArgs) Handles Image1.Click
        Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub PrintConvert_Changed(sender As Object, e As System.EventArgs) Handles TabPrintConvertZip.SelectedIndexChanged
        ' The choice depends on the tab's caption text, so renaming the "Print" tab changes which
        ' branch runs. lstPlotDevices is only ever enabled here, never disabled.
        If TabPrintConvertZip.SelectedTab.Text = "Print" Then
            lstPlotDevices.Enabled = True
            grpPrintSheetOptions.Enabled = True
            GroupBox6.Enabled = True
            GroupBox7.Enabled = True
            GroupBox8.Enabled = True
        Else
            grpPrintSheetOptions.Enabled = False
            GroupBox6.Enabled = False
            GroupBox7.Enabled = False
            GroupBox8.Enabled = False
        End If
    End Sub

    Private Sub chkUseSizeSavedInDoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseSizeSavedInDoc.CheckedChanged
        If chkUseSizeSavedInDoc.Checked = True Then
            lstMediaSizes.Enabled = False
        Else
            lstMediaSizes.Enabled = True
        End If
    End Sub

    Private Sub chkScaleToFit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScaleToFit.CheckedChanged
        ' A manual scale can only be typed in when scale-to-fit is off.
        txtScale.Enabled = Not chkScaleToFit.Checked
    End Sub


    Private Sub TableLayoutPanel1_Click(sender As System.Object, e As System.EventArgs) Handles TableLayoutPanel1.Click, PictureBox1.Click
        ' Clicking a collapsed panel or its picture widens it to 465 pixels. The matching hide
        ' label shrinks it to a 22-pixel strip.
        If TableLayoutPanel1.Width < 465 Then TableLayoutPanel1.Width = 465
    End Sub

    Private Sub lblHide1_Click(sender As System.Object, e As System.EventArgs) Handles lblHide1.Click
        TableLayoutPanel1.Width = 22
    End Sub

    Private Sub TableLayoutPanel2_Click(sender As System.Object, e As System.EventArgs) Handles TableLayoutPanel2.Click, PictureBox2.Click
        If TableLayoutPanel2.Width < 465 Then TableLayoutPanel2.Width = 465
    End Sub

    Private Sub lblHide2_Click(sender As System.Object, e As System.EventArgs) Handles lblHide2.Click
        TableLayoutPanel2.Width = 22
    End Sub

    Private Sub TableLayoutPanel3_Click(sender As System.Object, e As System.EventArgs) Handles TableLayoutPanel3.Click, PictureBox3.Click
        If TableLayoutPanel3.Width < 465 Then TableLayoutPanel3.Width = 465
    End Sub

    Private Sub lblHide3_Click(sender As System.Object, e As System.EventArgs) Handles lblHide3.Click
        TableLayoutPanel3.Width = 22
    End Sub

    'export type tool tip
    Private Sub chkSaveToDXF_MouseHover(sender As Object, e As System.EventArgs) Handles chkSaveToDXF.MouseHover, chkSaveToeDrawings.MouseHover
        ' The tooltip text is fetched from m_cBatch on each hover, so it shows the current
        ' settings.
        ToolTip1.SetToolTip(chkSaveToDXF, m_cBatch.GetDXF_Settings)
    End Sub

    Private Sub chkSaveToIGES_MouseHover(sender As Object, ByVal e As System.EventArgs) Handles chkSaveToIGES.MouseHover
        ToolTip1.SetToolTip(chkSaveToIGES, m_cBatch.GetIGES_Settings)
    End Sub

    Private Sub chkSaveToJPG_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSaveToJPG.MouseHover

    End Sub

    Private Sub chkSaveToPDF_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSaveToPDF.MouseHover

    End Sub

    Private Sub chkSaveToSTL_MouseHover(sender As Object, e As System.EventArgs) Handles chkSaveToSTL.MouseHover
        ToolTip1.SetToolTip(chkSaveToSTL, m_cBatch.GetSTL_Settings)
    End Sub

    Private Sub chkSaveToSTEP_MouseHover(sender As Object, e As System.EventArgs) Handles chkSaveToSTEP.MouseHover
        ToolTip1.SetToolTip(chkSaveToSTEP, m_cBatch.GetSTEP_Settings)
    End Sub

    Private Sub chkSaveToTIF_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSaveToTIF.MouseHover

    End Sub

    Private Sub btnSelectZipFileLocation_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectZipFileLocation.Click
        Dim result As DialogResult
        Dim sPath As String

        sPath = Me.txtZipFileLocation.Text

        Me.FolderBrowserDialog1.ShowNewFolderButton = True

        ' With an empty box, browsing starts at the active document's folder.
        If Len(sPath) = 0 Then
            Me.FolderBrowserDialog1.SelectedPath = m_cBatch.GetActiveDocPath & "\"
        Else
            Me.FolderBrowserDialog1.SelectedPath = sPath
        End If

        Me.FolderBrowserDialog1.Description = "Select a Folder"
        result = Me.FolderBrowserDialog1.ShowDialog()


        If result = DialogResult.OK Then
            'Assign the selected folder to the zip file location box
            sPath = FolderBrowserDialog1.SelectedPath
            ' Makes sure the path ends in a backslash: "C:\Out" becomes "C:\Out\", while a drive
            ' root such as "C:\" is left as it is.
            If Mid$(sPath, Len(sPath), 1) <> "\" Then sPath = FolderBrowserDialog1.SelectedPath & "\"
            Me.txtZipFileLocation.Text = sPath
        End If


    End Sub




    Public Sub Event_DoneWithFile(ByVal iFileCount As Integer, ByVal strFileName As String) Handles m_cIonicZip.DoneWithFile
    End Sub
#End Region

#Region " Ribbon Background "

    Public Sub DrawGradient(ByVal UpperColor As Color, ByVal LowerColor As Color, ByVal Caller As Object) 'ribbon menu behind the buttons

        ' Caller must be a Control, otherwise CType throws.
        Dim OnObject As Control = CType(Caller, Control)
        Dim Gradient As New System.Drawing.Drawing2D.LinearGradientBrush _
             (OnObject.DisplayRectangle, UpperColor, LowerColor, Drawing.Drawing2D.LinearGradientMode.Vertical)
        ' Draws straight onto the control's surface outside the paint event's Graphics. The brush
        ' and canvas are disposed right after the fill.
        Dim ControlCanvas As System.Drawing.Graphics = OnObject.CreateGraphics
        ControlCanvas.FillRectangle(Gradient, OnObject.DisplayRectangle)
        Gradient.Dispose()
        ControlCanvas.Dispose()

    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Fills the whole form from cornflower blue at the top to white at the bottom each time it
        ' paints.
        DrawGradient(Color.CornflowerBlue, Color.White, sender)

    End Sub

#End Region

    Private Sub btnOptions_Click(sender As System.Object, e As System.EventArgs) Handles btnOptions.Click
        ' The dialog starts with the form's current path and restart count.
        Dim frm As New frmOptions(txtSWPath.Text, txtFileCountBeforeRestartSW.Text)

        frm.ShowDialog()

        ' The values are copied back however the dialog was closed, so a cancelled dialog still
        ' passes back any edits made in it.
        txtSWPath.Text = frm.txtSWPath.Text
        txtFileCountBeforeRestartSW.Text = frm.txtFileCountBeforeRestartSW.Text
    End Sub

End Class
