' Sets up the salary form's state on creation: field initializers run in declaration order before
' InitializeComponent, loading the deductee's salary record for the current financial year and
' then the client salary, allowance, perquisite and retirement objects keyed on its Salaryid.
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend tabSelected As String = ""
    Dim IsSalaryFormShown As Boolean = False
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim PeriodTypeID As Integer = 0
    ''' <summary>
    ''' Must stay above every field that reads SalaryObject.Salaryid, because initializers run top
    ''' to bottom and a later position would leave it Nothing when read.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Dim IsYearly As Boolean = ClsClientSalaryDetails2021.IsYearly(SalaryObject.Salaryid)
    ''' <summary>
    ''' PeriodTypeID is still 0 here, since its initializer ran first.
    ''' </summary>
    Dim ClientSalaryObject As New ClsClientSalaryDetails2021(SalaryObject.Salaryid, PeriodTypeID, IsYearly, My.Settings.gCurrentUserID, False)
    Dim ClientAllowanceDetails As ClsClientSalaryAllowanceDetails2021 = New ClsClientSalaryAllowanceDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)
    Dim ClientPerquisiteDetails As ClsClientSalaryPerquisiteDetails2021 = New ClsClientSalaryPerquisiteDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)
    Dim ClientRetirementDetails As ClsClientSalaryRetirementDetails2021 = New ClsClientSalaryRetirementDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)
    Dim IsFormDirty As Boolean = False
    Dim IsNewRegime As Boolean = SalaryObject.regime115BAC
    Dim SelectedTextBox As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
