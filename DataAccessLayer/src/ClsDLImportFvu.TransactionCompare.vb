' Compares one parsed transaction record, the emitems array, with the table rows of a given
' challan. Rows that match on every field get their "Check" column set to 1. The method returns
' False if any row of that challan differs. The row at RowId is marked either way, and errors are
' logged rather than raised.
Imports System.Data.SqlClient
Imports System.Globalization
Imports DataObjects.ClsProperties
Imports DataObjects
Imports ENV_DataObjects
Imports DataAccessLayer.ClsDLImportOthers
Imports ENV_DataObjects.ClsImportOthers
Imports ReturnCenter_DLL

Partial Public Class ClsDLImportFvu

    Public Function CompareTransactionData(dt As DataTable, emitems() As String, Orgid As String, RowId As Integer, ChallanNumber As String) As Boolean
        Dim Abool As Boolean
        Try
            ' Starting at True means an empty table, or one with no rows for this challan, returns
            ' True.
            Abool = True

            For i As Integer = 0 To dt.Rows.Count - 1

                ' Rows of other challans skip the field checks and are not marked.
                If ChallanNumber = dt.Rows(i)("Challanid") Then
                    ' Each field mismatch sets the result to False and skips the remaining checks
                    ' for that row, so that row's "Check" stays unset.
                    If dt.Rows(i)("PAN") <> emitems(9) Then
                        Abool = False
                        Continue For
                    End If
                    If dt.Rows(i)("Name of the Deductee") <> emitems(12) Then
                        Abool = False
                        Continue For
                    End If
                    If dt.Rows(i)("TDS(Income Tax)") <> emitems(13) Then
                        Abool = False
                        Continue For
                    End If
                    If dt.Rows(i)("SurchargeAmtUser") <> emitems(14) Then
                        Abool = False
                        Continue For
                    End If
                    If dt.Rows(i)("Education Cess and SHEC") <> emitems(15) Then
                        Abool = False
                        Continue For
                    End If
                    If dt.Rows(i)("Amount Paid/Credited") <> emitems(21) Then
                        Abool = False
                        Continue For
                    End If
                    ' Inserts at 2 then 5 because the first dash shifts later characters by one,
                    ' e.g. "aabbcccc" becomes "aa-bb-cccc". It is read as day-month-year.
                    If dt.Rows(i)("Date of Payment/Credit") <> DateTime.ParseExact(emitems(22).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture) Then
                        Abool = False
                        Continue For
                    End If
                    ' This date goes through the same ddMMyyyy conversion as the payment date.
                    ' Input that is too short or not in that form throws, which ends the loop
                    ' early through the Catch.
                    If dt.Rows(i)("Date of Deduction") <> DateTime.ParseExact(emitems(23).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture) Then
                        Abool = False
                        Continue For
                    End If
                    If dt.Rows(i)("Reason for nondeduction/lower deduction") <> emitems(29) Then
                        Abool = False
                        Continue For
                    End If
                    ' Reached only when every compared field matched.
                    dt.Rows(i)("Check") = 1
                End If
            Next


            ' Marked whatever the comparisons found; an index past the last row throws and is
            ' logged.
            dt.Rows(RowId)("Check") = 1
            RowId = RowId + 1


        Catch ex As Exception
            ' Exceptions are not rethrown, so the caller gets whatever result had been reached
            ' before the failure.
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return Abool
    End Function

End Class
