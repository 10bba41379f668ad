''' <summary>
''' Makes documents for a run, starts and stops the SolidWorks process stand-in, and reads the
''' Batch Results grid.
''' </summary>
Public Module Docs

    Public Function NewFolder() As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath, "bpsw-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    Public Function Make(ByVal sFolder As String, ByVal sName As String, ParamArray sLines() As String) As String
        Dim sFile As String = Path.Combine(sFolder, sName)
        File.WriteAllLines(sFile, sLines)
        Return sFile
    End Function

    ''' <summary>
    ''' A folder with two drawings of two sheets each (the first landscape, the second portrait)
    ''' and a part.
    ''' </summary>
    Public Function Set3(ByVal sFolder As String) As String()
        Return {Make(sFolder, "Frame.SLDDRW", "Sheet S1 0.42 0.297", "Note M6 BOLT", "Sheet S2 0.21 0.297"),
                Make(sFolder, "Plate.slddrw", "Sheet A 0.42 0.297", "Sheet B 0.42 0.297"),
                Make(sFolder, "Bracket.sldprt", "part")}
    End Function

    Public Function StartSolidWorks() As SldWorks
        If Process.GetProcessesByName("SLDWORKS").Length = 0 Then Process.Start(Path.Combine(Ui.Root, "stubs", "bin", "SLDWORKS"))
        Return CreateObject("SldWorks.Application")
    End Function

    Public Sub StopSolidWorks()
        For Each oProcess As Process In Process.GetProcessesByName("SLDWORKS")
            oProcess.Kill()
            oProcess.WaitForExit()
        Next
    End Sub

    Public Sub CloseAll(ByVal oSW As SldWorks)
        Do Until oSW.GetFirstDocument Is Nothing
            oSW.CloseDoc(oSW.GetFirstDocument.GetPathName)
        Loop
    End Sub

    Public Function Results(ByVal f As Batch_Print_SW.Form1) As DataTable
        Return f.UserDGV1_BatchResults.DataGridView1.DataSource
    End Function

    Public Function Statuses(ByVal f As Batch_Print_SW.Form1) As String()
        Return Results(f).Rows.Cast(Of DataRow).Select(Function(r) r("Status").ToString).ToArray
    End Function

    ''' <summary>
    ''' Fills the Drag and Drop list and chooses it and the job's tab.
    ''' </summary>
    Public Sub DropList(ByVal f As Batch_Print_SW.Form1, ByVal oJobTab As TabPage, ByVal sFiles() As String)
        f.UserDGV_DragDrop.DataGridView1.Rows.Clear()
        For Each sFile As String In sFiles
            f.UserDGV_DragDrop.DataGridView1.Rows.Add(sFile)
        Next
        f.tabFilesSelection_BatchResults.SelectTab(0)
        f.TabFileSelection.SelectedTab = f.TabPage1
        f.TabPrintConvertZip.SelectedTab = oJobTab
    End Sub

    ''' <summary>
    ''' Checks the conversion formats given, and no other.
    ''' </summary>
    Public Sub CheckOnly(ByVal f As Batch_Print_SW.Form1, ParamArray oChecks() As CheckBox)
        For Each oCheck As CheckBox In {f.chkSaveToCATIA, f.chkSaveToDWG, f.chkSaveToDXF, f.chkSaveToeDrawings, f.chkSaveToIGES, f.chkSaveToJPG, f.chkSaveToPDF, f.chkSaveToSTEP, f.chkSaveToSTL, f.chkSaveToTIF}
            oCheck.Checked = oChecks.Contains(oCheck)
        Next
    End Sub

    ''' <summary>
    ''' Clicks Start Batch and returns the messages it showed.
    ''' </summary>
    Public Function StartBatch(ByVal f As Batch_Print_SW.Form1) As String
        Ui.Dialogs.Clear()
        f.tabFilesSelection_BatchResults.SelectTab(0)
        f.UserDGV1_BatchResults.DataGridView1.DataSource = Nothing
        f.btnStartBatch.PerformClick()
        Return String.Join(vbLf, Ui.Dialogs)
    End Function

End Module
