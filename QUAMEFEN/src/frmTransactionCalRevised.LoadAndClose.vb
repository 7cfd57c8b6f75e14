' Manages this form's surcharge rate, its key handling, the salary-details dialog and its setup on
' load. Option Compare Text makes every string comparison here case-insensitive, including the
' recipient-type and form-code checks. SurchargeCalcCheck1 reads txtRecptType, FinY and formcode,
' then writes SurchargeAmt1 and shows or hides chkSurchargeCheck. Load sets the remark codes by
' year and moves the deductee label for forms 26Q, 27Q and 27EQ. It then calls fillform, sets TDS
' or TCS captions, fills blank "Oth" rate boxes from the "Act" boxes, and enables the save buttons
' for a new or existing transaction.
Option Compare Text

Imports QUAMEFEN.modCommon

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Stores the surcharge in SurchargeAmt1 as a fraction, where 0.1 means 10%. It is non-zero
    ''' only when chkSurchargeCheck is ticked. For example, FinY 2008, "Offshore Fund" and ticked
    ''' gives 0.025.
    ''' </summary>
    Public Sub SurchargeCalcCheck1()

        RecptType1 = txtRecptType.Text
        ' For FinY 2007 or 2008 the checkbox is always shown. For other years it is hidden unless
        ' the foreign-recipient condition below holds.
        If FinY = 2007 Or FinY = 2008 Then

            Select Case RecptType1
                '* Added Condition for Surcharge 10% for resident taxpayer with effect from 1st April 2008
                '* Earlier Surcharge was 2.5%

                Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                    chkSurchargeCheck.Visible = True
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.1
                    Else
                        SurchargeAmt1 = 0
                    End If
                Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                    chkSurchargeCheck.Visible = True
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.025
                    Else
                        SurchargeAmt1 = 0
                    End If
                ' Recipient types not listed still show the checkbox, but the rate stays 0 whether
                ' or not it is ticked.
                Case Else
                    chkSurchargeCheck.Visible = True
                    SurchargeAmt1 = 0

            End Select

        Else
            ' Example: FinY 2010, formcode "27Q" and "Foreign Institution" with the box ticked
            ' gives 0.1. Years below 2007 fail the FinY >= 2009 test and get 0.
            If FinY >= 2009 And (formcode = "27Q" Or formcode = "27EQ") And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund") Then
                If chkSurchargeCheck.Checked = True Then
                    SurchargeAmt1 = 0.1
                Else
                    SurchargeAmt1 = 0
                End If
                chkSurchargeCheck.Visible = True
            Else
                ' The box is also unticked, so it is never left ticked while hidden.
                SurchargeAmt1 = 0
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
            End If
        End If

    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' An empty deductee name stops here, before the setting is written or the dialog opens.
        If Len(CboDeDeducteeName.Text) > 0 Then
        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' Stores the selected deductee code in the application setting G_DeducteeID just before
        ' the salary dialog opens.
        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
        ' ShowDialog blocks until the dialog closes. Disposing the default form instance
        ' afterwards means the next use gets a new instance.
        FrmSalaryDetails.ShowDialog(Me)
        FrmSalaryDetails.Close()
        FrmSalaryDetails.Dispose()

        ' Reloads employee data once the modal dialog has returned.
        GetEmployeeData()

    End Sub


    Private Sub tlsBtnOtherCalcClose_Click(sender As System.Object, e As System.EventArgs) Handles tlsBtnOtherCalcClose.Click
        Me.Close()
    End Sub

    Private Sub frmOtherSectionCalculationRevised_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmOtherSectionCalculationRevised_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        ' Finds the active control by its type name and swallows the Ctrl+V and Shift+Insert paste
        ' keys in Telerik text boxes. Form-level key events arrive only when KeyPreview is on.
        If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") = True Then
            If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then e.Handled = True
        End If
    End Sub

    Private Sub frmOtherSectionCalculationRevised_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The Escape character code is 27, the same value as Keys.Escape, so this comparison
        ' works.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub frmOtherSectionCalculationRevised_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try
            ChallanFormCheck = FromTransaction
            CmbRemarks.Items.Clear()
            ' Years 2011 and 2012 add the extra remark "Y". Every list starts with an empty item
            ' so the remark can be left blank.
            If gCurrentFinyear = "2012" Then
                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("T")
                CmbRemarks.Items.Add("Y")
            ElseIf gCurrentFinyear = "2011" Then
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
            ' For these forms the label is moved into GroupBox1 at fixed coordinates and restyled.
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
                lblDeducteeCode.Font = New Font("Verdana", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            End If
            ' Runs before the rate defaults below, which read the Act and Oth rate boxes as they
            ' stand after this call.
            fillform()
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
            ' With no current transaction, each Oth rate that Val reads as 0 (including blank)
            ' takes the Act value. The total is then recomputed, e.g. 10 + 0 + 2 + 1 gives "13".
            If Len(gCurrentTransaction) < 1 Then
                If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
                If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                txtOtherRateTotalOth.Text = Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text)
            End If

            ' For 27Q the copy is repeated even when a transaction is loaded, but the total is not
            ' recomputed here.
            If gCurrentFormCode = "27Q" Then
                If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
                If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

            End If
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                BtnCreateEmp.Text = "Create New Recipient"
            Else
                BtnCreateEmp.Text = "Create New Employee"
            End If
            ' A new transaction enables Save New and clears the three deductee combos. If clearing
            ' to -1 throws, they fall back to the first item.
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
                tlsBtnSaveNext.Enabled = True
                TlsBtnSaveNew.Enabled = False
            End If
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()
            ' Sets TxtTotalValueofPurchase first and DateTimePicker1 second in the tab order; any
            ' error here is ignored.
            Try
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Any other load error shows the generic message and is logged, and the form stays
            ' open.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub


End Class
