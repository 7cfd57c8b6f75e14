Partial Public Class etdsFvuDataSet
    Public Class EmployeesalaryDetails
        Public Property Orgid As String

        Public Property Empid As String

        Public Property Salaryid As String

        Public Property FinYear As Integer

        Public Property fld1a As Double

        Public Property fld1b As Double

        Public Property fld1c As Double

        Public Property fld2 As Double

        Public Property fld4b As Double

        Public Property fld4c As Double

        Public Property fld6 As Double

        Public Property fld7 As Double

        Public Property fld8 As Double

        Public Property fld10 As Double

        Public Property fld11 As Double

        Public Property fld12 As Double

        Public Property surcharge As Double

        Public Property Ecess As Double

        Public Property fld13III As Double

        Public Property fld15 As Double

        Public Property fld16 As Double

        Public Property fld17 As Double

        Public Property Createdby As String

        Public Property Createdon As String

        Public Property LastUpdatedby As String

        Public Property LastUpdatedon As String

        Public Property SHEC As Double

        Public Property FLD16EDIT As Double
        Public Property SalaryKey As String
        Public Property RowNo As Integer

        Public Property sd_Fvu_lineno As Double

        Public Property sd_fvu_sdno As Double

        Public Property sd_status As Double

        Public Property sd_record_status As String

        Public Property Allowance As Double

        Public Property CapVI As Double

        Public Property OTH As Double

        Public Property RecordFlag As String

        Public Property PanUpdateFlag As String

        Public Property PanCountUpdate As Double

        Public Property Rebate87A As Double

        Public Property fld6II As Double

        Public Property PrvEmpAmt As Double

        Public Property TotTaxDed As Double

        Public Property PrvTaxDed As Double

        Public Property PanFur As String

        Public Property FVUMode As String
        Public Property fld337A As Double
        Public Property HPIncome As Double
        Public Property OtherSource1922B As Double
        Public Property IsStandardDeduction As Boolean
        Public Property regime115BAC As String

    End Class

End Class
