' Loads the challan and deductee grids of the filing form for the current organisation, financial
' year, return form and quarter, then shows the right tabs. loaddetail resolves the form name and
' clears the result and warning views. It then queries the challan rows and the deductee
' transaction rows, choosing 2013-and-later or older tables by financial year. Deductee rows are
' split into pageSize-row tables that BindingSource1 pages through. The quarter combo box and the
' position-changed handler re-enter this flow through the shared qtr, tables and pageSize state.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls
Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

#Region "Method"
    Friend Sub loaddetail()
        Try
            ' From financial year 2026 on, four numeric form codes are turned into the form names
            ' stored in the data. Any other code, or an earlier year, keeps gCurrentFormCode as it
            ' is. For example, year 2026 with code "140" queries formcode '26Q'.
            finyear = gCurrentFinyear
            sreturnform = gCurrentFormCode
            If gCurrentFinyear >= 2026 Then
                Select Case gCurrentFormCode
                    Case "138"
                        sreturnform = "24Q"
                    Case "140"
                        sreturnform = "26Q"
                    Case "144"
                        sreturnform = "27Q"
                    Case "143"
                        sreturnform = "27EQ"
                End Select
            End If
            LblValidIndicator.Text = ""
            Dim sSql As String
            Dim Condition As String
            Dim ConditionAnx2 As String
            Dim DTTable As DataTable
            Dim dtReturnTable As DataTable
            Dim dr As DataRow
            ' With no organisation selected, the method returns before any grid, tab or button
            ' state is touched. Only the validity label has been cleared.
            If Orgid = "" Then
                Exit Sub
            End If
            ' Single quotes are doubled so that a value containing an apostrophe stays inside the
            ' quoted SQL literal it is concatenated into.
            Dim sqlOrgid As String = Replace(Orgid, "'", "''")
            Dim sqlFormCode As String = Replace(sreturnform, "'", "''")
            ' Blanking both browsers and removing the result, warning and review tabs stops output
            ' from a previous load showing against the newly loaded data.
            WebBrowser1.Navigate("")
            WBWarning.Navigate("")
            If TabControl1.Pages.Contains(TabPage1) Then
                TabControl1.Pages.Remove(TabPage1)
            End If
            If TabControl1.Pages.Contains(TbPageWarning) Then
                TabControl1.Pages.Remove(TbPageWarning)
            End If

            If TabControl1.Pages.Contains(TbPageReview) Then
                TabControl1.Pages.Remove(TbPageReview)
            End If
            TstrPrintWarningPage.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False

            Condition = ""
            ConditionAnx2 = ""
            ' From 2013 on, challans come from HeadEntryTaxDeposit2013 and the cheque column is
            ' returned as an empty string. Earlier years read HeadEntryTaxDeposit and its CHEQUEnO
            ' column.
            If finyear >= 2013 Then
                sSql = "select  src.[SerialNumber] as [Serial No],HET.challanid," _
    & " HET.[SectionCode],HET.INCOMETAX AS [TDS(Income Tax)],HET.Surcharge," _
    & " HET.EducationCess+HET.SHEC AS [Education Cess and SHEC], " _
    & " HET.[Interest],HET.[Others],HET.TOTALAMOUNT AS [Total Tax Deposited],'' AS [Cheque DD No if any]," _
    & " HET.BSRCODE AS [BSR Code], " _
    & " HET.DATEDEPOSIT AS [Date on which tax deposited],HET.cHALLANnO AS [Transfer voucher challan serial No]," _
    & " HET.BookEntry AS [Whether TDS Deducted at the time of passing book entry],HET.challan_status_indic " _
    & " from ChallanSerial src" _
   & " inner JOIN HeadEntryTaxDeposit2013 HET ON SRC.ChallnID = HET.Challanid "
                sSql = sSql & " where HET.Orgid='" & sqlOrgid & "' and HET.Finyear=" & finyear & " and het.formcode='" & sqlFormCode & "' "
            Else
                sSql = "select  src.[SerialNumber] as [Serial No],HET.challanid," _
    & " HET.[SectionCode],HET.INCOMETAX AS [TDS(Income Tax)],HET.Surcharge," _
    & " HET.EducationCess+HET.SHEC AS [Education Cess and SHEC], " _
    & " HET.[Interest],HET.[Others],HET.TOTALAMOUNT AS [Total Tax Deposited],HET.CHEQUEnO AS [Cheque DD No if any]," _
    & " HET.BSRCODE AS [BSR Code], " _
    & " HET.DATEDEPOSIT AS [Date on which tax deposited],HET.cHALLANnO AS [Transfer voucher challan serial No]," _
    & " HET.BookEntry AS [Whether TDS Deducted at the time of passing book entry],HET.challan_status_indic " _
    & " from ChallanSerial src" _
   & " inner JOIN HeadEntryTaxDeposit HET ON SRC.ChallnID = HET.Challanid "
                sSql = sSql & " where HET.Orgid='" & sqlOrgid & "' and HET.Finyear=" & finyear & " and het.formcode='" & sqlFormCode & "' "

            End If
            ' qtr is the zero-based quarter index. Each case adds that quarter's three
            ' ChallanMonth values, for example "2" gives 7,8,9. Any other value adds no month
            ' filter.
            Select Case qtr
                Case "0"   'First quarter
                    Condition = Condition & " and HET.ChallanMonth in (1,2,3)"
                    ConditionAnx2 = ConditionAnx2 & " and a.Month in (1,2,3)"
                Case "1"
                    Condition = Condition & " and HET.ChallanMonth in (4,5,6)"
                    ConditionAnx2 = ConditionAnx2 & " and a.Month in (4,5,6)"
                Case "2"
                    Condition = Condition & " and HET.challanMonth in (7,8,9)"
                    ConditionAnx2 = ConditionAnx2 & " and a.Month in (7,8,9)"
                Case "3"
                    Condition = Condition & " and HET.ChallanMonth in (10,11,12)"
                    ConditionAnx2 = ConditionAnx2 & " and a.Month in (10,11,12)"
            End Select
            ' Turns the zero-based index into the one-based quarter number used by the queries and
            ' the quarter label. For example, qtr "0" becomes Quarter 1.
            gCurrentQuarter = CInt(qtr) + 1
            FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
            ' Years from 2013 filter challans by the stored Ch_Qtr column, so Condition is not
            ' appended in this branch. Older years filter by the ChallanMonth list.
            If finyear >= 2013 Then
                sSql = sSql & " and Het.Ch_Qtr=" & gCurrentQuarter & " Order BY src.[SerialNumber] "

            Else
                sSql = sSql & Condition & " Order BY src.[SerialNumber] "
            End If

            dtReturnTable = ReturnDT(sSql)

            ' Insert on DataTable Header
            dr = dtReturnTable.NewRow
            Try
                dr.ItemArray = SetChallanRowHeader(dr)
            Catch ex As Exception
            End Try
            dtReturnTable.Rows.InsertAt(dr, 0)
            ' Insert on DatTable Header
            dtReturnTable.AcceptChanges()
            ' DtChallan keeps a copy taken after the header row was inserted, so it matches what
            ' the grid shows.
            DtChallan = New DataTable
            DtChallan = dtReturnTable.Copy
            DataGridViewChallan.DataSource = Nothing
            Me.DataGridViewChallan.DataSource = dtReturnTable
            DataGridViewChallan.Columns("challanid").IsVisible = False
            ' Section code is shown only for years before 2013. In later years the column is
            ' hidden.
            If finyear >= 2013 Then
                DataGridViewChallan.Columns("SectionCode").HeaderText = "Section Code"
                DataGridViewChallan.Columns("SectionCode").IsVisible = False
            Else
                DataGridViewChallan.Columns("SectionCode").HeaderText = "Section Code"
                DataGridViewChallan.Columns("SectionCode").IsVisible = True
            End If
            DataGridViewChallan.BestFitColumns(BestFitColumnMode.AllCells)
            Me.DataGridViewDeductee.Refresh()
            ' The deductee count is taken first. Above 50000 joined rows, only the first 100 are
            ' loaded by a direct query. Otherwise GetTransactionsData supplies the rows.
            If finyear >= 2013 Then
                Dim iCnt As Integer
                iCnt = CInt(GetScalarValue("SELECT COUNT(*) FROM (HEADENTRYTAXDEPOSIT2013 HET inner join " & _
            "DeducteeTransactions2013 HNT on HET.Challanid=HNT.challanid ) " & _
            "inner join DeducteeMaster RM on HNT.DeducteeId = Rm.DeducteeId  where HET.Orgid ='" & sqlOrgid & "' and HET.Finyear=" & _
                                         finyear & " and HET.Ch_qtr =" & gCurrentQuarter & " " & _
                                        " and HET.formcode='" & sqlFormCode & "'"))
                If iCnt > 50000 Then
                    sSql = " SELECT TOP 100 HET.CHSrno as [ChallanNo],0 as [Serial No],Het.Challanid, " & _
                   " HNT.TransactionId,RM.DeducteeCode  as [Deductee Code], " & _
                   " RM.PAN,RM.fIRSTname as [Name of the Deductee],Rm.FlatNO as [Address1], " & _
                             " Rm.Premises as [Address2],Rm.Road as [Address3],Rm.Area as [Address4], " & _
                               " Rm.City as [Address5],Rm.State as State,Rm.Pincode, " & _
                   " HNT.DateAmountPaid as [Date of Payment/Credit], " & _
                   " HNT.PaymentAmount as [Amount Paid/Credited] , " & _
                   " isnull(HNT.TdsAmtUser,0) as [TDS(Income Tax)], " & _
                   " isnull(HNT.SurchargeAmtUser,0) as SurchargeAmtUser , " & _
                    " isnull(HNT.ECAmtUser,0)+isnull(HNT.SHECAmtUser,0) as [Education Cess and SHEC], " & _
                   " isnull(HNT.TotalTaxDeductedorCollected,0) as [Total Tax Deducted], " & _
                   " isnull(HNT.TotalTaxDeductedorCollected,0) as [Total Tax Deposited], " & _
                   " HNT.DateTaxDeducted as [Date of Deduction],"
                    ' Section 94I and 94J rows get a derived section code from Option1. For 94I,
                    ' Option1 '6' gives '4IA' and anything else gives '4IB'. For 94J, '3' gives
                    ' '4JA' and anything else gives '4JB'. Other sections get NULL.
                    sSql = sSql & " HNT.ReasonforNonDeduction as [Reason for nondeduction/lower deduction] , " & _
     " CASE WHEN (HNT.SectionCode ='94I' AND HNT.Option1='6') THEN '4IA' WHEN HNT.SectionCode ='94I' AND HNT.Option1<>'6' THEN '4IB' WHEN (HNT.SectionCode ='94J' AND HNT.Option1='3') THEN '4JA' WHEN (HNT.SectionCode ='94J' AND HNT.Option1<>'3') THEN '4JB' END as [Section Code],HET.challan_status_indic " & _
     " FROM (HEADENTRYTAXDEPOSIT2013  HET " & _
     " inner join DeducteeTransactions2013 HNT on HET.Challanid=HNT.challanid) " & _
    " inner join DeducteeMaster RM on HNT.DeducteeId = Rm.DeducteeId " & _
    " where HNT.Orgid ='" & sqlOrgid & "' and HNT.Finyear=" & finyear & " "
                    sSql = sSql & " and HNT.DDqtr =" & gCurrentQuarter & "  and HNT.formcode='" & sqlFormCode & "'"
                    sSql = sSql & " Order by HET.Rowno,hnt.Reliefreturn"
                    DTTable = ReturnDT(sSql)
                Else
                    DTTable = GetTransactionsData(Orgid, gCurrentQuarter, finyear, sreturnform, 1)
                End If
            Else
                sSql = " SELECT HET.ChallanNo as [ChallanNo],0 as [Serial No],Het.Challanid, " & _
           " HNT.TransactionId, RM.DeducteeCode  as [Deductee Code], " & _
           " RM.PAN,RM.fIRSTname as [Name of the Deductee], Rm.FlatNO as [Address1], " & _
                                " Rm.Premises as [Address2],Rm.Road as [Address3],Rm.Area as [Address4], " & _
                     " Rm.City as [Address5],Rm.State as State,Rm.Pincode, " & _
           " HNT.DateAmountPaid as [Date of Payment/Credit], " & _
           " HNT.PaymentAmount as [Amount Paid/Credited] , " & _
           " isnull(HNT.TdsAmtUser,0) + isnull(HNT.TdsAmtUserLessPres,0) as [TDS(Income Tax)],"
                sSql = sSql & " isnull(HNT.SurchargeAmtUser,0) as SurchargeAmtUser , " & _
                     " isnull(HNT.ECAmtUser,0)+isnull(HNT.SHECAmtUser,0) as [Education Cess and SHEC], " & _
                      " isnull(HNT.TotalTaxDeductedorCollected,0) as [Total Tax Deducted], " & _
           " isnull(HNT.TotalTaxDeductedorCollected,0) as [Total Tax Deposited], " & _
           " HNT.DateTaxDeducted as [Date of Deduction], " & _
            " HNT.ReasonforNonDeduction as [Reason for nondeduction/lower deduction],HET.challan_status_indic " & _
           " FROM ( HEADENTRYTAXDEPOSIT  HET " & _
           " inner join DeducteeTransactions HNT on HET.Challanid=HNT.challanid ) " & _
    " inner join DeducteeMaster RM on  HNT.DeducteeId = Rm.DeducteeId " & _
           " where  HNT.Orgid ='" & sqlOrgid & "' and HNT.Finyear=" & finyear & " "
                ' The quarter's months are computed from qtr. For example, qtr 1 gives (6,5,4) and
                ' qtr 3 gives (12,11,10). Condition then appends the same month set once more.
                sSql = sSql & " and HET.ChallanMonth in (" & (qtr + 1) * 3 & "," & ((qtr + 1) * 3 - 1) & "," & ((qtr + 1) * 3 - 2) & ") "
                sSql = sSql & " and HNT.formcode='" & sqlFormCode & "'"

                sSql = sSql & Condition & " Order by HET.Rowno,hnt.Reliefreturn"
                DTTable = ReturnDT(sSql)
            End If

            ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.FindStringExact(pageSize)
            Me.BindingSource1.DataSource = Nothing

            Me.tables.Clear()

            Me.BindingNavigator1.Visible = True
            Dim table As DataTable = Nothing


            Dim count As Integer = 1

            tables.Clear()

            ' Splits the rows into pages. A new empty clone is started whenever count is 1, and
            ' Increment returns the new count. For example, with pageSize 3, rows 1 to 3 fill the
            ' first table, count reaches 4, exceeds 3 and resets to 1. With no rows, tables stays
            ' empty.
            For Each row As DataRow In DTTable.Rows
                If (count = 1) Then
                    table = DTTable.Clone
                    tables.Add(table)
                End If

                table.Rows.Add(row.ItemArray)
                If (pageSize < Threading.Interlocked.Increment(count)) Then
                    count = 1
                End If
            Next

            ' The navigator's positions map one-to-one onto the page tables.
            ' BindingSource1_PositionChanged uses the position as an index into tables.
            Me.BindingNavigator1.BindingSource = BindingSource1
            Me.BindingSource1.DataSource = tables

            ' A blank row is added at index 0 only after paging, so the page tables never contain
            ' it. DtAnx keeps a copy that includes it.
            dr = DTTable.NewRow
            DTTable.Rows.InsertAt(dr, 0)
            ' Insert on DatTable Header
            DtAnx = New DataTable
            DtAnx = DTTable.Copy
            DTTable = GENERATEAUTONUMBER(DTTable)
            Me.DataGridViewDeductee.DataSource = DTTable
            ' The blank first row's Pincode is forced to DBNull.
            Me.DataGridViewDeductee.Rows(0).Cells("Pincode").Value = DBNull.Value


            DataGridViewDeductee.Columns("Challanid").IsVisible = False
            DataGridViewDeductee.Columns("TransactionId").IsVisible = False
            DataGridViewDeductee.Columns("State").IsVisible = False

            DataGridViewDeductee.Columns("ChallanNo").HeaderText = "Challan No"
            DataGridViewDeductee.Columns("SurchargeAmtUser").HeaderText = "Surcharge"
            Me.DataGridViewDeductee.Refresh()

            ' The annexure tab is inserted at position 2 only for form 24Q in quarter 4. Every
            ' other form and quarter has it removed.
            If sreturnform = "24Q" And gCurrentQuarter = 4 Then
                If Not TabControl1.Pages.Contains(TPANX2) Then
                    TabControl1.Pages.Insert(2, TPANX2)
                End If
            Else
                If TabControl1.Pages.Contains(TPANX2) Then
                    TabControl1.Pages.Remove(TPANX2)
                End If
            End If

            If gCurrentQuarter = 4 And sreturnform = "24Q" Then
                ' UpSalaryWholeTax runs at most once per user settings file. The flag is saved
                ' straight away, so later quarter-4 loads skip it and go straight to
                ' loadAnnexure2.
                If Not My.Settings.iUpFlag Then
                    UpSalaryWholeTax(Orgid, finyear, "")
                    My.Settings.iUpFlag = True
                    My.Settings.Save()
                End If
                Call loadAnnexure2()
            End If
            ' Ends on the deductee tab. DoEvents lets the grids and tabs repaint before control
            ' returns.
            TabControl1.SelectedPage = TabPage2
            Application.DoEvents()
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try

    End Sub
