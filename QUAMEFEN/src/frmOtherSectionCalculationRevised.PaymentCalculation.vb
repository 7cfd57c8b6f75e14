' Sets up the payment side of the other-section deduction form: enabling or locking the cess and
' surcharge fields, loading deductee details, checking that a section option is chosen before a
' payment amount is typed, and working out tax amounts from rates. The shared form state drives
' every branch: FinY, formcode and gCurrentFormCode, the section code in cmbOtherSectionCode,
' RecptType1, and guard flags such as LoadType, fetchingdata and FirstTimeLoad. Amounts are always
' base times rate divided by 100. Option Compare Text makes every string test here
' case-insensitive, so "24q" matches "24Q".
Option Compare Text
Option Explicit On
Imports System.Data.OleDb
Imports Telerik.WinControls
Imports DataAccessLayer.clsDLDataManager
Imports DataAccessLayer.ClsDataObjects


Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm




    ''' <summary>
    ''' Does nothing before FinY 2009, so for earlier years the flags and controls keep whatever
    ''' state they had. The first If sets the education cess flags and fields, and the second If
    ''' sets the surcharge fields. The second runs afterwards and can undo the first: for 24Q the
    ''' surcharge boxes enabled in the first block are disabled again in the 24Q branch below.
    ''' </summary>
    Private Sub setShecEcessFlag()


        If FinY >= 2009 Then
            ' Form 24Q, section 195 and form 27EQ all turn on both the SHEC and education cess
            ' flags and unlock their rate and amount boxes. Any other combination zeroes and locks
            ' them.
            If formcode = "24Q" Or cmbOtherSectionCode.Text = "195" Or formcode = "27EQ" Then

                SHECFlag = True
                EcessFlag = True

                Me.txtOtherRateECOth.Enabled = True
                Me.txtOtherRateECOth.ReadOnly = False

                Me.TextBox16.ReadOnly = False
                Me.TextBox19.ReadOnly = False
                Me.TextBox23.ReadOnly = False
                Me.TextBox20.ReadOnly = False

                Me.txtOtherRateSHECOth.Enabled = True
                Me.TxtECessPres.Enabled = True
                Me.TxtSHECPres.Enabled = True

                Me.txtOtherRateSurchargeOth.ReadOnly = False
                Me.txtOtherRateSurchargeOth.Enabled = True
                Me.TxtSurPres.ReadOnly = False
                Me.TxtSurPres.Enabled = True

            Else
                SHECFlag = False
                EcessFlag = False
                ' Assigning the number 0 to Text stores the string "0", which Val later reads back
                ' as zero.
                Me.txtOtherRateECOth.Text = 0
                Me.txtOtherRateSHECOth.Text = 0
                Me.txtOtherRateECOth.Enabled = False
                Me.txtOtherRateECOth.ReadOnly = True

                Me.TextBox16.ReadOnly = True
                Me.TextBox19.ReadOnly = True
                Me.TextBox23.Text = 0
                Me.TextBox20.Text = 0
                Me.TextBox23.ReadOnly = True
                Me.TextBox20.ReadOnly = True

                Me.txtOtherRateSHECOth.Enabled = False

                Me.txtOtherRateECOth.ReadOnly = True
                Me.TxtECessPres.Text = 0
                Me.TxtSHECPres.Text = 0

                Me.TxtECessPres.Enabled = False
                Me.TxtSHECPres.Enabled = False



            End If

            ' Surcharge is offered only for section 195 on a form other than 24Q, and only for one
            ' of the four listed recipient types. Even then its rate and amount are reset to 0 and
            ' the checkbox is unticked, so the user must enter them again.
            If formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "195" Then
                Me.chkSurchargeCheck.Checked = False
                Me.chkSurchargeCheck.Visible = True
                Me.txtOtherRateSurchargeOth.Enabled = True
                Me.TxtSurPres.Enabled = True
                Me.TextBox22.Enabled = True
                Me.TextBox18.Enabled = True

                Me.txtOtherRateSurchargeOth.Text = 0
                Me.TxtSurpres.Text = 0

            ElseIf formcode = "24Q" Then
                Me.chkSurchargeCheck.Checked = False
                Me.chkSurchargeCheck.Visible = False
                Me.txtOtherRateSurchargeOth.Enabled = False
                Me.TxtSurPres.Enabled = False
                Me.TextBox22.Enabled = False
                Me.TextBox18.Enabled = False

                Me.txtOtherRateSurchargeOth.Text = 0
                Me.TxtSurPres.Text = 0

            Else
                Me.chkSurchargeCheck.Checked = False
                Me.chkSurchargeCheck.Visible = False
                Me.txtOtherRateSurchargeOth.Text = 0
                Me.TxtSurPres.Text = 0

                Me.txtOtherRateSurchargeOth.Enabled = False
                Me.TxtSurPres.Enabled = False
                Me.TextBox22.Enabled = False
                Me.TextBox18.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' LoadType is tested so that the deductee reload is skipped while the combo is being filled
    ''' programmatically.
    ''' </summary>
    Private Sub CboDeducteeCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteeCode.SelectedIndexChanged
        If LoadType = False Then

            LoadDedCodeData()
        End If

    End Sub
    Private Sub LoadDedCodeData()
        ' While the combo is bound but has no resolved value, SelectedValue is a DataRowView, and
        ' Convert.ToString returns its type name. The test keeps that text from being stored as a
        ' deductee id.
        If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)


        End If
        ' For 24Q the employee and challan data are reloaded. For other forms the deductee code
        ' label is rebuilt from the database.
        If gCurrentFormCode = "24Q" Then

            ' The five rate boxes are captured here and written back after the reload calls.
            ' Whatever GetEmployeeData, challanValue and fillchallanamount leave in these boxes is
            ' therefore discarded.
            Dim strtdsoth As String = txtOtherRateTDSOth.Text
            Dim strsurchargeoth As String = txtOtherRateSurchargeOth.Text
            Dim strecessoth As String = txtOtherRateECOth.Text
            Dim strshecoth As String = txtOtherRateSHECOth.Text
            Dim strtotalsum As String = txtOtherRateTotalOth.Text


            If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
                transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
            End If
            NewEditCheck = 2
            GetEmployeeData()
            challanValue()
            ' This test is always true inside the 24Q branch. The zeros it writes are later
            ' overwritten by the restored texts, so the net effect is only that the EC and SHEC
            ' rate boxes stay disabled.
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            Else

            End If
            fillchallanamount()
            txtOtherRateTDSOth.Text = strtdsoth
            txtOtherRateSurchargeOth.Text = strsurchargeoth
            txtOtherRateECOth.Text = strecessoth
            txtOtherRateSHECOth.Text = strshecoth
            txtOtherRateTotalOth.Text = strtotalsum

        Else


            Try
                If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then

                    ' The query collapses the recipient type to 1 when recpttype is 2 or 9, and to
                    ' 2 otherwise. Single quotes in the id are doubled for the SQL literal. If the
                    ' lookup or CInt throws, the exception is logged in the Catch and the label
                    ' keeps its old text.
                    Dim recpttypeDeducteecode As Int32 = CInt(GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemasterRevised where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'"))
                    ' For example, recpttype 9 on form 26Q gives "415  (1-Company)". Form codes
                    ' other than 26Q, 27Q and 27EQ leave the label unchanged.
                    If recpttypeDeducteecode = 1 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "415  (" & recpttypeDeducteecode & "-Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "715  (" & recpttypeDeducteecode & "-Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "655  (" & recpttypeDeducteecode & "-Company)"
                        End If
                    ElseIf recpttypeDeducteecode = 2 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "415  (" & recpttypeDeducteecode & "-Non Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "715  (" & recpttypeDeducteecode & "-Non Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "655  (" & recpttypeDeducteecode & "-Non Company)"
                        End If

                    End If
                Else
                    lblDeducteeCode.Text = ""
                End If


            Catch ex As Exception
                Clslogger.LogInfo(ex.Message)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' The key goes through the decimal filter first. If the section still needs an option, setting
    ''' KeyChar to Chr(0) discards the keystroke.
    ''' </summary>
    Private Sub TxtPaymentAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress
        DecimalValidanx(sender, e)
        If CalculationActualAmtPayment() = False Then e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Returns True unless a section that needs an option has none chosen while SectionFromEdit is
    ''' False. In that case it shows a message, resets the payment amount to 0, focuses the option
    ''' button and returns False. An exception also returns False.
    ''' </summary>
    Public Function CalculationActualAmtPayment() As Boolean
        CalculationActualAmtPayment = True
        Try


            Select Case cmbOtherSectionCode.Text

                Case "193"
                    ' Section 193 asks for an option only in FinY 2007 or 2008, and only when
                    ' bool_for_SelectOption is also False.
                    If FinY = 2007 Or FinY = 2008 Then
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And bool_for_SelectOption = False Then
                            If SectionFromEdit = False Then

                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = 0
                                Me.btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If
                ' These sections, like 194D, 194H and 194J below, are accepted without any option
                ' check.
                Case "194", "194A"
                Case "194C"
                    ' For 194C from FinY 2009 with a payment date on or after the literal cutoff,
                    ' no radio choice is needed. SelectOption is set from the recipient type
                    ' instead (4 for Individual or HUF, 5 for all others), and the option button
                    ' is hidden. Otherwise one of three radio buttons must be checked.
                    If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                        Me.btnOtherSelOption.Visible = False
                        Select Case RecptType1
                            Case "Individual", "HUF"
                                SelectOption = 4
                            Case Else
                                SelectOption = 5
                        End Select
                    Else
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = "0"
                                Me.btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If
                Case "194D", "194H"
                Case "194I"
                    If FinY = 2007 Then
                        ' In FinY 2007 and 2008, monthcheck values 4 and 5 skip the check, while 1
                        ' to 3 and 6 to 13 require one of two radio options. Any value outside 1
                        ' to 13 also skips it.
                        Select Case monthcheck
                            Case 4, 5
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = "0"
                                        Me.btnOtherSelOption.Focus()
                                        CalculationActualAmtPayment = False
                                        Exit Function
                                    End If
                                End If
                        End Select
                    ElseIf FinY = 2008 Then
                        Select Case monthcheck
                            Case 4, 5
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = "0"
                                        Me.btnOtherSelOption.Focus()
                                        CalculationActualAmtPayment = False
                                        Exit Function
                                    End If
                                End If
                        End Select
                    ElseIf FinY >= 2009 Then

                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = "0"
                                Me.btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If

                Case "194J"
                Case "195"
                    ' Section 195 passes if any one of the twenty listed radio buttons is checked.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            TxtPaymentAmt.Text = "0"
                            Me.btnOtherSelOption.Focus()
                            CalculationActualAmtPayment = False
                            Exit Function
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Because the result is False after an exception, the KeyPress handler also drops the
            ' key.
            Clslogger.LogInfo(ex)
            CalculationActualAmtPayment = False
        End Try
    End Function
    ''' <summary>
    ''' Form 24Q never recalculates here, and other forms recalculate only while
    ''' AmountChangeFromPayment is set. Each amount is the TextBox7 base times its rate divided by
    ''' 100. If that product is zero or negative, the amount is 0. For example, a base of 50000 at
    ''' rate 10 gives 500000 / 100 = 5000. Val reads a blank or non-numeric box as 0.
    ''' </summary>
    Private Sub Calculate()
        If formcode = "24Q" Then
            Exit Sub
        End If

        If AmountChangeFromPayment = True Then
            TxtTDSPres.Text = IIf(((Val(TextBox7.Text) * Val(Me.txtOtherRateTDSOth.Text)) > 0), (((Val(TextBox7.Text) * Val(Me.txtOtherRateTDSOth.Text)) / 100)), 0)
            TxtSurpres.Text = IIf(((Val(TextBox7.Text) * Val(Me.txtOtherRateSurchargeOth.Text)) > 0), ((Val(TextBox7.Text) * Val(Me.txtOtherRateSurchargeOth.Text) / 100)), 0)
            TxtECessPres.Text = IIf(((Val(TextBox7.Text) * Val(Me.txtOtherRateECOth.Text)) > 0), ((Val(TextBox7.Text) * Val(Me.txtOtherRateECOth.Text) / 100)), 0)
            TxtSHECPres.Text = IIf(((Val(TextBox7.Text) * Val(Me.txtOtherRateSHECOth.Text)) > 0), ((Val(TextBox7.Text) * Val(Me.txtOtherRateSHECOth.Text) / 100)), 0)
            ' roundoffanxflag selects whole rupees or two decimals. Math.Round with no mode uses
            ' round-half-to-even, so a TDS of 2.5 becomes 2 and 3.5 becomes 4.
            If roundoffanxflag = True Then
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                TxtSurpres.Text = Math.Round(Val(TxtSurpres.Text), 0)
                TxtECessPres.Text = Math.Round(Val(Me.TxtECessPres.Text), 0)
                TxtSHECPres.Text = Math.Round(Val(Me.TxtSHECPres.Text), 0)
            Else
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
                TxtSurpres.Text = Math.Round(Val(TxtSurpres.Text), 2)
                TxtECessPres.Text = Math.Round(Val(Me.TxtECessPres.Text), 2)
                TxtSHECPres.Text = Math.Round(Val(Me.TxtSHECPres.Text), 2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same rate formula with TextBox3 as the base. Rates in TextBox21, 22, 23 and 20 give
    ''' amounts in TextBox17, 18, 19 and 16. For example, a base of 20000 at rate 2 gives 400.
    ''' Unlike Calculate, nothing here is rounded, and nothing checks the form code.
    ''' </summary>
    Private Sub CalculateLessThenPres()
        TextBox17.Text = IIf(((Val(TextBox3.Text) * Val(Me.TextBox21.Text)) > 0), ((Val(TextBox3.Text) * Val(Me.TextBox21.Text)) / 100), 0)
        TextBox18.Text = IIf(((Val(TextBox3.Text) * Val(Me.TextBox22.Text)) > 0), ((Val(TextBox3.Text) * Val(Me.TextBox22.Text)) / 100), 0)
        TextBox19.Text = IIf(((Val(TextBox3.Text) * Val(Me.TextBox23.Text)) > 0), ((Val(TextBox3.Text) * Val(Me.TextBox23.Text)) / 100), 0)
        TextBox16.Text = IIf(((Val(TextBox3.Text) * Val(Me.TextBox20.Text)) > 0), ((Val(TextBox3.Text) * Val(Me.TextBox20.Text)) / 100), 0)
    End Sub
    ''' <summary>
    ''' Copies the actual TDS rate into the other-rate box only while that box reads as 0 or is
    ''' empty, and not during first load or data fetching. Once the other rate holds a nonzero
    ''' value, later changes to the actual rate no longer flow into it.
    ''' </summary>
    Private Sub txtOtherRateTDSAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSAct.TextChanged
        If FirstTimeLoad = False Then
            If fetchingdata Then Exit Sub
            If Val(txtOtherRateTDSOth.Text) = 0 Then

                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            End If
        End If
    End Sub
End Class
