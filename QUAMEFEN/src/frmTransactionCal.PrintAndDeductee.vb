' Prints the transaction calculation as a Crystal report, refreshes salary-based tax figures for
' 24Q deductees, and provides small field helpers for the frmTransactionCal form. The print
' handler copies the form's text boxes into report formula fields as quoted literals, filters
' records to the current organisation, and shows the report in a modal viewer. Choosing a deductee
' name or code calls GetEmployeeData when the current form code is 24Q. GetEmployeeData reads the
' figures from transactionObject and totals the tax parts. Choosing a challan serial shows or
' hides the challan fields and stores the serial on transactionObject. Because of Option Compare
' Text, the "24Q" comparisons ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads the .rpt file from the reports folder under the startup path and sets each formula
    ''' field to a Crystal string literal. If the file is missing, it shows a message and exits
    ''' before anything is loaded.
    ''' </summary>
    Private Sub tlsBtnOtherCalcPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcPrint.Click
        Dim r_Document As ReportDocument = Nothing
        Dim rptForm As frmrptorganisation = Nothing
        Try
            r_Document = New ReportDocument
            Dim ReportPath As String
            rptForm = New frmrptorganisation
            ReportPath = Application.StartupPath & "\reports\TransactionNew.rpt"
            If System.IO.File.Exists(ReportPath) = False Then

                Call getMessageBox("Report File not Found")
                ' Exit Sub inside the Try still runs the Finally block, so the viewer form created
                ' above is disposed on this early exit too.
                Exit Sub
            End If

            r_Document.Load(ReportPath)
            ' Each formula value is wrapped in single quotes, so an embedded quote is doubled to
            ' keep a value like O'Neil from ending the literal early. Only the free-text fields
            ' (name, deductee type, description, remarks) are escaped this way.
            r_Document.DataDefinition.FormulaFields("deducteename").Text = "'" & Replace(CboDeDeducteeName.Text, "'", "''") & "' "
            r_Document.DataDefinition.FormulaFields("section").Text = "'" & cmbOtherSectionCode.Text & "'"
            r_Document.DataDefinition.FormulaFields("PaymentAmt").Text = "'" & TxtPaymentAmt.Text & "'"
            r_Document.DataDefinition.FormulaFields("TDS_Amount").Text = "'" & TextBox1.Text & "'"
            r_Document.DataDefinition.FormulaFields("DeducteeType").Text = "'" & Replace(GroupBox1.Text, "'", "''") & "'"
            r_Document.DataDefinition.FormulaFields("DeducteeCode").Text = "'" & CboDeducteeCode.Text & "'"
            r_Document.DataDefinition.FormulaFields("dateofPayment").Text = "'" & DateTimePicker1.Text & "'"
            r_Document.DataDefinition.FormulaFields("Dateofded").Text = "'" & DateTimePicker2.Text & "'"
            r_Document.DataDefinition.FormulaFields("des_payment").Text = "'" & Replace(txtOtherDescPayment.Text, "'", "''") & "'"
            r_Document.DataDefinition.FormulaFields("reasonNonDeduction").Text = "'" & Replace(CmbRemarks.Text, "'", "''") & "'"
            r_Document.DataDefinition.FormulaFields("total_amount_pres").Text = "'" & TextBox7.Text & "'"
            r_Document.DataDefinition.FormulaFields("tdsratetdspres").Text = "'" & txtOtherRateTDSAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateSurchargeAct").Text = "'" & txtOtherRateSurchargeAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateECAct").Text = "'" & txtOtherRateECAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateSHECAct").Text = "'" & txtOtherRateSHECAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateTDSOth").Text = "'" & txtOtherRateTDSOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateSurchargeOth").Text = "'" & txtOtherRateSurchargeOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("txtOtherRateECOth").Text = "'" & txtOtherRateECOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("txtOtherRateSHECOth").Text = "'" & txtOtherRateSHECOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("txtOtherRateTotalOth").Text = "'" & txtOtherRateTotalOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtTDSPres").Text = "'" & TxtTDSPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtSurPres").Text = "'" & TxtSurPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtTDSPres").Text = "'" & TxtTDSPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtECessPres").Text = "'" & TxtECessPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtSHECPres").Text = "'" & TxtSHECPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox12").Text = "'" & TextBox12.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox5").Text = "'" & TextBox5.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox6").Text = "'" & TextBox6.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox21").Text = "'" & TextBox21.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox22").Text = "'" & TextBox22.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox23").Text = "'" & TextBox23.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox20").Text = "'" & TextBox20.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox15").Text = "'" & TextBox15.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox17").Text = "'" & TextBox17.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox18").Text = "'" & TextBox18.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox19").Text = "'" & TextBox19.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox16").Text = "'" & TextBox16.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox14").Text = "'" & TextBox14.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox3").Text = "'" & TextBox3.Text & "'"
            ' The + binds tighter than &, so the second part is the numeric successor of
            ' gCurrentFinyear. A value of 5 gives the literal '5 - 6'.
            r_Document.DataDefinition.FormulaFields("finyear").Text = "'" & gCurrentFinyear & " - " & gCurrentFinyear + 1 & "'"
            ' IIf produces the text true or false inside quotes, so the report receives a string
            ' rather than a boolean.
            r_Document.DataDefinition.FormulaFields("NewTransaction").Text = "'" & IIf(NewTransaction, "true", "false") & "'"
            r_Document.DataDefinition.FormulaFields("formcode").Text = "'" & formcode & "'"
            ' The organisation id is compared as a quoted string, which limits the report to rows
            ' of the organisation currently selected in settings.
            r_Document.RecordSelectionFormula = "{OrganizationMaster.OrgId}='" & My.Settings.gCurrentOrgID.ToString() & "'"
            r_Document.Refresh()
            ' The document returned by setReportConnection replaces the local reference and
            ' becomes the viewer's source, so the Finally block closes that returned instance.
            r_Document = setReportConnection(r_Document)
            rptForm.crv1.ReportSource = r_Document
            rptForm.crv1.ShowGroupTreeButton = False
            rptForm.BringToFront()
            rptForm.WindowState = FormWindowState.Maximized
            ' ShowDialog blocks until the viewer is closed, so the disposal in Finally happens
            ' only after the user has finished with the report.
            rptForm.ShowDialog()

        Catch ex As Exception
            ' On failure the error is shown and logged, and ToolStrip1 is made visible again.
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
            ToolStrip1.Visible = True
        Finally
            If rptForm IsNot Nothing Then rptForm.Dispose()
            If r_Document IsNot Nothing Then
                r_Document.Close()
                r_Document.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Saves cnt1's Top and Left before overwriting them, because cnt2 needs the old values.
    ''' Returns True when all four moves complete. An exception partway through returns False and
    ''' leaves the moves already made in place.
    ''' </summary>
    Private Function swapControlPosition(ByVal cnt1 As System.Windows.Forms.Control, ByVal cnt2 As System.Windows.Forms.Control) As Boolean
        Try
            swapControlPosition = False
            Dim cnt1Top As Long
            Dim Cnt1Left As Long
            cnt1Top = cnt1.Top
            Cnt1Left = cnt1.Left
            cnt1.Top = cnt2.Top
            cnt1.Left = cnt2.Left
            cnt2.Top = cnt1Top
            cnt2.Left = Cnt1Left
            swapControlPosition = True

        Catch ex As Exception
            swapControlPosition = False
        End Try
    End Function
    Private Sub CboDeDeducteeName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.Leave
        validate_combo(CboDeDeducteeName, "FirstName")

    End Sub
    ''' <summary>
    ''' Acts only when NewEditCheck is 2, FinY is nonzero and formcode is 24Q. EmpDataRefreshFlag is
    ''' False while the fields are rewritten and is set back to True on every exit path, including
    ''' the Catch.
    ''' </summary>
    Public Sub GetEmployeeData()
        Try
            EmpDataRefreshFlag = False
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                ' If salaryTransactionCalc succeeds, the figures are filled in only while the
                ' payment amount is zero, so an amount already typed in is kept. If it fails,
                ' every amount field and the matching object values are reset to zero.
                If transactionObject.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        ' Format with "0" rounds to a whole number, so an outgo of 1234.6 shows as
                        ' 1235.
                        TextBox1.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        TxtPaymentAmt.Text = transactionObject.ExpenseCapitalOutgo
                        ' PaymentAmount is taken from the rounded text box value rather than
                        ' directly from ExpenseCapitalOutgo.
                        transactionObject.PaymentAmount = round1(Val(TxtPaymentAmt.Text), 0)
                        TextBox7.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)
                        TxtTDSPres.Text = transactionObject.TDSAmtUser
                        TxtSurPres.Text = transactionObject.SurchargeAmtUser
                        TxtECessPres.Text = transactionObject.ECAmtUser
                        TxtSHECPres.Text = transactionObject.SHECAmtUser
                    End If
                Else
                    TextBox1.Text = Format(0, "0")
                    TxtPaymentAmt.Text = 0
                    transactionObject.PaymentAmount = 0
                    TextBox7.Text = Format(0, "0")
                    transactionObject.AmtTaxDeductedPresRate = 0
                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0

                End If

                EmpDataRefreshFlag = True

                ' Val treats empty text as 0. For example, TDS 100, surcharge 10, cess 2.2 and
                ' SHEC 1.1 give "113.30", which is then copied into TextBox5 and TextBox6.
                TextBox12.Text = Format(Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text), "0.00")
                TextBox5.Text = TextBox12.Text
                TextBox6.Text = TextBox5.Text
            End If
            EmpDataRefreshFlag = True

        Catch ex As Exception
            EmpDataRefreshFlag = True
        End Try
    End Sub
    Private Sub CboDeDeducteeName_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        If gCurrentFormCode = "24Q" Then
            GetEmployeeData()
        End If
    End Sub
    Private Sub CboDeducteeCode_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeducteeCode.SelectedValueChanged
        ' Before ValueMember is applied to a data-bound combo, SelectedValue can be a DataRowView
        ' whose string is its type name. This check keeps that text out of Deducteeid.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If

        If gCurrentFormCode = "24Q" Then
            GetEmployeeData()
        End If

    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Button2 (No) is the default button, so pressing Enter does not close the form.
        If ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = DialogResult.Yes Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Gives the amount and rate boxes the shared ConMenu in place of the default text-box context
    ''' menu.
    ''' </summary>
    Public Sub RightClickDisable()
        TxtPaymentAmt.ContextMenu = ConMenu
        TextBox1.ContextMenu = ConMenu
        TextBox7.ContextMenu = ConMenu
        TextBox3.ContextMenu = ConMenu
        TxtTDSPres.ContextMenu = ConMenu
        TxtECessPres.ContextMenu = ConMenu
        TxtSHECPres.ContextMenu = ConMenu
        TextBox12.ContextMenu = ConMenu
        '''''other
        txtOtherRateTDSOth.ContextMenu = ConMenu
        txtOtherRateSurchargeOth.ContextMenu = ConMenu

        txtOtherRateECOth.ContextMenu = ConMenu
        txtOtherRateSHECOth.ContextMenu = ConMenu
        txtOtherRateTotalOth.ContextMenu = ConMenu
        TextBox21.ContextMenu = ConMenu
        TextBox22.ContextMenu = ConMenu
        TextBox23.ContextMenu = ConMenu
        TextBox20.ContextMenu = ConMenu
        TextBox15.ContextMenu = ConMenu
        TextBox17.ContextMenu = ConMenu
        TextBox18.ContextMenu = ConMenu
        TextBox19.ContextMenu = ConMenu
        TextBox16.ContextMenu = ConMenu
        TextBox14.ContextMenu = ConMenu
        TextBox5.ContextMenu = ConMenu
        TextBox6.ContextMenu = ConMenu
        TxtTotalValueofPurchase.ContextMenu = ConMenu

    End Sub
    ''' <summary>
    ''' The caller must pass a TextBox, because CType throws for any other control. Negative values,
    ''' and text longer than 14 characters, become 0. The text is then normalised through Val: "-5"
    ''' becomes "0" and "0012abc" becomes "12".
    ''' </summary>
    Public Sub make0neg(ByVal txt As Object)
        With CType(txt, System.Windows.Forms.TextBox)
            If Val(.Text) < 0 Then
                .Text = "0"
            End If
            If .TextLength > 14 Then
                .Text = "0"
            End If
            .Text = Val(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Negative values become 0.00. Every value is then shown with two decimals, so "3.456" becomes
    ''' "3.46". Unlike make0neg, there is no length limit.
    ''' </summary>
    Public Sub make0negPrec(ByVal txt As Object)
        With CType(txt, System.Windows.Forms.TextBox)
            If Val(CStr(.Text)) < 0 Then
                .Text = "0.00"
            End If
            .Text = Format(Val(.Text), "0.00")
        End With
    End Sub
    ''' <summary>
    ''' CInt rounds halves to even, so rate 10 on 125 gives 12.5, which becomes 12, while rate 10 on
    ''' 135 gives 13.5, which becomes 14. A result beyond the Integer range throws
    ''' OverflowException.
    ''' </summary>
    Private Function UserTDSAmountCalculation(ByVal Rate As Double, ByVal Amount As Double) As Integer
        UserTDSAmountCalculation = CInt(Rate * Amount / 100)
        Return UserTDSAmountCalculation
    End Function
    ''' <summary>
    ''' Applies each rate, in TextBox21, 22, 23, 20 and 15, to the single base amount in TextBox3.
    ''' The results go to TextBox17, 18, 19, 16 and 14 in that order.
    ''' </summary>
    Private Sub TdsAmountCalc()
        TextBox17.Text = CStr(UserTDSAmountCalculation(Val(TextBox21.Text), Val(TextBox3.Text)))
        TextBox18.Text = CStr(UserTDSAmountCalculation(Val(TextBox22.Text), Val(TextBox3.Text)))
        TextBox19.Text = CStr(UserTDSAmountCalculation(Val(TextBox23.Text), Val(TextBox3.Text)))
        TextBox16.Text = CStr(UserTDSAmountCalculation(Val(TextBox20.Text), Val(TextBox3.Text)))
        TextBox14.Text = CStr(UserTDSAmountCalculation(Val(TextBox15.Text), Val(TextBox3.Text)))
    End Sub

    ''' <summary>
    ''' Despite its name, this is bound to SelectedValueChanged, the same event as
    ''' CboDeDeducteeName_SelectedValueChanged. For 24Q, one name change therefore runs both
    ''' loadSection and GetEmployeeData.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        If gCurrentFormCode = "24Q" Then
            loadSection()
        End If
    End Sub
    Private Sub cmbChlnSerial_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        ' challanValue runs before the visibility switch below, on every change of serial.
        challanValue()
        ' Index -1 (nothing selected) or 0 is treated as no challan. The challan amount fields are
        ' hidden, the section combo is unlocked and reset to its first item, and all challan
        ' detail boxes are cleared.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            cmbOtherSectionCode.Enabled = True
            cmbOtherSectionCode.SelectedIndex = 0
            TxtChallanAmount.Text = ""
            txtBSR.Text = ""
            txtDateDeposit.Text = ""
            txtTDSDetails.Text = ""
            txtInerest.Text = ""
            txtOthers.Text = ""
            txtChequeNumber.Text = ""
            txtChallan.Text = ""
        Else
            TxtChallanAmount.Visible = True
            Label12.Visible = True
            txtTotChlnAmount.Visible = True
            Label13.Visible = True
            ' When a real challan is chosen, the section code is locked so it cannot be changed
            ' independently of that challan.
            cmbOtherSectionCode.Enabled = False
        End If
        ' For 24Q, the other-rate education cess and SHEC are forced to 0 and disabled, and their
        ' total shows "0.00", whichever challan was picked.
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Text = 0
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateTotalOth.Text = "0.00"
        End If

        ChallanSerial = cmbChlnSerial.Text
        ' These are stored after all resets. When nothing is selected, SelectedValue can be
        ' Nothing, and that value is passed to Challanid as is.
        transactionObject.Challanid = cmbChlnSerial.SelectedValue

    End Sub
End Class
