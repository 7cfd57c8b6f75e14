' Holds one revised deductee transaction as a plain in-memory record nested inside the
' etdsFvuDataSet class. Every member is a property that reads and writes its own private backing
' field directly, with no validation, conversion, change notification or cross-field logic, so a
' read returns exactly what was last assigned. The fields cover identifiers, status markers, dates
' kept as text, and parallel Original and User sets of rates and amounts that are stored side by
' side but never linked. Because Option Strict is Off, callers may assign narrowing values, such
' as a Double into a Decimal rate or an Integer into a Byte, and the range is then checked only at
' run time.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Telerik.WinControls.UI

Partial Public Class etdsFvuDataSet

    Partial Public Class DeducteeTransactionsRevised

        ''' <summary>
        ''' Until set, each backing field holds its type default: Nothing for the String fields, 0
        ''' for numeric fields and False for the Booleans, so an unset Orgid reads back as Nothing.
        ''' </summary>
        Private _Orgid As String

        ''' <summary>
        ''' No access modifier is given, so this property, like every property in the class, is
        ''' Public; the same pattern of get returning the field and set storing the value repeats
        ''' for each member below.
        ''' </summary>
        Property Orgid As String
            Get
                Return _Orgid
            End Get
            Set(value As String)
                _Orgid = value
            End Set
        End Property

        Private _Transactionid As String

        ''' <summary>
        ''' Identifiers are held as String, so they compare as text: "10" and "010" are different
        ''' values here, even though they would be equal as numbers.
        ''' </summary>
        Property Transactionid As String
            Get
                Return _Transactionid
            End Get
            Set(value As String)
                _Transactionid = value
            End Set
        End Property

        Private _Challanid As String

        Property Challanid As String
            Get
                Return _Challanid
            End Get
            Set(value As String)
                _Challanid = value
            End Set
        End Property

        Private _DeducteeId As String

        Property DeducteeId As String
            Get
                Return _DeducteeId
            End Get
            Set(value As String)
                _DeducteeId = value
            End Set
        End Property

        ''' <summary>
        ''' The code is stored verbatim, and leading spaces and letter case are kept exactly as the
        ''' caller supplied them.
        ''' </summary>
        Private _SectionCode As String

        Property SectionCode As String
            Get
                Return _SectionCode
            End Get
            Set(value As String)
                _SectionCode = value
            End Set
        End Property

        ''' <summary>
        ''' This is a plain Integer with no range check, so 0 or a negative year is accepted as
        ''' readily as a real one.
        ''' </summary>
        Private _Finyear As Integer

        Property Finyear As Integer
            Get
                Return _Finyear
            End Get
            Set(value As Integer)
                _Finyear = value
            End Set
        End Property

        ''' <summary>
        ''' As a Byte, RecState accepts only 0 to 255; with Option Strict Off, assigning the Integer
        ''' 256 compiles but throws an OverflowException when the conversion runs.
        ''' </summary>
        Private _RecState As Byte

        Property RecState As Byte
            Get
                Return _RecState
            End Get
            Set(value As Byte)
                _RecState = value
            End Set
        End Property

        Private _RecordType As Byte

        ''' <summary>
        ''' This has the same 0 to 255 Byte limit as RecState, and no list of allowed codes is
        ''' enforced in this class.
        ''' </summary>
        Property RecordType As Byte
            Get
                Return _RecordType
            End Get
            Set(value As Byte)
                _RecordType = value
            End Set
        End Property

        Private _posted As String

        ''' <summary>
        ''' The flag is text rather than a Boolean, so any string is stored, and callers must agree
        ''' among themselves on which values mean posted.
        ''' </summary>
        Property posted As String
            Get
                Return _posted
            End Get
            Set(value As String)
                _posted = value
            End Set
        End Property

        Private _DatePosted As String

        ''' <summary>
        ''' Dates are kept as strings without parsing, so their format is whatever the caller
        ''' writes, and sorting or comparing them is textual: "10/01" sorts before "9/01".
        ''' </summary>
        Property DatePosted As String
            Get
                Return _DatePosted
            End Get
            Set(value As String)
                _DatePosted = value
            End Set
        End Property

        Private _Option1 As String

        Property Option1 As String
            Get
                Return _Option1
            End Get
            Set(value As String)
                _Option1 = value
            End Set
        End Property

        Private _PaymentAmount As Double
        ''' <summary>
        ''' Money amounts use Double, while the rate fields further down use Decimal.
        ''' </summary>
        Property PaymentAmount As Double
            Get
                Return _PaymentAmount
            End Get
            Set(value As Double)
                _PaymentAmount = value
            End Set
        End Property

        Private _DateTaxDeducted As String
        ''' <summary>
        ''' This date field, like DateAmountPaid, is unvalidated text, and nothing checks its order
        ''' relative to the other dates.
        ''' </summary>
        Property DateTaxDeducted As String
            Get
                Return _DateTaxDeducted
            End Get
            Set(value As String)
                _DateTaxDeducted = value
            End Set
        End Property

        Private _DateAmountPaid As String

        Property DateAmountPaid As String
            Get
                Return _DateAmountPaid
            End Get
            Set(value As String)
                _DateAmountPaid = value
            End Set
        End Property

        Private _BookEntry As Boolean

        ''' <summary>
        ''' This defaults to False, so a record that is never assigned reads as not a book entry.
        ''' </summary>
        Property BookEntry As Boolean
            Get
                Return _BookEntry
            End Get
            Set(value As Boolean)
                _BookEntry = value
            End Set
        End Property

        Private _SurchargeCheck As Boolean

        Property SurchargeCheck As Boolean
            Get
                Return _SurchargeCheck
            End Get
            Set(value As Boolean)
                _SurchargeCheck = value
            End Set
        End Property

        Private _TDSRateOriginal As Decimal

        ''' <summary>
        ''' Rates are Decimal, but the amounts they apply to are Double; 10.0D * 1000.0 yields the
        ''' Double 10000, and assigning such a Double back into a Decimal property converts
        ''' implicitly under Option Strict Off.
        ''' </summary>
        Property TDSRateOriginal As Decimal
            Get
                Return _TDSRateOriginal
            End Get
            Set(value As Decimal)
                _TDSRateOriginal = value
            End Set
        End Property

        Private _SurchargeRateOriginal As Decimal

        Property SurchargeRateOriginal As Decimal
            Get
                Return _SurchargeRateOriginal
            End Get
            Set(value As Decimal)
                _SurchargeRateOriginal = value
            End Set
        End Property

        Private _ECRateOriginal As Decimal

        Property ECRateOriginal As Decimal
            Get
                Return _ECRateOriginal
            End Get
            Set(value As Decimal)
                _ECRateOriginal = value
            End Set
        End Property

        Private _SHECRateOriginal As Decimal

        Property SHECRateOriginal As Decimal
            Get
                Return _SHECRateOriginal
            End Get
            Set(value As Decimal)
                _SHECRateOriginal = value
            End Set
        End Property

        Private _TDSRateUser As Decimal

        ''' <summary>
        ''' The User rates are separate copies of the figures above. Setting TDSRateUser never
        ''' changes TDSRateOriginal, and nothing here compares the two sets.
        ''' </summary>
        Property TDSRateUser As Decimal
            Get
                Return _TDSRateUser
            End Get
            Set(value As Decimal)
                _TDSRateUser = value
            End Set
        End Property

        Private _SurchargeRateUser As Decimal

        Property SurchargeRateUser As Decimal
            Get
                Return _SurchargeRateUser
            End Get
            Set(value As Decimal)
                _SurchargeRateUser = value
            End Set
        End Property

        Private _ECRateUser As Decimal

        Property ECRateUser As Decimal
            Get
                Return _ECRateUser
            End Get
            Set(value As Decimal)
                _ECRateUser = value
            End Set
        End Property

        Private _SHECRateUser As Decimal

        Property SHECRateUser As Decimal
            Get
                Return _SHECRateUser
            End Get
            Set(value As Decimal)
                _SHECRateUser = value
            End Set
        End Property

        Private _TDSAmtOriginal As Double

        ''' <summary>
        ''' The component amounts are independent fields, and none of them is calculated from a rate
        ''' and PaymentAmount inside this class.
        ''' </summary>
        Property TDSAmtOriginal As Double
            Get
                Return _TDSAmtOriginal
            End Get
            Set(value As Double)
                _TDSAmtOriginal = value
            End Set
        End Property

        Private _SurchargeAmtOriginal As Double

        Property SurchargeAmtOriginal As Double
            Get
                Return _SurchargeAmtOriginal
            End Get
            Set(value As Double)
                _SurchargeAmtOriginal = value
            End Set
        End Property

        Private _ECAmtOriginal As Double

        Property ECAmtOriginal As Double
            Get
                Return _ECAmtOriginal
            End Get
            Set(value As Double)
                _ECAmtOriginal = value
            End Set
        End Property

        Private _SHECAmtOriginal As Double

        Property SHECAmtOriginal As Double
            Get
                Return _SHECAmtOriginal
            End Get
            Set(value As Double)
                _SHECAmtOriginal = value
            End Set
        End Property

        Private _TotalAmtOriginal As Double

        ''' <summary>
        ''' The total is stored, not derived. After setting TDSAmtOriginal to 100,
        ''' SurchargeAmtOriginal to 10 and ECAmtOriginal to 2, TotalAmtOriginal still reads its last
        ''' assigned value, which is 0 if it was never set, rather than 112.
        ''' </summary>
        Property TotalAmtOriginal As Double
            Get
                Return _TotalAmtOriginal
            End Get
            Set(value As Double)
                _TotalAmtOriginal = value
            End Set
        End Property

        Private _TDSAmtUser As Double

        Property TDSAmtUser As Double
            Get
                Return _TDSAmtUser
            End Get
            Set(value As Double)
                _TDSAmtUser = value
            End Set
        End Property

        Private _SurchargeAmtUser As Double

        Property SurchargeAmtUser As Double
            Get
                Return _SurchargeAmtUser
            End Get
            Set(value As Double)
                _SurchargeAmtUser = value
            End Set
        End Property

        Private _ECAmtUser As Double

        Property ECAmtUser As Double
            Get
                Return _ECAmtUser
            End Get
            Set(value As Double)
                _ECAmtUser = value
            End Set
        End Property

        Private _SHECAmtUser As Double
        Property SHECAmtUser As Double
            Get
                Return _SHECAmtUser
            End Get
            Set(value As Double)
                _SHECAmtUser = value
            End Set
        End Property

        Private _TotalAmtUser As Double
        ''' <summary>
        ''' As with TotalAmtOriginal, this value is never recomputed from the four User amount
        ''' fields, so the caller that changes a component also has to update it.
        ''' </summary>
        Property TotalAmtUser As Double
            Get
                Return _TotalAmtUser
            End Get
            Set(value As Double)
                _TotalAmtUser = value
            End Set
        End Property

        Private _Interest As Double
        ''' <summary>
        ''' Interest is a standalone figure and is not included in either total field.
        ''' </summary>
        Property Interest As Double
            Get
                Return _Interest
            End Get
            Set(value As Double)
                _Interest = value
            End Set
        End Property

        Private _PaymentDesc As String

        Property PaymentDesc As String
            Get
                Return _PaymentDesc
            End Get
            Set(value As String)
                _PaymentDesc = value
            End Set
        End Property

        Private _FormCode As String

        ''' <summary>
        ''' The form code is free text. No member of the class checks whether it fits the other
        ''' fields.
        ''' </summary>
        Property FormCode As String
            Get
                Return _FormCode
            End Get
            Set(value As String)
                _FormCode = value
            End Set
        End Property

        Private _ExpenseCapitalOutgo As Double

        Property ExpenseCapitalOutgo As Double
            Get
                Return _ExpenseCapitalOutgo
            End Get
            Set(value As Double)
                _ExpenseCapitalOutgo = value
            End Set
        End Property

        Private _AmtTaxDeductedPresRate As Double

        ''' <summary>
        ''' This amount and AmtTaxDeductedLessPresRate are separate fields; assigning one leaves the
        ''' other unchanged.
        ''' </summary>
        Property AmtTaxDeductedPresRate As Double

            Get
                Return _AmtTaxDeductedPresRate
            End Get
            Set(value As Double)
                _AmtTaxDeductedPresRate = value
            End Set
        End Property

        Private _AmtTaxDeductedLessPresRate As Double
        Property AmtTaxDeductedLessPresRate As Double
            Get
                Return _AmtTaxDeductedLessPresRate
            End Get
            Set(value As Double)
                _AmtTaxDeductedLessPresRate = value
            End Set
        End Property

        Private _TotalTaxDeductedorCollected As Double

        ''' <summary>
        ''' This total is also plain storage. It is not the sum of the two amounts above, nor of the
        ''' User or Original amount sets, unless a caller assigns it that way.
        ''' </summary>
        Property TotalTaxDeductedorCollected As Double
            Get
                Return _TotalTaxDeductedorCollected
            End Get
            Set(value As Double)
                _TotalTaxDeductedorCollected = value
            End Set
        End Property

    End Class

End Class
