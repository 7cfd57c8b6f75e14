Option Compare Text

''' <summary>
''' The year-specific validators Validate_Click calls. The deductee master rules (DEDUCTEE/Others)
''' do not change with the year, so from 2013 on they run through ValidateExcelData; an Annexure II
''' workbook from 2020 on is checked with the salary rules of its year.
''' </summary>
Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub ValidateExcelData2013(ByVal DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        ' The challan list names a 2013 challan sheet HeadEntryTaxDeposit2013 (as the save reads it);
        ' the deposit rules of ValidateExcelData read it from 2013 on as HeadEntryTaxDeposit.
        Dim challans As DataTable = DSOrg.Tables("HeadEntryTaxDeposit2013")
        If challans IsNot Nothing Then challans.TableName = "HeadEntryTaxDeposit"
        Try
            ValidateExcelData(DSOrg, dgvError)
        Finally
            If challans IsNot Nothing Then challans.TableName = "HeadEntryTaxDeposit2013"
        End Try
    End Sub

    Public Sub ValidateExcelData2020(ByVal DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        If gCurrentFinyear >= 2024 Then
            ValidateSalaryExcelData2024(DSOrg, dgvError)
        Else
            ValidateSalaryExcelData2020(DSOrg, dgvError)
        End If
    End Sub
End Class
