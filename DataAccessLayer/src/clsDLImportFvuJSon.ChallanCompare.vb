' Checks whether one row of a DataTable already holds the same challan payment as a record split
' into the string array emitems. The shared FileFinYear decides which fields are compared, and
' each DataTable column is paired with a fixed array position. Any exception, such as a missing
' column, a RowId past the last row or a short array, is logged and treated as a mismatch.
Imports System.Data
Imports System.Data.OleDb

Partial Public Class ClsDLImportFvuJson

#Region "Tds Payment"
    ''' <summary>
    ''' Returns False at the first field that differs, and True only when every compared field
    ''' matches. Fields are read from emitems by fixed position.
    ''' </summary>
    Public Function CompareChallanData(dt As DataTable, emitems As String(), Orgid As String, RowId As Integer) As Boolean
        Try
            CompareChallanData = True
            ' The 2013-and-later branch reads positions up to 25, so emitems needs at least 26
            ' elements. The older branch also reads position 35, so it needs at least 36.
            Select Case FileFinYear
                ' From 2013 on, the section code and the cheque number are not compared.
                Case Is >= 2013
                    If dt.Rows(RowId).Item("TDS(Income Tax)") <> emitems(21) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Surcharge") <> emitems(22) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Education Cess and SHEC") <> emitems(23) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Interest") <> emitems(24) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Others") <> emitems(25) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("BSR Code") <> emitems(15) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Date on which tax deposited") <> CDate(emitems(17).Insert(2, "-").Insert(5, "-")) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("transfer voucher challan serial No") <> emitems(11) Then
                        Return False
                    End If
                Case Else
                    If dt.Rows(RowId).Item("SectionCode") <> emitems(20) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("TDS(Income Tax)") <> emitems(21) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Surcharge") <> emitems(22) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Education Cess and SHEC") <> emitems(23) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Interest") <> emitems(24) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Others") <> emitems(25) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Cheque DD No if any") <> emitems(35) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("BSR Code") <> emitems(15) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("Date on which tax deposited") <> CDate(emitems(17).Insert(2, "-").Insert(5, "-")) Then
                        Return False
                    ElseIf dt.Rows(RowId).Item("transfer voucher challan serial No") <> emitems(11) Then
                        Return False
                    End If
            End Select
            ' Reached only when no compared field differed.
            Return True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            CompareChallanData = False
        End Try
    End Function
#End Region

End Class
