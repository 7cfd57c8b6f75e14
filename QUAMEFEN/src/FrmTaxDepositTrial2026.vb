' Declares the controls of a Telerik form: a group box, drop-down lists, text boxes, labels,
' panels, buttons, a command-bar toolbar and two list views, along with two private state fields
' and the component container. Each control field is declared WithEvents, so Handles clauses can
' attach to its events. Dispose releases the component container before the base form tears down
' its own resources.
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI
Imports System.IO.File
Imports System.Windows.Forms.DataGridView

Imports System.Data.SqlClient
Imports ExcelLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Holds components that must be disposed along with the form; Dispose checks it for Nothing
    ''' before releasing it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents cmbTaxDepositMonthValue As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthersR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtDTfees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblfees As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMinorHeadChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cboMinorHead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CboSection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Plain WinForms ListView placed alongside the Telerik controls; the ColumnHeader fields below
    ''' describe its columns once they are added to its Columns collection.
    ''' </summary>
    Friend WithEvents lstTaxDepositDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TDSAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents CboAccountNO As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ComboBoxBnkAdd As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents BtnAddBank As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Toolbar hierarchy: the RadCommandBar holds row elements, each row holds strip elements, and
    ''' the strips hold the CommandBarButton items declared below.
    ''' </summary>
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsBtnTaxDtPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnTaxDtOk As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlChallanVerify As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnTaxDtClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents lstTaxDepositDetail111 As Telerik.WinControls.UI.RadListView
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Panel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Panel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents ManDDoSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Man24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' Dim at class level makes these private instance fields; orgtypevalue starts as Nothing and
    ''' clearflag as False until something assigns them.
    ''' </summary>
    Dim orgtypevalue As String
    Dim clearflag As Boolean


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' when the managed objects they hold may already be collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last, so the form's own handle and child controls are torn down after the
            ' container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
