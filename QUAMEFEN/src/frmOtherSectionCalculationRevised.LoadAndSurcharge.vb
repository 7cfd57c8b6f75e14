' Option Compare Text makes every string comparison below case-insensitive, including the Select
' Case labels and the form-code and year tests. This part of the form sets a surcharge fraction
' from the recipient type, financial year and form code. It opens a salary-details dialog for the
' chosen deductee, blocks clipboard paste into Telerik text boxes and closes the form on Escape.
' On load it fills the remark codes, switches captions between TDS and TCS wording, copies default
' rates, sets the save buttons and selects a challan entry before running its selection handler.
Option Compare Text

Imports System.Data.OleDb
Imports FldRight
Imports System.IO.Path
Imports System.Data.SqlClient

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Stores the recipient type in RecptType1 and sets SurchargeAmt1 as a fraction, where 0.1
    ''' means 10%. A non-zero value is set only when chkSurchargeCheck is ticked. For FinY 2007 or
    ''' 2008 the checkbox is always shown, but only the listed types get a value.
    ''' </summary>
    Public Sub SurchargeCalcCheck1()
        RecptType1 = txtRecptType.Text
        If FinY = 2007 Or FinY = 2008 Then
            Select Case RecptType1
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
                ' An unlisted type leaves SurchargeAmt1 holding whatever an earlier call set,
                ' because this branch assigns nothing.
                Case Else
                    chkSurchargeCheck.Visible = True
            End Select
        Else
            ' From 2009 only forms 27Q and 27EQ can carry a surcharge. For example, FinY 2010 with
            ' formcode "26Q" falls to the final Else, giving 0 and a hidden checkbox. Years before
            ' 2007 also reach that Else, because they fail the >= 2009 test.
            If FinY >= 2009 And (formcode = "27Q" Or formcode = "27EQ") Then
                If RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Then
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.1
                    Else
                        SurchargeAmt1 = 0
                    End If
                    chkSurchargeCheck.Visible = True
                Else
                    SurchargeAmt1 = 0
                    ' The tick is cleared before hiding so the hidden checkbox cannot keep a stale
                    ' checked state into a later call.
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
                End If
            Else
                SurchargeAmt1 = 0
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requires a deductee name, then stores the selected code in the G_DeducteeID setting and
    ''' opens FrmSalaryDetailsRevised modally. Afterwards it reloads the employee data through
    ''' GetEmployeeData.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Len(CboDeDeducteeName.Text) > 0 Then
        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
        FrmSalaryDetailsRevised.ShowDialog(Me)
        ' The default form instance is closed and disposed, so the next access to
        ' FrmSalaryDetailsRevised creates a fresh instance instead of reusing the old state.
        FrmSalaryDetailsRevised.Close()
        FrmSalaryDetailsRevised.Dispose()
        GetEmployeeData()
    End Sub

    Private Sub tlsBtnOtherCalcClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcClose.Click
        Me.Close()
    End Sub

    Private Sub frmOtherSectionCalculation_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' The active control is recognised by its ToString type-name prefix. Both Ctrl+V and
    ''' Shift+Insert are marked handled so neither paste shortcut goes through.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'disable paste into radtextbox from clipboard
        If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            If (e.Control And e.KeyCode = (Keys.V)) Or (e.Shift And e.KeyCode = Keys.Insert) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asc of the Escape character is 27, which equals the numeric value of Keys.Escape, so this
    ''' compares a character code against a key code.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Everything after the background change runs inside one Try block. Any failure shows the
    ''' error message and logs it, leaving the rest of the load undone.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try
            ChallanFormCheck = FromTransaction

            CmbRemarks.Items.Clear()
            ' The remark code list depends on the year. "2012" offers blank, A, B, C, S, T and Y.
            ' "2011" drops S. Other years offer only blank, A, B, C and T. The blank first item
            ' allows no remark.
            If gCurrentFinyear = "2012" Then
                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("S")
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


            ' For forms 26Q, 27Q and 27EQ the deductee-code label is moved into GroupBox1 at fixed
            ' coordinates and restyled.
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
            Else
            End If
            ' fillform runs before the rate defaults below, which read the Act rate boxes.
            fillform()
            ' Form 27EQ is the collection form, so it gets TCS wording and a 12-character limit on
            ' the amount box instead of 15.
            If gCurrentFormCode = "27EQ" Then
                Lbl20.Text = "TCS Rate"
                Lbl23.Text = "TCS Rate(if Edit)"
                Label9.Text = "Tax collected at source(Prescribed/Normal Rate)"
                LblDesc.Text = "Description of Collection(Optional)"
                LblAmtPayment.Text = "Amount Received / Debited"
                TxtTotalValueofPurchase.MaxLength = 12
            Else
                Lbl20.Text = "TDS Rate"
                Lbl23.Text = "TDS Rate(if Edit)"
                Label9.Text = "Tax deducted at source(Prescribed/Normal Rate)"
                LblDesc.Text = "Description of Payment(Optional)"
                LblAmtPayment.Text = "Amount of Payment"
                TxtTotalValueofPurchase.MaxLength = 15
            End If

            FirstTimeLoad = False
            ' With no current transaction, each "Oth" rate that Val reads as 0 (blank or
            ' non-numeric) is copied from its "Act" counterpart, and the total is recomputed. For
            ' example, rates of 10, 1, 0.3 and 0.15 give a total of 11.45.
            If Len(gCurrentTransaction) < 1 Then
                If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
                If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                txtOtherRateTotalOth.Text = Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text)
            End If


            ' For 27Q the copy is repeated even when a transaction is loaded, but the total box is
            ' not recomputed here.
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
            ' A new transaction enables only Save New and clears the three deductee combos. If
            ' clearing throws, the fallback selects index 0 in each combo instead.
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
            ' Index 1 is chosen when at least two challan entries exist; otherwise the last
            ' available index is used.
            cmbChlnSerial.SelectedIndex = Math.Min(1, cmbChlnSerial.Items.Count - 1)
            ' Errors while setting the tab order are ignored so the rest of the load continues.
            Try
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1
            Catch ex As Exception

            End Try
            ' The selection handler is invoked directly, with the load's sender and arguments, so
            ' the challan entry chosen above is processed as if the user had committed it.
            cmbChlnSerial_SelectionChangeCommitted(sender, e)
            ' A form within 50 pixels of the working-area height is shortened by 50 and made
            ' scrollable. For example, with a 900-pixel working area, an 870-pixel form exceeds
            ' 850 and shrinks to 820.
            If Me.Height > My.Computer.Screen.WorkingArea.Height - 50 Then
                Me.Height = Me.Height - 50
                Me.AutoScroll = True
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

End Class
