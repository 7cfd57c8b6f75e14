' Declares the controls of a Telerik RadForm (drop-downs, text boxes, labels, two list views,
' buttons, panels and a command bar) and how the form releases them. Dispose frees the component
' container first and then always hands off to the base form. Because the class is Partial, these
' fields merge with any other Partial declarations of the same class, so handlers there can attach
' to the WithEvents controls.
Imports DataAccessLayer
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' Components are released only on explicit disposal (disposing True), not during
            ' finalization, and only when a container was created, since the field stays Nothing
            ' otherwise.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs whatever happened above, so the base form always releases its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and Friend makes each
    ''' control reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents cmbTaxDepositMonthValue As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthersR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtInterestR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDTfees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblfees As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMinorHeadChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cboMinorHead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CboSection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' A standard WinForms ListView whose columns are the five ColumnHeader fields below, declared
    ''' alongside the Telerik RadListView further down.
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
    ''' The command bar nests a row element, then a strip element, and the buttons sit inside the
    ''' strip.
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

    ''' <summary>
    ''' Dim at class level makes these fields Private, so only code within this class can read or
    ''' change them.
    ''' </summary>
    Dim orgtypevalue As String
    Dim clearflag As Boolean
#Region "telikar"
#End Region

End Class
