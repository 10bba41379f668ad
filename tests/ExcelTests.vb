Imports ClosedXML.Excel

''' <summary>
''' Exercises the three Excel exports and the Load File List job source, building and reading
''' workbooks with ClosedXML.
''' </summary>
Public Class ExcelTests

    Private Shared Function RunningExcel() As String
        Dim sFolder As String = Docs.NewFolder
        ' Exported workbooks appear in this fresh folder, and workbooks saved there are the ones
        ' the form treats as open. When the variable is cleared, the form reports that Excel is
        ' not running.
        Environment.SetEnvironmentVariable("EXCEL_STANDIN_DIR", sFolder)
        Return sFolder
    End Function

    Private Shared Function Column(ByVal sBook As String, ByVal sColumn As String) As String()
        Using oBook As New XLWorkbook(sBook)
            ' Returns the used cells of one column on the first sheet as text, top to bottom. The
            ' header is included, and CellsUsed leaves out blank cells.
            Return oBook.Worksheet(1).Column(sColumn).CellsUsed.Select(Function(c) c.GetString).ToArray
        End Using
    End Function

    <Fact>
    Public Sub TheThreeListsExportToNewWorkbooks()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim sExcel As String = RunningExcel()
                   Dim sFiles() As String = Docs.Set3(Docs.NewFolder)
                   Docs.DropList(f, f.TabPage8, sFiles)
                   ' The Drag and Drop export lands in Book1.xlsx, with a header row followed by
                   ' each path in grid order.
                   f.btnExportToExcelDragDrop.PerformClick()
                   Assert.Equal({"Path and File Name"}.Concat(sFiles), Column(Path.Combine(sExcel, "Book1.xlsx"), "A"))

                   f.UserDGV1_SearchFolders.DataGridView1.Rows.Clear()
                   f.UserDGV1_SearchFolders.DataGridView1.Rows.Add(sFiles(1))
                   f.TabFileSelection.SelectedTab = f.TabPage3
                   ' The second export goes to Book2.xlsx, so each export opens a new workbook and
                   ' the books are numbered in order.
                   f.btnExportToExcelSearchFolders.PerformClick()
                   Assert.Equal({"Path and File Name", sFiles(1)}, Column(Path.Combine(sExcel, "Book2.xlsx"), "A"))

                   f.txtZipFileLocation.Text = Docs.NewFolder
                   f.radZipFilesIndividually.Checked = True
                   f.TabFileSelection.SelectedTab = f.TabPage1
                   ' An empty string means the zip batch showed no message.
                   Assert.Equal("", Docs.StartBatch(f))
                   ' Exports the Batch Results into Book3.xlsx. Column B holds the Status header
                   ' and one "Zipped OK." for each of the three Set3 files.
                   f.Button1.PerformClick()
                   Assert.Equal({"Status", "Zipped OK.", "Zipped OK.", "Zipped OK."}, Column(Path.Combine(sExcel, "Book3.xlsx"), "B"))

                   f.UserDGV1_SearchFolders.DataGridView1.Rows.Clear()
                   f.tabFilesSelection_BatchResults.SelectTab(0)
                   f.TabFileSelection.SelectedTab = f.TabPage3
                   Ui.Dialogs.Clear()
                   ' With the grid empty, the export shows a single message and writes nothing, so
                   ' the folder still holds only the three books.
                   f.btnExportToExcelSearchFolders.PerformClick()
                   Assert.Equal({"There is nothing to export!"}, Ui.Dialogs)
                   Assert.Equal(3, Directory.GetFiles(sExcel).Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadFileListRunsTheSheetsPathsAndColoursEachCellByItsStatus()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   Dim sExcel As String = RunningExcel()
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   Dim sList As String = Path.Combine(sExcel, "list.xlsx")
                   ' The list is on the second sheet because txtReadSheetNumber is set to 2, and
                   ' it starts at row 2 to skip the C1 header. Plate is listed twice and
                   ' Gone.sldprt does not exist. Reading stops at the blank C5, so "after the gap"
                   ' in C6 never reaches the results.
                   Using oBook As New XLWorkbook
                       oBook.AddWorksheet("Other")
                       Dim oSheet = oBook.AddWorksheet("Parts")
                       oSheet.Cell("C1").Value = "Document"
                       oSheet.Cell("C2").Value = "Plate.slddrw"
                       oSheet.Cell("C3").Value = "Plate.slddrw"
                       oSheet.Cell("C4").Value = "Gone.sldprt"
                       oSheet.Cell("C6").Value = "after the gap"
                       oBook.SaveAs(sList)
                   End Using
                   f.tabFilesSelection_BatchResults.SelectTab(0)
                   f.TabFileSelection.SelectedTab = f.TabPage2
                   Dim sListed() As String = Nothing
                   ' The callback keeps what the found-workbooks list offers and picks its first
                   ' entry, which fills txtReadDataFromFile.
                   Ui.Answer = Sub(oForm)
                                   Dim oFound As Batch_Print_SW.FormFoundExelFiles = oForm
                                   sListed = oFound.ListBox1.Items.Cast(Of String).ToArray
                                   oFound.ListBox1.SelectedIndex = 0
                               End Sub
                   Try
                       f.btnSelectExcelFile.PerformClick()
                   Finally
                       Ui.Answer = Nothing
                   End Try
                   Assert.Equal({sExcel & "\list.xlsx"}, sListed)
                   Assert.Equal(sExcel & "\list.xlsx", f.txtReadDataFromFile.Text)
                   ' Checks that the main form is enabled after the dialog closes, both here after
                   ' a pick and below after a cancel.
                   Assert.True(f.Enabled)
                   ' Cancelling leaves the earlier choice in txtReadDataFromFile.
                   Ui.Answer = Sub(oForm) CType(oForm, Batch_Print_SW.FormFoundExelFiles).btnCancel.PerformClick()
                   Try
                       f.btnSelectExcelFile.PerformClick()
                   Finally
                       Ui.Answer = Nothing
                   End Try
                   Assert.Equal(sExcel & "\list.xlsx", f.txtReadDataFromFile.Text)
                   Assert.True(f.Enabled)
                   f.TabPrintConvertZip.SelectedTab = f.TabPage7
                   Docs.CheckOnly(f, f.chkSaveToIGES)
                   f.radUseInitialFileLocationConvertion.Checked = True
                   f.txtReadSheetNumber.Text = "2"
                   f.txtReadLookUpColumn.Text = "C"
                   f.txtReadStartAtRow.Text = "2"
                   ' Names from the sheet are joined to sFolder, so "Plate.slddrw" becomes
                   ' sFolder\Plate.slddrw. The missing Gone.sldprt is still listed, with the
                   ' status "File not found."
                   f.optUseFolderLoadList.Checked = True
                   f.txtUseFolderListTab.Text = sFolder
                   ' With duplicates allowed, both Plate rows are run, giving three results.
                   f.optDuplicatesYes.Checked = True
                   Assert.Equal("", Docs.StartBatch(f))
                   Assert.Equal({sFolder & "\Plate.slddrw", sFolder & "\Plate.slddrw", sFolder & "\Gone.sldprt"}, Docs.Results(f).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
                   Assert.Equal({"Converted OK.", "Converted OK.", "File not found."}, Docs.Statuses(f))
                   ' The conversion is written beside its source because
                   ' radUseInitialFileLocationConvertion is set.
                   Assert.True(File.Exists(Path.Combine(sFolder, "Plate.igs")))
                   Using oBook As New XLWorkbook(sList)
                       ' Each listed cell is filled according to its result: rows 2 and 3 get
                       ' index 4 and row 4 gets index 3. The blank row 5 keeps 64.
                       Assert.Equal({4, 4, 3, 64}, {2, 3, 4, 5}.Select(Function(i) oBook.Worksheet(2).Cell(i, "C").Style.Fill.BackgroundColor.Indexed))
                   End Using

                   ' One row per path is run, and each sheet row still takes the colour of its path.
                   f.optDuplicatesNo.Checked = True
                   ' With duplicates off, Plate runs once, so only two statuses come back, yet
                   ' both Plate rows on the sheet are still coloured.
                   Docs.StartBatch(f)
                   Assert.Equal({"Converted OK.", "File not found."}, Docs.Statuses(f))
                   Using oBook As New XLWorkbook(sList)
                       Assert.Equal({4, 4, 3, 64}, {2, 3, 4, 5}.Select(Function(i) oBook.Worksheet(2).Cell(i, "C").Style.Fill.BackgroundColor.Indexed))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadFileListChecksStopTheJob()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim sExcel As String = RunningExcel()
                   Using oBook As New XLWorkbook
                       oBook.AddWorksheet("Sheet1").Cell("A1").Value = "/x/a.sldprt"
                       oBook.SaveAs(Path.Combine(sExcel, "list.xlsx"))
                   End Using
                   f.TabFileSelection.SelectedTab = f.TabPage2
                   f.TabPrintConvertZip.SelectedTab = f.TabPage8
                   f.txtZipFileLocation.Text = Docs.NewFolder
                   f.optFileLocationInExcelLoadList.Checked = True
                   f.txtReadLookUpColumn.Text = "A"
                   f.txtReadStartAtRow.Text = "1"
                   ' Each case holds the file, sheet, column and start row, then the expected
                   ' message. Only one field is wrong in each case, and every one stops the batch
                   ' with that message.
                   For Each oCase As String() In {({"", "1", "A", "1", "Please select Excel file to read document list from!"}),
                                                  ({"list.xlsx", "one", "A", "1", "Please enter a numeric value for the 'Sheet Number' box!"}),
                                                  ({"list.xlsx", "0", "A", "1", "Please enter a value greater than 0 for the sheet number!"}),
                                                  ({"list.xlsx", "1", "", "1", "Please fill the 'From Column' box!"}),
                                                  ({"list.xlsx", "1", "A", "x", "Please enter a numeric value in the 'Start at Row' box!"}),
                                                  ({"list.xlsx", "1", "A", "0", "Please enter a value greater than 0 in the 'Start at Row' box!"}),
                                                  ({"nope.xlsx", "1", "A", "1", "The specified Excel file is not open: nope.xlsx"}),
                                                  ({"list.xlsx", "5", "A", "1", "The specified sheet does not exits: 5"})}
                       ' The file is named without a folder. "nope.xlsx" is not among the
                       ' workbooks in the folder, so it is reported as not open.
                       f.txtReadDataFromFile.Text = oCase(0)
                       f.txtReadSheetNumber.Text = oCase(1)
                       f.txtReadLookUpColumn.Text = oCase(2)
                       f.txtReadStartAtRow.Text = oCase(3)
                       Assert.Equal(oCase(4), Docs.StartBatch(f))
                   Next
                   f.txtReadSheetNumber.Text = "1"
                   f.optUseFolderLoadList.Checked = True
                   f.txtUseFolderListTab.Text = ""
                   ' With the folder option chosen, an empty folder box stops the job before Excel
                   ' is read.
                   Assert.Equal("Please select the folder where documents are located!", Docs.StartBatch(f))
                   f.optFileLocationInExcelLoadList.Checked = True
                   ' Clearing the variable makes both Start Batch and Select Excel File report
                   ' that Excel is not running.
                   Environment.SetEnvironmentVariable("EXCEL_STANDIN_DIR", Nothing)
                   Assert.Equal("Excel is not running! Open an Excel file and try again.", Docs.StartBatch(f))
                   Ui.Dialogs.Clear()
                   f.tabFilesSelection_BatchResults.SelectTab(0)
                   f.btnSelectExcelFile.PerformClick()
                   Assert.Equal({"Excel is not running! Open an Excel file and try again."}, Ui.Dialogs)
                   ' StartBatch set the DataSource to Nothing, and no stopped start filled Batch
                   ' Results.
                   Assert.Null(Docs.Results(f))
               End Sub)
    End Sub

End Class
