' Partial form class whose field initializers build a salary-details object for the deductee ID in
' settings and load the linked accommodation perquisite details before the constructor's
' InitializeComponent runs; Dispose releases the designer components.
Imports System.Windows.Forms
Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientAccomoOtherThanHotelDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Dim IsYearly As Boolean = False
    Public AccomoOtherThanHotelPerquisiteDetails As New ClsClientAccomoOtherThanHotelDetails2021(ParentRefID, IsYearly, My.Settings.gCurrentUserID, False, "")
    Dim EmployerType As String = SetDeducteeType()
    Dim SelectedTextBox As String = ""
    Dim IfCheckedAllPerfomed As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
