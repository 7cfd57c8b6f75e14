' Handles events for a deduction-entry form: deductee selection, the option panel and the rate
' text boxes. Picking a deductee in the code, PAN or name combo runs one shared handler. It only
' acts when cmboChangesReflacted is set and the form is shown. It refreshes deductee details,
' labels and rates, clicks the panel OK button, then clears the flag. The "Act" rate boxes seed
' the user-editable "Oth" boxes. Edits to the "Oth" boxes are clamped, totalled and pushed into
' ObjTransaction before Calculate runs. Option Compare Text makes the = and <> string tests here
' case-insensitive.
Option Compare Text

Imports TelerikData
Imports DataAccessLayer
Imports GenricClass
Imports LicenseModule
Imports System.Text.RegularExpressions
Imports Telerik.WinControls

Imports GlobalRevisedFunction

Partial Public Class frmOtherSectionCalculation2026
	Inherits Telerik.WinControls.UI.RadForm

#Region "Left Side Deductee Combo Select Change"
	
	''' <summary>
	''' BtnPanelOkClick is reset before PerformtlsBtnPanelOkClick runs, and the panel is hidden only
	''' afterwards. The deductee handler also reaches this through PerformClick, so the panel's
	''' selection is applied after each deductee change.
	''' </summary>
	Private Sub tlsBtnPanelOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk.Click
		
		BtnPanelOkClick = False
		PerformtlsBtnPanelOkClick()
		pnl193OptionSelect.SendToBack()
		pnl193OptionSelect.Visible = False
	End Sub

	''' <summary>
	''' Dismisses the option panel without applying it. It re-enables the rate group and the command
	''' bar and brings GroupBox1 forward again. Any error is shown and logged rather than raised.
	''' </summary>
	Private Sub tlsBtnPanelClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose.Click

		Try
			pnl193OptionSelect.Visible = False
			grpOtherRateTaxDeduction.Enabled = True
			RadCommandBar1.Enabled = True
			GroupBox1.BringToFront()
		Catch ex As Exception
			getErrorMsg()
			Clslogger.LogInfo(ex)
		End Try
	End Sub
	''' <summary>
	''' When gDeducteeType is 1, the section code is forced to "1032" and locked. A tooltip is also
	''' shown at the combo's centre for 4000 ms. Any other deductee type unlocks the combo and only
	''' sets the hover hint.
	''' </summary>
	Public Sub CheckApplicableSectionCode()

		'/////////////////////////////////check section code assign for date criteria of pensioner started

		If gDeducteeType = 1 Then

			cmbOtherSectionCode.Text = "1032"
			cmbOtherSectionCode.Enabled = False

			ToolTip1.SetToolTip(cmbOtherSectionCode, "Payment to specified senior citizen/Pensioner")
			ToolTip1.Show("Payment to specified senior citizen/Pensioner", cmbOtherSectionCode, cmbOtherSectionCode.Width / 2, cmbOtherSectionCode.Height / 2, 4000) '1000 = 1 seconds  

		Else
			cmbOtherSectionCode.Enabled = True
			ToolTip1.SetToolTip(cmbOtherSectionCode, "Select the Section of Payment")
		End If
		''/////////////////////////////////check section code assign for date criteria of pensioner completed

	End Sub

	''' <summary>
	''' Incremental search: selects the first name whose trimmed, lower-cased text starts with the
	''' lower-cased search text, then stops. Typing "ab" matches the first entry beginning "AB",
	''' "Ab" or "ab". The typed text itself is not trimmed, so a trailing space narrows the match.
	''' Empty text and the placeholder are ignored.
	''' </summary>
	Private Sub RadTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles RadTextBox1.TextChanged
		If RadTextBox1.Text <> "" And RadTextBox1.Text <> "Search..." Then
			For Each item As Telerik.WinControls.UI.RadListDataItem In CboDeDeducteeName.Items
				If item.Text.Trim.ToLower.StartsWith(RadTextBox1.Text.ToLower) Then
					CboDeDeducteeName.SelectedItem = item
					Exit For
				End If
			Next
		End If

	End Sub

	''' <summary>
	''' Seeds the grey placeholder that the Enter and Leave handlers swap in and out.
	''' </summary>
	Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		RadTextBox1.Text = "Search..."
		RadTextBox1.ForeColor = Color.Gray
	End Sub

	Private Sub RadTextBox1_Enter(sender As System.Object, e As System.EventArgs) Handles RadTextBox1.Enter
		If RadTextBox1.Text = "Search..." Then
			RadTextBox1.Text = ""
			RadTextBox1.ForeColor = Color.Black
		End If

	End Sub

	''' <summary>
	''' A non-blank search sets cmboChangesReflacted before calling the selection handler directly;
	''' without the flag that handler does nothing.
	''' </summary>
	Private Sub RadTextBox1_Leave(sender As Object, e As System.EventArgs) Handles RadTextBox1.Leave
		If RadTextBox1.Text.Trim = "" Then
			RadTextBox1.Text = "Search..."
			RadTextBox1.ForeColor = Color.Gray
		Else
			cmboChangesReflacted = True
			CboDeDeducteeName_SelectedIndexChanged(sender, e)
		End If
	End Sub


	''' <summary>
	''' Shared by all three deductee combos. It does nothing unless cmboChangesReflacted is True and
	''' IsFormShown is set, and it clears the flag at the end. Every refresh of the deductee
	''' therefore has to arm the flag first.
	''' </summary>
	Private Sub CboDeDeducteeName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboDeducteeCode.SelectedIndexChanged, CboDeducteePAN.SelectedIndexChanged, CboDeDeducteeName.SelectedIndexChanged
		Me.IsNewRegime27Q.Visible = False

		If cmboChangesReflacted = True Then
			If IsFormShown = False Then Exit Sub
			TextChangeFormWise()
			SetHideBtnOtherSelectOption("")


			Dim Amount As Double

			' Writes "0" and then the original amount back so TxtPaymentAmt raises TextChanged
			' twice and dependent figures recompute. For example, "1500" becomes "0" and then
			' "1500". Skipped when AmountChangeFromPayment is True.
			If AmountChangeFromPayment = False Then
				Amount = CDbl(0)

				Amount = Val(TxtPaymentAmt.Text)
				TxtPaymentAmt.Text = CStr(0)
				TxtPaymentAmt.Text = Amount
			End If
			' While the combo is binding, SelectedValue can be the bound row itself, whose string
			' form is its type name. That case is skipped. Quotes in the id are doubled before it
			' is placed in the SQL literal.
			If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
				ObjTransaction.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
				Application.DoEvents()
				txtEmpRefPPO.Text = ClsDLDataManager.GetScalarValue("SELECT D_EmpRefNumPPO FROM DeducteeMaster WHERE deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
			End If
			If gCurrentFormCode = "27EQ" Then
				Me.CheckBox1.Checked = False
			End If

			Dim IsResidentBackup As Boolean = False

			' For 24Q the five "Oth" rate texts are backed up first. The calls below reset them,
			' for example EC and SHEC become "0" and the total becomes "0.0000". The user's values
			' are restored afterwards.
			If gCurrentFormCode = "24Q" Then

				Dim OthTdsActBackup As String = txtOtherRateTDSOth.Text
				Dim OthSurchargeActBackup As String = txtOtherRateSurchargeOth.Text
				Dim OthEcActBackup As String = txtOtherRateECOth.Text
				Dim OthShecActBackup As String = txtOtherRateSHECOth.Text
				Dim OthTotalBackup As String = txtOtherRateTotalOth.Text

				Try
					If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then

						If CboDeDeducteeName.SelectedValue.ToString = "" Then
						Else
							ChkReciepent()
						End If

					End If
				Catch ex As Exception
					Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2026")
				End Try

				SetSHecEcessFlag()
				' The section handler is invoked directly so the rates reflect the newly chosen
				' deductee.
				cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())
				NewEditCheck = 2
				GetEmployeeData()
				GetChallanValue()

				If gCurrentFormCode = "24Q" Then
					txtOtherRateECOth.Text = "0"
					txtOtherRateECOth.Enabled = False
					txtOtherRateSHECOth.Text = "0"
					txtOtherRateSHECOth.Enabled = False
					txtOtherRateTotalOth.Text = "0.0000"
				End If
				GetFillchallanamount()

				txtOtherRateTDSOth.Text = OthTdsActBackup
				txtOtherRateSurchargeOth.Text = OthSurchargeActBackup
				txtOtherRateECOth.Text = OthEcActBackup
				txtOtherRateSHECOth.Text = OthShecActBackup
				txtOtherRateTotalOth.Text = OthTotalBackup

			Else
				' Contact details come from the cached dttempDed table. A DedContact of "0" or
				' blank leaves the field empty; otherwise it is shown as ISD code, hyphen, number,
				' e.g. "1" and "5550100" give "1-5550100".
				If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
					Dim DeducteePan As String = ""
					Try
						' If no row matches, reow(0) throws and the Catch clears the contact fields.
						Dim reow() As DataRow = dttempDed.Select("[DeducteeID]='" & ObjTransaction.Deducteeid & "'")
						If reow(0)("DedContact").ToString = "0" Or String.IsNullOrEmpty(reow(0)("DedContact").ToString) Then
							txtDedContactNo.Text = String.Empty
						Else
							txtDedContactNo.Text = reow(0)("DedISDCode").ToString & "-" & reow(0)("DedContact").ToString
						End If

						txtDedAddress.Text = reow(0)("DedAddress").ToString()
						txtDedEmailId.Text = reow(0)("EmailId").ToString()
						txtDedTIN.Text = reow(0)("DedTIN").ToString()
						DeducteePan = reow(0)("Pan").ToString()

					Catch ex As Exception
						Clslogger.LogInfo(ex)
						txtDedContactNo.Text = String.Empty
						txtDedAddress.Text = String.Empty
						txtDedEmailId.Text = String.Empty
						txtDedTIN.Text = String.Empty

					End Try



					Try

						If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
							' The query maps recpttype 2 or 9 to 1 and every other value to 2. The
							' label becomes "(1-Company)" or "(2-Non Company)" for 26Q, 27Q and
							' 27EQ alike. It is cleared when no deductee code is entered.
							Dim recpttype As Integer = CInt(ClsDLDataManager.GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'"))
							ChkReciepent()
							If recpttype = 1 Then
								If gCurrentFormCode = "26Q" Then
									lblDeducteeCode.Text = "(" & recpttype & "-Company)"
								ElseIf gCurrentFormCode = "27Q" Then
									lblDeducteeCode.Text = "(" & recpttype & "-Company)"
								ElseIf gCurrentFormCode = "27EQ" Then
									lblDeducteeCode.Text = "(" & recpttype & "-Company)"
								End If
							ElseIf recpttype = 2 Then
								If gCurrentFormCode = "26Q" Then
									lblDeducteeCode.Text = "(" & recpttype & "-Non Company)"
								ElseIf gCurrentFormCode = "27Q" Then
									lblDeducteeCode.Text = "(" & recpttype & "-Non Company)"
								ElseIf gCurrentFormCode = "27EQ" Then
									lblDeducteeCode.Text = "(" & recpttype & "-Non Company)"
								End If
							End If
						Else
							lblDeducteeCode.Text = ""
						End If

					Catch ex As Exception
						Clslogger.LogInfo(ex.Message)
					End Try

					CheckPannot_Sur_2013()

				End If
			End If
			GetCertificateNumber()
			' From 2017 on, 27EQ ticks CheckBox1 when IsDeducteeResident is "N". Its handler is
			' then called explicitly so dependent fields update even when Checked did not change.
			If gCurrentFinyear >= 2017 And gCurrentFormCode = "27EQ" Then
				If Convert.ToString(CboDeducteeCode.Text) <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
					Dim reow() As DataRow = dttempDed.Select("[DeducteeID]='" & ObjTransaction.Deducteeid & "'")
					If reow(0)("IsDeducteeResident").ToString = "N" Then
						Me.CheckBox1.Checked = True
					Else
						Me.CheckBox1.Checked = False
					End If
					CheckBox1_CheckedChanged(sender, e)
				End If

			End If

			tlsBtnPanelOk.PerformClick()

			' For these four section codes the TDS fields are zeroed and locked; any other code
			' makes them editable again.
			Select Case Me.cmbOtherSectionCode.Text.Trim
				Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
					Me.TxtTDSPres.Text = 0
					Me.txtOtherRateTDSOth.Enabled = False
					Me.TxtTDSPres.Enabled = False
				Case Else
					Me.txtOtherRateTDSOth.Enabled = True
					Me.TxtTDSPres.Enabled = True
			End Select
			Dim RecState As Short = 0

			' If the query fails, RecState stays 0, which keeps the new-regime checkbox hidden
			' below.
			Try
				RecState = ClsDLDataManager.GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
			Catch ex As Exception

			End Try
			' The new-regime checkbox sits 25 px under the name combo. For 27Q or 27EQ from 2023
			' it is shown and ticked only when RecptType1 is one of the listed types and RecState
			' is 2. chkIsGrossedUp is placed beside it.
			Me.IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25

			If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
				Me.IsNewRegime27Q.Visible = False
				Me.IsNewRegime27Q.Left = 110
				Me.chkIsGrossedUp.Left = Me.IsNewRegime27Q.Left + Me.IsNewRegime27Q.Width - 50

				Me.IsNewRegime27Q.Checked = False
				Select Case RecptType1

					Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
						If RecState = 2 Then
							Me.IsNewRegime27Q.Checked = True
							Me.IsNewRegime27Q.Visible = True
						End If

				End Select

				Application.DoEvents()

			End If
			' Runs again so form-specific text reflects every change made above.
			TextChangeFormWise()

			ChangeLabelStyle(Me)
			cmboChangesReflacted = False


		End If

	End Sub
	''' <summary>
	''' Each "Act" box copies into its "Oth" twin only while the twin reads zero (Val of blank is
	''' 0), so a rate the user typed is not overwritten. The EC copy also waits for IsFormShown.
	''' </summary>
	Private Sub txtOtherRateTDSAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSAct.TextChanged
		If Val(txtOtherRateTDSOth.Text) = 0 Then
			txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
		End If
	End Sub
	Private Sub txtOtherRateSurchargeAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
		If Val(txtOtherRateSurchargeOth.Text) = 0 Then
			txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
		End If
	End Sub
	Private Sub txtOtherRateECAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateECAct.TextChanged
		If IsFormShown = False Then Exit Sub
		If Val(txtOtherRateECOth.Text) = 0 Then
			txtOtherRateECOth.Text = txtOtherRateECAct.Text
		End If
	End Sub
	Private Sub txtOtherRateSHECAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECAct.TextChanged
		If Val(txtOtherRateSHECOth.Text) = 0 Then
			txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
		End If
	End Sub
	Private Sub txtOtherRateTDSOth_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
	End Sub

	''' <summary>
	''' Shared by all four "Oth" rate boxes and skipped while LoadType1 is set. Negative input
	''' becomes "0.0000". More than two decimals is reformatted with "###.0000", so "12.345" becomes
	''' "12.3450" and "0.125" becomes ".1250".
	''' </summary>
	Private Sub txtOtherRateTDSOth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSOth.TextChanged, txtOtherRateSurchargeOth.TextChanged, txtOtherRateECOth.TextChanged, txtOtherRateSHECOth.TextChanged
		If LoadType1 = True Then Exit Sub

		Dim textBx As Telerik.WinControls.UI.RadTextBox
		textBx = DirectCast(sender, Telerik.WinControls.UI.RadTextBox)
		If FirstTimeLoad = False And textBx.Text <> "" Then
			' Rates are capped at 100. After capping, the handler returns; setting the text to 100
			' raises this handler again, which recomputes the total.
			If Val(textBx.Text) > 100 Then
				textBx.Text = 100
				Exit Sub
			ElseIf Val(textBx.Text) < 0 Then
				textBx.Text = "0.0000"
			End If
			If Regex.Match(textBx.Text, "\.(\d+)").Groups(1).Length > 2 Then
				textBx.Text = Format(Val(textBx.Text), "###.0000")
			End If
		End If
		If FirstTimeLoad = False Then
			' From 2023, 27EQ zeroes EC and SHEC when CheckBox1 is ticked. For section 1088 dated
			' on or after 01-Oct-2023, a TDS rate above 0 and below 20 unticks chkLRSRemittance,
			' and 20 or more ticks it. A rate of 0 leaves it alone.
			If gCurrentFinyear >= 2023 And gCurrentFormCode = "27EQ" Then
				If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
					txtOtherRateECOth.Text = "0"
					txtOtherRateSHECOth.Text = "0"
				End If
				If DateTimePicker1.Value >= "01-Oct-2023" And ObjTransaction.SectionCode = "1088" And Val(txtOtherRateTDSOth.Text) < 20 And Val(txtOtherRateTDSOth.Text) > 0 Then
					chkLRSRemittance.Checked = False
				ElseIf DateTimePicker1.Value >= "01-Oct-2023" And ObjTransaction.SectionCode = "1088" And Val(txtOtherRateTDSOth.Text) >= 20 Then
					chkLRSRemittance.Checked = True
				End If
			Else
				If CheckBox1.Checked = True Then
					txtOtherRateECOth.Text = "0"
					txtOtherRateSHECOth.Text = "0"
				End If
			End If


			' The total is the sum of the four rates, e.g. 10 + 1 + 0 + 0 gives "11.0000". Each
			' rate is then rounded to four places into ObjTransaction before Calculate uses them.
			txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) _
			 + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")

			ObjTransaction.TDSRateUser = CDbl(Format(Val(txtOtherRateTDSOth.Text), "0.0000"))
			ObjTransaction.SurchargeRateUser = CDbl(Format(Val(txtOtherRateSurchargeOth.Text), "0.0000"))
			ObjTransaction.ECRateUser = CDbl(Format(Val(txtOtherRateECOth.Text), "0.0000"))
			ObjTransaction.SHECRateUser = CDbl(Format(Val(txtOtherRateSHECOth.Text), "0.0000"))
			ObjTransaction.TOrgRate = CDbl(Format(Val(txtOtherRateTotalOth.Text), "0.0000"))
			Calculate()
		End If
	End Sub

	''' <summary>
	''' Stores the LRS choice on the transaction, refreshes the option buttons and recalculates.
	''' </summary>
	Private Sub chkLRSRemittance_CheckedChanged(sender As Object, e As EventArgs) Handles chkLRSRemittance.ToggleStateChanged

		ObjTransaction.LRSRemittance = chkLRSRemittance.Checked
		SetHideBtnOtherSelectOption("")
		Calculate()

	End Sub

	''' <summary>
	''' The decrease and increase buttons form a two-state switch. Exactly one stays enabled, and
	''' I195Var records the view shown, 1 here and 2 for increase.
	''' </summary>
	Private Sub btnDecrease_Click(sender As System.Object, e As System.EventArgs) Handles btnDecrease.Click
		Try
			RadioBFirstVisible()
			Sec195First()

			btnIncrease.Enabled = True
			btnDecrease.Enabled = False
			I195Var = 1
		Catch ex As Exception
			getErrorMsg()
			Clslogger.LogInfo(ex)
		End Try
	End Sub

	Private Sub btnIncrease_Click(sender As System.Object, e As System.EventArgs) Handles btnIncrease.Click
		Try
			Sec195Second()
			RadioBSecondVisible()
			btnDecrease.Enabled = True
			btnIncrease.Enabled = False
			I195Var = 2
		Catch ex As Exception
			getErrorMsg()
			Clslogger.LogInfo(ex)

		End Try
	End Sub

	''' <summary>
	''' Blank A and B amounts are set to 0 before DecimalValidanx filters the keystroke, so later
	''' numeric reads of those boxes see a value.
	''' </summary>
	Private Sub TxtPaymentAmt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress, TxtPaymentAmtA.KeyPress, TxtPaymentAmtB.KeyPress
		If TxtPaymentAmtA.Text = "" Then TxtPaymentAmtA.Text = 0
		If TxtPaymentAmtB.Text = "" Then TxtPaymentAmtB.Text = 0

		DecimalValidanx(sender, e)
	End Sub

#End Region


End Class
