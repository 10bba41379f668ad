''' <summary>
''' Drives the main window inside Ui.Run to check the drag-and-drop list, the folder search with and
''' without subfolders, the file picker, saved form settings and error reporting. Each test takes
''' the form from Ui.MainForm and clears any grid it counts rows in, so earlier tests cannot change
''' the totals. Handlers that are not public are reached through Ui.CallPrivate, and buttons are
''' pressed with PerformClick. A dialog opened by a click is answered through the Ui.Answer
''' callback, which is reset in a Finally so it cannot carry over to later steps.
''' </summary>
Public Class BaseTests

    <Fact>
    Public Sub DroppedFilesBecomeRowsAndDoubleClickRemovesOne()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim oGrid As DataGridView = f.UserDGV_DragDrop.DataGridView1
                   ' Cleared so RowCount counts only the two dropped paths.
                   oGrid.Rows.Clear()
                   Dim oData As New DataObject(DataFormats.FileDrop, New String() {"/d/a.sldprt", "/d/b.slddrw"})
                   ' The handler is invoked with a FileDrop payload, the same shape a real drop
                   ' from the shell delivers.
                   Ui.CallPrivate(oGrid, "OnDragDrop", New DragEventArgs(oData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                   Assert.Equal(2, oGrid.RowCount)
                   ' Double-clicking row 0 removes "/d/a.sldprt", leaving the second path as the
                   ' single row checked next.
                   Ui.CallPrivate(oGrid, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
                   Assert.Equal("/d/b.slddrw", oGrid.Rows.Cast(Of DataGridViewRow).Single.Cells(0).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub FolderSearchFindsSolidWorksFilesWithAndWithoutSubfoldersAndSelectFilesAddsMore()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Dim sFolder As String = Docs.NewFolder
                   Docs.Make(sFolder, "a.sldprt", "part")
                   Docs.Make(sFolder, "c.txt", "text")
                   Directory.CreateDirectory(Path.Combine(sFolder, "sub"))
                   ' The drawing sits in a subfolder so it is found only once subfolders are
                   ' searched, and c.txt is there to show that a non-SolidWorks extension is
                   ' skipped.
                   Docs.Make(Path.Combine(sFolder, "sub"), "b.slddrw", "Sheet S 1 1")
                   Dim oGrid As DataGridView = f.UserDGV1_SearchFolders.DataGridView1
                   oGrid.Rows.Clear()
                   f.chkUseSubFolders.Checked = False
                   f.txtSelectFolderSearchFoldersTab.Text = sFolder
                   f.tabFilesSelection_BatchResults.SelectTab(0)
                   f.TabFileSelection.SelectedTab = f.TabPage3
                   f.btnSelectFolderSearchFoldersTab.PerformClick()
                   ' Backslashes become slashes so the comparison holds whichever separator the
                   ' search returns.
                   Assert.Equal({sFolder & "/a.sldprt"}, oGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString.Replace("\", "/")))
                   f.chkUseSubFolders.Checked = True
                   f.btnSelectFolderSearchFoldersTab.PerformClick()
                   ' The second search adds to the grid rather than replacing it: 1 row from
                   ' before plus a.sldprt and sub/b.slddrw gives 3, with the drawing as row 2.
                   Assert.Equal(3, oGrid.RowCount)
                   Assert.EndsWith("sub/b.slddrw", oGrid.Rows(2).Cells(0).Value.ToString.Replace("\", "/"))
                   ' The callback types into the dialog's second ComboBox, its file-name box, and
                   ' clicks Open. The picked c.txt is then added as row 3 even though the folder
                   ' search skipped it.
                   Ui.Answer = Sub(oForm)
                                   Ui.Descendants(oForm).OfType(Of ComboBox).ElementAt(1).Text = sFolder & "/c.txt"
                                   Ui.Descendants(oForm).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                               End Sub
                   Try
                       f.btnSelectFiles.PerformClick()
                   Finally
                       Ui.Answer = Nothing
                   End Try
                   Assert.Equal(sFolder & "/c.txt", oGrid.Rows(3).Cells(0).Value)
                   Assert.Equal("Exit", f.btnExit.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsComeBackAtTheNextStartAndTheFirstRunIsToldApart()
        Ui.Run(Sub()
                   ' A unique form name ensures no settings stored by earlier runs are found, so
                   ' the first load must report a first run.
                   Dim sName As String = "SettingsTest" & Guid.NewGuid.ToString("N")
                   Dim oSaved As New Form With {.Name = sName}
                   Dim oText As New TextBox With {.Name = "txtA", .Text = "C:\Out\"}
                   Dim oCheck As New CheckBox With {.Name = "chkA", .Checked = True}
                   Dim oList As New ListBox With {.Name = "lstA"}
                   oList.Items.AddRange({"Letter", "A4"})
                   oList.SelectedIndex = 1
                   oSaved.Controls.AddRange({oText, oCheck, oList})
                   Dim cSettings As New Base.clsMainFormSettings
                   cSettings.LoadFormSettings(oSaved)
                   Assert.True(cSettings.FirstRunOnThisPC)
                   oSaved.SetBounds(10, 20, 300, 200)
                   ' Saves the text, check state, list selection and bounds (10, 20, 300, 200)
                   ' under the form's name.
                   cSettings.SaveFormSettings(oSaved)

                   Dim oLoaded As New Form With {.Name = sName}
                   Dim oList2 As New ListBox With {.Name = "lstA"}
                   oLoaded.Controls.AddRange({New TextBox With {.Name = "txtA"}, New CheckBox With {.Name = "chkA"}, oList2})
                   ' A fresh settings object, so the restored values must come from storage and
                   ' not from the first instance.
                   cSettings = New Base.clsMainFormSettings
                   cSettings.LoadFormSettings(oLoaded)
                   Assert.False(cSettings.FirstRunOnThisPC)
                   Assert.Equal("C:\Out\", oLoaded.Controls("txtA").Text)
                   Assert.True(CType(oLoaded.Controls("chkA"), CheckBox).Checked)
                   Assert.Equal(New Drawing.Rectangle(10, 20, 300, 200), oLoaded.Bounds)
                   ' As Form1_Load does once the printers are listed.
                   oList2.Items.AddRange({"Letter", "A4"})
                   ' The list was empty when settings loaded. Reassigning Text once the items
                   ' exist lets the restored value select its item, which is A4 at index 1.
                   oList2.Text = oList2.Text
                   Assert.Equal(1, oList2.SelectedIndex)
               End Sub)
    End Sub

    <Fact>
    Public Sub AReportedErrorIsLogged()
        Ui.Run(Sub()
                   Ui.Dialogs.Clear()
                   ' One call both shows the message in a dialog and writes it to the log file,
                   ' and each destination is checked.
                   Base.clsError.FormatErrorText(New InvalidOperationException("disk on fire"), "while testing")
                   Assert.Contains("disk on fire", Ui.Dialogs.Single)
                   Assert.Contains("disk on fire", File.ReadAllText(Base.clsLogToFile.LogFile))
               End Sub)
    End Sub

End Class
