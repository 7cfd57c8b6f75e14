' Loads and fills the deduction or collection entry form for the current financial year and form
' code, for both new rows and edits of gCurrentTransaction. It first sets Save-and-Next from the
' caller's grid, clears the controls and sets date bounds from FinY. It then fills the section,
' remittance, deductee and challan lists, and finally copies values from ObjTransaction into the
' controls. Lists must be filled before anything is selected in them, and FetchDataToEdit runs
' before ObjTransaction is read. Option Compare Text makes every string test here
' case-insensitive, so "27eq" matches "27EQ".
Option Compare Text

Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass
Imports GenricClass.ClsFunction
Imports System.Data.SqlClient
Imports System.Math

Imports System.ComponentModel

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Fillform()
        ' Any exception here, such as the grid having no current row, is swallowed, and the button
        ' keeps the disabled state set just below.
        Try
            tlsBtnSaveNext.Enabled = False
            If FrmTransactionParameter.Dgv_Deductee.Rows.Count > 0 Then
                ' Save-and-Next is offered only when a later row exists: with 5 rows, index 3
                ' enables it (3 < 4) and index 4 disables it.
                If FrmTransactionParameter.Dgv_Deductee.CurrentRow.Index < FrmTransactionParameter.Dgv_Deductee.Rows.Count - 1 Then
                    tlsBtnSaveNext.Enabled = True
                Else
                    tlsBtnSaveNext.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
        BlankControlAfterSave()
        ' FinY must be set before the date bounds below, because they are built from it.
        FinY = gCurrentFinyear
        RightClickDisable()
        Try
            TextChangeFormWise()
            ' A DateTimePicker throws if MinDate is set above the current MaxDate, or MaxDate
            ' below MinDate. Each pair is therefore tried in one order and retried in the other
            ' inside the catch. Under a day-month-year culture, FinY 2025 gives a range of 1 April
            ' 2025 to 31 March 9998.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try
                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
            ' Same two-order bounding as the first picker; this log line omits the error number.
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try
                    DateTimePicker2.MinDate = "1-4-" & FinY
                    DateTimePicker2.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    DateTimePicker2.MinDate = "1-4-" & FinY
                    DateTimePicker2.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
            Clslogger.LogInfo(ex.StackTrace)
        End Try


        Try


            ' From 2023 the regime option is relabelled per form: item M for deductees in 27Q and
            ' item H for collectees in 27EQ. Other form codes keep the label unchanged.
            If gCurrentFinyear >= 2023 Then
                If gCurrentFormCode = "27Q" Then
                    Me.IsNewRegime27Q.Text = "M. Whether deductee opting out of taxation regime u/s 202(1)"
                    ToolTip1.SetToolTip(Me.IsNewRegime27Q, "Whether deductee opting out of taxation regime u/s 202(1)")
                End If
                If gCurrentFormCode = "27EQ" Then
                    Me.IsNewRegime27Q.Text = "H. Whether collectee opting out of taxation regime u/s 202(1)"
                    ToolTip1.SetToolTip(Me.IsNewRegime27Q, "Whether collectee opting out of taxation regime u/s 202(1)")
                End If
            End If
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

            ' From 2026 the total-amount-deposited choice is aligned with the 197 certificate
            ' box's left edge and shown with its label; earlier years hide both.
            If gCurrentFinyear >= 2026 Then
                Me.cmbTotalAmountDeposited.Left = Me.txtCertificateno197.Left
                RadLabel2.Visible = True
                cmbTotalAmountDeposited.Visible = True
            Else
                RadLabel2.Visible = False
                cmbTotalAmountDeposited.Visible = False
            End If
            ' This reads formcode as it stands before it is reassigned from gCurrentFormCode
            ' further down.
            If formcode = "27Q" Then
                Me.chkIsGrossedUp.Visible = True
                Me.chkIsGrossedUp.BringToFront()
                Application.DoEvents()
            Else
                Me.chkIsGrossedUp.Visible = False
            End If

            Dim Querystr As String = String.Empty
            ' The built query is only logged here. The same query is built again for the scalar
            ' lookup that fills the organisation caption, with ten spaces appended each time.
            Querystr = ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10)

            Clslogger.LogInfo("Query is" & ControlChars.NewLine & Querystr)
            FrmTabMaster.LblOrgDetails.Text = "Organization : " & GetScalarValue(ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10))
            FinY = gCurrentFinyear
            formcode = gCurrentFormCode
            Dim hd As Integer = IIf(FrmTabMaster.MenuStrip.Visible, FrmTabMaster.MenuStrip.Height, 0)

            FetchDataToEdit()
            ' The older section list is filled before the 2026 list is positioned over it. The
            ' 2026 list is filled the same way, its text is set from the converted SecCode2026,
            ' and its selection is found by the exact SecCode2026 text. If no item matches,
            ' nothing is selected.
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear, 0)
            Me.cmbOtherSectionCode26.Visible = False
            If gCurrentFinyear >= 2026 Then
                Me.cmbOtherSectionCode26.Location = Me.cmbOtherSectionCode.Location

                SEC.FillSection(cmbOtherSectionCode26, formcode, gCurrentFinyear, 0)
                Me.cmbOtherSectionCode26.BringToFront()
                Me.cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
                Me.cmbOtherSectionCode26.Visible = True

                cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode26.FindStringExact(SecCode2026)

                Application.DoEvents()
            End If
            ' From 2025 the items "1072" and "R" are removed from the older list when found. This
            ' runs after the 2026 list is filled, so that list keeps them.
            If gCurrentFinyear >= 2025 Then
                Dim RadListItm1072 As Object = cmbOtherSectionCode.FindItemExact("1072", False)
                If IsNothing(RadListItm1072) = False Then
                    cmbOtherSectionCode.Items.Remove(RadListItm1072)
                End If
                Dim RadListItmR As Object = cmbOtherSectionCode.FindItemExact("R", False)
                If IsNothing(RadListItmR) = False Then
                    cmbOtherSectionCode.Items.Remove(RadListItmR)
                End If
            End If
            Dim fillquery As String = ""
            Dim dtserial As DataTable = Nothing
            ' For 27Q, years before 2024 allow 13 remittance codes, and 2024–2025 add 71 and 72
            ' for 15. For every form, 2026 onward takes all PickCode 24 rows tagged SysCode 2026,
            ' sorted by Order1. Non-27Q forms before 2026 take every PickCode 24 row.
            If formcode = "27Q" Then
                'Nature of Remittance
                fillquery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 99)"
                If gCurrentFinyear >= 2026 Then
                    fillquery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                ElseIf gCurrentFinyear >= 2024 Then
                    fillquery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 71, 72, 99)"
                End If
            Else
                If gCurrentFinyear >= 2026 Then
                    fillquery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                Else
                    fillquery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
                End If


            End If

            ' The combo shows each row's text and stores its Order1 as the selected value; the
            ' country list below is bound the same way from PickCode 29.
            dtserial = getTable(fillquery, True, False)
            With CmbtxtNatureRemittance
                .DataSource = dtserial
                .DisplayMember = "iText"
                .ValueMember = "Order1"
            End With
            'Country of Remittance
            fillquery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"
            dtserial = getTable(fillquery, True, False)
            With CmbtxtCountryremittance
                .DataSource = dtserial
                .DisplayMember = "iText"
                .ValueMember = "Order1"
            End With
            FillDeductee()
            ' The purchase value is shown only for 27EQ, with a 12-character limit. Other forms
            ' hide it with a 15-character limit. Both reset it to 0.
            If formcode = "27EQ" Then
                Lbl25.Visible = True
                Me.TxtTotalValueofPurchase.Visible = True
                TxtTotalValueofPurchase.MaxLength = 12
                TxtTotalValueofPurchase.Text = 0
            Else
                Lbl25.Visible = False
                Me.TxtTotalValueofPurchase.Visible = False
                TxtTotalValueofPurchase.MaxLength = 15
                TxtTotalValueofPurchase.Text = 0
            End If



            ' Challan serials are filled before the edit branch writes the matching serial into
            ' this combo.
            FillChlnSerial()


            ' Edit branch: a non-empty gCurrentTransaction means an existing row is being loaded.
            If Len(gCurrentTransaction) > 0 Then
                'When Edit Record Fill to corrosponding Challan Serial No
                Dim I As Integer
                ' Rows 0 to RowCount-2 are scanned, so the grid's last row is never checked. The
                ' first matching TransactionID wins; with no match, ChallanSerial keeps its
                ' earlier value.
                For I = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    If FrmTransactionParameter.Dgv_Deductee.Rows(I).Cells("TransactionID").Value = gCurrentTransaction Then
                        cmbChlnSerial.Text = FrmTransactionParameter.Dgv_Deductee.Rows(I).Cells("ChallanSerial").Value
                        ChallanSerial = cmbChlnSerial.Text
                        Exit For
                    End If
                Next

                Try

                    ' Stepping the selection to index 0 and back, with events pumped between,
                    ' makes the change handlers run again for the saved index. If nothing is
                    ' selected, SelectedItem is Nothing and the catch skips the rest of this
                    ' block.
                    Dim SecCodeIndex As Int16 = cmbOtherSectionCode.SelectedItem.RowIndex
                    cmbOtherSectionCode.SelectedIndex = 0
                    Application.DoEvents()
                    cmbOtherSectionCode.SelectedIndex = SecCodeIndex
                    If gCurrentFinyear >= 2026 Then
                        ' The 2026 list holds the same items as the older list. Both are filled by the
                        ' same FillSection call with the same arguments, so the match is made by text.
                        cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode26.FindStringExact(cmbOtherSectionCode.Text)
                    End If

                    Application.DoEvents()
                Catch ex As Exception
                End Try


                ' Both split amounts are zeroed before FetchDataToEdit runs a second time, now
                ' with the section and challan already chosen.
                TxtPaymentAmtA.Text = 0
                TxtPaymentAmtB.Text = 0

                FetchDataToEdit()

                ' Outside sections 1064, 1065 and 9FT, exactly one split amount is editable. B is
                ' editable when the preceding-three-years box is unchecked, and A when it is
                ' checked.
                If ObjTransaction.SectionCode <> "1064" And ObjTransaction.SectionCode <> "1065" And ObjTransaction.SectionCode <> "9FT" Then
                    If chkBox194N3Preceeding.Checked = False Then
                        TxtPaymentAmtA.Enabled = False
                        TxtPaymentAmtB.Enabled = True
                    Else
                        TxtPaymentAmtB.Enabled = False
                        TxtPaymentAmtA.Enabled = True
                    End If
                End If
                If SaveandNext = False Then
                    ' The checkbox is restored from the record only outside Save-and-Next, only
                    ' from 2019, and only for the listed section texts.
                    If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
                        chkBox194N3Preceeding.Checked = ObjTransaction.IsNotFiledThreePreceeding
                    End If
                End If
                NewEditCheck = 2

                ' With a challan, its totals are shown. BalAmount takes the challan amount, with
                ' Val turning non-numeric text into 0. TotTDSAmount is read from TextBox12 before
                ' that box is recomputed further down.
                If Len(ChallanSerial) > 0 Then
                    cmbChlnSerial.Text = ChallanSerial
                    Label13.Visible = True
                    Me.txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    Me.TxtChallanAmount.Visible = True


                    GetChallanValue()
                    BalAmount = Val(TxtChallanAmount.Text)
                    TotTDSAmount = Val(TextBox12.Text)
                    SetHideBtnOtherSelectOption("")
                    TxtTotalValueofPurchase.Text = ObjTransaction.TotalValueofPurchase


                    CheckBox2.Checked = ObjTransaction.SurchargeCheck
                    CheckBox3.Checked = ObjTransaction.SurCheck3
                    ' Each of these checkboxes sits in its own Try, so a failure on CheckBox4
                    ' still lets CheckBox5 be set.
                    Try
                        CheckBox4.Checked = ObjTransaction.SurCheck4
                    Catch ex As Exception
                    End Try
                    Try
                        CheckBox5.Checked = ObjTransaction.SurCheck5
                    Catch ex As Exception
                    End Try


                Else

                    ' Without a challan, the challan totals stay hidden and the section list is
                    ' left editable.
                    Label13.Visible = False
                    Me.txtTotChlnAmount.Visible = False

                    Label12.Visible = False
                    Me.TxtChallanAmount.Visible = False
                    cmbOtherSectionCode.Enabled = True

                End If
            End If
            ' New rows reach SetHideBtnOtherSelectOption here; edits reach it only in the challan
            ' branch above.
            If Not (Len(gCurrentTransaction) > 0) Then
                SetHideBtnOtherSelectOption("")
            End If
            ' From here on, values are copied from ObjTransaction for both new and edited rows.
            chkLRSRemittance.Checked = ObjTransaction.LRSRemittance
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser

            If gCurrentFinyear >= 2026 Then
                Me.chkIsGrossedUp.Checked = ObjTransaction.IsGrossedUp
                ' "Y" selects index 1, "N" index 2 and an empty value index 0; any other value
                ' leaves the selection unchanged.
                Select Case ObjTransaction.IsTotalAmountDeposited
                    Case "Y"
                        Me.cmbTotalAmountDeposited.SelectedIndex = 1
                    Case "N"
                        Me.cmbTotalAmountDeposited.SelectedIndex = 2
                    Case ""
                        Me.cmbTotalAmountDeposited.SelectedIndex = 0
                End Select
            End If
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                IsNewRegime27Q.Checked = ObjTransaction.IsNewRegime27Q
            End If

            TxtTDSPres.Text = ObjTransaction.TDSAmtUser
            TxtSurPres.Text = ObjTransaction.SurchargeAmtUser
            TxtECessPres.Text = ObjTransaction.ECAmtUser
            TxtSHECPres.Text = ObjTransaction.SHECAmtUser
            ' The prescribed-rate total is the sum of the four parts, each read with Val: 1000 +
            ' 100 + 40 + 0 gives 1140, and blank or non-numeric parts count as 0.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)


            TextBox5.Text = ObjTransaction.TotalTaxDeductedorCollected


            TextBox6.Text = ObjTransaction.TotalTaxdeposited

            TextBox5.Text = ObjTransaction.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransaction.TotalTaxdeposited
            txtOtherDescPayment.Text = ObjTransaction.PaymentDesc
            CmbRemarks.Text = ObjTransaction.ReasonforNonDeduction
            CmbSelectedText = ObjTransaction.posted

            Try
                CheckBox2.Checked = ObjTransaction.SurchargeCheck
            Catch ex As Exception
            End Try
            ' The surcharge handler is run directly with Nothing for both sender and event
            ' arguments, so its dependent fields follow the restored checkbox.
            CheckBox2_CheckedChanged(Nothing, Nothing)
            Clslogger.LogInfo("Successfully Entering frmOtherSectionCalculation2026_Load event")
        Catch ex As Exception
            ' Any failure above shows the error message and logs it; all later steps are skipped,
            ' including the success log line.
            getErrorMsg()
            Clslogger.LogInfo(" Error FillForm Sub routins in  FrfrmOtherSectionCalculation2026 Loading ")
        End Try
    End Sub

End Class
