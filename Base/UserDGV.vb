''' <summary>
''' A grid inside a group box, both filling the control. Files dropped on the grid from a file
''' manager are added one row each when its AllowDrop is on; a double-click removes that row.
''' </summary>
Public Class UserDGV
    Inherits System.Windows.Forms.UserControl

    Public WithEvents GroupBox1 As New GroupBox
    Public WithEvents DataGridView1 As New DataGridView

    Public Event DataGridView_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)

    Public Sub New()
        GroupBox1.Dock = DockStyle.Fill
        DataGridView1.Dock = DockStyle.Fill
        GroupBox1.Controls.Add(DataGridView1)
        Me.Controls.Add(GroupBox1)
    End Sub

    Private Sub DataGridView1_DefaultCellStyleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.DefaultCellStyleChanged
        ' Mono paints link cells with the default style's own font, so a style set without one
        ' gets the grid's.
        If DataGridView1.DefaultCellStyle.Font Is Nothing Then DataGridView1.DefaultCellStyle.Font = DataGridView1.Font
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        RaiseEvent DataGridView_CellContentClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then DataGridView1.Rows.RemoveAt(e.RowIndex)
    End Sub

    Private Sub DataGridView1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles DataGridView1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub DataGridView1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles DataGridView1.DragDrop
        Dim sFile As String
        For Each sFile In CType(e.Data.GetData(DataFormats.FileDrop), String())
            DataGridView1.Rows.Add(sFile)
        Next
        DataGridView1.ClearSelection()
    End Sub

End Class
