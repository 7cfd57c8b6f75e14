' Populates the section-wise transaction entry form and, for form 24Q, refills the prescribed-rate
' tax fields from a salary calculation. Fillform sets both date pickers' ranges from the financial
' year and loads the section, remittance-nature and country lists. When gCurrentTransaction is
' non-empty it then loads that transaction through FetchDataToEdit and the challan lookup;
' otherwise the form is left blank for a new entry. Both methods share form fields such as FinY,
' formcode, NewEditCheck and ObjTransaction, and GetEmployeeData acts only once NewEditCheck is 2
' and FinY is non-zero. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports System.IO.Compression
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the whole setup in a fixed order: it loads the lists, then picks the challan, then
    ''' restores the transaction, and only then copies values from ObjTransaction. Later steps read
    ''' the controls filled by earlier ones.
    ''' </summary>
    Private Sub Fillform()
        Try

            ' Save-and-next stays enabled only when the current deductee row is not the last one.
            ' With 5 rows, index 3 enables it and index 4 leaves it disabled. Any exception, such
            ' as having no current row, is swallowed and the button stays disabled.
            tlsBtnSaveNext.Enabled = False
            If FrmTransactionParameter.Dgv_Deductee.Rows.Count > 0 Then
                If FrmTransactionParameter.Dgv_Deductee.CurrentRow.Index < FrmTransactionParameter.Dgv_Deductee.Rows.Count - 1 Then
                    tlsBtnSaveNext.Enabled = True
                Else
                    tlsBtnSaveNext.Enabled = False


                End If
            End If
        Catch ww As Exception

        End Try
        BlankControlAfterSave()
        FinY = gCurrentFinyear
        RightClickDisable()
        Try
            TextChangeFormWise()


            ' A date picker throws if MinDate is set above its current MaxDate, or MaxDate below
            ' its MinDate. Each branch therefore tries one order, and the catch retries in the
            ' other order. With FinY 2024 the allowed range becomes 1 April 2024 to 31 March 9998.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try
                    DateTimePicker1.MinDate = CDate("1-4-" & FinY)
                    DateTimePicker1.MaxDate = CDate("31-3-9998")
                Catch ex As Exception
                    DateTimePicker1.MaxDate = CDate("31-3-99" & "98")
                    DateTimePicker1.MinDate = CDate("1-4-" & FinY)
                End Try
            Else
                Try
                    DateTimePicker1.MaxDate = CDate("31-3-9998")
                    DateTimePicker1.MinDate = CDate("1-4-" & FinY)
                Catch ex As Exception
                    DateTimePicker1.MinDate = CDate("1-4-" & FinY)
                    DateTimePicker1.MaxDate = CDate("31-3-9998")
                End Try

            End If
        Catch ex As Exception
            ' If both orders fail, the outer catch only logs the failure, and the form carries on
            ' loading with the picker's previous range.
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try
                    DateTimePicker2.MinDate = CDate("1-4-" & FinY)
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
                Catch ex As Exception
                    DateTimePicker2.MaxDate = CDate("31-3-99" & "98")
                    DateTimePicker2.MinDate = CDate("1-4-" & FinY)
                End Try
            Else
                Try
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
                    DateTimePicker2.MinDate = CDate("1-4-" & FinY)
                Catch ex As Exception
                    DateTimePicker2.MinDate = CDate("1-4-" & FinY)
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
                End Try

            End If
        Catch ex1 As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
            Clslogger.LogInfo(ex1.StackTrace)
        End Try

        Try
            ' From financial year 2023, the regime checkbox is relabelled for 27Q (deductee) or
            ' 27EQ (collectee). Other form codes keep its existing text.
            If gCurrentFinyear >= 2023 Then
                If gCurrentFormCode = "27Q" Then
                    IsNewRegime27Q.Text = "719B  Whether deductee opting out of taxation regime"
                    ToolTip1.SetToolTip(Me.IsNewRegime27Q, "Whether deductee opting out of taxation regime u/s 115BAC(1A)? (Y/N)")
                End If
                If gCurrentFormCode = "27EQ" Then
                    IsNewRegime27Q.Text = "667B  Whether collectee opting out of taxation regime"
                    ToolTip1.SetToolTip(Me.IsNewRegime27Q, "Whether collectee opting out of taxation regime u/s 115BAC(1A)?")
                End If

            End If
            'Tool tip
            ToolTip1.SetToolTip(Me.TxtPaymentAmt, "Please Enter the Payment Amount")
            ToolTip1.SetToolTip(Me.txtOtherDescPayment, "Please Enter the Description of Payment")
            ToolTip1.SetToolTip(Me.TxtTotalValueofPurchase, "Please Enter the total value of Purchase")
            ToolTip1.SetToolTip(Me.TxtTDSPres, "Please Enter the TDS Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TxtSurPres, "Please Enter the Surcharge Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TxtECessPres, "Please Enter the Ecess Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TextBox12, "Total Tax Deducted or Collected at Prescribe Rate")
            ToolTip1.SetToolTip(Me.TextBox5, "Total Tax Deducted or Collected at source")
            ToolTip1.SetToolTip(Me.TextBox6, "Total Tax Deucted")

            ToolTip1.SetToolTip(Me.CboDeDeducteeName, "Please Select the Deductee Name")
            ToolTip1.SetToolTip(Me.CboDeducteeCode, "Please Select the Deductee Code")

            ToolTip1.SetToolTip(Me.cmbOtherSectionCode, "Select the Section of Payment")
            ToolTip1.SetToolTip(Me.DateTimePicker1, "Select the Date of Payment/Credit")
            ToolTip1.SetToolTip(Me.DateTimePicker2, "Select the Date of Deduction")

            ToolTip1.OwnerDraw = False
            SetDTPickerMINMaxValue()

            Dim strQry As String = String.Empty

            ' strQry is built only for the log line. The label query is rebuilt with the same
            ' arguments, and its scalar result is shown as the organisation name.
            strQry = ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10)
            Clslogger.LogInfo("Query is" & vbCrLf & strQry)
            FrmTabMaster.LblOrgDetails.Text = "Organization : " & ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10))


            FinY = gCurrentFinyear
            formcode = gCurrentFormCode
            Dim FormHeightHasMenu As Integer = IIf(FrmTabMaster.MenuStrip.Visible, FrmTabMaster.MenuStrip.Height, 0)
            ' FillSection fills the section list for this form and year. The removals below then
            ' prune entries by year and form code before a default is chosen.
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear, 0)

            Dim SearchItem As Object

            ' From 2025, items whose text is exactly "D" or "R" are removed if present. A missing
            ' item is simply skipped.
            If gCurrentFinyear >= 2025 Then
                SearchItem = cmbOtherSectionCode.FindItemExact("D", False)
                If Not IsNothing(SearchItem) Then
                    cmbOtherSectionCode.Items.Remove(SearchItem)
                End If
                SearchItem = cmbOtherSectionCode.FindItemExact("R", False)
                If Not IsNothing(SearchItem) Then
                    cmbOtherSectionCode.Items.Remove(SearchItem)
                End If
            End If
            ' Each 194LBA removal runs only when the first listed item is present in the list, and
            ' only for the matching year range and form code.
            If gCurrentFinyear >= 2020 And cmbOtherSectionCode.Items.Contains("194LBA(1)") And gCurrentFormCode = "26Q" Then
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(1)"))
            End If
            If gCurrentFinyear >= 2020 And cmbOtherSectionCode.Items.Contains("194LBA(2)") And gCurrentFormCode = "27Q" Then
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(2)"))
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(3)"))
            End If
            If gCurrentFinyear < 2020 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items.Contains("194LBA(a)") Then
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(a)"))
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(b)"))
            End If
            If gCurrentFinyear < 2020 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Items.Contains("194LBA(a)") Then
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(a)"))
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(b)"))
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194LBA(c)"))
            End If
            ' If the first section is 192A and the payment date is before 1 June 2015, the second
            ' entry becomes the default. Otherwise the first entry is selected.
            If cmbOtherSectionCode.Items(0).Text = "192A" And DateTimePicker1.Value < CDate("01/06/2015") Then
                cmbOtherSectionCode.SelectedIndex = 1
            Else
                cmbOtherSectionCode.SelectedIndex = 0
            End If


            Dim sSQLstr As String = ""
            Dim GdtResult As DataTable = Nothing
            ' For 27Q, nature-of-remittance is limited to the listed Order1 codes, and codes 71
            ' and 72 are added from 2024. Every other form gets all PickCode 24 rows.
            If formcode = "27Q" Then
                sSQLstr = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 99)"

                If gCurrentFinyear >= 2024 Then
                    sSQLstr = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 71, 72, 99)"
                End If

            Else
                sSQLstr = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
            End If

            GdtResult = ClsDLDataManager.getTable(sSQLstr, True, False)

            CmbtxtNatureRemittance.DataSource = GdtResult
            CmbtxtNatureRemittance.DisplayMember = "iText"
            ' Order1 is the value member, so SelectedValue yields the stored code while iText is
            ' what the user sees.
            CmbtxtNatureRemittance.ValueMember = "Order1"


            sSQLstr = "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"

            GdtResult = ClsDLDataManager.getTable(sSQLstr, True, False)

            CmbtxtCountryremittance.DataSource = GdtResult
            CmbtxtCountryremittance.DisplayMember = "iText"
            CmbtxtCountryremittance.ValueMember = "Order1"

            FillDeductee()
            ' The purchase-value field is shown only for 27EQ, with a 12-character limit. For
            ' other forms it is hidden, but it is still reset to 0.
            If formcode = "27EQ" Then
                Lbl25.Visible = True
                TxtTotalValueofPurchase.Visible = True
                TxtTotalValueofPurchase.MaxLength = 12
                TxtTotalValueofPurchase.Text = 0
            Else
                Lbl25.Visible = False
                TxtTotalValueofPurchase.Visible = False
                TxtTotalValueofPurchase.MaxLength = 15
                TxtTotalValueofPurchase.Text = 0
            End If
            FillChlnSerial()

            Dim i As Integer
            ' A non-empty gCurrentTransaction means an existing entry is being edited.
            If Len(gCurrentTransaction) > 0 Then

                ' The loop stops at RowCount - 2, so the last grid row is never searched. On a
                ' match, the row's challan serial goes into both the combo and ChallanSerial.
                ' Without a match, ChallanSerial keeps whatever value it already had.
                For i = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    If FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("TransactionID").Value = gCurrentTransaction Then
                        cmbChlnSerial.Text = FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("ChallanSerial").Value
                        ChallanSerial = cmbChlnSerial.Text
                        Exit For
                    End If
                Next

                ' The section is switched to index 0 and back, with DoEvents after each change, so
                ' the selection handlers run for the stored section even though it is already
                ' selected. Failures, such as having no selected item, are ignored.
                Try
                    Dim indexval As Int16
                    indexval = cmbOtherSectionCode.SelectedItem.RowIndex
                    cmbOtherSectionCode.SelectedIndex = 0
                    Application.DoEvents()
                    cmbOtherSectionCode.SelectedIndex = indexval
                    Application.DoEvents()

                Catch ex As Exception

                End Try
                ' Both split amounts are zeroed before FetchDataToEdit, so they start from 0 when
                ' the saved transaction is restored.
                TxtPaymentAmtA.Text = 0
                TxtPaymentAmtB.Text = 0
                FetchDataToEdit()
                ' For sections other than 94N, 4NC and 9FT, the three-preceding-years checkbox
                ' decides which split amount is editable. Unchecked enables B and disables A, and
                ' checked does the reverse.
                If ObjTransaction.SectionCode <> "94N" And ObjTransaction.SectionCode <> "4NC" And ObjTransaction.SectionCode <> "9FT" Then
                    If chkBox194N3Preceeding.Checked = False Then
                        TxtPaymentAmtA.Enabled = False
                        TxtPaymentAmtB.Enabled = True
                    Else
                        TxtPaymentAmtB.Enabled = False
                        TxtPaymentAmtA.Enabled = True
                    End If
                End If
                ' Outside save-and-next, from 2019, the checkbox is restored from the transaction
                ' for the 194N, 194NC, 194NF and 194NFT sections.
                If SaveandNext = False Then
                    If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
                        chkBox194N3Preceeding.Checked = ObjTransaction.IsNotFiledThreePreceeding
                    End If
                End If
                ' NewEditCheck is set to 2 only here. GetEmployeeData does nothing unless it holds
                ' this value.
                NewEditCheck = 2
                ' With a challan serial, the challan totals are shown and fetched. BalAmount
                ' starts from the challan amount and TotTDSAmount from the prescribed-rate total.
                If Len(ChallanSerial) > 0 Then
                    cmbChlnSerial.Text = ChallanSerial
                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
                    GetChallanValue()
                    BalAmount = Val(TxtChallanAmount.Text)
                    TotTDSAmount = Val(TextBox12.Text)
                    SetHideBtnOtherSelectOption("")
                    TxtTotalValueofPurchase.Text = ObjTransaction.TotalValueofPurchase
                    CheckBox2.Checked = ObjTransaction.SurCheck2
                    CheckBox3.Checked = ObjTransaction.SurCheck3
                    ' The fourth and fifth surcharge checks each sit in their own Try, so a
                    ' failure in one does not skip the other.
                    Try
                        CheckBox4.Checked = ObjTransaction.SurCheck4
                    Catch ex As Exception

                    End Try
                    Try
                        CheckBox5.Checked = ObjTransaction.SurCheck5
                    Catch ex2 As Exception

                    End Try
                Else
                    Label13.Visible = False
                    txtTotChlnAmount.Visible = False
                    Label12.Visible = False
                    TxtChallanAmount.Visible = False
                    cmbOtherSectionCode.Enabled = True
                End If
            End If
            ' A new entry gets the default show/hide state for the section buttons.
            If Len(gCurrentTransaction) <= 0 Then
                SetHideBtnOtherSelectOption("")
            End If
            ' These values are copied for both new and edited entries, straight from
            ' ObjTransaction.
            chkLRSRemittance.Checked = ObjTransaction.LRSRemittance

            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
            If gCurrentFinyear >= 2023 Then
                If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                    IsNewRegime27Q.Checked = ObjTransaction.IsNewRegime27Q
                End If
            End If

            Clslogger.LogInfo("Successfully Entering frmOtherSectionCalculation2013_Load event")

        Catch ex As Exception
            ' Any unhandled failure in the setup shows the error message and logs it, and the form
            ' stays partly filled.
            getErrorMsg()

            Clslogger.LogInfo(" Error FillForm Sub routins in  FrfrmOtherSectionCalculation2013 Loading ")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the prescribed-rate tax fields from salary data, but only for 24Q, in edit mode,
    ''' with a known year.
    ''' </summary>
    Public Sub GetEmployeeData()

        Try
            ' EmpDataRefreshFlag is False only while this method runs, and every exit path,
            ' including the catch, sets it back to True.
            EmpDataRefreshFlag = False
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                ' When the salary calculation returns True and the payment amount reads as 0, the
                ' four tax fields take the calculated user amounts. When it returns False, the
                ' payment and all four tax fields are cleared to 0.
                If ObjTransaction.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        ObjTransaction.PaymentAmount = Val(TxtPaymentAmt.Text)
                        ObjTransaction.AmtTaxDeductedPresRate = 0
                        ' With round-off on, amounts round to whole numbers; otherwise they round
                        ' to roundingPoints places. For example, 1234.567 becomes 1235, or 1234.57
                        ' with roundingPoints of 2.
                        If roundoffanxflag = True Then
                            TxtTDSPres.Text = CDbl(Math.Round(ObjTransaction.TDSAmtUser, 0))
                            TxtSurPres.Text = CDbl(Math.Round(ObjTransaction.SurchargeAmtUser, 0))
                            TxtECessPres.Text = CDbl(Math.Round(ObjTransaction.ECAmtUser, 0))
                            TxtSHECPres.Text = CDbl(Math.Round(ObjTransaction.SHECAmtUser, 0))
                        Else

                            TxtTDSPres.Text = CDbl(Math.Round(ObjTransaction.TDSAmtUser, roundingPoints))
                            TxtSurPres.Text = CDbl(Math.Round(ObjTransaction.SurchargeAmtUser, roundingPoints))
                            TxtECessPres.Text = CDbl(Math.Round(ObjTransaction.ECAmtUser, roundingPoints))
                            TxtSHECPres.Text = CDbl(Math.Round(ObjTransaction.SHECAmtUser, roundingPoints))
                        End If

                    End If
                Else
                    TxtPaymentAmt.Text = 0
                    ObjTransaction.PaymentAmount = 0
                    ObjTransaction.AmtTaxDeductedPresRate = 0
                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0
                End If
                EmpDataRefreshFlag = True

                ' The total is the sum of the four fields, each read with Val, so non-numeric text
                ' counts as 0. For example, 1000 + 0 + 40 + 0 gives 1040. The total is then copied
                ' into both tax-collected totals.
                TextBox12.Text = CDbl(Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text))

                TextBox5.Text = TextBox12.Text
                TextBox6.Text = TextBox5.Text
            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            EmpDataRefreshFlag = True
        End Try
    End Sub

End Class
