''' <summary>
''' Drives the program's single shared window on the test UI thread against a running SolidWorks to
''' check the convert path. The tests cover which output files a batch writes and where, the status
''' each row gets, and the checks that refuse a job before any result table exists. Each test starts
''' SolidWorks through the Docs helpers, fills the file list or picks open documents, and ticks
''' formats with CheckOnly. It then reads the message StartBatch returns and the per-row statuses.
''' Because the window is the default instance reused by every test, options that would change later
''' runs are reset before a test ends.
''' </summary>
Public Class SolidWorksTests

    ''' <summary>
    ''' Joins every line of an output file with "|", so the text an export wrote and the setting it
    ''' recorded compare as one string.
    ''' </summary>
    Private Shared Function FirstLines(ByVal sFile As String) As String
        Return String.Join("|", File.ReadAllLines(sFile))
    End Function

    <Fact>
    Public Sub ConvertWritesEveryCheckedFormatIntoTheChosenFolderOrBesideTheDocument()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   Dim sOut As String = Docs.NewFolder & "\"
                   ' The third entry names a file that is never made, so its row must fail on its
                   ' own while the two real files still convert.
                   Docs.DropList(f, f.TabPage7, {sFiles(0), sFiles(2), Path.Combine(sFolder, "Gone.sldprt")})
                   Docs.CheckOnly(f, f.chkSaveToCATIA, f.chkSaveToDWG, f.chkSaveToDXF, f.chkSaveToeDrawings, f.chkSaveToIGES, f.chkSaveToJPG, f.chkSaveToPDF, f.chkSaveToSTEP, f.chkSaveToSTL, f.chkSaveToTIF)
                   f.chkSaveToDWGScale1To1.Checked = True
                   f.chkExportAs3D.Checked = True
                   f.radUseFolderConvertion.Checked = True
                   f.txtConvertedFileLocation.Text = sOut
                   ' An empty return means the batch ran without a refusing message.
                   Assert.Equal("", Docs.StartBatch(f))
                   Assert.Equal({"Converted OK.", "Converted OK.", "File not found."}, Docs.Statuses(f))
                   ' The location was entered with a trailing backslash; it is trimmed here before
                   ' output paths are built and the folder is listed.
                   sOut = sOut.TrimEnd("\"c)
                   ' The DWG export records its source and the Scale 1:1 option, which was ticked
                   ' above, so the option reaches the saved file.
                   Assert.Equal("DWG of " & sFiles(0) & "|Scale 1:1: True", FirstLines(Path.Combine(sOut, "Frame.dwg")))
                   Assert.Equal("PDF of " & sFiles(2) & "|3D: True", FirstLines(Path.Combine(sOut, "Bracket.pdf")))
                   ' Ordinal order puts capitals before lowercase, so "Bracket.CGR" and
                   ' "Bracket.EPRT" come before "Bracket.dwg". The eDrawings extension follows the
                   ' document: EPRT for the part and EDRW for the drawing.
                   Assert.Equal({"Bracket.CGR", "Bracket.EPRT", "Bracket.dwg", "Bracket.dxf", "Bracket.igs", "Bracket.jpg", "Bracket.pdf", "Bracket.step", "Bracket.stl", "Bracket.tif",
                                 "Frame.CGR", "Frame.EDRW", "Frame.dwg", "Frame.dxf", "Frame.igs", "Frame.jpg", "Frame.pdf", "Frame.step", "Frame.stl", "Frame.tif"},
                                Directory.GetFiles(sOut).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s, StringComparer.Ordinal))

                   ' A save that fails (here onto a folder) fails its row, even when a later format is saved.
                   Directory.CreateDirectory(Path.Combine(sFolder, "Bracket.dxf"))
                   ' An assembly is added so its eDrawings output, EASM, is checked beside the
                   ' part's and drawing's.
                   Dim sAssembly As String = Docs.Make(sFolder, "Base.sldasm", "assembly")
                   Docs.DropList(f, f.TabPage7, {sFiles(0), sFiles(2), sAssembly})
                   Docs.CheckOnly(f, f.chkSaveToDXF, f.chkSaveToeDrawings, f.chkSaveToTIF)
                   f.chkSaveToDWGScale1To1.Checked = False
                   ' With the initial-location option, outputs go beside each source file in
                   ' sFolder rather than into sOut.
                   f.radUseInitialFileLocationConvertion.Checked = True
                   Docs.StartBatch(f)
                   ' Only the Bracket row fails, because its DXF path is taken by the folder made
                   ' above; the assembly still converts.
                   Assert.Equal({"Converted OK.", "Converting failed.", "Converted OK."}, Docs.Statuses(f))
                   ' The Scale 1:1 box is now unticked, and the DXF records False, so the same
                   ' option is applied to DXF.
                   Assert.Equal("DXF of " & sFiles(0) & "|Scale 1:1: False", FirstLines(Path.Combine(sFolder, "Frame.dxf")))
                   Assert.True(File.Exists(Path.Combine(sFolder, "Bracket.tif")) And File.Exists(Path.Combine(sFolder, "Base.EASM")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ConvertAndStartBatchChecksStopTheJob()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   Docs.DropList(f, f.TabPage7, {Docs.Make(Docs.NewFolder, "a.sldprt", "part")})
                   ' With no control passed, every format box is left unticked.
                   Docs.CheckOnly(f)
                   f.radUseInitialFileLocationConvertion.Checked = True
                   Assert.Equal("You are in Convert mode but there is no file format selected to convert to.", Docs.StartBatch(f))
                   f.chkSaveToSTEP.Checked = True
                   f.radUseFolderConvertion.Checked = True
                   f.txtConvertedFileLocation.Text = ""
                   Assert.StartsWith("Please select converted file location.", Docs.StartBatch(f))
                   f.txtConvertedFileLocation.Text = "/no/such/folder\"
                   Assert.StartsWith("Folder does not exist! Please re-select converted file location.", Docs.StartBatch(f))
                   ' A null results table shows that none of the refused jobs got as far as
                   ' building rows.
                   Assert.Null(Docs.Results(f))

                   Docs.StopSolidWorks()
                   ' The location is still the missing folder, yet the SolidWorks message is the
                   ' one returned, so that check is reported ahead of the folder check.
                   Assert.Equal("Please start SolidWorks then try again!", Docs.StartBatch(f))
                   Assert.Null(Docs.Results(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub AllOpenDocumentsAreProcessedAndClosedAndTheActiveOneAlone()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim oSW As SldWorks = Docs.StartSolidWorks()
                   ' Starts from no open documents, so the two opened next are the only ones the
                   ' all-open-documents choice can pick up.
                   Docs.CloseAll(oSW)
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   oSW.OpenDoc6(sFiles(0), 3, 0, "", 0, 0)
                   oSW.OpenDoc6(sFiles(2), 1, 0, "", 0, 0)
                   Docs.CheckOnly(f, f.chkSaveToSTEP)
                   f.radUseInitialFileLocationConvertion.Checked = True
                   f.TabPrintConvertZip.SelectedTab = f.TabPage7
                   f.TabFileSelection.SelectedTab = f.TabPage4
                   ' With close-all ticked, the documents are closed after processing, so no
                   ' document remains and a second run has nothing to work on.
                   f.chkCloseAllFiles.Checked = True
                   Docs.StartBatch(f)
                   Assert.Equal({"Converted OK.", "Converted OK."}, Docs.Statuses(f))
                   Assert.True(File.Exists(Path.Combine(sFolder, "Frame.step")) And File.Exists(Path.Combine(sFolder, "Bracket.step")))
                   Assert.Null(oSW.GetFirstDocument)
                   Assert.Equal("There is no document to process!", Docs.StartBatch(f))

                   oSW.OpenDoc6(sFiles(0), 3, 0, "", 0, 0)
                   oSW.OpenDoc6(sFiles(1), 3, 0, "", 0, 0)
                   oSW.ActivateDoc2(sFiles(0), True, 0)
                   ' This tab limits the batch to the active document, which is Frame, so only one
                   ' row appears and Plate gets no PDF.
                   f.TabFileSelection.SelectedTab = f.TabPage5
                   f.chkSaveToSTEP.Checked = False
                   f.chkSaveToPDF.Checked = True
                   Docs.StartBatch(f)
                   Assert.Equal({sFiles(0)}, Results(f).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
                   Assert.True(File.Exists(Path.Combine(sFolder, "Frame.pdf")))
                   Assert.False(File.Exists(Path.Combine(sFolder, "Plate.pdf")))
                   ' The PDF box is cleared because the shared window would carry it into later
                   ' tests.
                   f.chkSaveToPDF.Checked = False
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportSettingsTooltipsShowSolidWorksSettings()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   ' OnMouseHover is protected, so it is raised by reflection; the handler fills
                   ' each box's tooltip from SolidWorks' export settings.
                   Ui.CallPrivate(f.chkSaveToSTEP, "OnMouseHover", EventArgs.Empty)
                   Assert.Contains("STEP version number = STEP AP214 format", f.ToolTip1.GetToolTip(f.chkSaveToSTEP))
                   Ui.CallPrivate(f.chkSaveToSTL, "OnMouseHover", EventArgs.Empty)
                   Assert.Contains("STL Binary Format = True", f.ToolTip1.GetToolTip(f.chkSaveToSTL))
                   Ui.CallPrivate(f.chkSaveToeDrawings, "OnMouseHover", EventArgs.Empty)
                   Assert.Contains("Dxf Format = R12", f.ToolTip1.GetToolTip(f.chkSaveToDXF))
                   Ui.CallPrivate(f.chkSaveToIGES, "OnMouseHover", EventArgs.Empty)
                   Assert.Contains("IGES Export As Wireframe = False", f.ToolTip1.GetToolTip(f.chkSaveToIGES))
               End Sub)
    End Sub

    <Fact>
    Public Sub SolidWorksIsRestartedAfterTheGivenNumberOfFilesAndTheBatchGoesOn()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   ' Stopping first leaves exactly one SLDWORKS process once it starts again, so
                   ' Single below can read its id.
                   Docs.StopSolidWorks()
                   Docs.StartSolidWorks()
                   Dim iOldId As Integer = Process.GetProcessesByName("SLDWORKS").Single.Id
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   Docs.DropList(f, f.TabPage7, sFiles)
                   Docs.CheckOnly(f, f.chkSaveToSTL)
                   f.radUseInitialFileLocationConvertion.Checked = True
                   ' Points the restart at the stub executable, which the program launches again
                   ' after the set number of files.
                   f.txtSWPath.Text = Path.Combine(Ui.Root, "stubs", "bin", "SLDWORKS")
                   f.txtFileCountBeforeRestartSW.Text = "1"
                   Try
                       Assert.Equal("", Docs.StartBatch(f))
                   Finally
                       ' The count is cleared even on failure so later tests on the shared window
                       ' are not restarted.
                       f.txtFileCountBeforeRestartSW.Text = ""
                   End Try
                   Assert.Equal({"Converted OK.", "Converted OK.", "Converted OK."}, Docs.Statuses(f))
                   ' A new process id shows SolidWorks was restarted, and three STL files show the
                   ' batch went on after each restart.
                   Assert.NotEqual(iOldId, Process.GetProcessesByName("SLDWORKS").Single.Id)
                   Assert.Equal(3, Directory.GetFiles(sFolder, "*.stl").Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub TwoSolidWorksSessionsAreRefusedAndTheProgramCloses()
        Dim oSecond As Process = Nothing
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   ' A second SLDWORKS process is started so two sessions are open when the batch
                   ' is requested.
                   oSecond = Process.Start(Path.Combine(Ui.Root, "stubs", "bin", "SLDWORKS"))
                   Docs.DropList(f, f.TabPage7, {Docs.Make(Docs.NewFolder, "a.sldprt", "part")})
                   Ui.Dialogs.Clear()
                   Try
                       f.btnStartBatch.PerformClick()
                   Catch ex As Exception
                   End Try
                   Assert.Equal("You have multiple SolidWorks sessions open!" & vbCrLf & "Please close the extra SolidWorks session and try again!", Ui.Dialogs.First)
                   Assert.True(f.IsDisposed Or Not f.Visible)
                   ' The log's last line begins with ErrorNumber, followed only by optional tabs.
                   Assert.Matches("ErrorNumber\t*\r?\n$", File.ReadAllText(Base.clsLogToFile.LogFile))
               End Sub)
        ' The second process is killed outside the UI-thread body, after the program has closed,
        ' and waited for so no session leaks into later tests.
        oSecond.Kill()
        oSecond.WaitForExit()
    End Sub

End Class
