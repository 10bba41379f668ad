' Designer half of the main form. It releases the form's component container on disposal and
' declares the WithEvents controls the other half of the partial class works with: file-selection
' buttons and grids, export-format checkboxes, zip-naming options and a status strip. It also
' holds private state for Excel, settings, batch and zip helpers, file counts and printer
' settings.
#Region "Imports"

Imports System.Drawing.Printing

#End Region ' Imports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the component container throws.
        Try
            ' The container is released only on explicit disposal (disposing True), not on the
            ' finalizer path. It stays Nothing when no designer component needs it, hence the
            ' check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls.
    ''' Renaming a field here breaks any Handles clause that names it.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnSelectFiles As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkSaveToIGES As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveToSTL As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectZipFileLocation As System.Windows.Forms.Button
    Friend WithEvents txtZipFileLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtZipFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkSaveToDWG As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveToSTEP As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Three Base.UserDGV grids are declared: drag-drop, search-folders and batch-results. Each is
    ''' a separate instance.
    ''' </summary>
    Friend WithEvents UserDGV_DragDrop As Base.UserDGV
    Friend WithEvents UserDGV1_SearchFolders As Base.UserDGV
    Friend WithEvents txtSelectFolderSearchFoldersTab As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnExportToExcelDragDrop As System.Windows.Forms.Button
    Friend WithEvents btnExportToExcelSearchFolders As System.Windows.Forms.Button
    Friend WithEvents chkSaveToCATIA As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveToeDrawings As System.Windows.Forms.CheckBox
    Friend WithEvents tabFilesSelection_BatchResults As System.Windows.Forms.TabControl
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents UserDGV1_BatchResults As Base.UserDGV
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSaveToDWGScale1To1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents txtFileCountBeforeRestartSW As System.Windows.Forms.TextBox
    Friend WithEvents txtSWPath As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents radZipFilesIndividually As System.Windows.Forms.RadioButton
    Friend WithEvents radUseThisName As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkExportAs3D As System.Windows.Forms.CheckBox

#Region "Variables and Calls to Other Classes"

    ''' <summary>
    ''' These fields are not WithEvents, so handlers for their events cannot be attached with
    ''' Handles clauses.
    ''' </summary>
    Private m_cExcel As Base.clsExcel
    Private m_cMainFormSettings As Base.clsMainFormSettings
    Private m_cBatch As clsBatch
    ''' <summary>
    ''' Integer counters start at 0 with the form, so they keep their values until code resets them.
    ''' </summary>
    Private m_lFilesFound As Integer
    Private m_lFilesNotFound As Integer
    Private m_oPaperSize As PaperSize
    Private m_oPrinterSettings As PrinterSettings
    ''' <summary>
    ''' The array is Nothing until assigned. Code reading it must check for Nothing or assign it
    ''' first.
    ''' </summary>
    Private m_sAllFileNames() As String
    Private m_sSplicedFileName As String
    ''' <summary>
    ''' Because these two fields are WithEvents, assigning a new instance moves Handles-based
    ''' handlers to it and detaches them from the old one.
    ''' </summary>
    Private WithEvents m_cDGV_to_XLS As clsDGV_to_XLS
    Private WithEvents m_cIonicZip As clsIonicZip

#End Region ' Variables and Calls to Other Classes 

End Class
