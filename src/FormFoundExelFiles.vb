Imports Base
Public Class FormFoundExelFiles
    Dim m_cExcel As New clsExcel

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim x As Integer
        Dim varName As Object = Nothing
        Dim varAllWorkbooks() As Object

        ' If the connection fails, the form is still created, but its list stays empty.
        If m_cExcel.ConnectToExcel(True, True, True, True) <> RetVal.Success Then
            MsgBox("Excel is not running! Open an Excel file and try again.")
            Exit Sub
        End If

        varAllWorkbooks = m_cExcel.GetAllWorkbooks

        For x = LBound(varAllWorkbooks) To UBound(varAllWorkbooks)
            ' Upper-casing makes the PERSONAL.XLS check case-insensitive.
            varName = UCase(varAllWorkbooks(x).Name)

            If varName <> "PERSONAL.XLS" Then
                Me.ListBox1.Items.Add(varAllWorkbooks(x).Path & "\" & varAllWorkbooks(x).Name)
            End If
        Next
    End Sub

    Private Sub FormFoundExelFiles_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
    End Sub

    Private Sub ListBox1_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles ListBox1.SelectedValueChanged
        ' An unsaved workbook has an empty Path, giving "\Book1". The leading backslash is
        ' stripped so Tag holds "Book1".
        If Mid(ListBox1.Text, 1, 1) = "\" Then
            Me.Tag = Mid(ListBox1.Text, 2)
        Else
            Me.Tag = ListBox1.Text
        End If


        ' Ending the dialog through DialogResult hides the form without disposing it, so the caller
        ' can still read Tag, and the owner window takes input again.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
