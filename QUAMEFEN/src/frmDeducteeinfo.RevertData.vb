' Copies the stored values of each ticked deductee transaction in the current challan back into
' the revised tables. For each ticked grid row whose Record Flag is not A, it reads that
' transaction from the year's base table, joined with the deductee master, the challan serial and
' the challan header. From that row it queues updates that rewrite DeducteeTransactionsRevised,
' flag the base row with RecordFlag 'O', and reset flags on both deductee master tables. All
' queued statements for all rows go to ExecuteTransactionFast in one call after the loop, and the
' grids are refreshed only when that call returns True. gCurrentFinyear picks the table set, and
' the org id, gCurrentChallan and RevisedQtr narrow every read.
Option Compare Text

Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports QUAMEFEN.frmLogin
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.UI.Export.ExportFormatProvider
Imports DataAccessLayer.ClsDLDataManager


Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub btnRevertData_Click(sender As System.Object, e As System.EventArgs) Handles btnRevertData.Click

        ' An empty grid ends the click here with a message, before anything is read or queued.
        If DGDeducteeC3.Rows.Count <= 0 Then
            ShowMessage("No Record found....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' When Select All is unticked, at least one row must have its first cell ticked. The scan
        ' stops at the first ticked row it finds.
        If ChkSelectAll.Checked = False Then
            Dim Rcount As Boolean = False
            For i As Integer = 0 To DGDeducteeC3.RowCount - 1
                If DGDeducteeC3.Rows(i).Cells(0).Value = True Then
                    Rcount = True
                    Exit For
                End If
            Next
            If Rcount = False Then
                ShowMessage("No Record Selected....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        End If
        ' strupd collects the statements for every selected row, so nothing is written until the
        ' whole loop has built its SQL.
        Dim strupd As ArrayList = New ArrayList
        Dim sSQLUpd As String = ""
        Dim sSQLDDUpdate As String = ""
        Dim sDeducteeId As String = ""
        Dim strUpd1 As String

        ' A ticked row flagged A adds no statements. If every ticked row is flagged A, the batch
        ' below is passed empty.
        For i As Integer = 0 To DGDeducteeC3.RowCount - 1
            If DGDeducteeC3.Rows(i).Cells(0).Value = True Then

                If Convert.ToString(DGDeducteeC3.Rows(i).Cells("Record Flag").Value) <> "A" Then

                    sSql = ""
                    ' From 2013 on, the read uses DeducteeTransactions2013 and
                    ' HeadEntryTaxDeposit2013 and also selects SectionCode. Earlier years use the
                    ' older tables without SectionCode, so the update for those years sets no
                    ' SectionCode.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            sSql = "SELECT DeducteeMaster.FirstName as [Name],"
                            sSql = sSql + " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql + " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql + " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql + " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql + " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,"

                            sSql = sSql + " DeducteeMaster.DeducteeType , DT.DateAmountPaid AS [Date of Payment],DeducteeMaster.RecptType ,DT.SectionCode "

                            sSql = sSql + " FROM ((DeducteeTransactions2013 AS DT "
                            sSql = sSql + " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql + " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql + " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                            ' The join to the challan header limits the read to RevisedQtr. The
                            ' filters on org, challan, year, form and the row's own Transactionid
                            ' aim the read at that one grid row.
                            sSql = sSql + " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql + " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and DT.Challanid='" + gCurrentChallan.ToString() + "' "

                            sSql = sSql + " and HeadEntryTaxDeposit2013.Orgid = '" & My.Settings.gCurrentOrgID & "' and DT.Finyear = " & gCurrentFinyear & "  "

                            sSql = sSql + " and DT.FormCode = '" & Convert.ToString(StrCmbFormCode).Replace("'", "''") & "'  "
                            sSql = sSql + " and DT.Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value).Replace("'", "''") & "'"

                        Case Else
                            sSql = "SELECT DeducteeMaster.FirstName as [Name],"
                            sSql = sSql + " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql + " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql + " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql + " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql + " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,"

                            sSql = sSql + " DeducteeMaster.DeducteeType , DT.DateAmountPaid AS [Date of Payment],DeducteeMaster.RecptType "
                            sSql = sSql + " FROM ((DeducteeTransactions AS DT "
                            sSql = sSql + " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql + " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql + " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                            sSql = sSql + " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql + " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and DT.Challanid='" + gCurrentChallan.ToString() + "' "
                            sSql = sSql + " and HeadEntryTaxDeposit.Orgid = '" & My.Settings.gCurrentOrgID & "' and DT.Finyear = " & gCurrentFinyear & "  "

                            sSql = sSql + " and DT.FormCode = '" & Convert.ToString(StrCmbFormCode).Replace("'", "''") & "'  "
                            sSql = sSql + " and DT.Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value).Replace("'", "''") & "'"

                    End Select

                    ' The reader is closed in the Finally block. A failed conversion while
                    ' building the SQL therefore still releases it, but the error leaves the sub
                    ' before any statement has run.
                    Dim dr As OleDb.OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(sSql)
                    Try
                    ' Only the first returned row is used. When nothing matches, HasRows is False
                    ' and this grid row adds no statements.
                    dr.Read()
                    If dr.HasRows = True Then
                        sDeducteeId = dr("DeducteeId").ToString()
                        Select Case gCurrentFinyear
                            Case Is >= 2013


                                sSQLUpd = "Update DeducteeTransactionsRevised Set "
                                ' Empty amounts are turned into 0 before CDbl. For example, an
                                ' empty Amount Paid is written as PaymentAmount=0, while 1500 is
                                ' written as PaymentAmount=1500.
                                sSQLUpd = sSQLUpd + " PaymentAmount=" & CDbl(IIf(dr("Amount Paid").ToString() = "", 0, dr("Amount Paid").ToString())) & " , "
                                ' When ConvertDateForSQL gives an empty string for the stored
                                ' date, today's date is written instead. IIf evaluates both
                                ' branches, so both conversions run either way.
                                sSQLUpd = sSQLUpd + " DateTaxDeducted='" & IIf(Convert.ToString(ConvertDateForSQL(dr("Date of Deduction"))) = "", (ConvertDateForSQL((Now).Date.ToShortDateString().ToString())), Convert.ToString(ConvertDateForSQL(dr("Date of Deduction")))) & "' , "
                                sSQLUpd = sSQLUpd + " DateAmountPaid='" & IIf(Convert.ToString(ConvertDateForSQL(dr("Date of Payment"))) = "", (ConvertDateForSQL((Now).Date.ToShortDateString().ToString())), Convert.ToString(ConvertDateForSQL(dr("Date of Payment")))) & "' , "
                                sSQLUpd = sSQLUpd + " TDSAmtUser=" & CDbl(IIf(dr("TDS").ToString() = "", 0, dr("TDS").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " SurchargeAmtUser=" & CDbl(IIf(dr("Surcharge").ToString() = "", 0, dr("Surcharge").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " ECAmtUser= " & CDbl(IIf(dr("Education Cess").ToString() = "", 0, dr("Education Cess").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " SHECAmtUser= " & CDbl(IIf(dr("SHEC").ToString() = "", 0, dr("SHEC").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " TotalAmtUser= " & CDbl(IIf(dr("TotalTaxDeducted").ToString() = "", 0, dr("TotalTaxDeducted").ToString())) & " , "
                                ' TotalAmtUser and TotalTaxDeductedorCollected both take the same
                                ' TotalTaxDeducted value.
                                sSQLUpd = sSQLUpd + " TotalTaxDeductedorCollected=" & CDbl(IIf(dr("TotalTaxDeducted").ToString() = "", 0, dr("TotalTaxDeducted").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " TotalTaxDeposited=" & CDbl(IIf(dr("TotalTaxDeposited").ToString() = "", 0, dr("TotalTaxDeposited").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " ReasonforNondeduction='" & Trim(dr("Reason for Lower").ToString()).Replace("'", "''") & "' , "
                                ' A Book Entry value whose text is True in any case becomes 1.
                                ' Anything else, including empty, becomes 0.
                                sSQLUpd = sSQLUpd + " BookEntry=" & CInt(IIf(dr("Book Entry").ToString().ToUpper() = "TRUE", 1, 0)) & " , "

                                sSQLUpd = sSQLUpd + " RecordFlag ='O' , "

                                ' A DBNull rate or deductee type is written as an unquoted SQL
                                ' NULL. Other values are concatenated without quotes, as numbers.
                                sSQLUpd = sSQLUpd + " TOrgRate =" & IIf(IsDBNull(dr("Rate")), "NULL", dr("Rate")) & " , "
                                sSQLUpd = sSQLUpd + " DDTypeT =" & IIf(IsDBNull(dr("DeducteeType")), "NULL", dr("DeducteeType")) & " , "
                                sSQLUpd = sSQLUpd + " DDNameT ='" & dr("Name").ToString().Replace("'", "''") & "' , "

                                ' A missing section code is written as an empty string, not as
                                ' NULL.
                                sSQLUpd = sSQLUpd + " SectionCode ='" & IIf(IsDBNull(dr("SectionCode")), "", dr("SectionCode").ToString().Replace("'", "''")) & "' , "

                                sSQLUpd = sSQLUpd + " DTAmtFlag = '' "

                                ' The revised row is matched by org, challan and transaction id
                                ' only, with no quarter or year filter.
                                sSQLUpd = sSQLUpd + " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" + gCurrentChallan.ToString().Replace("'", "''") + "' and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value).Replace("'", "''") & "' "

                                strupd.Add(sSQLUpd)

                                ' The base row gets only the flags, the deductee type and name,
                                ' and BulkUpdFlag 1. Its amounts and dates stay as they were read.
                                strUpd1 = "Update DeducteeTransactions2013 Set RecordFlag = 'O',DTAmtFlag ='' , "

                                strUpd1 = strUpd1 & " DDTypeT =" & IIf(IsDBNull(dr("DeducteeType")), "NULL", dr("DeducteeType")) & ", "
                                strUpd1 = strUpd1 & " DDNameT ='" & dr("Name").ToString().Replace("'", "''") & "' ,"

                                strUpd1 = strUpd1 & " BulkUpdFlag = 1 "

                                strUpd1 = strUpd1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                                strUpd1 = strUpd1 & " and Challanid='" & gCurrentChallan.ToString().Replace("'", "''") & "' "
                                strUpd1 = strUpd1 & " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value).Replace("'", "''") & "' "
                                strupd.Add(strUpd1)
                            ' Before 2013 the same revised update is built, minus SectionCode, and
                            ' the base flags go to DeducteeTransactions.
                            Case Else
                                sSQLUpd = "Update DeducteeTransactionsRevised Set "
                                sSQLUpd = sSQLUpd + " PaymentAmount=" & CDbl(IIf(dr("Amount Paid").ToString() = "", 0, dr("Amount Paid").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " DateTaxDeducted='" & IIf(Convert.ToString(ConvertDateForSQL(dr("Date of Deduction"))) = "", (ConvertDateForSQL((Now).Date.ToShortDateString().ToString())), Convert.ToString(ConvertDateForSQL(dr("Date of Deduction")))) & "' , "


                                sSQLUpd = sSQLUpd + " DateAmountPaid='" & IIf(Convert.ToString(ConvertDateForSQL(dr("Date of Payment"))) = "", (ConvertDateForSQL((Now).Date.ToShortDateString().ToString())), Convert.ToString(ConvertDateForSQL(dr("Date of Payment")))) & "' , "
                                sSQLUpd = sSQLUpd + " TDSAmtUser=" & CDbl(IIf(dr("TDS").ToString() = "", 0, dr("TDS").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " SurchargeAmtUser=" & CDbl(IIf(dr("Surcharge").ToString() = "", 0, dr("Surcharge").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " ECAmtUser= " & CDbl(IIf(dr("Education Cess").ToString() = "", 0, dr("Education Cess").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " SHECAmtUser= " & CDbl(IIf(dr("SHEC").ToString() = "", 0, dr("SHEC").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " TotalAmtUser= " & CDbl(IIf(dr("TotalTaxDeducted").ToString() = "", 0, dr("TotalTaxDeducted").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " TotalTaxDeductedorCollected=" & CDbl(IIf(dr("TotalTaxDeducted").ToString() = "", 0, dr("TotalTaxDeducted").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " TotalTaxDeposited=" & CDbl(IIf(dr("TotalTaxDeposited").ToString() = "", 0, dr("TotalTaxDeposited").ToString())) & " , "
                                sSQLUpd = sSQLUpd + " ReasonforNondeduction='" & Trim(dr("Reason for Lower").ToString()).Replace("'", "''") & "' , "
                                sSQLUpd = sSQLUpd + " BookEntry=" & CInt(IIf(dr("Book Entry").ToString().ToUpper() = "TRUE", 1, 0)) & " , "

                                sSQLUpd = sSQLUpd + " RecordFlag ='O' , "

                                sSQLUpd = sSQLUpd + " TOrgRate =" & IIf(IsDBNull(dr("Rate")), "NULL", dr("Rate")) & " , "
                                sSQLUpd = sSQLUpd + " DDTypeT =" & IIf(IsDBNull(dr("DeducteeType")), "NULL", dr("DeducteeType")) & " , "
                                sSQLUpd = sSQLUpd + " DDNameT ='" & dr("Name").ToString().Replace("'", "''") & "' , "
                                sSQLUpd = sSQLUpd + " DTAmtFlag = '' "

                                sSQLUpd = sSQLUpd + " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                                sSQLUpd = sSQLUpd + " and Challanid='" & gCurrentChallan.ToString().Replace("'", "''") & "' "
                                sSQLUpd = sSQLUpd + " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value).Replace("'", "''") & "' "

                                strupd.Add(sSQLUpd)

                                strUpd1 = "Update DeducteeTransactions Set RecordFlag = 'O',DTAmtFlag ='' , "

                                strUpd1 = strUpd1 & " DDTypeT =" & IIf(IsDBNull(dr("DeducteeType")), "NULL", dr("DeducteeType")) & ", "
                                strUpd1 = strUpd1 & " DDNameT ='" & dr("Name").ToString().Replace("'", "''") & "' ,"
                                strUpd1 = strUpd1 & " BulkUpdFlag = 1 "

                                strUpd1 = strUpd1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                                strUpd1 = strUpd1 & " and Challanid='" & gCurrentChallan.ToString().Replace("'", "''") & "' "
                                strUpd1 = strUpd1 & " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value).Replace("'", "''") & "' "
                                strupd.Add(strUpd1)
                        End Select


                        ' A deductee whose PanUpdateFlag is 'PU' has its DNameFlag cleared but
                        ' keeps its RecordFlag. PanUpdate sets 'PU' together with RecordFlag 'U',
                        ' so such a record stays 'U'. Every other record for this deductee is set
                        ' to 'O'. These revised-master statements filter on gCurrentQuarter, while
                        ' the read above used RevisedQtr.
                        sSQLDDUpdate = "Update DeducteeMasterRevised Set RecordFlag = 'O' ,DNameFlag = '' where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDeducteeId.ToString().Replace("'", "''") & "' and PanUpdateFlag<>'PU' And Quarter=" & gCurrentQuarter & " "
                        strupd.Add(sSQLDDUpdate)
                        sSQLDDUpdate = "Update DeducteeMasterRevised Set DNameFlag = '' where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDeducteeId.ToString().Replace("'", "''") & "' and PanUpdateFlag='PU' And Quarter=" & gCurrentQuarter & "  "

                        strupd.Add(sSQLDDUpdate)

                        ' The deductee master follows the same 'PU' split but has no quarter
                        ' filter. A deductee that appears on several ticked rows gets these four
                        ' statements queued once per row, each time with the same values.
                        sSQLDDUpdate = "Update DeducteeMaster Set RecordFlag = 'O', DNameFlag = '' where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDeducteeId.ToString().Replace("'", "''") & "'  and PanUpdateFlag<>'PU' "
                        strupd.Add(sSQLDDUpdate)
                        sSQLDDUpdate = "Update DeducteeMaster Set DNameFlag = '' where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDeducteeId.ToString().Replace("'", "''") & "' and PanUpdateFlag='PU' "
                        strupd.Add(sSQLDDUpdate)
                    Else

                    End If


                    Finally
                        dr.Close()
                    End Try

                End If
            End If

        Next


        ' The whole batch goes to ExecuteTransactionFast in a single call. On False no message is
        ' shown, nothing is refreshed, and the row ticks stay as they were.
        If ExecuteTransactionFast(strupd) = True Then

            ShowMessage("Data Revert Successfully...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            ' After a successful revert, Select All is unticked, the challan amounts and challan
            ' grid are reloaded with the current filter, and the first challan is selected. The
            ' deductee grid is then refilled for gCurrentChallan and the counts are updated.
            ChkSelectAll.Checked = False
            ShowChallanTransactionAmt()
            FillChallanGrid(GetFilterRecord())
            SelectChallan(0)
            FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
            sShowCountDeductee()

        End If

    End Sub

End Class
