' Option Compare Text makes VB string comparisons here case-insensitive. The code imports the 'DD'
' rows of an FVU spreadsheet into the deductee transaction tables, and their revised twins, for
' the current organisation, quarter and year. SetTransaction2Data runs a fixed sequence of queries
' through ExecuteExcQuery. It fills TempChallan with a key per DD row and cleans the sheet's
' numeric columns. It then asks MakeTranQuery for four INSERT…SELECT statements and finally writes
' the challan-to-transaction links. MakeTranQuery returns its SQL through the ByRef iSql argument,
' and every statement joins the sheet to TempChallan, so the steps must run in this order.
Option Compare Text
Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each of the ten steps adds 10 to pbr, 100 in all. Each step then calls Application.DoEvents
    ''' so the form can repaint between the queries.
    ''' </summary>
    Private Sub SetTransaction2Data(ByRef iOrgId As String)
        Dim iSql As String = ""

        ' TempChallan is emptied first, so its keys come only from this sheet.
        iSql = "Delete From " + ExcMyDb + ".[TempChallan]"
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        ' Stores Val(F1) of every DD row as cNo, the key the later queries join on.
        iSql = "INSERT INTO " + ExcMyDb + ".[TempChallan] ([cNo]) Select Val([F1]) From [" + ExcSheetName + "] AS iDD Where iDD.[F2] = 'DD'"
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        ' If gId's text starts with '{', MID(s, 2, LEN(s) - 2) drops its first and last
        ' characters; otherwise gId is copied unchanged.
        iSql = "UPDATE " + ExcMyDb + ".[TempChallan] SET iDid = IIF(MID(CSTR(gId), 1, 1) = '{', MID(CSTR(gId), 2, LEN(CSTR(gId)) - 2), gId)"
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        ' Empty cells become 0 and F28 becomes 1 only for 'Y', otherwise 0. The later VAL and CINT
        ' calls in MakeTranQuery rely on this cleaning.
        iSql = "UPDATE [" + ExcSheetName + "] SET [F22] = IIF([F22] Is Null, 0, Val([F22])), [F28] = IIF([F28] Is Null, 0, IIF(CSTR([F28]) = 'Y', 1, 0)), [F15] = IIF([F15] Is Null, 0, VAL([F15])), [F14] = IIF([F14]Is Null, 0, VAL([F14])), [F16] = IIF([F16] Is Null, 0, VAL([F16])), [F17] = IIF([F17] Is Null, 0, VAL([F17])), [F19] = IIF([F19] Is Null, 0, VAL([F19])), [F21] = IIF([F21] Is Null, 0, VAL([F21])), [F26] = IIF([F26] Is Null, 0, VAL([F26])) Where [F2] = 'DD'"
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        ' qType 1 covers rows whose F12 is 'NOT AVAILABLE', and qType 2 covers all other rows.
        ' Together the two calls split the DD rows between two deductee sources.
        Call MakeTranQuery("DeducteeTransactions", iSql, 1)
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        Call MakeTranQuery("DeducteeTransactions", iSql, 2)
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        Call MakeTranQuery("DeducteeTransactionsRevised", iSql, 1)
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        Call MakeTranQuery("DeducteeTransactionsRevised", iSql, 2)
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        ' Each DD row links to the challan whose sequence number equals F4 within this
        ' organisation, quarter and year.
        iSql = "INSERT INTO " + ExcMyDb + ".[ChallanTranSerial] ([ChallanSerial], [ChallanID], [TransactionID]) Select Val(iDD.[F4]), iTb3.Challanid, iTb2.iDid From [" + ExcSheetName + "] iDD, " + ExcMyDb + ".[TempChallan] As iTb2, " + ExcMyDb + ".[HeadEntryTaxDeposit] As iTb3 Where iDD.[F2] = 'DD' AND iTb2.[cNo] = Val(iDD.[F1]) AND iTb3.[FVu_ch_sequenceno] = Val(iDD.[F4]) AND iTb3.[OrgId] = '" + Replace(CurrOrgId, "'", "''") + "' AND iTb3.[ch_qtr] = " & Val(QuarterARR) & " AND iTb3.[FinYear] = " & sRFinyear
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()

        ' This repeats the link above against the revised challan table.
        iSql = "INSERT INTO " + ExcMyDb + ".[ChallanTranSerialRevised] ([ChallanSerial], [ChallanID], [TransactionID]) Select Val(iDD.[F4]), iTb3.Challanid, iTb2.iDid From [" + ExcSheetName + "] iDD, " + ExcMyDb + ".[TempChallan] As iTb2, " + ExcMyDb + ".[HeadEntryTaxDepositRevised] As iTb3 Where iDD.[F2] = 'DD' AND iTb2.[cNo] = Val(iDD.[F1]) AND iTb3.[FVu_ch_sequenceno] = Val(iDD.[F4]) AND iTb3.[OrgId] = '" + Replace(CurrOrgId, "'", "''") + "' AND iTb3.[ch_qtr] = " & Val(QuarterARR) & " AND iTb3.[FinYear] = " & sRFinyear
        Call ExecuteExcQuery(iSql)
        pbr.Value += 10
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' MakeTranQuery overwrites iSql with an INSERT…SELECT into TableName. Any TableName containing
    ''' "Revised" (in any case) makes it join the revised challan and deductee tables. qType 0
    ''' returns only the SELECT, with no INSERT and no deductee column.
    ''' </summary>
    Private Sub MakeTranQuery(ByVal TableName As String, ByRef iSql As String, Optional ByVal qType As Integer = 0)
        ' The SELECT built below fills these columns strictly by position, so a column added here
        ' needs a matching expression in the same place.
        iSql = "INSERT INTO " + ExcMyDb + ".[" + TableName + "] ([Orgid], [transactionID], [ChallanId], [DeducteeID], [SectionCode], [Finyear], [PaymentAmount], [DateTaxDeducted], [DateAmountPaid], [Bookentry], [SurchargeCheck], [TDSRateUser], [SurchargeRateUser], [ECRateUser], [SHECRateUser], [TDSAmtUser], [SurchargeAmtUser], [ECAmtUser], [SHECAmtUser], [TotalAmtUser], [FormCode], [TotalTaxDeductedorCollected], [TotalTaxdeposited], [ReasonforNonDeduction], [TotalValueofPurchase], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn], [Reliefreturn], [Annuxre], [DD_Fvu_lineno], [DD_FVU_ch_sequenceno], [DD_FVU_dd_sequenceno], [DD_fvu_returnver], [RecordFlag], [TOrgRate], [DDTypeT], [DDNameT], [PanCountUpdate]) "

        Select Case qType
            Case 0
                iSql = ""
            Case Else
        End Select
        iSql = iSql + "Select '" + Replace(CurrOrgId, "'", "''") + "', "
        iSql = iSql + "iTb2.iDid, "
        iSql = iSql + "iTb3.Challanid, "
        ' Any qType other than 1 or 2 adds no DeducteeID expression, which leaves the SELECT one
        ' column short of this list.
        Select Case qType

            Case 1
                iSql = iSql + "iTb4.iDcode, "
            Case 2
                iSql = iSql + "iTb5.DeducteeId, "
        End Select
        iSql = iSql + "iTb3.SectionCode, "
        iSql = iSql + CStr(sRFinyear) + ", "
        iSql = iSql + "Val(iDD.[F22]), "
        ' F23 and F24 hold day, month and year at positions 1–2, 3–4 and 5–8. They are rearranged
        ' to year/month/day for Cdate. DateTaxDeducted takes F24 and falls back to F23 when F24 is
        ' empty.
        iSql = iSql + "IIF(iDD.[F24] Is Null, Format(Cdate(Mid(iDD.[F23], 5, 4) + '/' + Mid(iDD.[F23], 3, 2) + '/' + Mid(iDD.[F23], 1, 2)), 'dd/MM/yyyy'), Format(Cdate(Mid(iDD.[F24], 5, 4) + '/' + Mid(iDD.[F24], 3, 2) + '/' + Mid(iDD.[F24], 1, 2)), 'dd/MM/yyyy')), "
        iSql = iSql + "Format(Cdate(Mid(iDD.[F23], 5, 4) + '/' + Mid(iDD.[F23], 3, 2) + '/' + Mid(iDD.[F23], 1, 2)), 'dd/MM/yyyy'), "
        ' Bookentry gets the 0 or 1 that SetTransaction2Data wrote into F28.
        iSql = iSql + "CINT(iDD.[F28]), "
        ' Below 2005 the surcharge flag is 0. For 2007 and 2008 it is set by any F15 above 0.
        ' Otherwise 92A and 92B give 0, and 195 gives 1 only when F15 exceeds 1000000.
        iSql = iSql + "IIF(" + CStr(sRFinyear) + " >= 2005, IIF(" + CStr(sRFinyear) + " = 2007 OR " + CStr(sRFinyear) + " = 2008, IIF(VAL(iDD.[F15]) > 0, 1, 0), IIF(CSTR(iTb3.SectionCode) = '92A' OR CSTR(iTb3.SectionCode) = '92B', 0, IIF(CSTR(iTb3.SectionCode) = '195', IIF(VAL(iDD.[F15]) > 1000000, 1, 0) , 0))), 0), "
        ' Form 24Q stores zero rates.
        If SFormCode.Trim.ToUpper = "24Q".ToUpper Then
            iSql = iSql + "0, "
            iSql = iSql + "0, "
            iSql = iSql + "0, "
        Else
            ' Other forms derive each rate as amount × 100 / F22. For example, F14 = 100 and F22 =
            ' 1000 give 10. The F22 < 1 guard yields 0 instead of dividing by zero.
            iSql = iSql + "IIF(VAL(iDD.[F22]) < 1, 0, (VAL(iDD.[F14]) * 100) / VAL(iDD.[F22])), "
            iSql = iSql + "IIF(VAL(iDD.[F22]) < 1, 0, (VAL(iDD.[F15]) * 100) / VAL(iDD.[F22])), "
            iSql = iSql + "IIF(VAL(iDD.[F22]) < 1, 0, (VAL(iDD.[F16]) * 100) / VAL(iDD.[F22])), "
        End If

        iSql = iSql + "0, "
        iSql = iSql + "VAL(iDD.[F14]), "
        iSql = iSql + "VAL(iDD.[F15]), "
        iSql = iSql + "VAL(iDD.[F16]), "
        iSql = iSql + "0, "
        iSql = iSql + "VAL(iDD.[F17]), "
        iSql = iSql + "'" + Replace(SFormCode, "'", "''") + "', "
        iSql = iSql + "VAL(iDD.[F17]), "
        iSql = iSql + "VAL(iDD.[F19]), "
        iSql = iSql + "iDD.[F30], "
        iSql = iSql + "VAL(iDD.[F21]), "
        iSql = iSql + "'" + Replace(My.Settings.gCurrentUserID, "'", "''") + "', "
        iSql = iSql + "#" + CStr(Format(Now, "yyyy/MM/dd HH:mm:ss")) + "#, "
        iSql = iSql + "'" + Replace(My.Settings.gCurrentUserID, "'", "''") + "', "
        iSql = iSql + "#" + CStr(Format(Now, "yyyy/MM/dd HH:mm:ss")) + "#, "
        ' Reliefreturn receives F1 as text, while DD_Fvu_lineno below receives its numeric value.
        iSql = iSql + "iDD.[F1], "
        iSql = iSql + "iDD.[F33], "
        iSql = iSql + "VAL(iDD.[F1]), "
        iSql = iSql + "VAL(iDD.[F4]), "
        iSql = iSql + "VAL(iDD.[F5]), "
        iSql = iSql + "0, "
        iSql = iSql + "'O', "
        iSql = iSql + "VAL(iDD.[F26]), "
        iSql = iSql + "" + CStr(EmpType) + ", "
        iSql = iSql + "iDD.[F13], "
        iSql = iSql + "CINT(iDD.[F32]) "

        Select Case qType
            Case 0
                ' qType 0 matches TempChallan on Val(F1), but cases 1 and 2 compare cNo to F1
                ' directly. The challan is chosen by F4 as its sequence number within this
                ' organisation, quarter and year.
                iSql = iSql + "From [" + ExcSheetName + "] AS iDD, " + ExcMyDb + ".[TempChallan] As iTb2, " + ExcMyDb + ".[HeadEntryTaxDeposit" & IIf(TableName.Trim.ToUpper.Contains("Revised".ToUpper), "Revised", "") & "] As iTb3 Where iDD.[F2] = 'DD' AND iTb2.[cNo] = Val(iDD.[F1]) AND iTb3.[FVu_ch_sequenceno] = Val(iDD.[F4]) AND iTb3.[OrgId] = '" & Replace(CurrOrgId, "'", "''") & "' AND iTb3.[ch_qtr] = " & Val(QuarterARR) & " AND iTb3.[FinYear] = " & sRFinyear & " Order By iDD.[F1]"
            Case 1
                ' Rows without a reference number find their deductee in TempDeducteeMaster by
                ' name F13 and PAN F10.
                iSql = iSql + "From [" + ExcSheetName + "] AS iDD, " + ExcMyDb + ".[TempChallan] As iTb2, " + ExcMyDb + ".[HeadEntryTaxDeposit" & IIf(TableName.Trim.ToUpper.Contains("Revised".ToUpper), "Revised", "") & "] As iTb3, " & ExcMyDb & ".[TempDeducteeMaster] As iTb4 Where iDD.[F2] = 'DD' AND iDD.[F12] = 'NOT AVAILABLE' AND iTb2.[cNo] = iDD.[F1] AND iTb3.[FVu_ch_sequenceno] = Val(iDD.[F4]) AND iTb3.[OrgId] = '" & Replace(CurrOrgId, "'", "''") & "' AND iTb3.[ch_qtr] = " & Val(QuarterARR) & " AND iTb3.[FinYear] = " & sRFinyear & " AND iTb4.FirstName = iDD.[F13] AND iTb4.PAN = iDD.[F10] Order By iDD.[F1]"
            Case 2
                ' PanRefNumber is whatever follows the first LEN(F10) + LEN(F13) characters of
                ' F12. For example, with a 10-character F10, a 5-character F13 and a 20-character
                ' F12, it is MID(F12, 16, 5).
                iSql = iSql + "From [" + ExcSheetName + "] AS iDD, " + ExcMyDb + ".[TempChallan] As iTb2, " + ExcMyDb + ".[HeadEntryTaxDeposit" & IIf(TableName.Trim.ToUpper.Contains("Revised".ToUpper), "Revised", "") & "] As iTb3, " & ExcMyDb & ".[DeducteeMaster" & IIf(TableName.Trim.ToUpper.Contains("Revised".ToUpper), "Revised", "") & "] As iTb5 Where iDD.[F2] = 'DD' AND iDD.[F12] <> 'NOT AVAILABLE' AND iTb2.[cNo] = iDD.[F1] AND iTb3.[FVu_ch_sequenceno] = Val(iDD.[F4]) AND iTb3.[OrgId] = '" & Replace(CurrOrgId, "'", "''") & "' AND iTb3.[ch_qtr] = " & Val(QuarterARR) & " AND iTb3.[FinYear] = " & sRFinyear & " AND iTb5.FirstName = iDD.[F13] AND iTb5.PAN = iDD.[F10] AND iTb5.PanRefNumber = MID(iDD.[F12], (LEN(CSTR(iDD.[F10])) + LEN(CSTR(iDD.[F13]))) + 1, LEN(CSTR(iDD.[F12])) - (LEN(CSTR(iDD.[F10])) + LEN(CSTR(iDD.[F13])))) AND iTb5.OrgId = '" & Replace(CurrOrgId, "'", "''") & "' Order By iDD.[F1]"
        End Select
    End Sub
End Class
