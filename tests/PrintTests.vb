''' <summary>
''' Prints through the form and through clsPrint's file helpers to a printer named Plotter, whose
''' output is appended to a text file. Each test records the file's length first with OutputSize,
''' waits with PlotterReceived for the text after that point, and cuts it into one PLOT block per
''' document with Plot. The block is then checked line by line for sheets, copies, printer,
''' orientation, paper size and scale. Further tests cover the checks that stop a print job before
''' it starts and the splicing of plot files.
''' </summary>
Public Class PrintTests

    Private Shared ReadOnly Property PlotterOutput As String
        Get
            ' When Environ gives Nothing, the fixed default path is used.
            Return If(Environ("PLOTTER_OUTPUT"), "/tmp/plotter-output.txt")
        End Get
    End Property

    ''' <summary>
    ''' Waits for the plotter stand-in to receive what the spooler sends it after iStart bytes.
    ''' </summary>
    Friend Shared Function PlotterReceived(ByVal lStart As Long, ByVal sEnd As String) As String
        ' Polls every 100 ms up to 600 times, about a minute, rereading the whole file from lStart
        ' on. When time runs out it returns whatever arrived, so the caller's assert reports what
        ' is missing.
        Dim sText As String = ""
        For i As Integer = 1 To 600
            If File.Exists(PlotterOutput) Then sText = File.ReadAllText(PlotterOutput).Substring(lStart)
            If sText.Contains(sEnd) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return sText
    End Function

    Friend Shared Function OutputSize() As Long
        ' Length is counted in characters, the same unit Substring uses in PlotterReceived, and it
        ' is 0 before the file exists.
        Return If(File.Exists(PlotterOutput), File.ReadAllText(PlotterOutput).Length, 0)
    End Function

    Private Shared Function Plot(ByVal sText As String, ByVal sDocument As String) As String
        ' The PLOT line must appear exactly once, so first and last index must be equal. The block
        ' returned runs from that line up to, but not including, the next END PLOT.
        Dim iStart As Integer = sText.IndexOf("PLOT " & sDocument & vbLf)
        Assert.True(iStart >= 0, sDocument & " was not printed")
        Assert.Equal(iStart, sText.LastIndexOf("PLOT " & sDocument & vbLf))
        Return sText.Substring(iStart, sText.IndexOf("END PLOT", iStart) - iStart)
    End Function

    <Fact>
    Public Sub PrintJobSplicesEachDocumentsPlotIntoOneJobForThePlotter()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   ' The missing Gone.slddrw and notes.txt are added, giving "File not found." and
                   ' "Cannot open file." after the three printed rows.
                   Docs.DropList(f, f.TabPage6, sFiles.Concat({Path.Combine(sFolder, "Gone.slddrw"), Docs.Make(sFolder, "notes.txt", "x")}).ToArray)
                   f.lstPlotDevices.Text = "Plotter"
                   f.lstMediaSizes.Text = "US Legal"
                   ' The paper size's raw kind is taken from the Plotter's own paper list, and the
                   ' block's "Paper size" line must equal it.
                   Dim iLegal As Integer = New Drawing.Printing.PrinterSettings With {.PrinterName = "Plotter"}.PaperSizes.Cast(Of Drawing.Printing.PaperSize).First(Function(p) p.PaperName = "US Legal").RawKind
                   Assert.NotEqual(0, iLegal)
                   f.chkUseSizeSavedInDoc.Checked = False
                   f.chkScaleToFit.Checked = False
                   f.txtScale.Text = "50"
                   f.txtNumberCopies.Text = "2"
                   ' With Option22, every sheet prints: S1 and S2 for Frame, A and B for Plate,
                   ' and an empty list for the part.
                   f.Option22.Checked = True
                   f.rad90Degrees.Checked = True
                   Dim lStart As Long = OutputSize()
                   Assert.Equal("", Docs.StartBatch(f))
                   Assert.Equal({"Printed OK.", "Printed OK.", "Printed OK.", "File not found.", "Cannot open file."}, Docs.Statuses(f))
                   ' The test waits for the part's block because it is printed last, so the
                   ' earlier blocks are already there.
                   Dim sText As String = PlotterReceived(lStart, "PLOT " & sFiles(2))
                   Assert.Equal("PLOT " & sFiles(0) & vbLf & "Sheets: S1, S2" & vbLf & "Copies: 2" & vbLf & "Printer: Plotter" & vbLf & "Orientation: Landscape" & vbLf &
                                "Paper size: " & iLegal & vbLf & "Scale: 50%" & vbLf, Plot(sText, sFiles(0)))
                   Assert.Contains("Sheets: A, B", Plot(sText, sFiles(1)))
                   Assert.Contains("Sheets: " & vbLf, Plot(sText, sFiles(2)))

                   ' Second run: the saved size gives "Paper size: 0", scale to fit prints "Scale:
                   ' to fit", Option23 with sheet 2 prints only S2, and 0 degrees gives Portrait.
                   f.chkUseSizeSavedInDoc.Checked = True
                   f.chkScaleToFit.Checked = True
                   f.Option23.Checked = True
                   f.txtSheetNumber.Text = "2"
                   f.rad0Degrees.Checked = True
                   Docs.DropList(f, f.TabPage6, {sFiles(0)})
                   lStart = OutputSize()
                   Docs.StartBatch(f)
                   sText = Plot(PlotterReceived(lStart, "END PLOT"), sFiles(0))
                   Assert.Contains("Sheets: S2" & vbLf, sText)
                   Assert.Contains("Orientation: Portrait" & vbLf & "Paper size: 0" & vbLf & "Scale: to fit", sText)
               End Sub)
    End Sub

    <Fact>
    Public Sub ActiveSheetAndAutoOrientationFollowTheOpenDocument()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim oSW As SldWorks = Docs.StartSolidWorks()
                   ' Closing everything first leaves only the two documents opened below in the
                   ' session.
                   Docs.CloseAll(oSW)
                   Dim sFiles() As String = Docs.Set3(Docs.NewFolder)
                   oSW.OpenDoc6(sFiles(0), 3, 0, "", 0, 0).ActivateSheet("S2")
                   oSW.OpenDoc6(sFiles(2), 1, 0, "", 0, 0)
                   ' With this tab, the batch prints documents already open in SolidWorks, using
                   ' each one's active sheet.
                   f.TabFileSelection.SelectedTab = f.TabPage4
                   f.TabPrintConvertZip.SelectedTab = f.TabPage6
                   f.lstPlotDevices.Text = "Plotter"
                   f.chkUseSizeSavedInDoc.Checked = True
                   f.radActiveSheet.Checked = True
                   ' Orientation follows the open sheet: Frame's active S2 is 0.21 by 0.297, so
                   ' Portrait, while the part comes out Landscape.
                   f.radAutoSelectOrientation.Checked = True
                   ' With closing turned off, the documents are still open after the batch, as the
                   ' last assert checks.
                   f.chkCloseAllFiles.Checked = False
                   f.txtNumberCopies.Text = "1"
                   Dim lStart As Long = OutputSize()
                   Docs.StartBatch(f)
                   Dim sText As String = PlotterReceived(lStart, "PLOT " & sFiles(2))
                   Assert.Contains("Sheets: S2" & vbLf & "Copies: 1" & vbLf & "Printer: Plotter" & vbLf & "Orientation: Portrait", Plot(sText, sFiles(0)))
                   Assert.Contains("Orientation: Landscape", Plot(sText, sFiles(2)))
                   Assert.NotNull(oSW.GetFirstDocument)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintChecksStopTheJob()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Docs.StartSolidWorks()
                   Docs.DropList(f, f.TabPage6, {Docs.Make(Docs.NewFolder, "a.sldprt", "part")})
                   ' Each bad field stops the batch with its own message. The test fixes one field
                   ' at a time, so every earlier check passes before the next one is reached.
                   f.lstPlotDevices.SelectedIndex = -1
                   Assert.Equal("Please select printer or plotter!", Docs.StartBatch(f))
                   f.lstPlotDevices.Text = "Plotter"
                   f.lstMediaSizes.SelectedIndex = -1
                   f.chkUseSizeSavedInDoc.Checked = False
                   Assert.Equal("Please select media size!", Docs.StartBatch(f))
                   f.chkUseSizeSavedInDoc.Checked = True
                   f.chkScaleToFit.Checked = False
                   ' "0" and "1001" are outside 1 to 1000, and "abc" is not a number, yet all
                   ' three give the same message.
                   For Each sScale As String In {"0", "1001", "abc"}
                       f.txtScale.Text = sScale
                       Assert.Equal("Please enter print scale factor from 1 to 1000", Docs.StartBatch(f))
                   Next
                   f.txtScale.Text = "100"
                   f.Option23.Checked = True
                   f.txtSheetNumber.Text = "two"
                   Assert.Equal("Please enter the sheet number to print.", Docs.StartBatch(f))
                   f.Option23.Checked = False
                   f.txtNumberCopies.Text = "two"
                   Assert.Equal("Please enter the number of copies to print.", Docs.StartBatch(f))
                   f.txtNumberCopies.Text = "1"
                   Assert.Null(Docs.Results(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintSplicesThePlotFilesAndCleansUpTheOldOnes()
        ' The folder ends in a backslash because the helpers' results are joined to it by plain
        ' concatenation, as in sFolder & sSpliced below.
        Dim sFolder As String = Docs.NewFolder & "\"
        Dim sOld As String = Docs.Make(sFolder, "$__TEMP__ooOLD.plt", "old")
        Docs.Make(sFolder, "a.plt", "plot a")
        Docs.Make(sFolder, "b.plt", "plot b")
        ' Removes only the files that match the pattern, leaving a.plt and b.plt.
        Batch_Print_SW.clsPrint.DeleteSplicedFiles(sFolder, "$__TEMP__oo*.plt")
        Assert.False(File.Exists(sOld))
        ' Returns just a file name with a word in place of the asterisk, and a second call gives a
        ' different name.
        Dim sSpliced As String = Batch_Print_SW.clsPrint.CreateUniqueFile(sFolder, "$__TEMP__oo*")
        Assert.Matches("^\$__TEMP__oo\w+\.plt$", sSpliced)
        Assert.NotEqual(sSpliced, Batch_Print_SW.clsPrint.CreateUniqueFile(sFolder, "$__TEMP__oo*"))
        ' The spliced file holds "plot a" and then "plot b", and the folder ends with two files.
        Batch_Print_SW.clsPrint.SpliceFiles(sFolder, "$__TEMP__oo", sSpliced)
        Assert.Equal("plot a" & vbLf & "plot b" & vbLf, File.ReadAllText(sFolder & sSpliced))
        Assert.Equal(2, Directory.GetFiles(sFolder).Length)
    End Sub

End Class
