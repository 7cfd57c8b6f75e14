' Looks up the tax rate for the deduction section chosen in cmbOtherSectionCode and fills the
' "Act" and "Oth" rate text boxes with it. Each section branch turns radio-button choices, the
' receipt type and the surcharge and non-domestic checkboxes into an option key. It joins them as
' SelectOption & SelectOption1 (& SelectOption3 for 195) into SelectOption2 and passes that with
' the section and FinY to ReturnQueryStr("MasterOtherTaxRate", ...). The first row's TaxRate goes
' to CalcSurECSHEC, and OtherSC, OtherEC and OtherSHEC are then copied into the surcharge, EC and
' SHEC boxes. boolradiocheck is left False when a branch stops to ask the user to pick an option.
Option Compare Text

Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Drawing.Printing

Imports DataAccessLayer.ClsDLDataManager
Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared fields carry state between calls: SelectOption is only assigned when a radio button
    ''' (or a default) applies, so any branch that doesn't assign it reuses the previous call's
    ''' value in the key. When the lookup finds no row, the boxes are set to 0. Some early exits and
    ''' some section or year combinations leave the boxes as they were.
    ''' </summary>
    Sub CalcCheckbox()
        Try
            ' SelectOption1 is the "A" suffix of the key, so the same option number maps to a
            ' different MasterOtherTaxRate row when surcharge is checked, e.g. option 2 gives "2A"
            ' instead of "2".
            If chkSurchargeCheck.Checked = True Then
                SelectOption1 = "A"
            Else
                SelectOption1 = ""
            End If

            SurchargeCalcCheck1()

            ' Captured once here and used by the 193 and 194I branches to split receipt types into
            ' option groups.
            RecptType1 = txtRecptType.Text

            Dim rsOth As OleDbDataReader

            ' Option Compare Text makes this match, and the receipt-type and SelectOption1 string
            ' tests below, case-insensitive, so "194c" takes the 194C branch. A section code not
            ' listed here falls through, and nothing is looked up or changed.
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    If RadioButton1.Checked = True Then

                        ' Receipt types in neither list leave SelectOption at whatever value it
                        ' already had.
                        Select Case RecptType1

                            Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                                SelectOption = 1
                            Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                                SelectOption = 2
                        End Select
                    ElseIf RadioButton2.Checked = True Then

                        SelectOption = 3

                    End If

                    ' From financial year 2009 onward no option is required, and boolradiocheck is
                    ' left unchanged rather than set.
                    If gCurrentFinyear >= 2009 Then

                    Else
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then

                            ' When SectionFromEdit is True the prompt is skipped, and the lookup
                            ' still runs with a key built from the current SelectOption.
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If

                        End If
                        boolradiocheck = True
                    End If
                    ' Example: RadioButton1 checked, receipt type "HUF" and surcharge checked give
                    ' SelectOption 1, so the key is "1A".
                    SelectOption2 = SelectOption & SelectOption1


                    ' The reader returned here is read for only its first row, and that row's
                    ' TaxRate is the only column used.
                    rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY, "", "", False, ""))

                    ' On an empty result Read returns False and HasRows is False, so the Else
                    ' branch zeroes the boxes.
                    rsOth.Read()
                    If rsOth.HasRows = True Then
                        txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC


                    Else
                        ' Numeric 0 is implicitly converted, so the boxes show "0". This section
                        ' sets only the "Act" boxes, so the "Oth" boxes keep their earlier values.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0

                    End If
                    rsOth.Close()

                Case "194C"

                    ' 194C is handled only for years before 2010 and only when FromTransaction is
                    ' False. Otherwise every box keeps its previous value and boolradiocheck is
                    ' not touched.
                    If gCurrentFinyear < "2010" Then
                        If FromTransaction = False Then

                            ' Optioncode pre-selects the matching radio button so that the key
                            ' below reflects a stored option. Values other than 1 to 3 leave the
                            ' buttons as the user set them.
                            If Optioncode = 1 Then

                                RadioButton1.Checked = True

                            ElseIf Optioncode = 2 Then

                                RadioButton2.Checked = True

                            ElseIf Optioncode = 3 Then

                                RadioButton3.Checked = True
                            End If
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3

                            End If


                            ' The prompt is further gated on transactionObject.Option1 and
                            ' SectionFromEdit. When it is skipped, boolradiocheck still becomes
                            ' True and the key uses the previous SelectOption.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                If Not transactionObject.Option1 Is "0" Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        boolradiocheck = False
                                        Exit Sub
                                    End If
                                End If
                            End If
                            boolradiocheck = True
                            ' Example: RadioButton3 with surcharge unchecked gives key "3".
                            SelectOption2 = SelectOption & SelectOption1


                            rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY, "", "", False, ""))

                            rsOth.Read()
                            If rsOth.HasRows = True Then
                                txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                ' For 194C the looked-up rates are mirrored into the "Oth" boxes
                                ' so that both sets start equal.
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0


                            End If
                            rsOth.Close()

                        End If
                    End If


                ' 194I has two nearly identical paths split on FromTransaction. They differ only
                ' in the gCurrentTransaction guard when filling the boxes and in whether the "Oth"
                ' boxes are zeroed on a missing row.
                Case "194I"
                    If FromTransaction = False Then
                        btnOtherSelOption.Visible = True
                        ' The string literal is converted to a Date for the comparison. VB's And
                        ' evaluates both sides, and both must hold for the 6/7 option scheme.
                        ' Otherwise the 3/4/5 scheme applies.
                        If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then


                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7
                            Else
                                ' The fallback 3 reaches the lookup only when SectionFromEdit is
                                ' True. With it False, the no-selection check below prompts and
                                ' exits first.
                                SelectOption = 3
                            End If
                            boolradiocheck = True

                        Else

                            If RadioButton1.Checked = True Then
                                SelectOption = 3

                            ElseIf RadioButton2.Checked = True Then

                                ' Example: RadioButton2 with "Non-Resident" gives 4, and with
                                ' "Domestic Company" gives 5.
                                Select Case RecptType1

                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select
                            Else
                                ' In the older scheme, having no option means no lookup. Only the
                                ' "Act" boxes are zeroed, and the method exits without changing
                                ' boolradiocheck.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If

                        End If


                        ' This check can only fire in the 6/7 scheme, because the older scheme
                        ' already exited when neither button was checked.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption & SelectOption1


                        rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))

                        rsOth.Read()
                        If rsOth.HasRows = True Then
                            ' Rates are written only while gCurrentTransaction is empty (Len of
                            ' Nothing is also 0). For an existing transaction, a found row leaves
                            ' every box untouched.
                            If Len(gCurrentTransaction) < 1 Then
                                txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            End If

                        Else
                            ' Unlike the found-row case, a missing row zeroes the boxes even for
                            ' an existing transaction.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        End If
                        rsOth.Close()
                    Else
                        ' Same option selection as the FromTransaction = False path above,
                        ' including the 6/7 versus 3/4/5 choice and the same exits.
                        btnOtherSelOption.Visible = True
                        If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then


                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7
                            Else
                                SelectOption = 3
                            End If
                            boolradiocheck = True


                        Else

                            If RadioButton1.Checked = True Then
                                SelectOption = 3

                            ElseIf RadioButton2.Checked = True Then

                                Select Case RecptType1

                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If

                        End If


                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        ' Example: date on or after the cutoff, RadioButton2 checked and surcharge
                        ' checked give "7A".
                        SelectOption2 = SelectOption & SelectOption1


                        rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))

                        rsOth.Read()
                        If rsOth.HasRows = True Then

                            ' No gCurrentTransaction guard here, so a found row always overwrites
                            ' both box sets.
                            txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        Else
                            ' On a missing row only the "Act" boxes are zeroed, and the "Oth"
                            ' boxes keep their previous values.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0

                        End If
                        rsOth.Close()

                    End If


                ' 194J uses no radio buttons, so the key reuses SelectOption from an earlier call,
                ' or its initial value. Only the surcharge suffix comes from this call.
                Case "194J"

                    boolradiocheck = True
                    SelectOption2 = SelectOption & SelectOption1


                    rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY, "", "", False, ""))

                    rsOth.Read()
                    If rsOth.HasRows = True Then

                        txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = 0
                        txtOtherRateSurchargeOth.Text = 0
                        txtOtherRateECOth.Text = 0
                        txtOtherRateSHECOth.Text = 0
                    End If
                    rsOth.Close()

                Case "195"
                    If FromTransaction = False Then
                        ' I195Var picks which radio-button group is read: 1 reads RadioButton1–10
                        ' as options 1–10, and 2 reads RadioButton21–30 as options 11–20. Any
                        ' other value leaves SelectOption unchanged.
                        If I195Var = 1 Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton4.Checked = True Then
                                SelectOption = 4
                            ElseIf RadioButton5.Checked = True Then
                                SelectOption = 5
                            ElseIf RadioButton6.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton7.Checked = True Then
                                SelectOption = 7
                            ElseIf RadioButton8.Checked = True Then
                                SelectOption = 8
                            ElseIf RadioButton9.Checked = True Then
                                SelectOption = 9
                            ElseIf RadioButton10.Checked = True Then
                                SelectOption = 10

                            End If

                        ElseIf I195Var = 2 Then
                            If RadioButton21.Checked = True Then
                                SelectOption = 11
                            ElseIf RadioButton22.Checked = True Then
                                SelectOption = 12
                            ElseIf RadioButton23.Checked = True Then
                                SelectOption = 13
                            ElseIf RadioButton24.Checked = True Then
                                SelectOption = 14
                            ElseIf RadioButton25.Checked = True Then
                                SelectOption = 15
                            ElseIf RadioButton26.Checked = True Then
                                SelectOption = 16
                            ElseIf RadioButton27.Checked = True Then
                                SelectOption = 17
                            ElseIf RadioButton28.Checked = True Then
                                SelectOption = 18
                            ElseIf RadioButton29.Checked = True Then
                                SelectOption = 19
                            ElseIf RadioButton30.Checked = True Then
                                SelectOption = 20

                            End If
                        End If

                        ' SelectOption3 adds a "B" suffix for the non-domestic case, and it is
                        ' kept only when the surcharge suffix is present (see below).
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If


                        ' When nothing in either group is checked, RadioButton1 is forced on.
                        ' SelectOption becomes 1 only for group 1, so with I195Var = 2 the
                        ' previous SelectOption is kept.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            RadioButton1.Checked = True
                            If I195Var = 1 Then
                                SelectOption = 1
                            End If
                        End If


                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        ' "B" is dropped without "A", so possible keys look like "3", "3A" or
                        ' "3AB", never "3B". Example: RadioButton23 in group 2 with both
                        ' checkboxes checked gives "13AB".
                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If
                        SelectOption2 = SelectOption & SelectOption1 & SelectOption3

                        ' Section 195 fills both the "Act" and "Oth" boxes from the found row, or
                        ' zeroes both on a missing row.
                        rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))

                        rsOth.Read()
                        If rsOth.HasRows = True Then

                            txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0

                        End If
                        rsOth.Close()
                    Else
                        ' The FromTransaction = True path maps the radio buttons the same way but
                        ' does not force a default. An empty selection goes straight to the prompt
                        ' below.
                        If I195Var = 1 Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton4.Checked = True Then
                                SelectOption = 4
                            ElseIf RadioButton5.Checked = True Then
                                SelectOption = 5
                            ElseIf RadioButton6.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton7.Checked = True Then
                                SelectOption = 7
                            ElseIf RadioButton8.Checked = True Then
                                SelectOption = 8
                            ElseIf RadioButton9.Checked = True Then
                                SelectOption = 9
                            ElseIf RadioButton10.Checked = True Then
                                SelectOption = 10

                            End If

                        ElseIf I195Var = 2 Then
                            If RadioButton21.Checked = True Then
                                SelectOption = 11
                            ElseIf RadioButton22.Checked = True Then
                                SelectOption = 12
                            ElseIf RadioButton23.Checked = True Then
                                SelectOption = 13
                            ElseIf RadioButton24.Checked = True Then
                                SelectOption = 14
                            ElseIf RadioButton25.Checked = True Then
                                SelectOption = 15
                            ElseIf RadioButton26.Checked = True Then
                                SelectOption = 16
                            ElseIf RadioButton27.Checked = True Then
                                SelectOption = 17
                            ElseIf RadioButton28.Checked = True Then
                                SelectOption = 18
                            ElseIf RadioButton29.Checked = True Then
                                SelectOption = 19
                            ElseIf RadioButton30.Checked = True Then
                                SelectOption = 20

                            End If
                        End If

                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If


                        ' With SectionFromEdit True and no selection, the lookup continues using
                        ' the previous SelectOption.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If

                        ' Same key layout as the other 195 path: option number, then "A", then "B"
                        ' only alongside "A".
                        SelectOption2 = SelectOption & SelectOption1 & SelectOption3


                        ' Missing and found rows are handled exactly as in the FromTransaction =
                        ' False path, updating both box sets.
                        rsOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))

                        rsOth.Read()
                        If rsOth.HasRows = True Then

                            txtOtherRateTDSAct.Text = rsOth.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0

                        End If
                        ' Closing here releases the reader before the Select ends.
                        rsOth.Close()

                    End If

            End Select
        Catch ex As Exception
            ' Any exception is logged and swallowed, so the method returns normally. Boxes already
            ' written before the failure keep their new values, and boolradiocheck keeps whatever
            ' it last held.
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

End Class
