Imports Ionic.Zip

''' <summary>
''' Runs the zip mode on the shared window: one archive per file, all files in one named archive, a
''' missing file in the list, and the checks that refuse the job.
''' </summary>
Public Class ZipTests

    <Fact>
    Public Sub ZipsEachFileOrAllIntoOneAndReportsAMissingFile()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   Dim sOut As String = Docs.NewFolder
                   Docs.DropList(f, f.TabPage8, sFiles)
                   f.txtZipFileLocation.Text = sOut
                   ' Each file is zipped on its own into an archive named after it, holding just
                   ' that file.
                   f.radZipFilesIndividually.Checked = True
                   Assert.Equal("", Docs.StartBatch(f))
                   Assert.Equal({"Zipped OK.", "Zipped OK.", "Zipped OK."}, Docs.Statuses(f))
                   Using oZip = ZipFile.Read(Path.Combine(sOut, "Plate.zip"))
                       Assert.Equal({"Plate.slddrw"}, oZip.EntryFileNames.ToArray)
                   End Using

                   ' Switching to a single name puts all three files into All.zip; the entries are
                   ' sorted because their order in the archive is not asserted.
                   f.radUseThisName.Checked = True
                   f.txtZipFileName.Text = "All"
                   Docs.StartBatch(f)
                   Using oZip = ZipFile.Read(Path.Combine(sOut, "All.zip"))
                       Assert.Equal({"Bracket.sldprt", "Frame.SLDDRW", "Plate.slddrw"}, oZip.EntryFileNames.OrderBy(Function(s) s).ToArray)
                   End Using

                   Docs.DropList(f, f.TabPage8, {sFiles(0), Path.Combine(sFolder, "Gone.sldprt")})
                   Docs.StartBatch(f)
                   ' When one listed file is missing, every row's status names Gone.sldprt,
                   ' including the row of the file that exists.
                   Assert.All(Docs.Statuses(f), Sub(s) Assert.Contains("Gone.sldprt", s))
               End Sub)
    End Sub

    <Fact>
    Public Sub ZipChecksStopTheJob()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.DropList(f, f.TabPage8, {Docs.Make(Docs.NewFolder, "a.sldprt", "part")})
                   f.radUseThisName.Checked = True
                   f.txtZipFileName.Text = ""
                   ' An empty archive name is refused before the folder is checked.
                   Assert.Equal("Please enter the Zip file name.", Docs.StartBatch(f))
                   f.txtZipFileName.Text = "x"
                   ' A bare backslash and a missing path are both refused as folders that do not
                   ' exist.
                   f.txtZipFileLocation.Text = "\"
                   Assert.StartsWith("Folder does not exist!", Docs.StartBatch(f))
                   f.txtZipFileLocation.Text = "/no/such/folder"
                   Assert.StartsWith("Folder does not exist!", Docs.StartBatch(f))
                   ' No results table is created for any refused zip job.
                   Assert.Null(Docs.Results(f))
               End Sub)
    End Sub

End Class

''' <summary>
''' Checks that the Exit button acts as Cancel while a batch runs and stops the remaining rows.
''' </summary>
Public Class CancelTests

    <Fact>
    Public Sub ExitReadsCancelDuringABatchAndStopsIt()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.DropList(f, f.TabPage8, Docs.Set3(Docs.NewFolder))
                   f.txtZipFileLocation.Text = Docs.NewFolder
                   f.radZipFilesIndividually.Checked = True
                   Dim sCaption As String = ""
                   ' Exit is clicked when the batch marks its first row "Zipping...".
                   Dim oClick As DataColumnChangeEventHandler = Sub(sender, e)
                                                                    ' The empty-caption guard makes the click happen
                                                                    ' once, on the first row's change to "Zipping...".
                                                                    If sCaption = "" AndAlso e.Column.ColumnName = "Status" AndAlso CStr(e.ProposedValue) = "Zipping..." Then
                                                                        sCaption = f.btnExit.Text
                                                                        f.btnExit.PerformClick()
                                                                    End If
                                                                End Sub
                   ' The results table is replaced when the batch starts, so the column handler is
                   ' attached each time the grid's data source changes.
                   Dim oHook As EventHandler = Sub() If TypeOf Docs.Results(f) Is DataTable Then AddHandler Docs.Results(f).ColumnChanged, oClick
                   AddHandler f.UserDGV1_BatchResults.DataGridView1.DataSourceChanged, oHook
                   Docs.StartBatch(f)
                   ' Removed so later batches on the shared window do not click Exit.
                   RemoveHandler f.UserDGV1_BatchResults.DataGridView1.DataSourceChanged, oHook
                   Assert.Equal("Cancel", sCaption)
                   Assert.Equal("Exit", f.btnExit.Text)
                   ' The row being zipped when Cancel was read still finishes, and the rest stay
                   ' Pending.
                   Assert.Equal({"Zipped OK.", "Pending.", "Pending."}, Docs.Statuses(f))
               End Sub)
    End Sub

End Class
