' Checks whether one challan row already held in a DataTable matches a challan record parsed from
' an import file, field by field. The caller passes the table, the record split into a string
' array, and the index of the row to check. The year in FileFinYear decides which fields are
' compared. The function returns False at the first difference or on any error, and True only when
' every compared field matches.
Imports GenricClass
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Partial Public Class ClsDLImportFvu
#Region "============ Compare Data Challan details ============"

    ''' <summary>
    ''' RowId selects the table row, and emitems holds the file fields by fixed position. Checks run
    ''' in order and stop at the first mismatch, so later fields are not read once one differs.
    ''' </summary>
    Public Function CompareChallanData(ByVal dt As DataTable, ByVal emitems() As String, ByVal Orgid As String, ByVal RowId As Integer) As Boolean
        Try
            CompareChallanData = True
            ' From financial year 2013 onward, SectionCode and Cheque DD No are left out. Earlier
            ' years compare them as well.
            Select Case FileFinYear
                Case Is >= 2013
                    ' Positions 21 to 25 of emitems hold the five amount fields, compared in the
                    ' same order in both branches.
                    If (dt.Rows(RowId)("TDS(Income Tax)") <> emitems(21)) Then 'TDS(Income Tax)
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Surcharge") <> emitems(22)) Then 'Surcharge
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Education Cess and SHEC") <> emitems(23)) Then 'Education Cess and SHEC
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Interest") <> emitems(24)) Then 'Interest 
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Others") <> emitems(25)) Then 'Others
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("BSR Code") <> emitems(15)) Then 'BSR Code BSR CODE
                        CompareChallanData = False
                        Exit Function
                    End If
                    ' The file date is eight digits with no separators. For example, "31032014"
                    ' becomes "31-032014" after the first Insert and "31-03-2014" after the
                    ' second, and CDate then parses it using the current culture.
                    If (dt.Rows(RowId)("Date on which tax deposited") <> CDate(emitems(17).Insert(2, "-").Insert(5, "-"))) Then 'Date on which tax deposited CEDPDATE
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("transfer voucher challan serial No") <> emitems(11)) Then 'transfer voucher challan serial No CHALNO
                        CompareChallanData = False
                        Exit Function
                    End If
                Case Else
                    ' This branch also reads position 35, so the record needs at least 36 fields.
                    ' A shorter record raises an exception, which the Catch turns into False.
                    If (dt.Rows(RowId)("SectionCode") <> emitems(20)) Then 'SectionCode
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("TDS(Income Tax)") <> emitems(21)) Then 'TDS(Income Tax)
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Surcharge") <> emitems(22)) Then 'Surcharge
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Education Cess and SHEC") <> emitems(23)) Then 'Education Cess and SHEC
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Interest") <> emitems(24)) Then 'Interest 
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Others") <> emitems(25)) Then 'Others
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("Cheque DD No if any") <> emitems(35)) Then 'Cheque DD No if any 
                        CompareChallanData = False
                        Exit Function
                    End If
                    If (dt.Rows(RowId)("BSR Code") <> emitems(15)) Then 'BSR Code BSR CODE
                        CompareChallanData = False
                        Exit Function
                    End If

                    ' The date is reshaped exactly as in the 2013-onward branch.
                    If (dt.Rows(RowId)("Date on which tax deposited") <> CDate(emitems(17).Insert(2, "-").Insert(5, "-"))) Then 'Date on which tax deposited CEDPDATE
                        CompareChallanData = False
                        Exit Function

                    End If
                    If (dt.Rows(RowId)("transfer voucher challan serial No") <> emitems(11)) Then 'transfer voucher challan serial No CHALNO
                        CompareChallanData = False
                        Exit Function
                    End If
            End Select
            ' Reached only when every check in the chosen branch passed.
            CompareChallanData = True
        Catch ex As Exception
            ' A missing column, a short array or an unparsable date is logged and reported as a
            ' mismatch, so callers cannot tell an error from a real difference.
            clsloggerDAL.getErrorMsg(ex)
            CompareChallanData = False
        End Try
    End Function
#End Region


End Class
