''' <summary>
''' Shows the trial's state: the days left and the batches started, or that the trial has ended.
''' </summary>
Public Class tfr
    Inherits System.Windows.Forms.Form

    Friend lblState As New Label
    Friend WithEvents btnClose As New Button

    Public Sub New()
        Me.Text = Application.ProductName & " - Trial"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(340, 120)
        lblState.SetBounds(12, 12, 316, 60)
        ' Each call to lZileramase and lClickuri rereads the trial record, which the first read
        ' creates with today as its first day. For example, a first day 31 days ago gives 30 - 31
        ' = -1, which is clamped to 0, so the ended text is shown.
        If t.lZileramase > 0 Then
            lblState.Text = "This copy is not registered." & vbCrLf & "Trial days left: " & t.lZileramase & vbCrLf & "Batches started: " & t.lClickuri
        Else
            lblState.Text = "The trial has ended." & vbCrLf & "Batches started: " & t.lClickuri
        End If
        btnClose.SetBounds(253, 85, 75, 23)
        btnClose.Text = "Close"
        Me.Controls.AddRange(New Control() {lblState, btnClose})
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
