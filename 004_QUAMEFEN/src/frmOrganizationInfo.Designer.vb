Partial Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    Public Shared IsError As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtCity As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtArea As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPostOffice As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPremises As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtFlatNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOrgName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbOrgType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPinCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbState As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtAssesOfficer As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAODesig As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEmailID As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmdCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkChangeAddPerson As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkAddressChanged As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cmdOk1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label46 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label47 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label48 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label51 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label50 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label49 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtStdCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtPhNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtConfirm As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPassWord As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
End Class
