Imports System.IO.Compression
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container stays Nothing when the designer added no container-owned components, and
        ' managed components are released only on the disposing path, never from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths, after the form's own components, so the base RadForm always
        ' gets to release its resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other part of this partial class bind to these
    ''' controls, so renaming a field here breaks those handlers.
    ''' </summary>
    Friend WithEvents optBackUp As System.Windows.Forms.RadioButton
    Friend WithEvents optRestore As System.Windows.Forms.RadioButton
    Friend WithEvents lblProcessing As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPath As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents OFDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optRepair As System.Windows.Forms.RadioButton
    Friend WithEvents lblGuidance As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents fBackup As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents FullBackup As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsBackup As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents tlsClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage3 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents PartialBackup As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarLabel1 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ParBackClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents PartialRestore As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton7 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator6 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ParResClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvBack As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvRes As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents GrpDrop As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents ChkRemember As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkShowPwd As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents txtPwd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtUid As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkDrop As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Pg As System.Windows.Forms.ProgressBar
    Friend WithEvents RadPageViewPage4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DgvResTDS As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPageViewPage5 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DgvResMDB As Telerik.WinControls.UI.RadGridView

    ''' <summary>
    ''' This is the only Public field; Dim at class level makes the remaining fields Private to the
    ''' form.
    ''' </summary>
    Public fTab As FrmMDI
    Dim iLoc As PointF
    Dim rDs As DataSet
    ''' <summary>
    ''' Until they are assigned, this Integer reads as 0, the String fields read as Nothing, and the
    ''' object fields are Nothing, so code that reads them first must allow for those values.
    ''' </summary>
    Dim ResFinYear As Integer
    Dim ResFilePath As String
    Dim ClPrg As clsProgress
    Dim BckPath As String

End Class
