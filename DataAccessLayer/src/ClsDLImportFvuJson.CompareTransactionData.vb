' Checks one imported deductee record, given as an array of split fields, against the table rows
' that carry the same challan number. Rows matching it in every compared field get Check set to 1,
' and the result is True unless some row with that challan differs.
Partial Public Class ClsDLImportFvuJson

#Region "Import FVU File "

    Public Function CompareTransactionData(ByVal dt As DataTable, ByVal emitems() As String, ByVal Orgid As String, ByVal RowId As Integer, ByVal ChallanNumber As String) As Boolean
        ' The flag starts True and is only ever cleared, so one mismatching row under the challan
        ' makes the result False even if another row matches; an empty table also yields True.
        Dim IsDuplicaTan As Boolean
        Try
            IsDuplicaTan = True
            ' The first differing field clears the flag and skips to the next row, leaving that
            ' row unmarked.
            For jj = 0 To dt.Rows.Count - 1
                If ChallanNumber = dt.Rows(jj)("Challanid") Then
                    If dt.Rows(jj)("PAN") <> emitems(9) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    If dt.Rows(jj)("Name of the Deductee") <> emitems(12) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    If dt.Rows(jj)("TDS(Income Tax)") <> emitems(13) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    If dt.Rows(jj)("SurchargeAmtUser") <> emitems(14) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    If dt.Rows(jj)("Education Cess and SHEC") <> emitems(15) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    If dt.Rows(jj)("Amount Paid/Credited") <> emitems(21) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    ' A date such as "15062023" becomes "15-06-2023" and is read as day-month-year
                    ' whatever the current culture.
                    If dt.Rows(jj)("Date of Payment/Credit") <> Date.ParseExact(emitems(22).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    ' Uses the same eight-digit day-month-year layout as the payment date.
                    If dt.Rows(jj)("Date of Deduction") <> Date.ParseExact(emitems(23).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    If dt.Rows(jj)("Reason for nondeduction/lower deduction") <> emitems(29) Then
                        IsDuplicaTan = False
                        Continue For
                    End If
                    ' Reached only when all nine compared fields agree.
                    dt.Rows(jj)("Check") = 1
                End If
            Next
            ' Marked whatever the comparison found; RowId must be a valid row index.
            dt.Rows(RowId)("Check") = 1
            RowId = RowId + 1
        Catch ex As Exception
            ' On any exception, such as a malformed date, the error is logged and the flag is
            ' returned as it stood.
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return IsDuplicaTan
    End Function
#End Region
End Class
