''' <summary>
''' The Options dialog: the SolidWorks path and the number of files before SolidWorks is
''' restarted. Form1 reads both boxes back after ShowDialog.
''' </summary>
Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Friend Label1 As New Label
    Friend Label2 As New Label
    Friend txtSWPath As New TextBox
    Friend txtFileCountBeforeRestartSW As New TextBox
    Friend WithEvents btnOK As New Button

    ''' <summary>
    ''' The constructor lays the dialog out entirely in code. Both values arrive as strings and go
    ''' into the boxes unchanged, so the text the caller reads back afterwards is whatever the user
    ''' left there, not validated here, and an empty restart count can come back.
    ''' </summary>
    Public Sub New(ByVal sSWPath As String, ByVal sFileCountBeforeRestartSW As String)
        Me.Text = "Options"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(460, 150)
        Label1.SetBounds(12, 12, 430, 16)
        Label1.Text = "SolidWorks path (SLDWORKS.exe):"
        txtSWPath.SetBounds(12, 30, 436, 20)
        txtSWPath.Text = sSWPath
        Label2.SetBounds(12, 60, 430, 16)
        Label2.Text = "Number of files before SolidWorks is restarted (empty for never):"
        txtFileCountBeforeRestartSW.SetBounds(12, 78, 80, 20)
        txtFileCountBeforeRestartSW.Text = sFileCountBeforeRestartSW
        btnOK.SetBounds(373, 115, 75, 23)
        btnOK.Text = "OK"
        ' Setting DialogResult on the button makes a click close the dialog and return OK from
        ' ShowDialog, and AcceptButton gives the Enter key the same effect. There is no Cancel
        ' button, so closing by the title bar returns Cancel.
        btnOK.DialogResult = DialogResult.OK
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {Label1, txtSWPath, Label2, txtFileCountBeforeRestartSW, btnOK})
    End Sub

End Class
