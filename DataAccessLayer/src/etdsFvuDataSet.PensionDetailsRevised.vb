' Declares two property-only data holders nested inside the partial etdsFvuDataSet class: one for
' user data tied to a challan and receipt type, and one for an employee's pension detail row in a
' financial year. Neither type has logic, so callers fill and read every value, and nothing here
' checks that the fields agree with each other.
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsGetTotal
Imports Newtonsoft.Json
Imports DataAccessLayer.ClsFvuReq

Partial Public Class etdsFvuDataSet

    Partial Public Class FDInterestUserData
        Public Property ChallanAttachedID As String
        Public Property RecptType As String
        Public Property OrgID As String
        Public Property CreatedBy As String
        ''' <summary>
        ''' Audit timestamps are held as plain strings, so no date parsing or format check happens
        ''' on assignment.
        ''' </summary>
        Public Property CreatedDate As String
        Public Property UpdatedBy As String
        Public Property UpdatedDate As String
        ''' <summary>
        ''' Held as an Integer rather than a Boolean, so any whole number can be stored and its
        ''' meaning is up to the caller.
        ''' </summary>
        Public Property IsSeniorCitizen As Integer
        Public Property FDRNum As String
    End Class

    Public Class EmployeePensionDetailsRevised
        Public Property Orgid As String
        Public Property Empid As String
        Public Property Pensionid As String
        Public Property FinYear As Integer
        ''' <summary>
        ''' All amounts use Double, so fractional money values may not be exact in binary and
        ''' callers must do any rounding.
        ''' </summary>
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
        Public Property PensionKey As String
        ''' <summary>
        ''' Defaults to 0 when unset, like every numeric property here.
        ''' </summary>
        Public Property RowNo As Integer

        Public Property sd_Fvu_lineno As Double
        Public Property sd_fvu_sdno As Double
        Public Property sd_status As Double
        Public Property sd_record_status As String
        Public Property Allowance As Double
        Public Property CapVI As Double
        Public Property OTH As Double

        ''' <summary>
        ''' Flag and mode fields are free strings, so no allowed set of values is enforced.
        ''' </summary>
        Public Property RecordFlag As String
        Public Property PanUpdateFlag As String
        Public Property PanCountUpdate As Double
        Public Property PanNoRv As String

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
        ''' <summary>
        ''' Defaults to False when a caller never assigns it.
        ''' </summary>
        Public Property IsStandardDeduction As Boolean
        Public Property regime115BAC As String
    End Class

End Class
