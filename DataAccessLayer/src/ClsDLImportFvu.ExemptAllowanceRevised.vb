' Turns one employee's already-split field array into exemption rows in the shared dataset
' DatasetFVU. Each row is keyed by the caller's Orgid and salaryid and stamped with the
' class-level FileFinYear. Fields 70 to 76 feed the EmployeeAllowancesRevised table, and from 2023
' field 79 is written to both EmployeeAllowances and EmployeeAllowancesRevised. Each row is
' created through AddRowWithPrimaryKey and then filled as the table's last row, so the dataset and
' FileFinYear must be set before the call. A separate helper turns a financial year and a
' one-letter code into a date string, and two small classes hold per-record and per-import values.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.Linq
Imports Telerik.WinControls.UI


Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Returns True once every applicable field has been checked, or False when any step throws. In
    ''' that case the exception goes to the logger, and rows added before it stay in the tables. The
    ''' array must reach index 76, and index 79 when FileFinYear is 2023 or later, or the indexing
    ''' fails into the Catch.
    ''' </summary>
    Function getExemptAllowanceRevisedData(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            ' Set first so that an exception anywhere below leaves False as the result.
            getExemptAllowanceRevisedData = False
            ' Each of these texts is written into both ExemptSection and AllDesc of the row made
            ' for its matching field.
            Dim strExemptAllowances10_5 As String = "Travel concession or assistance under section 10(5)"
            Dim strExemptAllowances10_10 As String = "Death cum retirement gratuity under section 10(10)"
            Dim strExemptAllowances10_10A As String = "Commuted value of pension under section 10(10A)"
            Dim strExemptAllowances10_10AA As String = "Cash equivalent of leave salary encashment under section 10(10AA)"
            Dim strExemptAllowances10_13A As String = "House rent allowance under section 10(13A)"
            Dim strExemptAllowancesOther As String = "Amount of any other exemption under section 10"
            Dim strExemptAllowances10_14 As String = "Other special allowances under section 10(14)"
            ' Running total of the amounts taken from fields 70 to 74; its only effect is to
            ' decide which amount the section 10 row uses further down.
            Dim dotAllAmtNew As Decimal = 0
            ' For years before 2018 nothing is added, and the function still returns True.
            If FileFinYear >= 2018 Then
                Dim d1 As Integer = 0
                ' Val turns an empty or non-numeric field into 0, so the empty check and the
                ' positive check agree; And evaluates both sides, which is harmless here. A field
                ' such as "0" or "-10" adds no row.
                If emitems(70) <> "" And Val(emitems(70)) > 0 Then
                    AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                    ' The new row is taken to be the last one in the table, so all the columns
                    ' below land on it; the same pattern repeats for every field.
                    d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1

                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowances10_5
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10(5)"
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowances10_5
                    ' The raw field text is stored here, while the total below adds the parsed
                    ' number.
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(70)
                    ' Plain assignment rather than addition, because this is the first
                    ' contribution to the total.
                    dotAllAmtNew = Val(emitems(70))
                End If

                If emitems(71) <> "" And Val(emitems(71)) > 0 Then
                    AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                    d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowances10_10
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10(10)"
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowances10_10
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(71)
                    dotAllAmtNew = dotAllAmtNew + Val(emitems(71))
                End If

                If emitems(72) <> "" And Val(emitems(72)) > 0 Then
                    AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                    d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowances10_10A
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10(10A)"
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowances10_10A
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(72)
                    dotAllAmtNew = dotAllAmtNew + Val(emitems(72))
                End If
                If emitems(73) <> "" And Val(emitems(73)) > 0 Then
                    AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                    d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowances10_10AA
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10(10AA)"
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowances10_10AA
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(73)
                    dotAllAmtNew = dotAllAmtNew + Val(emitems(73))
                End If
                If emitems(74) <> "" And Val(emitems(74)) > 0 Then
                    AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                    d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowances10_13A
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10(13A)"
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowances10_13A
                    DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(74)
                    dotAllAmtNew = dotAllAmtNew + Val(emitems(74))
                End If
                ' Field 76 changes how the section 10 row is built: when it is positive, a row is
                ' added as long as field 75 is non-empty, even if field 75 is zero.
                If Val(emitems(76)) > 0 Then
                    ' If field 75 is empty, no section 10 row is added here, even when field 76
                    ' holds an amount.
                    If emitems(75) <> "" Then
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowancesOther
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowancesOther
                        ' Field 76 is used only when fields 70 to 74 gave nothing and field 75
                        ' parses to 0. Example: fields 70 to 74 empty, 75 = "0" and 76 = "5000"
                        ' give AllAmt "5000". With field 74 = "2000" instead, the total is 2000
                        ' and AllAmt becomes "0".
                        If dotAllAmtNew <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(76)
                        Else
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(75)
                        End If
                    End If
                Else
                    ' With field 76 zero, empty or negative, field 75 alone decides, and it needs
                    ' a positive amount just as the earlier fields do.
                    If emitems(75) <> "" And Val(emitems(75)) > 0 Then
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowancesOther
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowancesOther
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(75)
                    End If
                End If

                ' Only this field writes to EmployeeAllowances as well. Both rows get their own
                ' new Rowid and the same amount text.
                If FileFinYear >= 2023 Then
                    If emitems(79) <> "" And Val(emitems(79)) > 0 Then
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        d1 = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("ExemptSection") = strExemptAllowances10_14
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("Section") = "Section 10(14)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("AllDesc") = strExemptAllowances10_14
                        DatasetFVU.Tables("EmployeeAllowances").Rows(d1)("AllAmt") = emitems(79)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        d1 = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Rowid") = Guid.NewGuid().ToString()
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("ExemptSection") = strExemptAllowances10_14
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("Section") = "Section 10(14)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllDesc") = strExemptAllowances10_14
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(d1)("AllAmt") = emitems(79)
                        dotAllAmtNew = dotAllAmtNew + Val(emitems(79))
                    End If
                End If
            End If
            ' Reached only when no step above threw.
            getExemptAllowanceRevisedData = True
        Catch ex As Exception
            ' The exception is not rethrown, so callers see only the False result.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns "" for any code other than G, W, S or O, including the lower-case letters, since
    ''' Select Case compares the text exactly. FinYear must convert with CInt, and with no Try here
    ''' a non-numeric year throws to the caller.
    ''' </summary>
    Function GetEmpCategoryFromCode(ByVal FinYear As String, ByVal Code As String) As String
        GetEmpCategoryFromCode = ""
        Select Case Code
            Case "G", "W"
                ' Example: FinYear "2024" with code "G" gives CDate("01/04/1966"). The Date is
                ' then turned back into a String for the return value. CDate reads the day and
                ' month order from the current culture, so both the parsed date and the returned
                ' text depend on it.
                GetEmpCategoryFromCode = CDate("01/04/" & (CInt(FinYear) - 58))
            Case "S"
                ' Same pattern with 78 years, so "2024" and "S" give a date in 1946; code "O"
                ' below uses 80 years, giving 1944.
                GetEmpCategoryFromCode = CDate("01/04/" & (CInt(FinYear) - 78))
            Case "O"
                GetEmpCategoryFromCode = CDate("01/04/" & (CInt(FinYear) - 80))
        End Select
    End Function

End Class

''' <summary>
''' Holds one DD record's values as plain properties. The nullable value types let a missing date,
''' amount or flag stay Nothing instead of a default such as 0 or False. Friend keeps the class
''' inside this assembly.
''' </summary>
Friend Class DDRecord
    Public Property DD_Fvu_lineno As String
    Public Property DD_FVU_dd_sequenceno As String
    Public Property DD_FVU_ch_sequenceno As String
    Public Property FVUMode As String
    Public Property DDNameT As String
    Public Property CountryMade As String
    Public Property SectionCode As String
    ''' <summary>
    ''' Boolean? gives three states: True, False or not set.
    ''' </summary>
    Public Property IsTotalAmountDeposited As Boolean?
    Public Property DateAmountPaid As Date?
    Public Property PaymentAmount As Decimal?
    Public Property IsGrossedUp As Boolean?
    Public Property AmtPaidExeedOneCrore As Boolean?
    Public Property TotalTaxDeductedorCollected As Decimal?
    Public Property TotalTaxdeposited As Decimal?
    Public Property DateTaxDeducted As Date?
    Public Property TDSRateUser As Decimal?
    Public Property ReasonforNonDeduction As String
    Public Property CertificateNo As String
    Public Property Transactionid As Guid?
End Class

''' <summary>
''' Counters for one import run. All three counters start at 0 and FatalError starts as Nothing, so
''' a fresh instance reports no records and no error text until a caller fills it.
''' </summary>
Public Class TDSImportResult
    Public Property TotalDDRecordsFound As Integer = 0
    Public Property RecordsInserted As Integer = 0
    Public Property RecordsSkipped As Integer = 0
    Public Property FatalError As String = Nothing
End Class
