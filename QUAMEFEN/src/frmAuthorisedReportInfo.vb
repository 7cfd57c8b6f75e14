' Holds the controls of a Telerik RadForm as WithEvents fields, a few value fields, and a Dispose
' override that releases the form's component container before the base form is torn down.
Imports DataAccessLayer
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.Cryptography
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAuthorisedReportInfo
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not on the finalizer path,
        ' and the Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the RadForm still frees its own resources when
        ' components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses, and assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents grp24QPlaceDate As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txt24QDate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt24QFatherName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt24QPlace As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbl24QFatherName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24QDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24QPlace As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24QMonth As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmb24QMonth As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnAuthorisedReportInfoOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnAuthorisedReportInfoCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbSeries As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblSeries As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSeriesNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSeriesNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chkChoice As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cmbquater As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblquater As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents chknewformat As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cmbType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtamedmend As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Panel1 and PbarPdf are standard Windows Forms controls rather than Telerik ones.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents chkNew16 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkRptPartB As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents dgvAuthorised As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PbarPdf As ProgressBar

    ''' <summary>
    ''' Callers can set the Public fields after creating the form; the Private ones are reachable
    ''' only inside this class.
    ''' </summary>
    Public findText As String
    Public FormType As String
    Private finyear As Integer
    Public D_OrgCode As String
    Public empid As String
    Private OrgName As String
    Private TanNo As String
End Class
