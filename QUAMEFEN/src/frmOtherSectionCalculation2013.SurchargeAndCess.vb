' Works out the surcharge and the two cess amounts for one deduction entry on the other-section
' screen, writes them into the paired Act and Oth text boxes, and locks or unlocks those boxes.
' CalcSurECSHEC first fixes the cess rates from the financial year, form code, residency and PAN
' state. It then picks a surcharge from the deductee type in CboDeDeducteeName, the surcharge
' check boxes and, for later years, the payment amount, and applies the cess rates to the base
' amount plus that surcharge. Results pass through the shared fields OtherSC, OtherEC and
' OtherSHEC, which the closing block copies into the Act boxes, so every branch must settle them
' before that block runs. Option Compare Text makes the = string comparisons in this file, such as
' form and section codes, ignore letter case.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2013
	Inherits Telerik.WinControls.UI.RadForm


	''' <summary>
	''' Takes txt as the base tax amount that surcharge and cess are charged on, and passes
	''' sendername only to Check194N2021CheckBoxes. Nothing is returned: results land in the
	''' OtherSC, OtherEC and OtherSHEC fields and in the rate text boxes.
	''' </summary>
	Public Sub CalcSurECSHEC(ByVal txt As Double, Optional ByVal sendername As String = "")

		' Any exception from this comparison is swallowed, so the method always goes on to the
		' rate logic.
		Try

			If txt = Val("") Then txt = 0
		Catch ex As Exception

		End Try

		' TstcT is the main cess rate and Tshec the second cess rate. Both are applied to the base
		' amount plus the surcharge, and later steps may force either one to 0.
		Dim TstcT As Double

		TstcT = 0
		Dim Tshec As Double
		Tshec = 0


		' From financial year 2018 a single 4% cess applies. Up to 2017 the rates are 2% plus 1%.
		' For txt 1000 with no surcharge, 2018 gives 40 and 0, while 2016 gives 20 and 10.
		If gCurrentFinyear > 2017 Then
			TstcT = 0.04
			Tshec = 0
		Else
			TstcT = 0.02
			Tshec = 0.01
		End If


		' Resident deductees on 27EQ get no cess at all. The four surcharge boxes are cleared and
		' disabled, so every branch below that reads them finds them unchecked and computes no
		' surcharge.
		If gCurrentFormCode = "27EQ" And IsResident Then '2020-21

			TstcT = 0
			Tshec = 0

			PnlSurch201327Q.Visible = False
			CheckBox2.Checked = False
			CheckBox3.Checked = False
			CheckBox4.Checked = False
			CheckBox5.Checked = False

			CheckBox2.Enabled = False
			CheckBox3.Enabled = False
			CheckBox4.Enabled = False
			CheckBox5.Enabled = False

		End If
		'///////////////////////////////////////////////////////////////////////////////////
		'*SD255*
		If gCurrentFormCode = "27EQ" And (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED") Then
			' Deductees on 27EQ with a placeholder PAN value lose the cess unless the section code
			' is O or Q. Before 2025 this happens unconditionally. From 2025 it happens only when
			' the deductee's row is marked as having no permanent establishment.
			If cmbOtherSectionCode.Text <> "O" And cmbOtherSectionCode.Text <> "Q" Then
				If gCurrentFinyear >= 2025 Then

					If dttempDed.Rows.Count > 0 Then
						' Looks up the selected deductee's row in dttempDed by its DeducteeID.
						' Only the first match is checked, and a missing row or an empty table
						' leaves the cess rates unchanged.
						Dim drs() As DataRow = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
						If drs.Count > 0 Then
							If drs(0).Item("PermanentEstablishment").ToString = "N" Then
								TstcT = 0
								Tshec = 0
							End If
						End If
					End If

				Else
					TstcT = 0
					Tshec = 0
				End If
			End If
		End If
		'7.1.0.2
		Try

			' When FinY is below 2013 nothing is computed here, so the closing block writes
			' whatever OtherSC, OtherEC and OtherSHEC still hold from an earlier call.
			Select Case FinY
				Case Is < 2013
				Case Else
					' This outer test uses formcode, while the inner branches test
					' gCurrentFormCode. Both must agree for the year-specific branches below to be
					' taken.
					Select Case formcode
						Case "27Q", "27EQ"

							'7.1.0.2
							If gCurrentFinyear > 2016 And ((gCurrentFormCode = "27Q") Or gCurrentFormCode = "27EQ") Then
								' Val turns the deductee type value into a number, so a blank or
								' non-numeric value becomes 0 and falls into the 0 group.
								Select Case Val(CboDeDeducteeName.SelectedValue)
									' Rate group for deductee types 7, 9, 10, 11, 3 and 4 from
									' financial year 2017. CheckBox2 is tested after CheckBox3, so
									' if both are ticked the 2% rate replaces the 5% one: for txt
									' 1000, CheckBox3 alone gives 50 and both give 20.
									Case 7, 9, 10, 11, 3, 4
										OtherSC = 0.0

										If CheckBox3.Checked Then
											OtherSC = Val(txt) * 0.05
										End If

										If CheckBox2.Checked Then
											OtherSC = Val(txt) * 0.02
										End If

										txtOtherRateSurchargeOth.Text = OtherSC
										' The Act surcharge is seeded only while it reads 0. Its
										' text is read with Val for this comparison, so blank or
										' non-numeric text counts as 0.
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If

										' Cess is charged on the base plus the surcharge and
										' formatted to four decimals. For txt 1000, a surcharge of
										' 50 and a 4% rate this gives "42.0000", and with 2% plus
										' 1% it gives "21.0000" and "10.5000".
										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
										' The Act cess is computed from the Act TDS and Act
										' surcharge text boxes rather than from txt, so amounts
										' typed there drive this figure until the closing block
										' overwrites it.
										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec
										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC
										' While a surcharge applies, the surcharge and cess boxes
										' are unlocked so the user can change the computed values.
										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False
										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False

										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										' With no surcharge box ticked, the surcharge is zeroed,
										' the cess is recomputed on txt alone, and only the
										' surcharge boxes are locked; the cess boxes stay
										' editable.
										If CheckBox3.Checked = False And CheckBox2.Checked = False Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False
										End If

									' Select Case runs only the first matching arm, so type 13 is
									' handled here and the later 13, 6 arm in this branch is
									' reached only by type 6.
									Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18
										OtherSC = 0.0
										' Under 27EQ, CheckBox1 clears CheckBox2 and CheckBox3
										' before any surcharge is picked.
										If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
											CheckBox2.Checked = False
											CheckBox3.Checked = False
										End If
										' Runs before the surcharge tests so they see whatever
										' check box states it leaves behind.
										Check194N2021CheckBoxes(sendername)
										' Each later test overwrites OtherSC, so the last ticked
										' box in the order 3, 2, 4, 5 decides the rate. For txt
										' 1000 with CheckBox2 and CheckBox5 ticked, the surcharge
										' is 370, not 100.
										If CheckBox3.Checked Then
											OtherSC = Val(txt) * 0.15
										End If

										If CheckBox2.Checked Then
											OtherSC = Val(txt) * 0.1
										End If
										If CheckBox4.Checked Then
											OtherSC = Val(txt) * 0.25
										End If
										If CheckBox5.Checked Then
											OtherSC = Val(txt) * 0.37
										End If
										' From 2023, type 13 uses 7% and 12% instead of 10% and
										' 15%. Because this runs after the four tests, a ticked
										' CheckBox2 or CheckBox3 also replaces any rate set by
										' CheckBox4 or CheckBox5.
										If Val(CboDeDeducteeName.SelectedValue) = 13 And gCurrentFinyear >= 2023 Then
											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.07
											End If
											If CheckBox3.Checked Then
												OtherSC = Val(txt) * 0.12
											End If
										End If
										txtOtherRateSurchargeOth.Text = OtherSC
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If
										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec
										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC
										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False

										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										' The surcharge is locked at zero only when all four boxes
										' are unticked.
										If CheckBox3.Checked = False And CheckBox2.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False
										End If
										' Under 27EQ, CheckBox1 zeroes all three results. The Act
										' cess boxes written above keep their values here, but the
										' closing block later overwrites them with these zeros.
										If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
											OtherSC = 0.0
											OtherEC = 0.0
											OtherSHEC = 0.0
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC


										End If
									' Financial years after 2022 take the first arm and 2017 to
									' 2022 take the second. Earlier years match neither arm and
									' keep the zero surcharge.
									Case 13, 6
										OtherSC = 0.0
										If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
											CheckBox2.Checked = False
											CheckBox3.Checked = False

										End If

										Select Case gCurrentFinyear
											Case Is > 2022
												' Section 194N codes on 27Q use TxtPaymentAmtA in
												' bands. Above 100000000 the rate is 12%, above
												' 10000000 it is 7%, and otherwise there is no
												' surcharge. For a payment of 50000000 and txt 1000
												' the surcharge is 70.
												If FinY > 2022 And formcode = "27Q" And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
													If Val(TxtPaymentAmtA.Text) > Val("100000000") Then 'above 10cr
														OtherSC = Val(txt) * 0.12
													ElseIf Val(TxtPaymentAmtA.Text) > Val("10000000") Then
														OtherSC = Val(txt) * 0.07

													End If
												Else
													' Other sections use the same bands on
													' TxtPaymentAmt. From 2024, type 6 gets no surcharge
													' in the middle band, and residents get none in any
													' band.
													If Val(TxtPaymentAmt.Text) > Val("100000000") Then 'above 10cr
														OtherSC = Val(txt) * 0.12
													ElseIf Val(TxtPaymentAmt.Text) > Val("10000000") Then 'above 1 Cr
														If gCurrentFinyear >= 2024 And Val(CboDeDeducteeName.SelectedValue) = 6 Then

															OtherSC = 0

														Else
															OtherSC = Val(txt) * 0.07
														End If

													End If
													If IsResident Then

														OtherSC = Val(txt) * 0
													End If
												End If
											Case Is > 2016
												' Both arms give 12% when CheckBox2 is ticked, so
												' for these years the payment amount does not change
												' the result.
												If Val(TxtPaymentAmt.Text) > Val("10000000") Then
													If CheckBox2.Checked Then
														OtherSC = Val(txt) * 0.12
													End If
												Else
													If CheckBox2.Checked Then
														OtherSC = Val(txt) * 0.12
													End If
												End If
										End Select


										txtOtherRateSurchargeOth.Text = OtherSC
										' The Act surcharge is seeded only while it reads 0, the
										' same rule as in the first group.
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If
										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC

										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec
										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False

										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										' The lock-to-zero step applies only before 2023. From
										' 2023 the payment-band surcharge is kept even with
										' CheckBox2 unticked, and the boxes stay editable.
										If CheckBox2.Checked = False And gCurrentFinyear < 2023 Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False
										End If


										' Same 27EQ CheckBox1 override as in the previous group.
										If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
											OtherSC = 0.0
											OtherEC = 0.0
											OtherSHEC = 0.0
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC


										End If

									' Any other deductee type gets no surcharge. Cess is charged
									' on txt alone, and the surcharge boxes are locked at 0.
									Case Else
										OtherSC = 0.0
										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC
										txtOtherRateSurchargeOth.Text = Val(0)
										TxtSurPres.Text = Val(0)
										txtOtherRateSurchargeOth.Enabled = False
										txtOtherRateSurchargeOth.ReadOnly = True

										TxtSurPres.Enabled = False
										TxtSurPres.ReadOnly = True

										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

								End Select

								'7.1.0.2
							ElseIf gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
								'7.1.0.2
								Select Case Val(CboDeDeducteeName.SelectedValue)
									' This branch serves 27Q in financial years 2015 and 2016,
									' where the cess rates are 2% plus 1%. Types 7, 9, 10, 11, 3
									' and 4 use the same 5% or 2% rule, with CheckBox2 tested
									' last.
									Case 7, 9, 10, 11, 3, 4
										OtherSC = 0.0

										If CheckBox3.Checked Then
											OtherSC = Val(txt) * 0.05
										End If

										If CheckBox2.Checked Then
											OtherSC = Val(txt) * 0.02
										End If

										txtOtherRateSurchargeOth.Text = OtherSC
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If


										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")


										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec

										txtOtherRateECOth.Text = OtherEC

										txtOtherRateSHECOth.Text = OtherSHEC


										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False
										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										If CheckBox3.Checked = False And CheckBox2.Checked = False Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False
										End If


									' For this group only CheckBox2 matters. It sets 15% from 2016
									' and 12% in 2015, so txt 1000 gives 150 or 120.
									Case 0, 6, 8, 12, 13, 14
										OtherSC = 0.0


										If gCurrentFinyear >= 2016 Then

											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.15
											End If
										ElseIf gCurrentFinyear >= 2015 Then
											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.12

											End If
										Else
											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.1
											End If

										End If

										txtOtherRateSurchargeOth.Text = OtherSC
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If

										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")

										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC

										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec


										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False

										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										' Leaving CheckBox2 unticked zeroes the surcharge and
										' locks its boxes.
										If CheckBox2.Checked = False Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False


										End If

									' Types outside both groups get no surcharge, and cess is
									' charged on txt alone.
									Case Else
										OtherSC = 0.0
										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC
										txtOtherRateSurchargeOth.Text = Val(0)
										TxtSurPres.Text = Val(0)
										txtOtherRateSurchargeOth.Enabled = False
										txtOtherRateSurchargeOth.ReadOnly = True

										TxtSurPres.Enabled = False
										TxtSurPres.ReadOnly = True

										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False
								End Select

							Else
								' Reached when neither year branch matches, such as 27EQ up to
								' 2016 or 27Q before 2015. Here types 3 and 4 are no longer in the
								' first group and fall to Case Else.
								Select Case Val(CboDeDeducteeName.SelectedValue)
									Case 7, 9, 10, 11
										OtherSC = 0.0

										If CheckBox3.Checked Then
											OtherSC = Val(txt) * 0.05
										End If

										If CheckBox2.Checked Then
											OtherSC = Val(txt) * 0.02
										End If

										txtOtherRateSurchargeOth.Text = OtherSC
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If


										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")


										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec

										txtOtherRateECOth.Text = OtherEC

										txtOtherRateSHECOth.Text = OtherSHEC

										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False
										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										If CheckBox3.Checked = False And CheckBox2.Checked = False Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False

										End If
									' In this branch CheckBox1 clears CheckBox2 whatever the form
									' code, so CheckBox1 always leads to zero surcharge here. The
									' year bands are 15% from 2016, 12% in 2015 and 10% before
									' that.
									Case 0, 8, 12, 13
										OtherSC = 0.0
										If CheckBox1.Checked Then
											CheckBox2.Checked = False
										End If
										If gCurrentFinyear >= 2016 Then

											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.15
											End If
										ElseIf gCurrentFinyear >= 2015 Then
											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.12

											End If
										Else
											If CheckBox2.Checked Then
												OtherSC = Val(txt) * 0.1
											End If

										End If

										' Section K on 27EQ copies the Act TDS rate into the Oth
										' TDS box before the surcharge is written.
										If formcode = "27EQ" And cmbOtherSectionCode.Text = "K" Then
											txtOtherRateTDSOth.Text = Val(txtOtherRateTDSAct.Text)

										End If

										txtOtherRateSurchargeOth.Text = OtherSC
										If Val(txtOtherRateSurchargeAct.Text) = 0 Then
											txtOtherRateSurchargeAct.Text = OtherSC
										End If


										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")

										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC

										txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * TstcT
										txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * Tshec

										txtOtherRateSurchargeOth.Enabled = True
										txtOtherRateSurchargeOth.ReadOnly = False

										TxtSurPres.Enabled = True
										TxtSurPres.ReadOnly = False
										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

										If CheckBox2.Checked = False Then
											OtherSC = 0.0
											OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
											OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC
											txtOtherRateSurchargeOth.Text = Val(0)
											TxtSurPres.Text = Val(0)
											txtOtherRateSurchargeOth.Enabled = False
											txtOtherRateSurchargeOth.ReadOnly = True

											TxtSurPres.Enabled = False
											TxtSurPres.ReadOnly = True

											txtOtherRateECOth.Enabled = True
											txtOtherRateECOth.ReadOnly = False
											TxtECessPres.Enabled = True
											TxtECessPres.ReadOnly = False
											txtOtherRateSHECOth.Enabled = True
											TxtSHECPres.ReadOnly = False
											TxtSHECPres.Enabled = True
											TxtSHECPres.ReadOnly = False

										End If
										' CheckBox1 also zeroes the computed cess, and the closing
										' block carries those zeros into the Act boxes.
										If CheckBox1.Checked Then
											OtherSC = 0.0
											OtherEC = 0.0
											OtherSHEC = 0.0
											txtOtherRateECOth.Text = OtherEC
											txtOtherRateSHECOth.Text = OtherSHEC


										End If

									Case Else
										OtherSC = 0.0
										OtherEC = Format(((Val(txt) + OtherSC) * TstcT), "0.0000")
										OtherSHEC = Format(((Val(txt) + OtherSC) * Tshec), "0.0000")
										txtOtherRateECOth.Text = OtherEC
										txtOtherRateSHECOth.Text = OtherSHEC
										txtOtherRateSurchargeOth.Text = Val(0)
										TxtSurPres.Text = Val(0)
										txtOtherRateSurchargeOth.Enabled = False
										txtOtherRateSurchargeOth.ReadOnly = True

										TxtSurPres.Enabled = False
										TxtSurPres.ReadOnly = True

										txtOtherRateECOth.Enabled = True
										txtOtherRateECOth.ReadOnly = False
										TxtECessPres.Enabled = True
										TxtECessPres.ReadOnly = False
										txtOtherRateSHECOth.Enabled = True
										TxtSHECPres.ReadOnly = False
										TxtSHECPres.Enabled = True
										TxtSHECPres.ReadOnly = False

								End Select
							End If
							' From 2023, section 196D(1A) on 27Q overrides every branch above and
							' zeroes the surcharge and cess. The closing block then copies those
							' zeros into the Act boxes as well.
							If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "196D(1A)" Then
								TstcT = 0
								Tshec = 0
								OtherSC = 0
								OtherEC = 0
								OtherSHEC = 0
								txtOtherRateECOth.Text = 0
								txtOtherRateSHECOth.Text = 0
								txtOtherRateSurchargeOth.Text = 0
								TxtSurPres.Text = 0
							End If

						' 24Q charges no surcharge and computes cess on txt with the year's rates,
						' left unformatted. No text box is written here; the closing block posts
						' the results.
						Case "24Q"

							OtherSC = 0
							OtherEC = ((Val(txt) + OtherSC) * TstcT)
							OtherSHEC = ((Val(txt) + OtherSC) * Tshec)

						' Any other form code gets zero surcharge and zero cess.
						Case Else
							OtherSC = 0
							OtherEC = 0
							OtherSHEC = 0
					End Select

			End Select

			' On every path that reaches here, the Act surcharge is made equal to the Oth
			' surcharge, replacing any value seeded or typed earlier. The Act cess boxes likewise
			' get the values computed from txt instead of those computed from the Act boxes. An
			' exception anywhere above skips this block entirely.
			txtOtherRateSurchargeAct.Text = OtherSC
			txtOtherRateSurchargeOth.Text = OtherSC
			txtOtherRateECAct.Text = OtherEC
			txtOtherRateSHECAct.Text = OtherSHEC
		Catch ex As Exception

		End Try

	End Sub
End Class
