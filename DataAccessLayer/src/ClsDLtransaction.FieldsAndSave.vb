' Exposes the columns of the first row of the shared gTableTran table as typed properties, and
' persists that table through ClsDLDataManager. Each getter reads Rows(0) and returns a fixed
' default when the table is empty; most getters also return it when the column holds DBNull. Each
' setter writes straight into Rows(0), so a row must already be loaded before any property is
' assigned. Assignments stay in the DataTable until saveTransaction, saveTransactionforRevised or
' UpdateTransaction hands the whole table to ClsDLDataManager.
Imports System.Data.OleDb
Partial Public Class ClsDLTransaction

#Region "All Filed "
    Public Property TDSRateUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("TDSRateUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            ' The setter does not check the row count, so row 0 must exist or the indexer throws.
            ' The new value is only held in the DataTable until a save method sends it on.
            gTableTran.Rows(0)("TDSRateUserLessPres") = value
        End Set
    End Property
    ''' <summary>
    ''' Same Try pattern as TDSRateUserLessPres: NULL, a missing column or an empty table all read
    ''' as 0.
    ''' </summary>
    Public Property SurRateUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("SurRateUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurRateUserLessPres") = value
        End Set
    End Property
    Public Property EcessRateUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("EcessRateUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("EcessRateUserLessPres") = value
        End Set
    End Property
    Public Property SHECRateUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("SHECRateUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECRateUserLessPres") = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the UserLessPres getters, this getter tests for NULL explicitly and has no Try. A
    ''' missing column, or a value that cannot convert to Double, therefore raises to the caller
    ''' instead of becoming 0.
    ''' </summary>
    Public Property TDSRateOrgLessPres() As Double
        Get
            ' AndAlso keeps the row lookup from running on an empty table; that case falls through
            ' to the Else below, which also gives 0.
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TDSRateOrgLessPres")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TDSRateOrgLessPres"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TDSRateOrgLessPres") = value
        End Set
    End Property
    Public Property SurRateOrgLessPres() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurRateOrgLessPres")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SurRateOrgLessPres"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurRateOrgLessPres") = value
        End Set
    End Property
    Public Property EcessRateOrgLessPres() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("EcessRateOrgLessPres")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("EcessRateOrgLessPres"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("EcessRateOrgLessPres") = value
        End Set
    End Property
    Public Property SHECRateOrgLessPres() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SHECRateOrgLessPres")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("SHECRateOrgLessPres"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECRateOrgLessPres") = value
        End Set
    End Property
    ''' <summary>
    ''' Amounts follow the rate properties' Try pattern: any read failure, including NULL, is
    ''' reported as 0.
    ''' </summary>
    Public Property TDSAmtUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("TDSAmtUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TDSAmtUserLessPres") = value
        End Set
    End Property
    Public Property SurAmtUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("SurAmtUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurAmtUserLessPres") = value
        End Set
    End Property
    Public Property EcessAmtUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("EcessAmtUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("EcessAmtUserLessPres") = value
        End Set
    End Property
    Public Property SHECAmtUserLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("SHECAmtUserLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECAmtUserLessPres") = value
        End Set
    End Property
    ''' <summary>
    ''' The OrgLessPres amounts use the Try pattern, not the explicit NULL test of the OrgLessPres
    ''' rates, so here a missing column reads as 0 instead of throwing.
    ''' </summary>
    Public Property SurAmtOrgLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("SurAmtOrgLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SurAmtOrgLessPres") = value
        End Set
    End Property
    Public Property EcessAmtOrgLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("EcessAmtOrgLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("EcessAmtOrgLessPres") = value
        End Set
    End Property
    Public Property SHECAmtOrgLessPres() As Double
        Get
            Try
                If gTableTran.Rows.Count > 0 Then
                    Return Convert.ToDouble(gTableTran.Rows(0)("SHECAmtOrgLessPres"))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("SHECAmtOrgLessPres") = value
        End Set
    End Property
    ''' <summary>
    ''' The value is read through Convert.ToInt16 and then widened to Integer. A stored value
    ''' outside -32768 to 32767 therefore throws OverflowException even though the property is
    ''' Integer. NULL and an empty table both give 0.
    ''' </summary>
    Public Property FlagRevised() As Integer
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("FlagRevised")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToInt16(gTableTran.Rows(0)("FlagRevised"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            ' saveTransactionforRevised only re-points deductee rows whose stored flagRevised is
            ' 1, so the value written here decides whether a row takes part in that update.
            gTableTran.Rows(0)("FlagRevised") = value
        End Set
    End Property

    ''' <summary>
    ''' Same Int16 read as FlagRevised, with the same overflow limit and the same 0 default.
    ''' </summary>
    Public Property Flagtype() As Integer
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("Flagtype")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToInt16(gTableTran.Rows(0)("Flagtype"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            gTableTran.Rows(0)("Flagtype") = value
        End Set
    End Property

    ''' <summary>
    ''' NULL and an empty table both return an empty string, so callers cannot tell an unset creator
    ''' from an empty one.
    ''' </summary>
    Public Property CreatedBy() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("CreatedBy")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("CreatedBy"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("CreatedBy") = value
        End Set
    End Property
    ''' <summary>
    ''' The string "1-1-1900" is converted implicitly to Date. Because day and month are both 1, the
    ''' result is 1 January 1900 whichever order the culture uses. It is returned for NULL and for
    ''' an empty table.
    ''' </summary>
    Public Property Createdon() As Date
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("Createdon")) Then
                Return "1-1-1900"
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDateTime(gTableTran.Rows(0)("Createdon"))
            Else
                Return "1-1-1900"
            End If
        End Get
        Set(ByVal value As Date)
            gTableTran.Rows(0)("Createdon") = value
        End Set
    End Property

    Public Property LastUpdatedBy() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("LastUpdatedBy")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("LastUpdatedBy"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("LastUpdatedBy") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same 1 January 1900 fallback as Createdon for NULL or no row.
    ''' </summary>
    Public Property LastUpdatedOn() As Date
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("LastUpdatedOn")) Then
                Return "1-1-1900"
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDateTime(gTableTran.Rows(0)("LastUpdatedOn"))
            Else
                Return "1-1-1900"
            End If
        End Get
        Set(ByVal value As Date)
            gTableTran.Rows(0)("LastUpdatedOn") = value
        End Set
    End Property
    ''' <summary>
    ''' The default here is the text "O", not the empty string the other text properties return, for
    ''' both NULL and an empty table.
    ''' </summary>
    Public Property RecordFlag() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("RecordFlag")) Then
                Return "O"
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("RecordFlag"))
            Else
                Return "O"
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("RecordFlag") = value
        End Set
    End Property
    Public Property TOrgRate() As Double
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TOrgRate")) Then
                Return 0
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToDouble(gTableTran.Rows(0)("TOrgRate"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            gTableTran.Rows(0)("TOrgRate") = value
        End Set
    End Property
    ''' <summary>
    ''' NULL and empty text both read as False. Any other value goes to Convert.ToBoolean, which
    ''' accepts a Boolean, a number (0 is False, anything else True) or the text True/False in any
    ''' letter case. It throws FormatException on other text such as "1" or "Y".
    ''' </summary>
    Public Property SurCheck2() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurCheck2")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                ' The If operator yields Object here, so Convert.ToBoolean receives either the
                ' literal False or the raw column value. The test uses ToString, so a column
                ' holding an empty string is also caught.
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("SurCheck2").ToString = "", False, gTableTran.Rows(0)("SurCheck2")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("SurCheck2") = value
        End Set
    End Property

    Public Property SurCheck3() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurCheck3")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("SurCheck3").ToString = "", False, gTableTran.Rows(0)("SurCheck3")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("SurCheck3") = value
        End Set
    End Property

    Public Property SurCheck4() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurCheck4")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("SurCheck4").ToString = "", False, gTableTran.Rows(0)("SurCheck4")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("SurCheck4") = value
        End Set
    End Property
    Public Property SurCheck5() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("SurCheck5")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("SurCheck5").ToString = "", False, gTableTran.Rows(0)("SurCheck5")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("SurCheck5") = value
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean pattern as SurCheck2: NULL, empty text or no row give False.
    ''' </summary>
    Public Property NonFiler206AB_CCA() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("NonFiler206AB_CCA")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("NonFiler206AB_CCA").ToString = "", False, gTableTran.Rows(0)("NonFiler206AB_CCA")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("NonFiler206AB_CCA") = value
        End Set
    End Property

    ''' <summary>
    ''' The default is 1, not 0, for both NULL and an empty table, so an unset value reads as 1. The
    ''' Int16 read limits stored values to -32768 to 32767.
    ''' </summary>
    Public Property IsThreshHold() As Integer
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("IsThreshHold")) Then
                Return 1
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToInt16(gTableTran.Rows(0)("IsThreshHold"))
            Else
                Return 1
            End If
        End Get
        Set(ByVal value As Integer)
            gTableTran.Rows(0)("IsThreshHold") = value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept as text. ToString is used instead of Convert.ToString, and gives the same
    ''' result because NULL has already been handled above.
    ''' </summary>
    Public Property IsTotalAmountDeposited() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("IsTotalAmountDeposited")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return gTableTran.Rows(0)("IsTotalAmountDeposited").ToString
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("IsTotalAmountDeposited") = value
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean read as the SurCheck properties; the stored value must be a Boolean, a number
    ''' or True/False text.
    ''' </summary>
    Public Property TaxCollectible206C() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TaxCollectible206C")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("TaxCollectible206C").ToString = "", False, gTableTran.Rows(0)("TaxCollectible206C")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("TaxCollectible206C") = value
        End Set
    End Property

    Public Property TaxDeductible206C() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TaxDeductible206C")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("TaxDeductible206C").ToString = "", False, gTableTran.Rows(0)("TaxDeductible206C")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("TaxDeductible206C") = value
        End Set
    End Property

    ''' <summary>
    ''' The defaults differ by case: NULL in row 0 gives False, but an empty table gives True.
    ''' Non-null values go straight to Convert.ToBoolean without the empty-text test the other
    ''' Boolean properties use, so an empty string stored here throws FormatException.
    ''' </summary>
    Public Property LRSRemittance() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("LRSRemittance")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(gTableTran.Rows(0)("LRSRemittance"))
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("LRSRemittance") = value
        End Set
    End Property

    ''' <summary>
    ''' NULL and an empty table both give an empty string; any other stored value is returned as its
    ''' text form.
    ''' </summary>
    Public Property CertificateNo() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("CertificateNo")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("CertificateNo"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("CertificateNo") = value
        End Set
    End Property
    ''' <summary>
    ''' This value is returned as a String, unlike the Double rate properties above, and any
    ''' conversion is left to the caller.
    ''' </summary>
    Public Property TDSDTAARate() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("TDSDTAARate")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("TDSDTAARate"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("TDSDTAARate") = value
        End Set
    End Property

    Public Property Natureofremittance() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("Natureofremittance")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("Natureofremittance"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("Natureofremittance") = value
        End Set
    End Property

    Public Property UNIACKNO() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("UNIACKNO")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("UNIACKNO"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("UNIACKNO") = value
        End Set
    End Property

    Public Property CountryMade() As String
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("CountryMade")) Then
                Return ""
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToString(gTableTran.Rows(0)("CountryMade"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            gTableTran.Rows(0)("CountryMade") = value
        End Set
    End Property
    ''' <summary>
    ''' The property name differs from its column: both the getter and the setter use the
    ''' IsNewRegime column.
    ''' </summary>
    Public Property IsNewRegime27Q() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("IsNewRegime")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("IsNewRegime").ToString = "", False, gTableTran.Rows(0)("IsNewRegime")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("IsNewRegime") = value
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean pattern as SurCheck2, with False for NULL, empty text or no row.
    ''' </summary>
    Public Property IsGrossedUp() As Boolean
        Get
            If gTableTran.Rows.Count > 0 AndAlso IsDBNull(gTableTran.Rows(0)("IsGrossedUp")) Then
                Return False
            End If
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToBoolean(If(gTableTran.Rows(0)("IsGrossedUp").ToString = "", False, gTableTran.Rows(0)("IsGrossedUp")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            gTableTran.Rows(0)("IsGrossedUp") = value
        End Set
    End Property


    ''' <summary>
    ''' There is no NULL test here. Convert.ToInt16 on DBNull throws InvalidCastException, so a NULL
    ''' in this column raises to the caller, and only an empty table gives 0.
    ''' </summary>
    Public Property DefaultDPNRates() As Short
        Get
            If gTableTran.Rows.Count > 0 Then
                Return Convert.ToInt16(gTableTran.Rows(0)("DefaultDPNRates"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Short)
            gTableTran.Rows(0)("DefaultDPNRates") = value
        End Set
    End Property
#End Region

#Region "Methods to save and update"

    ''' <summary>
    ''' Passes the whole gTableTran to ClsDLDataManager.SaveObject with Nothing in the transaction
    ''' argument and returns its result. Any exception is logged through clsloggerDAL and reported
    ''' as False, so callers see failure only through the return value.
    ''' </summary>
    Public Function saveTransaction(ByVal currentuser As String) As Boolean

        Try
            saveTransaction = False
            saveTransaction = ClsDLDataManager.SaveObject(gTableTran, currentuser, 0, Nothing, "")
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the table and, when the current challan has a replacement, re-points the revised
    ''' deductee rows to that replacement inside one transaction. The save and the update commit or
    ''' roll back together. Example: with Challanid "C1" and a headentrytaxdeposit row whose
    ''' OldChallanID is "C1" and Challanid is "C7", rows with flagRevised=1 and challanid "C1"
    ''' become "C7". Unlike the other save methods, exceptions here are not logged.
    ''' </summary>
    Public Function saveTransactionforRevised(ByVal currentuser As String) As Boolean
        Dim trans As OleDbTransaction = Nothing
        Try
            saveTransactionforRevised = False
            Dim challan As String = ""
            ' The lookup runs before the transaction is attached, so it is not part of it. Single
            ' quotes in Challanid are doubled to keep the SQL literal intact. An empty result
            ' skips the update below, because VB compares Nothing and "" as equal.
            challan = ClsDLDataManager.GetScalarValue("Select Challanid from headentrytaxdeposit  where OldChallanID='" & Replace(Challanid, "'", "''") & "'")
            ' trans starts as Nothing. The Rollback and Commit calls below depend on
            ' attachTransaction leaving it holding an open transaction.
            ClsDLDataManager.attachTransaction(trans)
            ' Passing trans puts the save in the same transaction as the challan update that
            ' follows.
            saveTransactionforRevised = ClsDLDataManager.SaveObject(gTableTran, currentuser, 0, trans, "")
            If (Not saveTransactionforRevised) Then
                ' A failed save rolls back and exits before the challan update, so no deductee
                ' rows are re-pointed.
                trans.Rollback()
                saveTransactionforRevised = False
                Exit Function
            End If
            If challan <> "" Then
                ' Only rows that still carry the old challan id and have flagRevised=1 move. Both
                ' ids are quote-escaped before being placed in the statement, which runs on the
                ' same trans.
                ClsDLDataManager.executequery("update DeducteeTransactions set  Challanid ='" & Replace(challan, "'", "''") & "' where flagRevised=1 and challanid='" & Replace(Challanid, "'", "''") & "'", trans)
            End If
            ' The commit happens only after both the save and the optional update succeed; an
            ' exception in either goes to the Catch, which rolls back.
            trans.Commit()
        Catch ex As Exception
            saveTransactionforRevised = False
            ' The Nothing test covers an exception raised before a transaction exists, such as one
            ' thrown by the challan lookup.
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes gTableTran back through ClsDLDataManager.UpdateObject. It passes a where clause built
    ''' from transactionid, with single quotes doubled, and passes "transactionid" as the column
    ''' name. Errors are logged through clsloggerDAL and returned as False, as in saveTransaction.
    ''' </summary>
    Public Function UpdateTransaction(ByVal currentuser As String) As Boolean
        Try
            UpdateTransaction = False
            UpdateTransaction = ClsDLDataManager.UpdateObject(gTableTran, currentuser, " transactionid='" + Replace(transactionid, "'", "''") + "'", "transactionid", Nothing, 0, "")
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function
#End Region

End Class
