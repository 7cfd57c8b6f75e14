' Builds the salary record for the deductee ID in settings and the current financial year, and its
' Salaryid then seeds the public client salary object.
Imports DataAccessLayer

Partial Public Class frmSalaryRFACalculation
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Private IsFormLoaded As Boolean = False

    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Field initializers run in declaration order, so empid is already set here.
    ''' </summary>
    Dim SalaryObject As ClsDLSalaryDetails = New ClsDLSalaryDetails(empid, gCurrentFinyear, False)

    Dim PeriodTypeID As Integer = 0
    ''' <summary>
    ''' IsYearly is declared below, so it still holds its default False here, and PeriodTypeID is 0.
    ''' </summary>
    Public ClientSalaryObject As ClsClientSalaryDetails2021 = New ClsClientSalaryDetails2021(SalaryObject.Salaryid, PeriodTypeID, IsYearly, My.Settings.gCurrentUserID, False)

    Dim IsYearly As Boolean = False
    Public IsRFAAuto As Boolean = True ' True - RFA Auto , False - RFA Manual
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
            ' Runs even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
