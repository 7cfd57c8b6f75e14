' Handles the transaction calculation screen's surcharge rate, its salary-details dialog, its
' return to the parent parameter screen on close, its keyboard handling and its setup on load.
' Load copies FromTransaction into ChallanFormCheck, and FormClosing later reads that flag to
' decide whether the challan or the transaction parameter form is docked back into
' frmTabParent.pnlMain. SaveandClose selects between two closing paths, and only the saved path
' also clears the master labels and refills the transaction grid. Option Compare Text makes every
' string comparison here ignore case, so receipt types and form codes match in any letter case.
Option Compare Text
Imports Telerik.WinControls.Enumerations
Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets SurchargeAmt1 as a fraction from FinY, formcode, the receipt type text and the
    ''' checkbox. For example, FinY 2008 with "HUF" and the box ticked gives 0.1, and "Offshore
    ''' Fund" ticked gives 0.025.
    ''' </summary>
    Public Sub SurchargeCalcCheck1()
        RecptType1 = txtRecptType.Text

        ' Only 2007 and 2008 use the per-type table. A receipt type not listed there still gets a
        ' visible checkbox, but the rate stays 0 even when it is ticked.
        If FinY = 2007 Or FinY = 2008 Then
            Select Case RecptType1
                Case "Individual",
                    "Resident Non-Corporate", "Domestic Company", "UTI",
                    "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                    chkSurchargeCheck.Visible = True
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.1
                    Else
                        SurchargeAmt1 = 0.0
                    End If
                Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                    chkSurchargeCheck.Visible = True
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.025
                    Else
                        SurchargeAmt1 = 0.0
                    End If
                Case Else
                    SurchargeAmt1 = 0.0
                    chkSurchargeCheck.Visible = True
            End Select

        ElseIf FinY >= 2009 And (formcode = "27Q" Or formcode = "27EQ") And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund") Then
            ' Reached when FinY is 2009 or later, the form is 27Q or 27EQ, and the recipient is
            ' one of the three foreign types. For example, 2010, 27Q and "Offshore Fund" with the
            ' box ticked gives 0.1.
            If chkSurchargeCheck.Checked = True Then
                SurchargeAmt1 = 0.1
            Else
                SurchargeAmt1 = 0.0
            End If
            chkSurchargeCheck.Visible = True
        Else
            ' Every other case forces a zero rate. It also unticks the box, so a later call that
            ' shows the box again starts from an unticked state.
            SurchargeAmt1 = 0.0
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The empty branch lets a selected name fall through. Without a name, the user is warned
        ' and nothing else runs.
        If Len(CboDeDeducteeName.Text) > 0 Then

        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The deductee ID is handed over through My.Settings before the dialog opens. ShowDialog
        ' blocks, so GetEmployeeData runs only after the dialog has been closed and disposed.
        My.Settings.G_DeducteeID = CStr(CboDeducteeCode.SelectedValue)
        FrmSalaryDetails.ShowDialog()
        FrmSalaryDetails.Close()
        FrmSalaryDetails.Dispose()
        GetEmployeeData()
    End Sub
    Private Sub tlsBtnOtherCalcClose_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcClose.Click
        Me.Close()
    End Sub
    Private Sub frmOtherSectionCalculation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If the form was not saved, the parent parameter form is re-docked without this form
        ' being removed from the panel. The master labels and the grid are left untouched.
        If SaveandClose = False Then
            If ChallanFormCheck = True Then
                ' Challan path: the transaction parameter form is swapped out for the challan
                ' parameter form. FrmTaxDepositTrial is then shown as a separate top-level window.
                frmTabParent.pnlMain.Controls.Remove(FrmTransactionParameter)
                FrmChallanParameter.TopLevel = False
                frmTabParent.pnlMain.Controls.Add(FrmChallanParameter)
                FrmChallanParameter.Dock = DockStyle.Fill
                FrmChallanParameter.Show()
                FrmChallanParameter.BringToFront()
                FrmTaxDepositTrial.ShowInTaskbar = False
                FrmTaxDepositTrial.Show()
                FrmTaxDepositTrial.StartPosition = FormStartPosition.CenterScreen
                FrmTaxDepositTrial.BringToFront()
            Else
                ' Transaction path: the challan form is removed and the tax deposit window is
                ' closed before the transaction parameter form is docked.
                frmTabParent.pnlMain.Controls.Remove(FrmChallanParameter)
                FrmTaxDepositTrial.Close()
                FrmTransactionParameter.TopLevel = False
                frmTabParent.pnlMain.Controls.Add(FrmTransactionParameter)
                FrmTransactionParameter.Dock = DockStyle.Fill
                FrmTransactionParameter.Show()
                FrmTransactionParameter.BringToFront()
            End If
        Else
            ' On the saved path, this form is taken out of the host panel first, and then the
            ' matching parameter form is docked in its place.
            frmTabParent.pnlMain.Controls.Remove(Me)
            If ChallanFormCheck = True Then
                frmTabParent.pnlMain.Controls.Remove(FrmTransactionParameter)
                FrmTaxDepositTrial.Close()
                FrmChallanParameter.TopLevel = False
                frmTabParent.pnlMain.Controls.Add(FrmChallanParameter)
                FrmChallanParameter.Dock = DockStyle.Fill
                FrmChallanParameter.Show()
                FrmChallanParameter.BringToFront()
            Else
                frmTabParent.pnlMain.Controls.Remove(FrmChallanParameter)
                FrmTaxDepositTrial.Close()
                FrmTransactionParameter.TopLevel = False
                frmTabParent.pnlMain.Controls.Add(FrmTransactionParameter)
                FrmTransactionParameter.Dock = DockStyle.Fill
                FrmTransactionParameter.Show()
                FrmTransactionParameter.BringToFront()
            End If
            ' Only after a save are the header labels cleared and the transaction grid refilled
            ' with FillDGV(0).
            frmTabMaster.LblOrgDetails.Text = ""
            frmTabMaster.LblFinYearValue.Text = ""
            frmTabMaster.LblDeducteesPAN.Text = ""
            FrmTransactionParameter.FillDGV(0)
        End If
    End Sub
    Private Sub frmOtherSectionCalculation_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The active control is identified by its type name text. In a Telerik text box, both
        ' Ctrl+V and Shift+Insert are marked handled, which blocks pasting by keyboard.
        If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") = True Then
            If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub frmOtherSectionCalculation_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 is Escape. It closes the form, which goes through FormClosing, and
        ' then disposes it.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub frmOtherSectionCalculation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        Try
            ' The flag is captured at load time, so FormClosing follows whatever FromTransaction
            ' held when the form opened.
            ChallanFormCheck = FromTransaction

            CmbRemarks.Items.Clear()
            ' Financial years 2011 and 2012 offer the extra remark "Y". Every other year gets the
            ' blank option plus "A", "B", "C" and "T".
            If gCurrentFinyear = 2011 Then
                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("T")
                CmbRemarks.Items.Add("Y")
            ElseIf gCurrentFinyear = 2012 Then
                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("T")
                CmbRemarks.Items.Add("Y")
            Else
                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("T")
            End If

            ' For these three form codes, the deductee code label is moved into GroupBox1,
            ' repositioned and restyled before fillform runs.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                lblDeducteeCode.Left = 12
                Lbl13.Left = 41

                Lbl13.Top = 38
                lblDeducteeCode.Top = 52
                lblDeducteeCode.AutoSize = True


                GroupBox1.Controls.Add(lblDeducteeCode)

                lblDeducteeCode.BringToFront()

                lblDeducteeCode.BorderStyle = BorderStyle.None
                lblDeducteeCode.ForeColor = Color.Black
                lblDeducteeCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

            fillform()

            ' Form 27EQ uses collection (TCS) wording. Every other form code uses deduction (TDS)
            ' wording.
            If gCurrentFormCode = "27EQ" Then
                Lbl20.Text = "TCS Rate"
                Lbl23.Text = "TCS Rate(if Edit)"
                Label9.Text = "Tax collected at source(Prescribed/Normal Rate)"
                LblDesc.Text = "Description of Collection(Optional)"
                LblAmtPayment.Text = "Amount Received / Debited"
            Else
                Lbl20.Text = "TDS Rate"
                Lbl23.Text = "TDS Rate(if Edit)"
                Label9.Text = "Tax deducted at source(Prescribed/Normal Rate)"
                LblDesc.Text = "Description of Payment(Optional)"
                LblAmtPayment.Text = "Amount of Payment"
            End If

            FirstTimeLoad = False
            ' Runs only when no current transaction is set. Each "Oth" rate that Val reads as 0 is
            ' filled from its "Act" counterpart, including text Val cannot parse. The total is the
            ' sum of the four, for example 10 + 0 + 2 + 1 = 13.
            If Len(gCurrentTransaction) < 1 Then
                If Val(txtOtherRateTDSOth.Text) = 0.0 Then
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                End If

                If Val(txtOtherRateSurchargeOth.Text) = 0.0 Then
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                End If
                If Val(txtOtherRateECOth.Text) = 0.0 Then
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                End If
                If Val(txtOtherRateSHECOth.Text) = 0.0 Then
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                End If
                txtOtherRateTotalOth.Text = Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text)
            End If

            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                BtnCreateEmp.Text = "Create New Recipient"
            Else
                BtnCreateEmp.Text = "Create New Employee"
            End If
            ' A new transaction starts with all three deductee combos unselected and only Save New
            ' enabled. If clearing the selection throws, the first item is selected instead.
            If newtransation = True Then
                Try
                    TlsBtnSaveNew.Enabled = True
                    CboDeducteeCode.SelectedIndex = -1

                    CboDeDeducteeName.SelectedIndex = -1
                    CboDeducteePAN.SelectedIndex = -1
                    tlsBtnSaveNext.Enabled = False
                Catch ex As Exception
                    TlsBtnSaveNew.Enabled = True
                    tlsBtnSaveNext.Enabled = False
                    CboDeducteeCode.SelectedIndex = 0

                    CboDeDeducteeName.SelectedIndex = 0
                    CboDeducteePAN.SelectedIndex = 0
                End Try

            ElseIf newtransation = False Then
                ' When editing an existing transaction, only Save Next is available.
                tlsBtnSaveNext.Enabled = True
                TlsBtnSaveNew.Enabled = False
            End If
            ' Input starts at the challan serial combo.
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()
            ' Any failure while setting these tab indexes is ignored, so it cannot abort the load.
            Try
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' An exception anywhere in the load sequence skips the remaining setup, and it is
            ' reported through getErrorMsg and logged.
            getErrorMsg()

            Clslogger.LogInfo(ex)

        End Try
    End Sub

End Class
