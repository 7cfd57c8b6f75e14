' Designer-declared half of a Telerik form for file import: a browse button, text box and
' open-file dialog for choosing a file, a close button, a timer, and a page view whose pages hold
' grids. Beside the controls it keeps one data-access object and three integer arrays at class
' level, so every open instance of the form shares them.
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLImportFvu
Imports System.Data
Imports FTT = DataAccessLayer.FlatFileType
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.IO.File
Imports DataAccessLayer.ClsDataLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BtnFileBrowse As Telerik.WinControls.UI.RadButton
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents PageOrg As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageChallan As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageTran As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageSal As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DGVOrganization As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVSalary As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DataGridView3 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVChallan As Telerik.WinControls.UI.RadGridView

    ''' <summary>
    ''' Created once when the class is first used and shared by all instances.
    ''' </summary>
    Public Shared FVUImportObj As New ClsDLImportFvu
    Dim dsShowData As DataSet
    Public fTab As FrmMDI

    ''' <summary>
    ''' Shared and never sized here, so each array is Nothing until assigned.
    ''' </summary>
    Shared AutoNum() As Integer
    Shared AutoNumCh() As Integer
    Shared AutoNumSD() As Integer

End Class