#End Region

#Region "Report Page ConTrol"

    ''' <summary>
    ''' Shows the page table at the navigator's current position in the deductee grid. Failures,
    ''' such as a position with no matching table, are ignored and the grid is left as it was.
    ''' </summary>
    Private Sub BindingSource1_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingSource1.PositionChanged
        Dim ds As New DataSet()
        Try
            Me.DataGridViewDeductee.DataSource = tables(BindingSource1.Position)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves settings and reloads all data, so a changed page size is applied through a full
    ''' reload.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        My.Settings.Save()
        loaddetail()
    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxQuarter.SelectedIndexChanged
        ' Reloading happens only when the selected quarter differs from qtr. Re-selecting the same
        ' quarter does not requery.
        If Not qtr = ToolStripComboBoxQuarter.SelectedIndex Then
            qtr = ToolStripComboBoxQuarter.SelectedIndex
            loaddetail()
            If TabControl1.Pages.Contains(TabPage2) Then
                TabControl1.SelectedPage = TabPage2
            End If
        End If

        ' Closes the drop-down popup if it is still open after the selection change.
        If Me.ToolStripComboBoxQuarter.IsPopupVisible Then
            Dim p As RadEditorPopupControlBase = Me.ToolStripComboBoxQuarter.Popup
            p.ClosePopup(RadPopupCloseReason.CloseCalled)
        End If
    End Sub
#End Region

End Class
