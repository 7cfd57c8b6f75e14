' Declares a group of nested data classes that hold only auto-implemented properties, with no
' methods, validation or shared state, so each instance is a standalone record that its callers
' fill and read. A new instance leaves every String property as Nothing, every numeric property at
' zero and every Boolean as False until a caller assigns it, so readers must expect those defaults
' for fields never set.
Partial Public Class etdsFvuDataSet

#Region " Class Declarations "
    ''' <summary>
    ''' Date fields here are plain Strings, so this class enforces no date format or range; FinYear
    ''' is an Integer while the amounts are Doubles.
    ''' </summary>
    Public Class TableForm15GHRevised
        Public Property OrgId As String
        Public Property DeducteeID As String
        Public Property DeducteeCode As String
        Public Property UIDNumber As String
        Public Property WhetherIncomeTax As Double
        Public Property FinYear As Integer
        Public Property EstIncome As Double
        Public Property EstTotalIncome As Double
        Public Property TotalForm15G As Integer
        Public Property AggregateAmt15G As Double
        Public Property DeclarationDate As String
        Public Property AmtIncomePaid As Double
        Public Property IncomePaidDate As String
        Public Property Quarter As String
        Public Property FormType As String
        Public Property RecordType As String
        Public Property CorrectionType As String
        Public Property Ifyeslatestassessmentyear As String
    End Class
    Public Class Tableinformation
        Public Property Tableid As Integer
        Public Property Tablename As String
        Public Property TableType As Integer
        Public Property Notes As String
    End Class

    ''' <summary>
    ''' FinYear is a Double in this class but an Integer in TableForm15GHRevised and temp_16_16AA,
    ''' so a value moved between them passes through a numeric conversion.
    ''' </summary>
    Public Class TDSRevisedDataFile
        Public Property Orgid As String
        Public Property OrgName As String
        Public Property FinYear As Double
        Public Property Quarter As String
        Public Property FormCode As String
        Public Property TanNo As String
        Public Property TdsFlagRevised As Boolean
        Public Property RegularAcknowNo As String
        Public Property PreviousAcknowNO As String
        Public Property OrgDate As String
        Public Property PrevDate As String
    End Class
    ''' <summary>
    ''' The salary is held twice, as the Double Salary_Fig and the String Salary_Words, and nothing
    ''' here keeps the two in step; DeductibleAmt is also held as a String rather than a number.
    ''' </summary>
    Public Class temp_16_16AA
        Public Property OrgId As String
        Public Property EmpId As String
        Public Property Finyear As Integer
        Public Property FormCode As String
        Public Property Salary_Fig As Double
        Public Property Salary_Words As String
        Public Property report_type As String
        Public Property series As String
        Public Property DeductibleAmt As String
    End Class
    Public Class TempBSRCode
        Public Property gId As String
        Public Property bCode As String
        Public Property iDid As String
    End Class
    ''' <summary>
    ''' Has exactly the same three properties as TempEmpIV, while TempBSRCode differs only in
    ''' holding a String bCode in place of the Integer cNo.
    ''' </summary>
    Public Class TempChallan
        Public Property gId As String
        Public Property cNo As Integer
        Public Property iDid As String
    End Class
    Public Class TempDeducteeMaster
        Public Property DeducteeID As String
        Public Property FirstName As String
        Public Property PAN As String
        Public Property iDcode As String
    End Class
    Public Class TempEmpIV
        Public Property gId As String
        Public Property cNo As Integer
        Public Property iDid As String
    End Class
    Public Class TranChallanSerial
        Public Property ChallanID As String
        Public Property TransactionID As String
        Public Property ChallanSerial As Integer
    End Class
    Public Class TranIDTable
        Public Property TID As String
    End Class
    Public Class UserLoginChk
        Public Property ID As Integer
        Public Property UsrName As String
        Public Property pwd As String
        Public Property LoginTime As String
        Public Property ServerName As String
        Public Property loggedIn As Boolean
        Public Property fileOpened As String
        Public Property ClientHostName As String
    End Class
    Public Class UserMaster
        Public Property UserID As String
        Public Property LoginID As String
        Public Property LGPassword As String
        ''' <summary>
        ''' As a Byte, AccessLevel can hold only whole numbers from 0 to 255, so a value outside
        ''' that range cannot be stored in it.
        ''' </summary>
        Public Property AccessLevel As Byte
        Public Property QuestIndex As Double
        Public Property QuestAns As String
    End Class

#End Region

End Class
