' Declares two plain property bags nested inside the partial etdsFvuDataSet class, and neither
' contains any logic, so callers elsewhere set and read every value. EmployeePensionDetails stores
' amounts and counts as Double, identifiers and audit stamps as String, and FinYear and RowNo as
' Integer. FDInterestUserData stores nearly everything as String and has only two Integer fields.
Imports System.Data.SqlClient
Imports DataAccessLayer.AppConst
Imports DataAccessLayer.CommanSettings
Partial Public Class etdsFvuDataSet
    ''' <summary>
    ''' Each auto-property starts at its type's default: Nothing for String, 0 for numeric fields
    ''' and False for IsStandardDeduction. An amount that was never set therefore reads as zero
    ''' rather than as missing.
    ''' </summary>
    Public Class EmployeePensionDetails
        Public Property Orgid As String
        Public Property Empid As String
        Public Property Pensionid As String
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
        ''' <summary>
        ''' The creation and update stamps are plain Strings, so nothing here parses or validates
        ''' them, and any text is kept exactly as assigned.
        ''' </summary>
        Public Property Createdon As String
        Public Property LastUpdatedby As String
        Public Property LastUpdatedon As String
        Public Property SHEC As Double
        Public Property FLD16EDIT As Double
        Public Property PensionKey As String
        Public Property RowNo As Integer
        ''' <summary>
        ''' These sd_ fields are declared Double rather than Integer, so a whole number such as 3 is
        ''' held as 3.0, and code comparing them with integer values works through a numeric
        ''' conversion.
        ''' </summary>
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
    Partial Public Class FDInterestUserData
        Public Property ItemID As String
        Public Property DeducteeID As String
        Public Property GLHeadID As String
        Public Property CustomerNum As String
        Public Property Name As String
        Public Property PAN As String
        Public Property EffectiveDate As String
        Public Property FDPeriod As String
        Public Property MaturityDate As String
        Public Property Address As String
        Public Property ROI As String
        Public Property FDAmount As String
        Public Property MaturityValue As String
        Public Property ModOfInterest As String
        Public Property InterestPayablePeriod As String
        Public Property InterestPaid As String
        Public Property Status As String
        ''' <summary>
        ''' IsTDSApplicable and IsResident are Integer flags that read 0 when unset, and the class
        ''' does not limit them to 0 or 1.
        ''' </summary>
        Public Property IsTDSApplicable As Integer
        Public Property IsResident As Integer
    End Class
End Class
