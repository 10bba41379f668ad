''' <summary>
''' Calls clsSW_LateBind's public methods directly on a SolidWorks session started by
''' Docs.StartSolidWorks, covering connecting, opening documents, sheets, note search and replace,
''' saving, export formats, printing and closing. The steps run in order on one instance because
''' most calls act on whichever document was opened or activated last. Files come from Docs.Set3 and
''' are then checked on disk or in the plotter output.
''' </summary>
Public Class LateBindTests

    <Fact>
    Public Sub PublicCallsTheWindowDoesNotReachRunAgainstSolidWorks()
        Ui.Run(Sub()
                   Ui.MainForm()
                   Dim oSW As SldWorks = Docs.StartSolidWorks()
                   Dim sFolder As String = Docs.NewFolder
                   Dim sFiles() As String = Docs.Set3(sFolder)
                   Dim cSW As New Batch_Print_SW.clsSW_LateBind
                   ' Only some of the version-specific connect calls succeed here, and the later
                   ' steps rely on the connection left by the last successful one.
                   Assert.False(cSW.GetSW_2010())
                   Assert.False(cSW.CreateSW_2012())
                   Assert.True(cSW.CreateSW_2009())
                   Assert.True(cSW.CreateSW())
                   Assert.True(cSW.GetSW_2009())

                   Assert.True(cSW.OpenDoc(sFiles(1)))
                   ' The document opened last becomes active, so the sheet calls that follow act
                   ' on Frame, which has sheets S1 and S2.
                   Assert.True(cSW.OpenDoc(sFiles(0)))
                   Assert.Equal({"S1", "S2"}, cSW.GetSheetNames)
                   Assert.Equal(1, cSW.GetActiveSheetNumber)
                   Assert.True(cSW.ActivateSheet("S2"))
                   Assert.Equal(2, cSW.GetActiveSheetNumber)
                   ' An unknown sheet name returns False rather than throwing.
                   Assert.False(cSW.ActivateSheet("S9"))

                   Dim lMatches As Long = 0
                   ' The last argument controls case. With True, "m6" and "bolt" miss "M6 BOLT"
                   ' and the count is 0. With False, both match, giving 2 and the note "M8 SCREW".
                   ' The first pair adds nothing to the count in either run.
                   Assert.True(cSW.TextNoteSearchReplace(lMatches, {"M6", "m6", "bolt"}, {"", "M8", "SCREW"}, True))
                   Assert.Equal(0, lMatches)
                   Assert.True(cSW.TextNoteSearchReplace(lMatches, {"M6", "m6", "bolt"}, {"", "M8", "SCREW"}, False))
                   Assert.Equal(2, lMatches)
                   cSW.SaveAndCloseDocument(sFiles(0))
                   Assert.Contains("Note M8 SCREW", File.ReadAllLines(sFiles(0)))
                   ' A closed document can no longer be activated, so Nothing comes back.
                   Assert.Null(cSW.ActivateDocByName(sFiles(0)))

                   Assert.Equal(sFiles(1), cSW.ActivateDocByName(sFiles(1)).GetPathName)
                   Assert.Equal(1, cSW.GetActiveSheetNumber)
                   Assert.True(cSW.SaveToSLDLFP() And cSW.SaveToDWG() And cSW.SaveToDXF() And cSW.SaveToIGES() And cSW.SaveToJPG() And
                               cSW.SaveToPDF() And cSW.SaveToSTEP() And cSW.SaveToSTL() And cSW.SaveToTIF())
                   ' Ten Plate.* files: the drawing plus one file from each of the nine SaveTo
                   ' calls.
                   Assert.Equal(10, Directory.GetFiles(sFolder, "Plate.*").Length)
                   Assert.False(cSW.SaveToPDF(True, "/no/such/folder\"))

                   Assert.True(cSW.OpenDoc(sFiles(2)))
                   ' Records where the plotter output ends, so only this print's text is read.
                   Dim lStart As Long = PrintTests.OutputSize()
                   Assert.True(cSW.Print("Plotter", -2, 2, True, False, 75, 1))
                   Assert.Contains("PLOT " & sFiles(2) & vbLf, PrintTests.PlotterReceived(lStart, "PLOT " & sFiles(2)))

                   ' Closing all with saving saves each open document, not only the current one.
                   Dim sDrawings() As String = {Docs.Make(sFolder, "A.slddrw", "Sheet S1 0.42 0.297", "Note OLD"), Docs.Make(sFolder, "B.slddrw", "Sheet S1 0.42 0.297", "Note OLD")}
                   For Each sDrawing As String In sDrawings
                       Assert.True(cSW.OpenDoc(sDrawing))
                       cSW.TextNoteSearchReplace(lMatches, {"", "OLD"}, {"", "NEW"}, False)
                   Next
                   ' Afterwards no document remains open, and each drawing has "Note NEW" as its
                   ' second line.
                   cSW.CloseAllDocuments(True)
                   Assert.Null(oSW.GetFirstDocument)
                   Assert.Equal({"Note NEW", "Note NEW"}, sDrawings.Select(Function(s) File.ReadAllLines(s)(1)))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenDocTakesOnlySolidWorksTypesByName()
        Ui.Run(Sub()
                   Docs.StartSolidWorks()
                   Dim sFolder As String = Docs.NewFolder
                   Dim cSW As New Batch_Print_SW.clsSW_LateBind
                   cSW.GetSW_2009()
                   ' OpenDoc judges by the file's extension, not its folder. A .txt is refused
                   ' even inside a folder named sldprt, while an upper-case .SLDASM is accepted.
                   Assert.False(cSW.OpenDoc(Docs.Make(sFolder, "notes.txt", "x")))
                   Directory.CreateDirectory(Path.Combine(sFolder, "sldprt"))
                   Assert.False(cSW.OpenDoc(Docs.Make(Path.Combine(sFolder, "sldprt"), "notes.txt", "x")))
                   Assert.True(cSW.OpenDoc(Docs.Make(sFolder, "UPPER.SLDASM", "assembly")))
                   ' A document without drawing sheets reports sheet number 0.
                   Assert.Equal(0, cSW.GetActiveSheetNumber)
               End Sub)
    End Sub

End Class
