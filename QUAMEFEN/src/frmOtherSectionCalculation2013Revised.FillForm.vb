' Fills a tax-deduction entry form from global settings and the current transaction object.
' Fillform bounds both date pickers to start on 1 April of the current financial year. It then
' loads and prunes the section list by year and form code, binds the remittance-nature and country
' lists, and fills the deductee and challan lists. Finally it copies rates and flags from
' ObjTransactionRevised into the controls. GetEmployeeData recalculates salary tax for 24Q edits
' and pushes the parts into the prescribed-rate boxes and totals. Option Compare Text makes every
' string "=" here case-insensitive, so "27q" matches "27Q".
Option Compare Text
Imports System.Windows.Forms
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass
Imports DataAccessLayer
Imports System.Linq
Imports Newtonsoft.Json

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Errors in each date block are logged and skipped so the rest of the form still fills; any
    ''' other error stops the fill partway and is reported at the end.
    ''' </summary>
    Private Sub Fillform()
        ' FinY is the start year of the financial year; with FinY 2024 the minimum date becomes
        ' the string "1-4-2024", which is converted implicitly to a Date on assignment.
        FinY = modCommon.gCurrentFinyear
        RightClickDisable()

        Try
            TextChangeFormWise()
            ' Keyed by form name; the ContainsKey check keeps a second fill from adding a
            ' duplicate key, which Dictionary.Add would reject.
            If Not SCurrentFormList.ContainsKey(Me.Name) Then
                SCurrentFormList.Add(Me.Name, Me)
            End If
            ' A DateTimePicker rejects a MinDate above its current MaxDate, and the reverse. The
            ' first order is chosen from the current bounds, and the catch retries the assignments
            ' in the opposite order.
            If Me.DateTimePicker1.MaxDate > Me.DateTimePicker1.MinDate Then
                Try
                    Me.DateTimePicker1.MinDate = "1-4-" & FinY
                    Me.DateTimePicker1.MaxDate = CDate("31-3-9998")
                Catch ex As Exception
                    Me.DateTimePicker1.MaxDate = CDate("31-3-9998")
                    Me.DateTimePicker1.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    Me.DateTimePicker1.MaxDate = CDate("31-3-9998")
                    Me.DateTimePicker1.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    Me.DateTimePicker1.MinDate = "1-4-" & FinY
                    Me.DateTimePicker1.MaxDate = CDate("31-3-9998")
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        ' Same bounding for the deduction-date picker; its failure log leaves out the error
        ' number.
        Try
            If Me.DateTimePicker2.MaxDate > Me.DateTimePicker2.MinDate Then
                Try
                    Me.DateTimePicker2.MinDate = "1-4-" & FinY
                    Me.DateTimePicker2.MaxDate = CDate("31-3-9998")
                Catch ex As Exception
                    Me.DateTimePicker2.MaxDate = CDate("31-3-9998")
                    Me.DateTimePicker2.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    Me.DateTimePicker2.MaxDate = CDate("31-3-9998")
                    Me.DateTimePicker2.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    Me.DateTimePicker2.MinDate = "1-4-" & FinY
                    Me.DateTimePicker2.MaxDate = CDate("31-3-9998")
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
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

            ' Runs after the fixed bounds above, so any limits it sets replace them.
            SetDTPickerMINMaxValue()

            Dim str As String = String.Empty
            str = ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10)
            Clslogger.LogInfo("Query is" & vbNewLine & str)

            FinY = gCurrentFinyear
            formcode = gCurrentFormCode
            ' The section list depends on both the form code and the financial year; every pruning
            ' and default choice below works on what this call loaded.
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear, 0)

            cmbOtherSectionCode26.Visible = False
            ' From 2026, except for 27EQ, a second section combo is placed exactly over the first.
            ' It is filled the same way, and its text is mapped from the first combo's code, so
            ' the user sees the new-year codes while the original combo keeps the selection logic.
            If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
                cmbOtherSectionCode26.Location = cmbOtherSectionCode.Location
                SEC.FillSection(cmbOtherSectionCode26, formcode, gCurrentFinyear, 0)
                cmbOtherSectionCode26.BringToFront()
                cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(cmbOtherSectionCode.Text)
                cmbOtherSectionCode26.Visible = True
                Application.DoEvents()
            End If
            Dim itemrem1 As Object
            ' From 2025, items "D" and "R" are removed only when found, so a list without them is
            ' left unchanged.
            If gCurrentFinyear >= 2025 Then
                itemrem1 = cmbOtherSectionCode.FindItemExact("D", False)
                If Not IsNothing(itemrem1) Then
                    cmbOtherSectionCode.Items.Remove(itemrem1)
                End If
                itemrem1 = cmbOtherSectionCode.FindItemExact("R", False)
                If Not IsNothing(itemrem1) Then
                    cmbOtherSectionCode.Items.Remove(itemrem1)
                End If
            End If
            ' Each 194LBA pruning is tested on one member only; the others in the same group are
            ' then removed by the index that FindStringExact returns.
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

            ' The default section is picked by position. Index 1 is used when the list starts with
            ' 192A and the payment date is before 1 June 2015. Index 6 is used for 27Q from 2026,
            ' and index 0 otherwise.
            If cmbOtherSectionCode.Items(0).Text = "192A" And DateTimePicker1.Value < CDate("01/06/2015") Then
                cmbOtherSectionCode.SelectedIndex = 1

            ElseIf gCurrentFinyear >= 2026 And gCurrentFormCode = "27Q" Then
                cmbOtherSectionCode.SelectedIndex = 6
            Else
                cmbOtherSectionCode.SelectedIndex = 0
            End If
            ' Keeps the overlay combo on the same row as the combo underneath.
            If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
                cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            End If

            Dim Str1 As String = ""
            Dim DsnState As DataTable = Nothing
            ' Only 27Q uses a fixed subset of nature codes. The 2026 test comes before the 2024
            ' test, so 2026 and later always get the SysCode 2026 set, ordered by Order1, and 2024
            ' to 2025 get the subset with 71 and 72 added.
            If formcode = "27Q" Then
                Str1 = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 99)"
                If gCurrentFinyear >= 2026 Then
                    Str1 = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                ElseIf gCurrentFinyear >= 2024 Then
                    Str1 = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 71, 72, 99)" 'Added on 16-02-2024 as per new 15CB
                End If
            Else
                If gCurrentFinyear >= 2026 Then
                    Str1 = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                Else
                    Str1 = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
                End If
            End If
            ' Users see the text while code reads Order1 as the selected value.
            DsnState = getTable(Str1, True, False)
            CmbtxtNatureRemittance.DataSource = DsnState
            CmbtxtNatureRemittance.DisplayMember = "iText"
            CmbtxtNatureRemittance.ValueMember = "Order1"
            Str1 = "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"
            DsnState = getTable(Str1, True, False)
            CmbtxtCountryremittance.DataSource = DsnState
            CmbtxtCountryremittance.DisplayMember = "iText"
            CmbtxtCountryremittance.ValueMember = "Order1"

            FillDeductee()

            ' For 27EQ the purchase-value box is shown with a 12-character limit; other forms hide
            ' it with a 15-character limit, and both reset it to 0.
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
            Try
                ' Setting the index to 0 and then back re-fires selection handling after the
                ' challan list has been filled. When the saved index is already 0, nothing
                ' changes. If this throws, the empty catch leaves IsFormShown unset.
                Dim ScIndex As Int16 = CShort(cmbOtherSectionCode.SelectedItem.RowIndex)
                cmbOtherSectionCode.SelectedIndex = 0
                Application.DoEvents()
                cmbOtherSectionCode.SelectedIndex = ScIndex
                If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
                    cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
                End If
                Application.DoEvents()
                IsFormShown = True
            Catch ex As Exception

            End Try
            ' A non-empty challan serial shows the challan amount fields. The balance is taken
            ' from the challan amount, and the total is taken from TextBox12; Val gives 0 for
            ' blank or non-numeric text.
            If Len(ChallanSerialRevised) > 0 Then
                Me.cmbChlnSerial.Text = ChallanSerialRevised
                Me.Label13.Visible = True
                Me.txtTotChlnAmount.Visible = True
                Me.Label12.Visible = True
                Me.TxtChallanAmount.Visible = True
                GetChallanValue()
                BalAmount = Val(TxtChallanAmount.Text)
                TotTDSAmount = Val(Me.TextBox12.Text)
                SetHideBtnOtherSelectOption()

            Else

                Me.Label13.Visible = False
                Me.txtTotChlnAmount.Visible = False
                Me.Label12.Visible = False
                Me.TxtChallanAmount.Visible = False
                ' With no challan chosen, the section can still be changed.
                Me.cmbOtherSectionCode.Enabled = True

            End If
            ' Rates come back as the user last entered them on the transaction object rather than
            ' being recomputed here.
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            ' The preceding-years checkbox is restored only for the 194N variants from 2019; for
            ' other sections it keeps its current state.
            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or
                                             cmbOtherSectionCode.Text = "194NFT") Then
                chkBox194N3Preceeding.Checked = ObjTransactionRevised.IsNotFiledThreePreceeding
            End If

            chkLRSRemittance.Checked = ObjTransactionRevised.LRSRemittance
            ' The new-regime flag is restored only from 2023 and only for 27Q and 27EQ.
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                IsNewRegime27Q.Checked = ObjTransactionRevised.IsNewRegime27Q
            End If
            Clslogger.LogInfo("Successfully Entering frmOtherSectionCalculation2013Revised_Load event")
        Catch ex As Exception
            ' Reached by any error not caught inside; the controls filled so far keep their
            ' values.
            modCommon.getErrorMsg()
            Clslogger.LogInfo(" Error FillForm Sub routins in  FrfrmOtherSectionCalculation2013Revised Loading ")
        End Try
    End Sub

    ''' <summary>
    ''' EmpDataRefreshFlag is false while this runs and is set true again on every exit, including
    ''' after an exception.
    ''' </summary>
    Sub GetEmployeeData()
        Try
            EmpDataRefreshFlag = False
            ' Only when NewEditCheck is 2, a financial year is set, and the form is 24Q; otherwise
            ' only the flag is reset.
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                If ObjTransactionRevised.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    ' Computed amounts are copied only while the payment box is zero; a non-zero
                    ' amount entered by the user keeps the boxes as they are.
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        ObjTransactionRevised.PaymentAmount = Val(TxtPaymentAmt.Text)
                        ObjTransactionRevised.AmtTaxDeductedPresRate = 0
                        ' The flag chooses whole-unit or two-decimal rounding. With a TDS of
                        ' 1234.567 this gives 1235 or 1234.57. Math.Round rounds midpoints to even
                        ' by default, so 1234.5 becomes 1234.
                        If modCommon.roundoffanxflag = True Then
                            TxtTDSPres.Text = System.Math.Round(ObjTransactionRevised.TDSAmtUser, 0)
                            TxtSurPres.Text = System.Math.Round(ObjTransactionRevised.SurchargeAmtUser, 0)
                            TxtECessPres.Text = System.Math.Round(ObjTransactionRevised.ECAmtUser, 0)
                            TxtSHECPres.Text = System.Math.Round(ObjTransactionRevised.SHECAmtUser, 0)
                        Else
                            TxtTDSPres.Text = System.Math.Round(ObjTransactionRevised.TDSAmtUser, 2)
                            TxtSurPres.Text = System.Math.Round(ObjTransactionRevised.SurchargeAmtUser, 2)
                            TxtECessPres.Text = System.Math.Round(ObjTransactionRevised.ECAmtUser, 2)
                            TxtSHECPres.Text = System.Math.Round(ObjTransactionRevised.SHECAmtUser, 2)
                        End If
                    End If
                Else
                    ' When the salary calculation returns False, the payment and every tax part
                    ' are cleared to 0.
                    TxtPaymentAmt.Text = 0
                    ObjTransactionRevised.PaymentAmount = 0
                    ObjTransactionRevised.AmtTaxDeductedPresRate = 0
                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0
                End If
                EmpDataRefreshFlag = True

                ' The total is the sum of the four parts, for example 1000 + 0 + 40 + 0 = 1040.
                ' The same value is copied into the deducted and total boxes.
                Me.TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                Me.TextBox5.Text = Me.TextBox12.Text
                Me.TextBox6.Text = Me.TextBox5.Text
            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            EmpDataRefreshFlag = True
        End Try

    End Sub

End Class
