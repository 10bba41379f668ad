''' <summary>
''' Checks what the program does at start and around the trial: the window shows, the plotter list
''' is filled, and the trial dialog and a start entry in the log appear. The register button reports
''' the remaining days, and a start date pushed past the trial makes StartBatch refuse. The trial
''' record in the user's application data is edited in place and its date restored afterwards. Two
''' more tests confirm that values set in the options dialog are copied into the window, and that
''' the instruction panel shrinks and expands.
''' </summary>
Public Class StartTests

    Private ReadOnly Property TrialRecord As String
        Get
            ' A two-line record: the trial start date as yyyy-MM-dd, then a count that each
            ' refused batch raises by one.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Batch_Print_SW.trial")
        End Get
    End Property

    <Fact>
    Public Sub StartShowsWindowPrintersTrialAndLogsIt()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Assert.True(f.Visible)
                   Assert.Contains("Plotter", f.lstPlotDevices.Items.Cast(Of String))
                   Assert.Contains(Ui.StartDialogs, Function(s) s.Contains("Trial days left: "))
                   Assert.Contains(vbTab & "ApplicationStart", File.ReadAllText(Base.clsLogToFile.LogFile))
               End Sub)
    End Sub

    <Fact>
    Public Sub RegisterShowsTheDaysLeftAndStartBatchRefusesOnceTheyAreGone()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Ui.Dialogs.Clear()
                   f.btnr.PerformClick()
                   ' The accepted range is 1 to 30 days, so a start 31 days back falls outside it.
                   Assert.Matches("Trial days left: ([1-9]|[12][0-9]|30)\b", Ui.Dialogs.Single)

                   Dim sRecord() As String = File.ReadAllLines(TrialRecord)
                   Try
                       File.WriteAllLines(TrialRecord, {Today.AddDays(-31).ToString("yyyy-MM-dd"), sRecord(1)})
                       Docs.DropList(f, f.TabPage8, {Docs.Make(Docs.NewFolder, "a.sldprt", "part")})
                       ' An existing zip folder is set, leaving the expired trial as the reason
                       ' for the refusal.
                       f.txtZipFileLocation.Text = Path.GetTempPath
                       Assert.Contains("The trial has ended.", Docs.StartBatch(f))
                       Assert.Null(Docs.Results(f))
                       Assert.Equal(CLng(sRecord(1)) + 1, CLng(File.ReadAllLines(TrialRecord)(1)))
                   Finally
                       ' Restores the original start date while keeping the count as the refused
                       ' run left it.
                       File.WriteAllLines(TrialRecord, {sRecord(0), File.ReadAllLines(TrialRecord)(1)})
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsDialogValuesReachTheWindow()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   f.txtSWPath.Text = "/old/SLDWORKS"
                   Dim sShown As String = ""
                   ' Runs when the modal options dialog is found: it captures the path the dialog
                   ' was given, then sets new values before the dialog is closed with OK.
                   Ui.Answer = Sub(oForm)
                                   Dim o As Batch_Print_SW.frmOptions = oForm
                                   sShown = o.txtSWPath.Text
                                   o.txtSWPath.Text = "/new/SLDWORKS"
                                   o.txtFileCountBeforeRestartSW.Text = "25"
                               End Sub
                   Try
                       f.btnOptions.PerformClick()
                   Finally
                       ' Cleared so later dialogs are closed without being edited.
                       Ui.Answer = Nothing
                   End Try
                   Assert.Equal("/old/SLDWORKS", sShown)
                   Assert.Equal("/new/SLDWORKS", f.txtSWPath.Text)
                   Assert.Equal("25", f.txtFileCountBeforeRestartSW.Text)
                   f.txtSWPath.Text = ""
                   ' Both fields are blanked so the shared window does not restart SolidWorks in
                   ' later tests.
                   f.txtFileCountBeforeRestartSW.Text = ""
               End Sub)
    End Sub

    <Fact>
    Public Sub InstructionPanelsExpandAndHide()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   ' The panel and label are not public on the window, so they are reached as
                   ' non-public instance properties.
                   Dim oPanel As TableLayoutPanel = f.GetType.GetProperty("TableLayoutPanel2", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                   Dim oHide As Label = f.GetType.GetProperty("lblHide2", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                   Ui.CallPrivate(oHide, "OnClick", EventArgs.Empty)
                   ' Hiding collapses the panel to 22 pixels; clicking the picture box restores it
                   ' to 465.
                   Assert.Equal(22, oPanel.Width)
                   Ui.CallPrivate(f.PictureBox2, "OnClick", EventArgs.Empty)
                   Assert.Equal(465, oPanel.Width)
               End Sub)
    End Sub

End Class
