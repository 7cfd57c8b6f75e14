' Sets up, drives and tears down a TDS/TCS entry form and works out a surcharge rate from the
' financial year, form code and recipient type. On load it fills the remarks list by year,
' relabels controls for 27EQ collection versus deduction, and resets the 27Q surcharge panel
' through ShowSurch_27Q. It then copies default rates into empty override boxes and enables save
' buttons by whether the transaction is new. SurchargeCalcCheck1 shares the checkboxes that
' ShowSurch_27Q resets, and leaves its answer in the shared SurchargeAmt1 field. Closing puts the
' challan or transaction parameter form back into FrmRegular.PnlMain, chosen by ChallanFormCheck
' and SaveandClose. Option Compare Text makes every string test here, including the Select Case
' labels, case-insensitive.
Option Compare Text
Option Explicit On

Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The first matching branch of year, form code and recipient type decides SurchargeAmt1 and
    ''' which surcharge controls show. For example, FinY 2014, formcode "27Q", "Individual", box
    ''' ticked and payment 15000000 gives 0.1. With a payment of 5000000 it gives 0.
    ''' </summary>
    Public Sub SurchargeCalcCheck1()
        RecptType1 = txtRecptType.Text
        ' For 2007 and 2008, a ticked box means 10% for the first group of recipient types and
        ' 2.5% for the second.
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
                ' For any other recipient type the box is shown, but SurchargeAmt1 keeps whatever
                ' value it already held.
                Case Else
                    chkSurchargeCheck.Visible = True
            End Select
        ElseIf (FinY >= 2009 And FinY <= 2012) And (formcode = "27Q" Or formcode = "27EQ") And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund") Then
            Select Case FinY
                Case Is >= 2013
                Case Else
                    ' For 2009 to 2012, foreign recipients on 27Q or 27EQ get 10% only when the
                    ' box is ticked.
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.1
                    Else
                        SurchargeAmt1 = 0
                    End If
            End Select
            chkSurchargeCheck.Visible = True
        ElseIf FinY > 2012 And formcode = "27Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") Then
            Select Case formcode
                Case "27Q"
                    ' The second option's labels are set only on the first reveal, while CheckBox3
                    ' is still hidden. Any error raised while showing the panel is swallowed.
                    Try
                        If PnlSurch201327Q.Visible = False Then
                            PnlSurch201327Q.Visible = True
                        End If
                        If CheckBox3.Visible = False Then
                            CheckBox3.Visible = True
                            CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                            CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                        End If
                    Catch ex As Exception
                    End Try
                    ' The two panel options exclude each other, and either one sets 0.2 and ticks
                    ' the master box. If both are ticked, this block runs first and clears
                    ' CheckBox3, so CheckBox2 wins.
                    If CheckBox2.Checked = True Then
                        CheckBox3.Checked = False
                        SurchargeAmt1 = 0.2
                        chkSurchargeCheck.Checked = True
                    End If
                    If CheckBox3.Checked = True Then
                        CheckBox2.Checked = False
                        SurchargeAmt1 = 0.2
                        chkSurchargeCheck.Checked = True
                    End If
                    ' With neither option ticked, the surcharge drops to zero and the master box
                    ' is unticked to match.
                    If CheckBox2.Checked = False And CheckBox3.Checked = False Then
                        SurchargeAmt1 = 0
                        chkSurchargeCheck.Checked = False
                    End If
                Case Else
                    PnlSurch201327Q.Visible = False
                    If chkSurchargeCheck.Checked = True Then
                        SurchargeAmt1 = 0.1
                    Else
                        SurchargeAmt1 = 0
                    End If
            End Select
            ' In this branch the panel options drive the rate, so the master checkbox stays
            ' hidden.
            chkSurchargeCheck.Visible = False
        ElseIf FinY > 2012 And formcode = "27Q" And (RecptType1 = "Individual" Or RecptType1 = "Non-Resident" Or RecptType1 = "Non-Resident HUF" Or RecptType1 = "Co-operative Society") Then
            ' Individuals and the listed non-resident types get a single-option panel, so the
            ' second option is cleared and hidden.
            PnlSurch201327Q.Visible = True
            CheckBox3.Text = ""
            CheckBox3.Checked = False
            CheckBox3.Visible = False
            CheckBox2.Text = "10% if payment exceeds Rs. 1 Cr."
            If chkSurchargeCheck.Checked = True Then
                ' Val turns the payment text into a number, and blank text becomes 0. A payment of
                ' 10000000 is not greater than the limit and gives 0, while 10000001 gives 0.1 and
                ' ticks CheckBox2.
                If Val(TxtPaymentAmt.Text) > Val(10000000) Then
                    SurchargeAmt1 = 0.1
                    chkSurchargeCheck.Checked = True
                    CheckBox3.Checked = False
                    CheckBox2.Checked = True
                Else
                    SurchargeAmt1 = 0
                End If
            Else
                SurchargeAmt1 = 0
                ' SelectOption3 is cleared only when the surcharge box is unticked.
                SelectOption3 = ""
            End If
            chkSurchargeCheck.Visible = False
        Else
            ' Every other combination means no surcharge, and all surcharge controls are unticked
            ' or hidden.
            SurchargeAmt1 = 0
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            PnlSurch201327Q.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A recipient name must be chosen first. Its code is passed to the salary dialog through
    ''' My.Settings.G_DeducteeID, and GetEmployeeData reloads the data after the dialog shuts so
    ''' edits made there show up.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Len(CboDeDeducteeName.Text) <= 0 Then
            ShowMessage("Please Select Employee First",
                          MessageBoxButtons.OK,
                          sProdName,
                          MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' Convert.ToString turns a Nothing SelectedValue into an empty string rather than
        ' throwing.
        My.Settings.G_DeducteeID = Convert.ToString(CboDeducteeCode.SelectedValue)
        FrmSalaryDetails.ShowDialog(Me)
        ' Closing and disposing the default instance means the next use of FrmSalaryDetails builds
        ' a fresh form.
        FrmSalaryDetails.Close()
        FrmSalaryDetails.Dispose()
        GetEmployeeData()
    End Sub

    Private Sub tlsBtnOtherCalcClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnOtherCalcClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses which parameter form is hosted in the main panel once this form closes. Each form
    ''' has TopLevel set to False before it is added, because WinForms will not add a top-level form
    ''' as a child control.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Not saved: with ChallanFormCheck the challan parameters come back along with a
        ' standalone FrmTaxDepositTrial window. Otherwise the transaction parameters come back and
        ' that window is closed.
        If SaveandClose = False Then
            If ChallanFormCheck = True Then
                With FrmRegular.PnlMain
                    .Controls.Remove(FrmTransactionParameter)
                    FrmChallanParameter.TopLevel = False
                    .Controls.Add(FrmChallanParameter)
                    FrmChallanParameter.Dock = DockStyle.Fill
                    FrmChallanParameter.Show()
                    FrmChallanParameter.BringToFront()
                    FrmTaxDepositTrial.ShowInTaskbar = False
                    FrmTaxDepositTrial.Show()
                    FrmTaxDepositTrial.StartPosition = FormStartPosition.CenterScreen
                    FrmTaxDepositTrial.BringToFront()
                End With
            Else
                With FrmRegular.PnlMain
                    .Controls.Remove(FrmChallanParameter)
                    FrmTaxDepositTrial.Close()
                    FrmTransactionParameter.TopLevel = False
                    .Controls.Add(FrmTransactionParameter)
                    FrmTransactionParameter.Dock = DockStyle.Fill
                    FrmTransactionParameter.Show()
                    FrmTransactionParameter.BringToFront()
                End With
            End If
        Else
            ' Saved: this form is also taken out of the panel, and FrmTaxDepositTrial is closed on
            ' both paths.
            With FrmRegular.PnlMain
                .Controls.Remove(Me)
                If ChallanFormCheck = True Then
                    .Controls.Remove(FrmTransactionParameter)
                    FrmTaxDepositTrial.Close()
                    FrmChallanParameter.TopLevel = False
                    .Controls.Add(FrmChallanParameter)
                    FrmChallanParameter.Dock = DockStyle.Fill
                    FrmChallanParameter.Show()
                    FrmChallanParameter.BringToFront()
                Else
                    .Controls.Remove(FrmChallanParameter)
                    FrmTaxDepositTrial.Close()
                    FrmTransactionParameter.TopLevel = False
                    .Controls.Add(FrmTransactionParameter)
                    FrmTransactionParameter.Dock = DockStyle.Fill
                    FrmTransactionParameter.Show()
                    FrmTransactionParameter.BringToFront()
                End If

                ' Clears the organisation, year and PAN header labels on FrmTabMaster and refills
                ' the transaction grid.
                FrmTabMaster.LblOrgDetails.Text = ""
                FrmTabMaster.LblFinYearValue.Text = ""
                FrmTabMaster.LblDeducteesPAN.Text = ""
                FrmTransactionParameter.FillDGV(0)

            End With

        End If

    End Sub

    ''' <summary>
    ''' Alt+E acts as a shortcut for the create button, but only while that button is enabled.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.Alt = True Then
            If e.KeyCode = Keys.E Then
                If BtnCreateEmp.Enabled = True Then
                    BtnCreateEmp.PerformClick()
                End If
            End If
        End If
        ' Paste by Ctrl+V or Shift+Insert is blocked when the focused control's type name starts
        ' with the Telerik RadTextBox name.
        If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") = True Then
            If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The Escape character code 27 matches the Keys.Escape value, so Escape both closes and
    ''' disposes the form.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' LoadType1 stays True for the whole load and is reset at the end even after a caught error.
    ''' Other handlers can use it to tell setup apart from user edits.
    ''' </summary>
    Private Sub frmOtherSectionCalculation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        LoadType1 = True
        ' Single quotes in the organisation ID are doubled before it is placed inside the quoted
        ' SQL literal.
        iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")

        Try

            ' This value is what the closing handler later uses to decide which parameter form to
            ' restore.
            ChallanFormCheck = FromTransaction

            CmbRemarks.Items.Clear()

            ' Remark codes depend on the year. From 2012 there are eight entries including S and
            ' Z, 2011 has six with Y, and earlier years have five.
            If gCurrentFinyear >= 2012 Then

                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("S")
                CmbRemarks.Items.Add("T")
                CmbRemarks.Items.Add("Y")
                CmbRemarks.Items.Add("Z")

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

            ' For the non-salary forms the deductee code label is moved into GroupBox1 and
            ' restyled next to Lbl13.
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

            fillform()
            ' 27EQ is tax collected rather than deducted, so labels change and the purchase value
            ' box allows 12 characters instead of 15.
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

            ShowSurch_27Q()
            FirstTimeLoad = False
            ' With no current transaction, each override rate that reads as zero takes the
            ' prescribed rate, and the total is the sum. For example, TDS 10 with surcharge, EC
            ' and SHEC all 0 gives a total of 10.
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

            ' New 27Q transactions repeat the default-rate copy but leave the total box unchanged.
            If gCurrentFormCode = "27Q" Then

                If newtransation = True Then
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

                End If

            End If

            Select Case gCurrentFormCode
                Case "26Q", "27Q", "27EQ"
                    BtnCreateEmp.Text = "Create New Recipient"
                Case Else
                    BtnCreateEmp.Text = "Create New Employee"
            End Select
            ' A new transaction starts with no recipient selected. If clearing the selection
            ' throws, the first entry is selected instead.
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
                ' An existing transaction can only be saved and moved to the next one, not saved
                ' as new.
                tlsBtnSaveNext.Enabled = True
                TlsBtnSaveNew.Enabled = False
            End If
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()
            Try
                ' Any error while reordering tab stops is ignored, so the rest of the load is not
                ' interrupted.
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1

            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Any other load error is shown through getErrorMsg and logged, and the form stays
            ' open.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        LoadType1 = False
    End Sub

    ''' <summary>
    ''' Only new transactions are reset. From 2013, a 27Q form shows the two-option panel unticked
    ''' and hides the master box, while other cases hide the panel.
    ''' </summary>
    Private Sub ShowSurch_27Q()
        If newtransation = True Then
            If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                CheckBox2.Visible = True
                CheckBox3.Visible = True
                CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                PnlSurch201327Q.Visible = True
                chkSurchargeCheck.Visible = False
            Else
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                PnlSurch201327Q.Visible = False

            End If
        End If

    End Sub

End Class
