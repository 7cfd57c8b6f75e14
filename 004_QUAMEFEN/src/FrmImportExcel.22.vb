Option Compare Text

''' <summary>
''' The year-specific validators Validate_Click calls. The deductee master rules (DEDUCTEE/Others)
''' do not change with the year, so from 2013 on they run through ValidateExcelData; an Annexure II
''' workbook from 2020 on is checked with the salary rules of its year.
''' </summary>
Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub ValidateExcelData2013(ByVal DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        ValidateExcelData(DSOrg, dgvError)
    End Sub

    Public Sub ValidateExcelData2020(ByVal DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        If gCurrentFinyear >= 2024 Then
            ValidateSalaryExcelData2024(DSOrg, dgvError)
        Else
            ValidateSalaryExcelData2020(DSOrg, dgvError)
        End If
    End Sub
End Class
