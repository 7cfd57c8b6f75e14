<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SNO17 As Label
    Friend WithEvents Eligibleentitlementofleave21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO20 As Label
    Friend WithEvents YearsOfService18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As Label
    Friend WithEvents LeaveEntitledPerYear15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As CheckBox
    Friend WithEvents LeaveEntitledPerYear18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents Eligibleentitlementofleave15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents LeaveEntitledPerYear20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox18 As CheckBox
    Friend WithEvents YearsOfService20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As Label
    Friend WithEvents LeaveEntitledPerYear19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO18 As Label
    Friend WithEvents YearsOfService19 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' This LinkLabel is a separate control from the 24 declared row sets. Its own declaration
    ''' creates no row fields.
    ''' </summary>
    Friend WithEvents AddNewRowLabel As LinkLabel

    ''' <summary>
    ''' One error provider per band (24), filled in Shown.
    ''' </summary>
    Private ErrProv(23) As ErrorProvider
    Private CompErrProv(23) As ErrorProvider
    ''' <summary>
    ''' Dim at class level is Private in Visual Basic. This starts at 0 for every new form instance.
    ''' </summary>
    Dim Counter As Integer
    ''' <summary>
    ''' This starts as False and stays False until code sets it. That lets handlers that run while
    ''' the form is being built tell that phase apart from user edits.
    ''' </summary>
    Dim IsFormLoaded As Boolean
    ''' <summary>
    ''' The deductee whose leave salary screen opened this dialog.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Field initialisers run in declaration order before the form is built, so empid must come
    ''' before SalaryObject, and SalaryObject before ParentRefID, which depends on it.
    ''' </summary>
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' The ID of the RetirementBenefitLeaveSalary row of this salary, which the caller saves
    ''' before opening the dialog; the detail rows hang on it and SaveData updates it.
    ''' </summary>
    Public ParentRefID As String = DataAccessLayer.ClsClientBenefitLeaveSalaryEntitledDetail.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    ''' <summary>
    ''' This is public and Nothing until a caller or the form assigns it. Reading members from it
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Public ClientLeaveSalaryBenefitInfo As DataAccessLayer.ClsClientBenefitLeaveSalaryEntitledDetail

End Class
