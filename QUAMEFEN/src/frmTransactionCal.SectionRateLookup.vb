' Fills the four actual-rate boxes of the other-section entry (txtOtherRateTDSAct,
' txtOtherRateSurchargeAct, txtOtherRateECAct, txtOtherRateSHECAct) for the section code picked in
' cmbOtherSectionCode. Each branch first derives an option code into SelectOption2 from some of
' these inputs: the surcharge and non-domestic checkboxes, the receipt type, FinY and monthcheck.
' It then reads the MasterOtherTaxRate row that ReturnQueryStr selects for that section, option
' and year. The row's TaxRate is written first and passed to CalcSurECSHEC, and the following
' lines copy OtherSC, OtherEC and OtherSHEC into the boxes. A missing row zeroes all four boxes.
' Option Compare Text makes every string comparison here ignore case, Select Case labels included.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' SelectOption, SelectOption1, SelectOption2 and RecptType1 are not declared locally, so their
    ''' values outlive each call. A branch that does not assign SelectOption therefore reuses
    ''' whatever an earlier call left there. A section code not listed below does nothing beyond the
    ''' steps before the outer Select.
    ''' </summary>
    Public Sub OtherSectionTaxChange()

        ' Returns before anything is changed when CheckSectionLoad is False, so no option code,
        ' receipt type or rate box is updated while that flag is off.
        If CheckSectionLoad = False Then Exit Sub

        ' SelectOption1 is the base option code used by most branches: "A" when the surcharge box
        ' is ticked, "1" otherwise. The 196 branches append to it, and the letter-code branch maps
        ' it to "1A" or "1".
        If (chkSurchargeCheck.Checked = True) Then
            SelectOption1 = "A"
        Else
            SelectOption1 = "1"
        End If
        SurchargeCalcCheck1()

        ' Receipt type is captured once as text. The 194A, 194C, 194D and 194I branches match it
        ' against fixed lists, and the match ignores case, e.g. "individual" still selects option
        ' "1" for 194A.
        RecptType1 = txtRecptType.Text


        Dim dr As OleDb.OleDbDataReader
        ' Branches are chosen by the combo's text, not its selected value, so the text must equal
        ' one of these labels (ignoring case).
        Select Case cmbOtherSectionCode.Text

            Case "193"
                ' Section 193 is looked up only when FinY is 2009 or later. For earlier years the
                ' branch does nothing, and the boxes keep their previous contents.
                If (FinY >= 2009) Then
                    SelectOption2 = SelectOption1
                    ' ReturnQueryStr builds the query from the table name, section, option code
                    ' and FinY. getDataReader returns the reader, and each branch closes it itself
                    ' once the boxes are filled.
                    dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY))
                    ' Read advances to the first row, and HasRows tells whether the query returned
                    ' any row at all. Only that first row is ever used.
                    dr.Read()
                    If dr.HasRows Then
                        txtOtherRateTDSAct.Text = dr("TaxRate")
                        ' The numeric TDS rate goes to CalcSurECSHEC (Val of the box, so
                        ' non-numeric text becomes 0). The next lines read OtherSC, OtherEC and
                        ' OtherSHEC, so this call has to come before them.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = Convert.ToString(OtherSC)
                        ' For 193 alone, the cess and SHEC boxes are written only while EcessFlag
                        ' and SHECFlag are set. Otherwise they keep their earlier text while TDS
                        ' and surcharge are refreshed.
                        If (EcessFlag = True) Then
                            txtOtherRateECAct.Text = OtherEC
                        End If
                        If (SHECFlag = True) Then
                            txtOtherRateSHECAct.Text = OtherSHEC
                        End If
                    Else
                        ' No rate row exists for this section, option and year, so all four boxes
                        ' are set to 0, which is implicitly converted to the text "0".
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()
                End If

            Case "194"

                ' boolradiocheck is set True by 194, 194B, 194BB, 194BP, 194BAP, 194E, 194EE,
                ' 194F, 194G, 194LA, the four 196 codes, and the letter codes when there is no
                ' current transaction. The other branches leave it unchanged.
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    ' The master rate is applied only when txtOtherRateTDSOth holds less than 1
                    ' (Val of blank text is 0). E.g. with 2 entered there, a found row leaves all
                    ' four boxes as they were, but a missing row still zeroes them.
                    If (Val(txtOtherRateTDSOth.Text) < 1) Then
                        txtOtherRateTDSAct.Text = dr("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        If (EcessFlag = True) Then
                            txtOtherRateECAct.Text = OtherEC
                        End If
                        If SHECFlag = True Then
                            txtOtherRateSHECAct.Text = OtherSHEC
                        End If
                    End If
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194A"

                'Code Added on 6 nov 2009
                Select Case RecptType1

                    ' Receipt types in this first list take option "1" and those in the second
                    ' list take "2". A receipt type in neither list, blank included, leaves
                    ' SelectOption at the value from an earlier call.
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = "1"
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = "2"
                End Select
                'End of code added on 6 nov 2009
                SelectOption2 = SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    ' 194A uses the same txtOtherRateTDSOth guard as 194: an entered rate of 1 or
                    ' more blocks the master values.
                    If (Val(txtOtherRateTDSOth.Text) < 1) Then
                        txtOtherRateTDSAct.Text = dr("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        ' Unlike 193, this and the later branches write cess and SHEC
                        ' unconditionally, whatever EcessFlag and SHECFlag hold.
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194B"
                boolradiocheck = True
                ' 194B, 194BB, 194BP, 194BAP, 194E, 194EE, 194F, 194G and 194LA follow one
                ' pattern. The option is SelectOption1 unchanged, so only the surcharge checkbox
                ' picks between the "A" row and the "1" row, and there is no TDSOth guard.
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194B", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194BB"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BB", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194BP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BP", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194BAP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BAP", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194C"

                ' This lookup runs only when FinY is at least 2009 and DateTimePicker1 is on or
                ' after the CDate cut-off. And does not short-circuit, so both sides are
                ' evaluated. Otherwise no lookup runs for 194C.
                If FinY >= 2009 And DateTimePicker1.Value >= CDate("01-oct-2009") Then
                    btnOtherSelOption.Visible = False
                    'Code Added on 6 nov 2009
                    Select Case RecptType1
                        ' Individual and HUF take option "4". Every other receipt type, blank
                        ' included, takes "5", so 194C never keeps a stale SelectOption.
                        Case "Individual", "HUF"
                            SelectOption = "4"
                        Case Else
                            SelectOption = "5"
                    End Select
                    'End of code added on 6 nov 2009
                    SelectOption2 = SelectOption
                    dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY))
                    dr.Read()
                    If dr.HasRows Then
                        txtOtherRateTDSAct.Text = dr("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()


                Else
                    ' Here the rate boxes are left as they were, and only btnOtherSelOption
                    ' becomes visible.
                    btnOtherSelOption.Visible = True
                End If

            ' Uses the same two receipt-type lists as 194A. An unlisted receipt type again keeps
            ' the previous SelectOption.
            Case "194D"
                'Code Added on 6 nov 2009
                Select Case RecptType1
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = "1"
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = "2"
                End Select
                'End of code added on 6 nov 2009
                SelectOption2 = SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194E"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194E", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    ' Only 194E formats the derived values to two decimals, e.g. a surcharge of
                    ' 0.5 shows as "0.50". The other branches assign the raw value, which would
                    ' show as "0.5".
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194EE"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194EE", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194F"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194F", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194G"

                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194G", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194H"
                ' FinY is matched against the labels "2007", "2008" and "2009", and for those
                ' years the option depends on monthcheck. E.g. FinY 2008 with monthcheck 5 gives
                ' option 1, and with monthcheck 7 gives 2. Any other year always uses option 2.
                Select Case FinY
                    Case "2007", "2008", "2009"
                        ' The arms cover monthcheck 1 to 13. Any other value, such as 0, matches
                        ' neither, so SelectOption stays as the previous call left it.
                        Select Case monthcheck
                            Case 4, 5
                                SelectOption = 1
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                SelectOption = 2
                        End Select
                    Case Else
                        SelectOption = 2
                End Select
                SelectOption2 = SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194H", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194I"
                ' Only FinY 2007 or 2008 reaches the 194I lookup. Any other year shows
                ' btnOtherSelOption and leaves the sub, without touching the rate boxes.
                Select Case FinY
                    Case "2007", "2008"
                        ' In 2007 or 2008, monthcheck 4 or 5 hides the button and picks the option
                        ' from the receipt type. A value outside 1 to 13 matches neither arm and
                        ' falls through to the lookup with the previous SelectOption, leaving the
                        ' button's visibility unchanged.
                        Select Case monthcheck
                            Case 4, 5
                                btnOtherSelOption.Visible = False


                                ' Individual, Resident Non-Corporate, Non-Resident and
                                ' Non-Resident HUF take option "1", and every other receipt type
                                ' takes "2".
                                Select Case RecptType1
                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        SelectOption = "1"
                                    Case Else
                                        SelectOption = "2"
                                End Select
                            ' The other months show the button and call CalcCheckbox instead of
                            ' reading the master. Exit Sub then skips the lookup and leaves the
                            ' rate boxes unchanged.
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                btnOtherSelOption.Visible = True
                                CalcCheckbox()
                                Exit Sub
                        End Select
                    Case Else
                        btnOtherSelOption.Visible = True
                        Exit Sub
                End Select

                SelectOption2 = SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()
            Case "194J"
                ' 194J applies the month rule in every year, with no FinY check. monthcheck 4 or 5
                ' gives option 1, 1 to 3 and 6 to 13 give 2, and anything else keeps the previous
                ' SelectOption.
                Select Case monthcheck
                    Case 4, 5
                        SelectOption = 1
                    Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                        SelectOption = 2
                End Select
                SelectOption2 = SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194LA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LA", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "196B"

                boolradiocheck = True

                ' A ticked non-domestic checkbox adds the suffix "B". An unticked one adds
                ' nothing, so the option is SelectOption1 alone.
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                ' 196B, 196C, 196D and 196D(1A) all build the option this way, as SelectOption1
                ' followed by the suffix. E.g. surcharge and non-domestic both ticked give "AB",
                ' surcharge only gives "A", non-domestic only gives "1B", and neither gives "1".
                SelectOption2 = SelectOption1 & SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196B", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "196C"
                boolradiocheck = True

                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196C", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()


            Case "196D"

                boolradiocheck = True


                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "196D(1A)"
                'Code Added for Section 196D 1A Change

                boolradiocheck = True

                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D(1A)", SelectOption2, FinY))
                dr.Read()
                If dr.HasRows Then
                    txtOtherRateTDSAct.Text = dr("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            ' Single-letter codes land here, and because of Option Compare Text a lowercase "a"
            ' does too. The combo text is passed to ReturnQueryStr as typed.
            Case "A", "B", "C", "D", "E", "F", "G", "H", "I"

                ' Len of an empty or Nothing gCurrentTransaction is 0. In that case the rates come
                ' from the master; otherwise the user rates stored on transactionObject are shown
                ' read-only.
                If (Len(gCurrentTransaction) < 1) Then

                    boolradiocheck = True

                    ' The letter codes use "1A" rather than "A" for the surcharge case: a ticked
                    ' surcharge box gives "1A", an unticked one gives "1".
                    If (SelectOption1 = "A") Then
                        SelectOption2 = "1A"
                    Else
                        SelectOption2 = "1"
                    End If

                    dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY))
                    dr.Read()
                    If (dr.HasRows) Then
                        'Code added on 14-feb-2012 for Loan Rate change 

                        If Not IsNothing(CboDeDeducteeName.SelectedValue) Then
                            ' Val turns the deductee combo's value into a number, so non-numeric
                            ' text gives 0. Values 8 to 12 take surcharge, cess and SHEC from
                            ' CalcSurECSHEC. Any other value copies the row's Surcharge,
                            ' EducationCess and SHEC columns instead.
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11, 12, 8
                                    txtOtherRateTDSAct.Text = dr("TaxRate")
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                Case Else
                                    txtOtherRateTDSAct.Text = dr("TaxRate")
                                    txtOtherRateSurchargeAct.Text = dr("Surcharge")
                                    txtOtherRateECAct.Text = dr("EducationCess")
                                    txtOtherRateSHECAct.Text = dr("SHEC")
                                    ' CalcSurECSHEC is called here after the boxes are filled from
                                    ' the row, and its results are not copied into them.
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))

                            End Select

                        Else
                            ' With no deductee selected, the row's stored columns are copied
                            ' directly, and CalcSurECSHEC is not called at all.
                            txtOtherRateTDSAct.Text = dr("TaxRate")
                            txtOtherRateSurchargeAct.Text = dr("Surcharge")
                            txtOtherRateECAct.Text = dr("EducationCess")
                            txtOtherRateSHECAct.Text = dr("SHEC")

                        End If

                        'End of code added on 14-feb-2012 
                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If

                    dr.Close()
                Else
                    ' The four boxes take the user rates stored on transactionObject. They are
                    ' then both disabled and set read-only, so the master is never consulted for
                    ' an existing transaction.
                    txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                    txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                    txtOtherRateECAct.Text = transactionObject.ECRateUser
                    txtOtherRateSHECAct.Text = transactionObject.SHECRateUser

                    txtOtherRateTDSAct.Enabled = False
                    txtOtherRateSurchargeAct.Enabled = False
                    txtOtherRateECAct.Enabled = False
                    txtOtherRateSHECAct.Enabled = False

                    txtOtherRateTDSAct.ReadOnly = True
                    txtOtherRateSurchargeAct.ReadOnly = True
                    txtOtherRateECAct.ReadOnly = True
                    txtOtherRateSHECAct.ReadOnly = True

                    'Code added on 16-July-2011 for Other Txn Modify Option
                    txtOtherRateSurchargeOth.Enabled = False
                    ' The Oth surcharge, cess and SHEC boxes are disabled but get ReadOnly False,
                    ' so they become editable as soon as something re-enables them.
                    ' txtOtherRateTDSOth is not changed here.
                    txtOtherRateECOth.Enabled = False
                    txtOtherRateSHECOth.Enabled = False
                    txtOtherRateSurchargeOth.ReadOnly = False
                    txtOtherRateECOth.ReadOnly = False
                    txtOtherRateSHECOth.ReadOnly = False

                    'End of code added

                End If
        End Select

    End Sub
End Class
