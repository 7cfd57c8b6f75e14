' Wraps one tax-deposit challan header row held in a DataTable and exposes its columns as typed
' properties. The row is loaded from one of three header tables, chosen by a revised flag and the
' financial year, or is built fresh by the second constructor. Save and update methods write the
' row back through ClsDLDataManager inside an OleDb transaction. Some of them also re-point
' deductee transaction rows to the challan id in that same transaction, so both changes commit or
' roll back together. Shared methods import whole tables, delete challans with their transactions
' and serial rows and renumber the remaining serials, and remove FD detail rows.
' UpdateDataTableOfChallan instead builds an INSERT from a SortedList and allocates the next
' serial number for an organisation, year, quarter and form code.
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass
Imports clsloggerDAL.Clslogger
Imports clsloggerDAL

Public Class ClsDLChallan

    ''' <summary>
    ''' Holds the challan header. Every property reads row 0 of this table, and TableName records
    ''' which header table the row came from.
    ''' </summary>
    Dim TableChallan As System.Data.DataTable
    ''' <summary>
    ''' Backing list for the default indexed property; items are read back as ClsDLTransaction.
    ''' </summary>
    Dim TransactionList As System.Collections.ArrayList
    ''' <summary>
    ''' Loads the header for one challan id. The source table is chosen in this order: the Revised
    ''' flag wins, then finyear 2013 or later picks the 2013 table, and anything else, including the
    ''' default 0, uses the base table. The table stays empty if no row matches.
    ''' </summary>
    Sub New(ByVal Challanid As String, Optional ByVal Revised As Boolean = False, Optional ByVal finyear As Integer = 0)
        TableChallan = New DataTable
        TransactionList = New ArrayList
        If Revised Then
            ' The id is passed through EscapeSql, so a quote in it is doubled instead of ending
            ' the SQL literal.
            TableChallan = getTable("Select * from HeadEntryTaxDepositRevised where Challanid='" & EscapeSql(Challanid) & "'")
            TableChallan.TableName = "HeadEntryTaxDepositRevised"
        Else
            ' finyear 2013 and any later year read HeadEntryTaxDeposit2013. For example, 2012
            ' reads HeadEntryTaxDeposit.
            If finyear >= 2013 Then
                TableChallan = getTable("Select * from HeadEntryTaxDeposit2013 where Challanid='" & EscapeSql(Challanid) & "'")
                TableChallan.TableName = "HeadEntryTaxDeposit2013"
            Else
                TableChallan = getTable("Select * from HeadEntryTaxDeposit where Challanid='" & EscapeSql(Challanid) & "'")
                TableChallan.TableName = "HeadEntryTaxDeposit"
            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds a new in-memory challan for an organisation, year and month. Nothing is written to
    ''' the database until one of the save methods runs.
    ''' </summary>
    Sub New(ByVal Orgid As String, ByVal Finyear As Integer, ByVal ChallanMonth As Integer, Optional ByVal Revised As Boolean = False)
        ' Runs the loading constructor with an empty id so that TableChallan gets the column
        ' layout of the correct header table. Row 0 is the new row only if that query returns no
        ' rows.
        Me.New("", Revised, Finyear)
        Dim rowChallan As System.Data.DataRow
        ' NewRow takes its columns from the loaded schema, so the column names assigned below must
        ' exist in the chosen header table.
        rowChallan = TableChallan.NewRow
        rowChallan("Finyear") = Finyear
        rowChallan("Orgid") = Orgid
        ' A new GUID string becomes the challan id, so each new challan gets a distinct key before
        ' it is saved.
        rowChallan("Challanid") = System.Guid.NewGuid().ToString()
        rowChallan("ChallanMonth") = ChallanMonth
        TableChallan.Rows.Add(rowChallan)
        ' RecordFlag is "A" for a revised challan and "O" otherwise. It is written after the row
        ' is added, through Rows(0).
        If Revised Then
            TableChallan.Rows(0)("RecordFlag") = "A"
        Else
            TableChallan.Rows(0)("RecordFlag") = "O"
        End If

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. For example,
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into the body of an SQL IN list. Blank items are dropped,
    ''' quoted items are re-escaped, whole numbers stay unquoted, and any other item is quoted. For
    ''' example, the input 12, 'ab', x gives 12,'ab','x'.
    ''' </summary>
    Private Shared Function BuildInList(ByVal values As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        Dim number As Long
        ' Splitting on commas means a comma inside a quoted item splits it into two items.
        For Each item As String In values.Split(","c)
            Dim value As String = item.Trim()
            If value.Length = 0 Then
                Continue For
            End If
            ' An item already wrapped in quotes is unwrapped, its doubled quotes are collapsed,
            ' and then it is escaped again. For example, 'o''b' becomes o''b, then o'b, then
            ' 'o''b', so an item that is already escaped is not doubled a second time.
            If value.Length >= 2 AndAlso value.StartsWith("'") AndAlso value.EndsWith("'") Then
                items.Add("'" & EscapeSql(value.Substring(1, value.Length - 2).Replace("''", "'")) & "'")
            ElseIf Long.TryParse(value, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, number) Then
                items.Add(number.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Else
                ' Any other item, such as a decimal like 1.5, is treated as text and quoted.
                items.Add("'" & EscapeSql(value) & "'")
            End If
        Next
        ' If every item is blank, the result is an empty string.
        Return String.Join(",", items.ToArray())
    End Function

    ''' <summary>
    ''' Wraps a column name in square brackets and doubles any closing bracket inside it. For
    ''' example, a]b becomes [a]]b].
    ''' </summary>
    Private Shared Function QuoteIdentifier(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    '' Property Section

    Default Public ReadOnly Property ChallanTransaction(ByVal Transactionindex As Integer) As ClsDLTransaction
        Get
            ' An index at or past the end returns Nothing instead of throwing. A negative index
            ' still reaches ArrayList.Item.
            If TransactionList.Count > Transactionindex Then
                Return TransactionList.Item(Transactionindex)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Each property below follows the same pattern. The getter reads row 0 and returns a fallback
    ''' when the table has no rows, and the setter writes row 0 directly, so it needs a row to
    ''' exist.
    ''' </summary>
    Public Property ChallanID() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("ChallanID"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' Changing ChallanID here changes the value that the update methods later use in their
            ' WHERE clauses.
            TableChallan.Rows(0)("ChallanID") = value
        End Set
    End Property

    Public Property OldChallanID() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("OldChallanID"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("OldChallanID") = value
        End Set
    End Property
    Public Property Orgid() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Orgid"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("Orgid") = value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("CreatedBy"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("CreatedBy") = value
        End Set
    End Property

    Public Property CreatedOn() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("CreatedOn"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("CreatedOn") = value
        End Set
    End Property


    Public Property LastUpdatedBy() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("LastUpdatedBy"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("LastUpdatedBy") = value
        End Set
    End Property

    ''' <summary>
    ''' The stored value is turned into text and then converted implicitly to Date, so the
    ''' conversion depends on how the current culture parses that text.
    ''' </summary>
    Public Property LastUpdatedOn() As Date
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("LastUpdatedOn"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Date)
            TableChallan.Rows(0)("LastUpdatedOn") = value
        End Set
    End Property

    Public Property RecState() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("RecState"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("RecState") = value
        End Set
    End Property

    Public Property RowNo() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("RowNo"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("RowNo") = value
        End Set
    End Property
    Public Property RecordType() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("RecordType"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("RecordType") = value
        End Set
    End Property

    Public Property FinYear() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("FinYear"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("FinYear") = value
        End Set
    End Property

    ''' <summary>
    ''' Val reads the leading number from the text. A DBNull becomes an empty string and therefore
    ''' reads as 0, and text such as 12abc reads as 12.
    ''' </summary>
    Public Property ChallanMonth() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("ChallanMonth")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("ChallanMonth") = value
        End Set
    End Property
    Public Property FormCode() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("FormCode"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("FormCode") = value
        End Set
    End Property
    Public Property SectionCode() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("SectionCode"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("SectionCode") = value
        End Set
    End Property
    ''' <summary>
    ''' The Double amount getters use the same Val pattern, so an empty or non-numeric cell reads as
    ''' 0 instead of raising an error.
    ''' </summary>
    Public Property TaxDeductedAmount() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("TaxDeductedAmount")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("TaxDeductedAmount") = value
        End Set
    End Property
    Public Property TaxActuallyDeposited() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("TaxActuallyDeposited")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("TaxActuallyDeposited") = value
        End Set
    End Property
    Public Property IncomeTax() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("IncomeTax")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("IncomeTax") = value
        End Set
    End Property

    Public Property Surcharge() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("Surcharge")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("Surcharge") = value
        End Set
    End Property
    Public Property EducationCess() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("EducationCess")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("EducationCess") = value
        End Set
    End Property
    Public Property SHEC() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("SHEC")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("SHEC") = value
        End Set
    End Property
    Public Property Interest() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("Interest")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("Interest") = value
        End Set
    End Property
    Public Property Others() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("Others")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("Others") = value
        End Set
    End Property
    Public Property Penalty() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("Penalty")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("Penalty") = value
        End Set
    End Property
    ''' <summary>
    ''' This property maps to the column FeeDep, not to a column named FeesDeposit.
    ''' </summary>
    Public Property FeesDeposit() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("FeeDep")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("FeeDep") = value
        End Set
    End Property
    Public Property TotalAmount() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("TotalAmount")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("TotalAmount") = value
        End Set
    End Property
    ''' <summary>
    ''' When there is no row, this getter returns the number 0, which VB converts to the string "0",
    ''' unlike the other string getters, which return an empty string.
    ''' </summary>
    Public Property ChequeNo() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("ChequeNo"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("ChequeNo") = value
        End Set
    End Property
    Public Property ChallanNo() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("ChallanNo"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("ChallanNo") = value
        End Set
    End Property
    Public Property AccountNo() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("AccountNo"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' Any value that IsNumeric rejects is stored as an empty string, so a mistyped account
            ' number is cleared rather than kept.
            If IsNumeric(value) Then
                TableChallan.Rows(0)("AccountNo") = value
            Else
                TableChallan.Rows(0)("AccountNo") = ""
            End If

        End Set
    End Property
    Public Property ChequeDate() As Date
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("ChequeDate"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Date)
            TableChallan.Rows(0)("ChequeDate") = value
        End Set
    End Property

    Public Property BSRCode() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("BSRCode"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("BSRCode") = value
        End Set
    End Property

    Public Property BankName() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("BankName"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("BankName") = value
        End Set
    End Property
    Public Property BankAddress() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("BankAddress"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("BankAddress") = value
        End Set
    End Property

    Public Property DateDeposit() As Date
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("DateDeposit"))
            Else
                ' With no row, the getter falls back to the text 01-01-1900, which is converted to
                ' a Date using the current culture.
                Return "01-01-1900"
            End If
        End Get
        Set(ByVal value As Date)
            TableChallan.Rows(0)("DateDeposit") = value
        End Set
    End Property

    Public Property CheckEmployee() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("CheckEmployee"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("CheckEmployee") = value
        End Set
    End Property
    Public Property Corrected() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Corrected"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("Corrected") = value
        End Set
    End Property
    Public Property Bookentryflag() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Bookentryflag"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("Bookentryflag") = value
        End Set
    End Property

    Public Property Companyflag() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Companyflag"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("Companyflag") = value
        End Set
    End Property

    Public Property FlagRevised() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("FlagRevised"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("FlagRevised") = value
        End Set
    End Property
    Public Property Flagtype() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Flagtype"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("Flagtype") = value
        End Set
    End Property

    Public Property BookEntry() As Boolean
        Get
            If TableChallan.Rows.Count > 0 Then
                ' This is true only when the stored value prints as the exact text True. A stored
                ' 1 or the text true reads as False.
                Return IIf(Convert.ToString(TableChallan.Rows(0)("BookEntry")) = "True", True, False)
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            TableChallan.Rows(0)("BookEntry") = value
        End Set
    End Property

    Public Property Recpt24G() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Recpt24G"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("Recpt24G") = value
        End Set
    End Property

    Public Property DDoSeq() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("DDoSeq"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("DDoSeq") = value
        End Set
    End Property

    Public Property challan_status_indic() As Integer
        Get
            ' CInt on a DBNull or non-numeric cell throws, and the Catch turns that into 0. The
            ' getter never throws for an empty table either.
            Try
                If TableChallan.Rows.Count > 0 Then
                    Return CInt(TableChallan.Rows(0)("challan_status_indic"))
                Else
                    Return 0
                End If
            Catch ex As Exception
                Return 0
            End Try

        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("challan_status_indic") = value
        End Set
    End Property

    Public Property RecordFlag() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("RecordFlag"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("RecordFlag") = value
        End Set
    End Property

    Public Property CHAmtFlag() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("CHAmtFlag"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("CHAmtFlag") = value
        End Set
    End Property

    ''' <summary>
    ''' InterestR and OthersR map to the columns Interest1 and Others1.
    ''' </summary>
    Public Property InterestR() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("Interest1")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("Interest1") = value
        End Set
    End Property
    Public Property OthersR() As Double
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Val(Convert.ToString(TableChallan.Rows(0)("Others1")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            TableChallan.Rows(0)("Others1") = value
        End Set
    End Property
    Public Property TDSFileBookEntry() As String
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("TDSFileBookEntry"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            TableChallan.Rows(0)("TDSFileBookEntry") = value
        End Set
    End Property

    Public Property ChSrno() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("ChSrno"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("ChSrno") = value
        End Set
    End Property
    Public Property MinorHead() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("MinorHead"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("MinorHead") = value
        End Set
    End Property
    'new field add for preparing challan
    Public Property Ch_Qtr() As Integer
        Get
            If TableChallan.Rows.Count > 0 Then
                Return Convert.ToString(TableChallan.Rows(0)("Ch_Qtr"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            TableChallan.Rows(0)("Ch_Qtr") = value
        End Set
    End Property

    '' End Of Property Section

    '' Public Function
    Public Function saveChallan(ByVal currentuser As String, ByVal trlist As String) As Boolean
        'Function to save Challan 
        'Input : None
        'Output : True --> Challan Save Successfully 
        '         False --> Challan could not Save 
        Dim tran As OleDbTransaction = Nothing
        Try

            saveChallan = False

            ' tran is handed to the data manager so that it can attach a transaction to it. The
            ' SaveObject call below then runs on that transaction and is committed here.
            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            ' The target table follows the FinYear column of row 0, not the table the constructor
            ' loaded from. For example, a row with FinYear 2014 is saved to
            ' HeadEntryTaxDeposit2013.
            If Me.FinYear >= 2013 Then
                If Not ClsDLDataManager.SaveObject(TableChallan, currentuser, 0, tran, "HeadEntryTaxDeposit2013") Then
                    Throw New Exception("DataType Mismatch")
                End If
            Else
                If Not ClsDLDataManager.SaveObject(TableChallan, currentuser, 0, tran, "HeadEntryTaxDeposit") Then
                    Throw New Exception("DataType Mismatch")
                End If
            End If


            ' Commit runs only after SaveObject succeeds. A False result is turned into an
            ' exception so that control goes to the rollback path.
            tran.Commit()
            saveChallan = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ' On any failure, the error is logged, the transaction is rolled back if one was
            ' attached, and the function returns the False set at the start.
            If tran IsNot Nothing Then tran.Rollback()

        End Try
    End Function
    ''' <summary>
    ''' Same flow as saveChallan, but it always writes to HeadEntryTaxDepositRevised whatever the
    ''' year.
    ''' </summary>
    Public Function saveChallanRevised(ByVal currentuser As String, ByVal trlist As String) As Boolean
        'Function to save Challan 
        'Input : None
        'Output : True --> Challan Save Successfully 
        '         False --> Challan could not Save 
        Dim tran As OleDbTransaction = Nothing
        Try

            saveChallanRevised = False

            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            If Not ClsDLDataManager.SaveObject(TableChallan, currentuser, 0, tran, "HeadEntryTaxDepositRevised") Then
                Throw New Exception("DataType Mismatch")
            End If

            tran.Commit()
            saveChallanRevised = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            If tran IsNot Nothing Then tran.Rollback()

        End Try
    End Function

    ''' <summary>
    ''' Saves two complete tables, the challans and their serials, in one transaction, so the import
    ''' either stores both or neither.
    ''' </summary>
    Public Shared Function saveImportChallan(ByVal DtChallan As DataTable, ByVal DtSerial As DataTable, ByVal currentuser As String, Optional ByVal trlist As String = "") As Boolean
        'Function to save Challan 
        'Input : None
        'Output : True --> Challan Save Successfully 
        '         False --> Challan could not Save 
        Dim tran As OleDbTransaction = Nothing
        Try
            saveImportChallan = False
            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            ' The challan table is saved before the serial table, and both calls use the same
            ' transaction.
            If Not saveCompleteTable(DtChallan, currentuser, tran) Then
                Throw New Exception("DataType Mismatch")
            End If
            If Not saveCompleteTable(DtSerial, currentuser, tran) Then
                Throw New Exception("DataType Mismatch")
            End If
            tran.Commit()
            saveImportChallan = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            If tran IsNot Nothing Then tran.Rollback()

        End Try
    End Function

    ''' <summary>
    ''' Saves the header to HeadEntryTaxDeposit and then updates the deductee rows flagged
    ''' flagrevised=1 for this challan. Both steps share one transaction.
    ''' </summary>
    Public Function saveChallanForRevised(ByVal currentuser As String, ByVal trlist As String) As Boolean
        'Function to save Challan 
        'Input : None
        'Output : True --> Challan Save Successfully 
        '         False --> Challan could not Save 
        Dim tran As OleDbTransaction = Nothing
        Try

            saveChallanForRevised = False

            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            If Not ClsDLDataManager.SaveObject(TableChallan, currentuser, 0, tran, "HeadEntryTaxDeposit") Then
                Throw New Exception("DataType Mismatch")
            End If

            ' This runs after the header save on the same transaction, so a failure here also
            ' undoes the header insert when the rollback runs.
            If Not ClsDLDataManager.executequery("update DeducteeTransactions set challanid='" & EscapeSql(Me.ChallanID) & "' where transactionid in (select Transactionid from DeducteeTransactions where Challanid='" & EscapeSql(Me.ChallanID) & "' and flagrevised=1)", tran) Then
                Throw New Exception("Error in updating Transactions")
            End If
            tran.Commit()
            saveChallanForRevised = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            If tran IsNot Nothing Then tran.Rollback()

        End Try
    End Function
    ''' <summary>
    ''' This is the revised-table counterpart of saveChallanForRevised. It writes
    ''' HeadEntryTaxDepositRevised and updates DeducteeTransactionsRevised in one transaction.
    ''' </summary>
    Public Function saveChallanForRevisedNew(ByVal currentuser As String, ByVal trlist As String) As Boolean
        'Function to save Challan 
        'Input : None
        'Output : True --> Challan Save Successfully 
        '         False --> Challan could not Save 
        Dim tran As OleDbTransaction = Nothing
        Try

            saveChallanForRevisedNew = False

            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            If Not ClsDLDataManager.SaveObject(TableChallan, currentuser, 0, tran, "HeadEntryTaxDepositRevised") Then
                Throw New Exception("DataType Mismatch")
            End If

            If Not ClsDLDataManager.executequery("update DeducteeTransactionsRevised set challanid='" & EscapeSql(Me.ChallanID) & "' where transactionid in (select Transactionid from DeducteeTransactionsRevised where Challanid='" & EscapeSql(Me.ChallanID) & "' and flagrevised=1)", tran) Then
                Throw New Exception("Error in updating Transactions Revised")
            End If
            tran.Commit()
            saveChallanForRevisedNew = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            If tran IsNot Nothing Then tran.Rollback()

        End Try
    End Function

    ''' <summary>
    ''' Updates the header row matched by its challan id. No transaction is attached, the result of
    ''' UpdateObject is not checked, and True is returned unless an exception is thrown.
    ''' </summary>
    Public Function UpdateChallanforRevised(ByVal currentuser As String) As Boolean
        Try
            UpdateChallanforRevised = False
            ClsDLDataManager.UpdateObject(TableChallan, currentuser, " Challanid= '" & EscapeSql(Me.ChallanID) & "'", "Challanid")
            UpdateChallanforRevised = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    '' End Of Function Section
    Public Function UpdateChallan(ByVal currentuser As String, ByVal trlist As String, Optional ByVal finyear As Integer = 0) As Boolean
        'Modified on 06May2013 start
        Dim tran As OleDbTransaction = Nothing
        Try
            UpdateChallan = False
            ClsDLDataManager.attachTransaction(tran)
            ' The header update is keyed on Challanid and runs on the shared transaction. A False
            ' result is turned into an exception so that everything rolls back.
            If Not ClsDLDataManager.UpdateObject(TableChallan, currentuser, " Challanid= '" & EscapeSql(Me.ChallanID) & "'", "Challanid", tran) Then
                Throw New Exception("Error in Updting Challan")
            End If
            ' The finyear argument, not the FinYear property, chooses the 2013 or the base
            ' deductee table, and it defaults to 0, which means the base table.
            If finyear >= 2013 Then
                If Not ClsDLDataManager.executequery("Update DeducteeTransactions2013 set Challanid ='" & EscapeSql(Me.ChallanID) & "' where Challanid='" & EscapeSql(Me.ChallanID) & "'", tran) Then
                    Throw New Exception("Error in Updting Challan")
                End If
                If Len(trlist) > 0 Then
                    ' trlist is a comma-separated list of transaction ids. Each id is quoted or
                    ' kept numeric by BuildInList, and those rows are assigned to this challan. An
                    ' empty trlist skips this step.
                    If Not ClsDLDataManager.executequery("update DeducteeTransactions2013 set challanid='" & EscapeSql(Me.ChallanID) & "' where transactionid in (" & BuildInList(trlist) & ")", tran) Then
                        Throw New Exception("Error in updating Transactions")
                    End If
                End If
            Else
                If Not ClsDLDataManager.executequery("Update DeducteeTransactions set Challanid ='" & EscapeSql(Me.ChallanID) & "' where Challanid='" & EscapeSql(Me.ChallanID) & "'", tran) Then
                    Throw New Exception("Error in Updting Challan")
                End If
                If Len(trlist) > 0 Then
                    If Not ClsDLDataManager.executequery("update DeducteeTransactions set challanid='" & EscapeSql(Me.ChallanID) & "' where transactionid in (" & BuildInList(trlist) & ")", tran) Then
                        Throw New Exception("Error in updating Transactions")
                    End If
                End If
            End If


            tran.Commit()
            UpdateChallan = True
        Catch ex As Exception
            ' The rollback runs before the logging, and the function returns False.
            If tran IsNot Nothing Then tran.Rollback()
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    'Modified on 06May2013 end

    Public Shared Function DeleteChallan(ByVal PKID() As String, Optional ByVal finyear As Integer = 0) As Boolean
        ' Function is used to delete Challan 
        ' Input : Array of Challan id
        ' Output : True --> Challan delete Successfuly 
        '          False --> Challan could not Deleted 
        Dim SerialNo As String
        ' Only PKID(0) is deleted. Any later ids in the array are renumbered to close the gap in
        ' the serial sequence.
        DeleteChallan = False
        ' The serial of the challan being deleted is read before the transaction starts, because
        ' its challanserial row is removed further down.
        SerialNo = ClsDLDataManager.GetScalarValue("select SerialNumber from challanserial where  ChallnID='" & EscapeSql(PKID(0)) & "'")
        Dim tran As OleDbTransaction = Nothing
        Try
            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            'delete from table deductee 
            If finyear >= 2013 Then
                ' Deductee transactions are deleted before the header, within the same
                ' transaction.
                If Not ClsDLDataManager.executequery("Delete from DeducteeTransactions2013 where challanid='" & EscapeSql(PKID(0)) & "'", tran) Then
                    Throw New System.Exception("Error in deleting Transactions Details")
                End If
                If Not ClsDLDataManager.executequery("Delete from HeadEntryTaxDeposit2013 where Challanid='" & EscapeSql(PKID(0)) & "'", tran) Then
                    Throw New System.Exception("Error in deleting Challan Details")
                End If
            Else
                If Not ClsDLDataManager.executequery("Delete from DeducteeTransactions where challanid='" & EscapeSql(PKID(0)) & "'", tran) Then
                    Throw New System.Exception("Error in deleting Transactions Details")
                End If
                If Not ClsDLDataManager.executequery("Delete from HeadEntryTaxDeposit where Challanid='" & EscapeSql(PKID(0)) & "'", tran) Then
                    Throw New System.Exception("Error in deleting Challan Details")
                End If
            End If


            ' Both the per-transaction serial rows and the challan serial row for PKID(0) are
            ' removed.
            If Not ClsDLDataManager.executequery(" Delete from ChallanTranSerial where challanid='" & EscapeSql(PKID(0)) & "'", tran) Then
                Throw New System.Exception("Error in deleting Challan Tran Serial")
            End If

            If Not ClsDLDataManager.executequery("Delete from challanserial where ChallnID='" & EscapeSql(PKID(0)) & "'", tran) Then
                Throw New System.Exception("Error in deleting challan serial")
            End If
            Dim cnt As Integer
            cnt = CInt(SerialNo)
            ' The renumbering starts at the deleted challan's serial. For example, if PKID holds
            ' A, B, C and A had serial 3, then B becomes 3 and C becomes 4, in both challanserial
            ' and ChallanTranSerial.
            For iCtr As Integer = 1 To PKID.Length - 1

                If Not ClsDLDataManager.executequery("update challanserial set SerialNumber = " & cnt & " where  ChallnID='" & EscapeSql(PKID(iCtr)) & "'", tran) Then
                    Throw New System.Exception("Error in deleting Challan Details")
                End If
                If Not ClsDLDataManager.executequery("update ChallanTranSerial set ChallanSerial = " & cnt & " where challanid='" & EscapeSql(PKID(iCtr)) & "'", tran) Then
                    Throw New System.Exception("Error in deleting Challan Details")
                End If
                ' cnt goes up by one for each remaining id, so the caller must pass those ids in
                ' the order their serials should take.
                cnt = cnt + 1
            Next

            tran.Commit()
            DeleteChallan = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Function

    ''' <summary>
    ''' Inserts a challan header built from a SortedList of column names and values, then allocates
    ''' and stores its serial number. It returns that serial as text, or an empty string if anything
    ''' throws.
    ''' </summary>
    Public Function UpdateDataTableOfChallan(ByVal Sortlist As SortedList, ByVal CurrentUser As String, ByVal gCurrentQuarter As String) As String
        UpdateDataTableOfChallan = ""
        Try
            Dim sqlstr As String
            Dim strfld As String = ""
            Dim strval As String = ""
            Dim month As String
            Dim serialNo As Integer
            ' The loop builds matching comma-separated column and value lists, in the SortedList's
            ' key order.
            For tmpCtr1 As Integer = 0 To Sortlist.Count - 1
                ' The last entry is handled separately so that no trailing comma is added.
                If tmpCtr1 <> Sortlist.Count - 1 Then  ''Edited to add column name and its value in string for update
                    ' The check compares the runtime type name without regard to case. String and
                    ' DateTime values are quoted and escaped, and the column name is put in
                    ' brackets.
                    If Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "String".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "dateTime".ToLower Then
                        strfld = strfld + QuoteIdentifier(Sortlist.GetKey(tmpCtr1).ToString) + ","
                        strval = strval + "'" + EscapeSql(Sortlist.Item(Sortlist.GetKey(tmpCtr1)).ToString) + "',"
                    End If
                    ' Double and Int16, Int32 or Int64 values are written unquoted through
                    ' ToString. A value of any other type is left out of both lists.
                    If Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Double".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Integer".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int16".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int32".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int64".ToLower Then
                        strfld = strfld + QuoteIdentifier(Sortlist.GetKey(tmpCtr1).ToString) + ","
                        strval = strval + Sortlist.Item(Sortlist.GetKey(tmpCtr1)).ToString + ","
                    End If
                Else ''' This is will executed when tmpctr1 is Equal to last value
                    If Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "String".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "dateTime".ToLower Then
                        strfld = strfld + QuoteIdentifier(Sortlist.GetKey(tmpCtr1).ToString)
                        strval = strval + "'" + EscapeSql(Sortlist.Item(Sortlist.GetKey(tmpCtr1)).ToString) + "'"
                    End If
                    If Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Double".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Integer".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int16".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int32".ToLower Or Sortlist.Item(Sortlist.GetKey(tmpCtr1)).GetType.Name.ToString.ToLower = "Int64".ToLower Then
                        strfld = strfld + QuoteIdentifier(Sortlist.GetKey(tmpCtr1).ToString)
                        strval = strval + Sortlist.Item(Sortlist.GetKey(tmpCtr1)).ToString
                    End If
                End If
            Next
            ' The INSERT always targets HeadEntryTaxDeposit, whatever the FinYear in the list.
            sqlstr = "insert into HeadEntryTaxDeposit(" + strfld + ")Values(" + strval + ")"
            ' executequery is called here with no transaction, so the header insert and the serial
            ' insert below are separate statements.
            executequery(sqlstr, True)
            month = ""
            ' month gets a quarter group such as (4,5,6) from ChallanMonth, compared as text. For
            ' example, a month of 5 gives (4,5,6).
            If Sortlist.Item("ChallanMonth").ToString = "1" Or Sortlist.Item("ChallanMonth").ToString = "2" Or Sortlist.Item("ChallanMonth").ToString = "3" Then
                month = "(1,2,3)"
            End If
            If Sortlist.Item("ChallanMonth").ToString = "4" Or Sortlist.Item("ChallanMonth").ToString = "5" Or Sortlist.Item("ChallanMonth").ToString = "6" Then
                month = "(4,5,6)"
            End If
            If Sortlist.Item("ChallanMonth").ToString = "7" Or Sortlist.Item("ChallanMonth").ToString = "8" Or Sortlist.Item("ChallanMonth").ToString = "9" Then
                month = "(7,8,9)"
            End If
            If Sortlist.Item("ChallanMonth").ToString = "10" Or Sortlist.Item("ChallanMonth").ToString = "11" Or Sortlist.Item("ChallanMonth").ToString = "12" Then
                month = "(10,11,12)"
            End If
            ' FinYear 2013 or later makes the serial lookup join HeadEntryTaxDeposit2013, and any
            ' earlier year joins HeadEntryTaxDeposit.
            If CInt(Sortlist.Item("FinYear").ToString) >= 2013 Then
                ' The next serial is the highest existing SerialNumber for the same Orgid,
                ' FinYear, quarter and FormCode, plus one. For example, a maximum of 4 gives 5,
                ' and a result that Val reads as 0 gives 1.
                sqlstr = Val(GetScalarValue("select max(CS.SerialNumber) from ChallanSerial CS inner join HeadEntryTaxDeposit2013 HET on HET.challanID = CS.ChallnID where HET.Orgid = '" & EscapeSql(Sortlist.Item("Orgid").ToString) & "' and HET.FinYear = " & CInt(Sortlist.Item("FinYear").ToString) & " and HET.CH_Qtr = " & CInt(gCurrentQuarter) & " and het.FormCode = '" & EscapeSql(Sortlist.Item("FormCode").ToString) & "'")) + 1
            Else
                sqlstr = Val(GetScalarValue("select max(CS.SerialNumber) from ChallanSerial CS inner join HeadEntryTaxDeposit HET on HET.challanID = CS.ChallnID where HET.Orgid = '" & EscapeSql(Sortlist.Item("Orgid").ToString) & "' and HET.FinYear = " & CInt(Sortlist.Item("FinYear").ToString) & " and HET.CH_Qtr = " & CInt(gCurrentQuarter) & " and het.FormCode = '" & EscapeSql(Sortlist.Item("FormCode").ToString) & "'")) + 1
            End If


            ' sqlstr now holds the number converted to text, and it becomes serialNo through CInt
            ' unless it is empty or Nothing, in which case serialNo is 1.
            If Len(sqlstr) < 1 Then
                serialNo = 1
            Else
                If IsNothing(sqlstr) Then
                    serialNo = 1
                Else
                    serialNo = CInt(sqlstr)
                End If
            End If
            'Insert into challanserial code 
            sqlstr = "insert into ChallanSerial(ChallnID,SerialNumber)values('" & EscapeSql(Sortlist.Item("Challanid").ToString) & "'," & serialNo & ")"
            ' The ChallanSerial row links the Challanid from the list to the new serial number.
            executequery(sqlstr, True)

            ' The caller receives the serial as text. The error path below logs through LogInfo
            ' and leaves the empty string set at the start.
            UpdateDataTableOfChallan = CStr(serialNo)
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo(ex)
        End Try

    End Function

    ''' <summary>
    ''' Deletes the FD interest data for PKID(0) and its annexure rows in one transaction. Any other
    ''' ids in the array are ignored.
    ''' </summary>
    Public Shared Function DeleteFDDetails(ByVal PKID() As String, Optional ByVal finyear As Integer = 0) As Boolean
        ' Function is used to delete FDDetails file 
        ' Input : Array of Itemid
        ' Output : True --> FDDetails Deleted Succesfully 
        '          False --> FDDetails could not be Deleted 
        DeleteFDDetails = False
        Dim tran As OleDbTransaction = Nothing
        Try
            DataAccessLayer.ClsDLDataManager.attachTransaction(tran)
            ' Annexure rows go first because the subquery finds them through FDInterestUserData,
            ' and those rows are deleted in the next step.
            If Not ClsDLDataManager.executequery("DELETE FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID IN(SELECT ChallanAttachedID FROM FDInterestUserData WHERE ItemID='" & EscapeSql(PKID(0)) & "')", tran) Then
                Throw New System.Exception("Error in deleting FD details Details")
            End If
            ' Commit happens only after both deletes succeed. A failure is logged and the function
            ' returns False.
            If Not ClsDLDataManager.executequery("DELETE FROM FDInterestUserData WHERE ItemID='" & EscapeSql(PKID(0)) & "'", tran) Then
                Throw New System.Exception("Error in deleting FD details Details")
            End If
            tran.Commit()
            DeleteFDDetails = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class
