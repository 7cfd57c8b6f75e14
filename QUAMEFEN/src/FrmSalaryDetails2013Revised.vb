' Designer-generated half of a Telerik RadForm that declares its controls as WithEvents fields, so
' event handlers elsewhere in the class can bind to them with Handles clauses, alongside a few
' string, boolean and integer state fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnSuperAnnuation As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnHRADetails As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnHousingLoan As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkHousingLoanCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkStandarddeduction As System.Windows.Forms.CheckBox

    Private LoadType As Boolean

    Dim dgvedit As String

    ''' <summary>
    ''' Public, so code outside the form can read or set these two values directly.
    ''' </summary>
    Public SalaryidRevised As String
    Public SalaryRecordFlag As String
    Private RecState As Integer

End Class
