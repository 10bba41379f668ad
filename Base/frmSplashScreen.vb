''' <summary>
''' A plain splash with the program's name and version; it closes itself after three seconds.
''' </summary>
Public Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    Private WithEvents m_oTimer As New Timer
    Private m_lblName As New Label

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Drawing.Size(360, 120)
        Me.BackColor = Drawing.Color.CornflowerBlue
        m_lblName.Dock = DockStyle.Fill
        m_lblName.TextAlign = Drawing.ContentAlignment.MiddleCenter
        m_lblName.Font = New Drawing.Font("Microsoft Sans Serif", 14.0!, Drawing.FontStyle.Bold)
        m_lblName.Text = Application.ProductName & vbCrLf & "Version " & Application.ProductVersion
        Me.Controls.Add(m_lblName)
    End Sub

    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Started once the window exists, so that the timer runs on this thread's message queue.
        m_oTimer.Interval = 3000
        m_oTimer.Start()
    End Sub

    Private Sub m_oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_oTimer.Tick
        m_oTimer.Stop()
        ' Setting the result ends ShowDialog, which Close does not do here for a dialog on its
        ' own thread.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
