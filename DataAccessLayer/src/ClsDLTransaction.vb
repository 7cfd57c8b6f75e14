' Loads the rows of one deductee transaction from one of three tables, chosen by the Revised flag
' and the financial year, into a DataTable, or builds a new unsaved transaction row in memory, and
' exposes each column as a typed read/write property. The first constructor runs the query and
' keeps the result in gTableTran. The second constructor calls the first to get a table with the
' right columns, then appends a row carrying a fresh GUID and a record flag. Every property works
' on the first row only: getters fall back to "", 0, False or 1 Jan 1900 when there is no row or
' the column is null, while setters assume a row exists. Two shared fields hold id data that is
' common to all instances.
Imports System.Data.SqlClient
Public Partial Class ClsDLTransaction

#Region "Declarations"
    '----------------Declarations----------------'
    Dim gTableTran As New DataTable
    Dim DTTransaction As New DataTable
#End Region
    ''' <summary>
    ''' Loads all rows whose Transactionid equals the argument. Revised wins over Finyr:
    ''' Revised=True reads DeducteeTransactionsRevised whatever the year. Otherwise Finyr 2013 or
    ''' later reads DeducteeTransactions2013, and any earlier year, including the default 0, reads
    ''' DeducteeTransactions. An id that matches nothing leaves a table with columns but no rows, so
    ''' the getters return their defaults.
    ''' </summary>
    Public Sub New(ByVal Transactionid As String, Optional ByVal Revised As Boolean = False, Optional ByVal Finyr As Integer = 0)
        If Revised Then
            ' Doubling each single quote keeps the id inside the quoted SQL literal. For example,
            ' an id of ab'c is sent as 'ab''c'.
            gTableTran = ClsDLDataManager.getTable("Select * from DeducteeTransactionsRevised where Transactionid='" & Replace(Transactionid, "'", "''") & "'", True, False)
            ' Sets the table's name to the table the rows were read from, so the loaded DataTable
            ' shows which of the three sources it holds.
            gTableTran.TableName = "DeducteeTransactionsRevised"
        Else
            ' Examples: Finyr 2012 or 0 goes to the Else branch, and 2013 or 2014 reads the 2013
            ' table. The year only selects the table and is not stored in the row.
            If Finyr >= 2013 Then
                gTableTran = ClsDLDataManager.getTable("Select * from DeducteeTransactions2013 where Transactionid='" & Replace(Transactionid, "'", "''") & "'", True, False)
                gTableTran.TableName = "DeducteeTransactions2013"
            Else
                gTableTran = ClsDLDataManager.getTable("Select * from DeducteeTransactions where Transactionid='" & Replace(Transactionid, "'", "''") & "'", True, False)
                gTableTran.TableName = "DeducteeTransactions"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a new, unsaved transaction for a deductee. The chained call passes Orgid as the
    ''' transaction id, so the lookup filters the Transactionid column by the org id. What this
    ''' constructor uses from that call is a table with the chosen table's columns, from which
    ''' NewRow takes its layout. Revised and Finyr pick the table exactly as in the first
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal Orgid As String, ByVal DeducteeID As String, Optional ByVal Revised As Boolean = False, Optional ByVal Finyr As Integer = 0)
        'Create table for Deductee with single record
        Me.New(Orgid, Revised, Finyr)
        ' NewRow gives a row with the table's columns but does not add it. The values below are
        ' filled in before Rows.Add, and every other column stays null until a setter writes it.
        Dim rowdeductee As DataRow = gTableTran.NewRow
        rowdeductee.Item("Orgid") = Orgid
        rowdeductee.Item("Deducteeid") = DeducteeID
        ' A new GUID in its default hyphenated text form becomes the id of the row. The column is
        ' named here as TransactionID and in the property as Transactionid. A DataTable falls back
        ' to a case-insensitive column lookup, so both names reach the same column, as do
        ' DeducteeID and Deducteeid.
        rowdeductee.Item("TransactionID") = Guid.NewGuid.ToString
        ' Rows.Add appends at the end of the table. The row is therefore Rows(0), the row every
        ' property uses, only when the lookup in the chained constructor returned no rows.
        gTableTran.Rows.Add(rowdeductee)
        ' The flag is written through Rows(0) rather than through rowdeductee. It is "A" for a
        ' revised transaction and "O" otherwise.
        If Revised Then
            gTableTran.Rows(0)("RecordFlag") = "A"
        Else
            gTableTran.Rows(0)("RecordFlag") = "O"
        End If
    End Sub

    ''' <summary>
    ''' Pattern shared by the string properties: with no row, the getter returns "".
    ''' Convert.ToString also turns a DBNull value into "", so a null column and an empty string
    ''' read the same. The setter indexes Rows(0) without a count check and throws
    ''' IndexOutOfRangeException on an empty table, so values can only be written after a
    ''' constructor has produced a row.
    ''' </summary>
    Public Property FormCode() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("FormCode"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("FormCode") = value
        End Set
    End Property
    ''' <summary>
    ''' The second constructor leaves this column null, so a new transaction reads "" here until the
    ''' setter is called.
    ''' </summary>
    Public Property OldTransactionID() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("OldTransactionID"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("OldTransactionID") = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this changes only the value in the in-memory row. The table name and the rows picked
    ''' by the constructor's query stay as they were. On a new transaction this holds the GUID
    ''' assigned in the second constructor.
    ''' </summary>
    Public Property transactionid() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("Transactionid"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("Transactionid") = value
        End Set
    End Property

    ''' <summary>
    ''' On a new transaction this is the org id written by the second constructor. After the first
    ''' constructor it is whatever the loaded row holds.
    ''' </summary>
    Public Property Orgid() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("Orgid"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("Orgid") = value
        End Set
    End Property
    ''' <summary>
    ''' The getter and setter use "DeducteeID", while the second constructor writes "Deducteeid".
    ''' The case-insensitive column lookup makes them the same column.
    ''' </summary>
    Public Property Deducteeid() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("DeducteeID"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("DeducteeID") = value
        End Set
    End Property

    Public Property Challanid() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("Challanid"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("Challanid") = value
        End Set
    End Property
    Public Property UniqueIdForm121() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("UniqueIdForm121"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("UniqueIdForm121") = value
        End Set
    End Property
    Public Property SectionCode() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("SectionCode"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("SectionCode") = value
        End Set
    End Property
    ''' <summary>
    ''' The IsDBNull test comes first because Convert.ToInt32 throws InvalidCastException on DBNull.
    ''' This reads the row's own column: the Finyr passed to a constructor is not copied here, so a
    ''' new row reads 0 until this is set.
    ''' </summary>
    Public Property Finyear() As Integer
        Get
            If gTableTran.Rows.Count > 0 Then
                If IsDBNull(gTableTran.Rows(0)("Finyear")) Then Return 0
                Return Convert.ToInt32(gTableTran.Rows(0)("Finyear"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Integer)
            gTableTran.Rows(0)("Finyear") = value
        End Set
    End Property
    ''' <summary>
    ''' A null column and a missing row both read 0, so a stored 0 cannot be told apart from no
    ''' value.
    ''' </summary>
    Public Property RecordType() As Integer
        Get
            If gTableTran.Rows.Count > 0 Then
                If IsDBNull(gTableTran.Rows(0)("RecordType")) Then Return 0
                Return Convert.ToInt32(gTableTran.Rows(0)("RecordType"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Integer)
            gTableTran.Rows(0)("RecordType") = value
        End Set
    End Property
    ''' <summary>
    ''' Inside this class the property named Month hides the Visual Basic Month function, so an
    ''' unqualified Month(...) call here resolves to this property.
    ''' </summary>
    Public Property Month() As Integer
        Get
            If gTableTran.Rows.Count > 0 Then
                If IsDBNull(gTableTran.Rows(0)("Month")) Then Return 0
                Return Convert.ToInt32(gTableTran.Rows(0)("Month"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Integer)
            gTableTran.Rows(0)("Month") = value
        End Set
    End Property
    ''' <summary>
    ''' Typed as String, unlike the Boolean flags further down, so its getter applies no conversion
    ''' beyond Convert.ToString, and null reads as "".
    ''' </summary>
    Public Property posted() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("posted"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("posted") = value
        End Set
    End Property
    ''' <summary>
    ''' The sentinel "01-01-1900" is a string implicitly converted to Date. Because its day and
    ''' month are both 01, it becomes 1 Jan 1900 whether the culture reads day or month first. A
    ''' stored 1 Jan 1900 reads exactly like a null or a missing row.
    ''' </summary>
    Public Property DatePosted() As Date
        Get
            If gTableTran.Rows.Count > 0 Then
                If IsDBNull(gTableTran.Rows(0)("DatePosted")) Then Return "01-01-1900"
                Return Convert.ToDateTime(gTableTran.Rows(0)("DatePosted"))
            Else
                Return "01-01-1900"
            End If

        End Get
        Set(ByVal value As Date)
            gTableTran.Rows(0)("DatePosted") = value
        End Set
    End Property
    ''' <summary>
    ''' Read and written as plain text, with the same empty-string fallback as the other string
    ''' properties.
    ''' </summary>
    Public Property Option1() As String
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("Option1"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("Option1") = value
        End Set
    End Property
    ''' <summary>
    ''' Like every getter below that tests for DBNull, this one returns its default when no row is
    ''' loaded. A null amount reads as 0.
    ''' </summary>
    Public Property PaymentAmount() As Double
        Get
            ' Unlike the other amounts, this value passes through text: Convert.ToString formats
            ' it, and the return converts that string back to Double using the current culture.
            ' For example, a stored 1500.5 becomes "1500.5" and then 1500.5 again.
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("PaymentAmount")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("PaymentAmount"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("PaymentAmount") = value
        End Set
    End Property
    ''' <summary>
    ''' The null test comes before the count-only branch because Convert.ToDateTime throws on
    ''' DBNull. The sentinel date is the same 1 Jan 1900 used by DatePosted.
    ''' </summary>
    Public Property DateTaxDeducted() As Date
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("DateTaxDeducted")) Then
                Return "01-01-1900"
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDateTime(gTableTran.Rows(0)("DateTaxDeducted"))
            Else
                Return "01-01-1900"
            End If

        End Get
        Set(ByVal value As Date)
            gTableTran.Rows(0)("DateTaxDeducted") = value
        End Set
    End Property
    ''' <summary>
    ''' Same fallbacks as DateTaxDeducted, written with a nested check. Null and no row both give 1
    ''' Jan 1900.
    ''' </summary>
    Public Property DateAmountPaid() As Date
        Get
            If gTableTran.Rows.Count > 0 Then
                If IsDBNull(gTableTran.Rows(0)("DateAmountPaid")) Then Return "01-01-1900"
                Return Convert.ToDateTime(gTableTran.Rows(0)("DateAmountPaid"))
            Else
                Return "01-01-1900"
            End If

        End Get
        Set(ByVal value As Date)
            gTableTran.Rows(0)("DateAmountPaid") = value
        End Set
    End Property
    ''' <summary>
    ''' Returning 0 from a Boolean property converts to False, so null and no row both read False.
    ''' Convert.ToBoolean accepts a Boolean, a number (non-zero is True) or the text "True"/"False".
    ''' </summary>
    Public Property BookEntry() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("BookEntry")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(gTableTran.Rows(0)("BookEntry"))
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("BookEntry") = value
        End Set
    End Property
    ''' <summary>
    ''' Same null handling as BookEntry: a null column reads False, the same as a stored False.
    ''' </summary>
    Public Property SurchargeCheck() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurchargeCheck")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(gTableTran.Rows(0)("SurchargeCheck"))
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("SurchargeCheck") = value
        End Set
    End Property
    ''' <summary>
    ''' Each rate and amount exists as a separate "Original" and "User" column. Setting one never
    ''' changes its partner, and this class computes none of them from another.
    ''' </summary>
    Public Property TDSRateOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TDSRateOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TDSRateOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TDSRateOriginal") = value
        End Set
    End Property
    Public Property SurchargeRateOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurchargeRateOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SurchargeRateOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurchargeRateOriginal") = value
        End Set
    End Property
    Public Property ECRateOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("ECRateOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("ECRateOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("ECRateOriginal") = value
        End Set
    End Property
    Public Property SHECRateOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SHECRateOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SHECRateOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECRateOriginal") = value
        End Set
    End Property
    ''' <summary>
    ''' Stored on its own; writing it leaves TDSRateOriginal untouched, and both read 0 when null.
    ''' </summary>
    Public Property TDSRateUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TDSRateUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TDSRateUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TDSRateUser") = value
        End Set
    End Property
    Public Property SurchargeRateUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurchargeRateUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SurchargeRateUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurchargeRateUser") = value
        End Set
    End Property
    Public Property SHECRateUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SHECRateUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SHECRateUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECRateUser") = value
        End Set
    End Property
    Public Property ECRateUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("ECRateUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("ECRateUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("ECRateUser") = value
        End Set
    End Property
    ''' <summary>
    ''' The amount columns are independent values. Setting this does not update TotalAmtOriginal or
    ''' any rate.
    ''' </summary>
    Public Property TDSAmtOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TDSAmtOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TDSAmtOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TDSAmtOriginal") = value
        End Set
    End Property
    Public Property SurchargeAmtOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurchargeAmtOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SurchargeAmtOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurchargeAmtOriginal") = value
        End Set
    End Property
    Public Property ECAmtOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("ECAmtOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("ECAmtOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("ECAmtOriginal") = value
        End Set
    End Property
    Public Property SHECAmtOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SHECAmtOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SHECAmtOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECAmtOriginal") = value
        End Set
    End Property
    ''' <summary>
    ''' A stored value, not a sum: after changing TDSAmtOriginal, SurchargeAmtOriginal,
    ''' ECAmtOriginal or SHECAmtOriginal, this still returns what was last written to it.
    ''' </summary>
    Public Property TotalAmtOriginal() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TotalAmtOriginal")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TotalAmtOriginal"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TotalAmtOriginal") = value
        End Set
    End Property
    Public Property TDSAmtUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TDSAmtUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TDSAmtUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TDSAmtUser") = value
        End Set
    End Property
    ''' <summary>
    ''' Null reads False, through the same Return 0 conversion used by the other Boolean getters.
    ''' </summary>
    Public Property IsNotFiledThreePreceeding() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("IsNotFiledThreePreceeding")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(gTableTran.Rows(0)("IsNotFiledThreePreceeding"))
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("IsNotFiledThreePreceeding") = value
        End Set
    End Property
    Public Property AmtPaidExeedOneCrore() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("AmtPaidExeedOneCrore")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("AmtPaidExeedOneCrore"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("AmtPaidExeedOneCrore") = value
        End Set
    End Property
    Public Property AmtPaidExeedTwentyLakh() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("AmtPaidExeedTwentyLakh")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("AmtPaidExeedTwentyLakh"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("AmtPaidExeedTwentyLakh") = value
        End Set
    End Property
    Public Property SurchargeAmtUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurchargeAmtUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SurchargeAmtUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurchargeAmtUser") = value
        End Set
    End Property
    Public Property ECAmtUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("ECAmtUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("ECAmtUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("ECAmtUser") = value
        End Set
    End Property
    Public Property SHECAmtUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SHECAmtUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SHECAmtUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECAmtUser") = value
        End Set
    End Property
    Public Property Reliefreturn() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("Reliefreturn")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("Reliefreturn"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("Reliefreturn") = value
        End Set
    End Property
    ''' <summary>
    ''' Like TotalAmtOriginal, this is read from its own column and is not recomputed from the four
    ''' user amounts above.
    ''' </summary>
    Public Property TotalAmtUser() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TotalAmtUser")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TotalAmtUser"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TotalAmtUser") = value
        End Set
    End Property
    ''' <summary>
    ''' Read as Double; a null column and a missing row both give 0.
    ''' </summary>
    Public Property Interest() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("Interest")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("Interest"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("Interest") = value
        End Set
    End Property
    ''' <summary>
    ''' The explicit DBNull check returns the same "" that Convert.ToString would give for DBNull.
    ''' </summary>
    Public Property PaymentDesc() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("PaymentDesc")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("PaymentDesc"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("PaymentDesc") = value
        End Set
    End Property
    Public Property ExpenseCapitalOutgo() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("ExpenseCapitalOutgo")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("ExpenseCapitalOutgo"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("ExpenseCapitalOutgo") = value
        End Set
    End Property
    ''' <summary>
    ''' Boolean flag with the shared fallback: null or no row gives False, and the setter needs an
    ''' existing row.
    ''' </summary>
    Public Property IsTDSliable27EQ() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("IsTDSliable27EQ")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(gTableTran.Rows(0)("IsTDSliable27EQ"))
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("IsTDSliable27EQ") = value
        End Set
    End Property

    Public Property AmtTaxDeductedPresRate() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("AmtTaxDeductedPresRate")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("AmtTaxDeductedPresRate"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("AmtTaxDeductedPresRate") = value
        End Set
    End Property
    Public Property AmtTaxDeductedLessPresRate() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("AmtTaxDeductedLessPresRate")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("AmtTaxDeductedLessPresRate"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("AmtTaxDeductedLessPresRate") = value
        End Set
    End Property
    ''' <summary>
    ''' Stored independently of AmtTaxDeductedPresRate and AmtTaxDeductedLessPresRate; it is not
    ''' their sum unless a caller writes it so.
    ''' </summary>
    Public Property TotalTaxDeductedorCollected() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TotalTaxDeductedorCollected")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TotalTaxDeductedorCollected"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TotalTaxDeductedorCollected") = value
        End Set
    End Property
    Public Property TotalTaxdeposited() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TotalTaxdeposited")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TotalTaxdeposited"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TotalTaxdeposited") = value
        End Set
    End Property
    ''' <summary>
    ''' Text column with the same empty-string fallback as PaymentDesc.
    ''' </summary>
    Public Property ReasonforNonDeduction() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("ReasonforNonDeduction")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("ReasonforNonDeduction"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("ReasonforNonDeduction") = value
        End Set
    End Property
    ''' <summary>
    ''' Last of the Double wrappers: null reads 0, and setting it with no row throws, as with every
    ''' setter here.
    ''' </summary>
    Public Property TotalValueofPurchase() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TotalValueofPurchase")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TotalValueofPurchase"))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TotalValueofPurchase") = value
        End Set
    End Property
    ''' <summary>
    ''' Shared, so there is one value for every instance in the process. No constructor resets it,
    ''' and it starts as "".
    ''' </summary>
    Public Shared ImportedTransactionIds As String = ""
    ''' <summary>
    ''' Shared array that starts as Nothing. Reading its Length or an element before it is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Public Shared SalaryImportedIds() As String
End Class
