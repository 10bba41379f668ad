Public Class StartTests

    <Fact>
    Public Sub StartShowsWindowPrintersAndTrial()
        Ui.Run(Sub()
                   Dim f = Ui.MainForm()
                   Assert.True(f.Visible)
                   Assert.Contains("Plotter", f.lstPlotDevices.Items.Cast(Of String))
                   Assert.Contains(Ui.Dialogs, Function(s) s.Contains("Trial days left: "))
                   MsgBox("hello there")
                   Assert.Contains("hello there", Ui.Dialogs)
               End Sub)
    End Sub

End Class
