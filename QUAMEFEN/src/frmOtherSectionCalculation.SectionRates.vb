' Looks up statutory deduction rates for the section code picked in cmbOtherSectionCode and writes
' them into the four actual-rate boxes: TDS, surcharge, education cess and SHEC. Each branch
' builds an option key from form state, then queries the MasterOtherTaxRate master for that
' section, key and FinY and reads the first row. That state includes the surcharge and
' non-domestic checkboxes, the recipient type, monthcheck, the payment amount and an already
' loaded transaction. Surcharge and cess usually come from CalcSurECSHEC, which is fed the TDS
' rate. Option Compare Text makes every string comparison here case-insensitive, including the
' section and recipient-type Select Case tests.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recomputes the actual-rate boxes for the current section, recipient type, year and payment.
    ''' Shared fields carry the inputs and results between this method and the rest of the form:
    ''' SelectOption, SelectOption1, SelectOption2, SelectOption3, FinY, monthcheck, dTaxRateCheck
    ''' and boolradiocheck. Callers should expect the rate boxes, and sometimes the other-rate boxes
    ''' and radio buttons, to be overwritten. dTaxRateCheck is also overwritten in most branches.
    ''' </summary>
    Public Sub OtherSectionTaxChange()
        ' Guard: while CheckSectionLoad is False the method returns before touching anything, so
        ' SelectOption1 and every text box keep their earlier values.
        If CheckSectionLoad = False Then
            Exit Sub
        End If
        ' SelectOption1 becomes "A" when the surcharge box is ticked and "1" when it is not. Many
        ' branches use it directly as the option key or as a prefix of the key. For example,
        ' ticked plus section 196B with the non-domestic box ticked gives the key "AB".
        If chkSurchargeCheck.Checked = True Then
            SelectOption1 = "A"
        Else
            SelectOption1 = "1"
        End If
        ' Runs after SelectOption1 has been set for this pass and before any rate lookup, so it
        ' sees the current surcharge choice.
        SurchargeCalcCheck1()
        ' The recipient type is captured once as text. Because of Option Compare Text,
        ' "individual" matches "Individual" in the Select Case lists below.
        RecptType1 = txtRecptType.Text
        ' Each branch opens its own reader, calls Read once to move onto the first row, and closes
        ' it at the end of that branch. No reader is kept open past the branch that created it.
        Dim dsThreshold As OleDbDataReader

        ' Selects the branch by the exact section text; with Option Compare Text the match ignores
        ' case. A code matching no Case only gets the preamble above, so the rate boxes keep
        ' whatever they held before.
        Select Case cmbOtherSectionCode.Text
            Case "193"
                ' Section 193 is looked up only for FinY 2009 or later. For an earlier year
                ' nothing after the preamble runs and the boxes are left unchanged.
                If FinY >= 2009 Then
                    SelectOption2 = SelectOption1
                    ' The option key for 193 is SelectOption1 as is, so the master must hold rows
                    ' keyed "A" and "1" for this section and year.
                    dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, CStr(FinY), "", "", False, ""))
                    ' Read positions the reader on the first row. HasRows is then tested to decide
                    ' between using the row and zeroing the boxes; the column reads below take
                    ' their values from that first row.
                    dsThreshold.Read()
                    If dsThreshold.HasRows Then
                        dTaxRateCheck = dsThreshold("TaxRate")
                        txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                        ' The TDS rate is passed through Val, so a non-numeric box gives 0. The
                        ' next lines copy OtherSC, OtherEC and OtherSHEC, so those shared values
                        ' must reflect this rate by the time the call returns.
                        CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                        txtOtherRateSurchargeAct.Text = Convert.ToString(OtherSC)
                        ' For 193 and 194, cess and SHEC are written only when EcessFlag or
                        ' SHECFlag is set. When a flag is off, that box keeps its previous value
                        ' instead of being cleared.
                        If EcessFlag Then
                            txtOtherRateECAct.Text = OtherEC
                        End If
                        If SHECFlag Then
                            txtOtherRateSHECAct.Text = OtherSHEC
                        End If
                    Else
                        ' No master row for this key and year: all four actual-rate boxes are
                        ' reset to 0, so no rate from another section or year stays on screen.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    ' Closed inside the year test because the reader exists only when the
                    ' 2009-or-later lookup ran.
                    dsThreshold.Close()
                End If
            Case "194"
                ' boolradiocheck is set to True before the lookup in this and many other branches.
                ' The 193, 194A, 194C, 194D, 194H, 194I, 194J and 194IA branches do not set it.
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    ' The master rate is applied only when the other-rate TDS box is below 1; Val
                    ' makes a blank box count as 0. With "2" typed there, the actual-rate boxes
                    ' are left untouched. With "0.5" or blank, they are refreshed from the row.
                    If Val(txtOtherRateTDSOth.Text) < 1 Then
                        dTaxRateCheck = dsThreshold("TaxRate")
                        txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                        CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        If EcessFlag Then
                            txtOtherRateECAct.Text = OtherEC
                        End If
                        If SHECFlag Then
                            txtOtherRateSHECAct.Text = OtherSHEC
                        End If
                    End If
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()


            Case "194A"
                ' For 194A, recipient types in the first list map to option 1 and those in the
                ' second list to option 2. A type in neither list leaves SelectOption at whatever
                ' value it already held.
                Select Case RecptType1
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2
                End Select
                ' SelectOption2 is the key actually sent to the query. For 194A it is the
                ' recipient-type option, so the surcharge checkbox does not affect which row is
                ' read.
                SelectOption2 = SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    ' As for 194, a user-entered other TDS rate of 1 or more blocks the refresh.
                    ' Unlike 194, surcharge, cess and SHEC are written unconditionally once the
                    ' refresh runs.
                    If Val(txtOtherRateTDSOth.Text) < 1 Then
                        dTaxRateCheck = dsThreshold("TaxRate")
                        txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                        CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If
                Else
                    ' Zeroing happens only when no row exists. When a row exists but the
                    ' other-rate guard blocks it, nothing is written at all.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            Case "194B"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194B", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    ' Here dTaxRateCheck is kept in step with the displayed TDS rate. The 194BA,
                    ' 194BB, 194BP and 194BAP branches that follow do not assign it, so after them
                    ' it still holds an earlier section's rate.
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()

            ' Same lookup shape as 194B, keyed by SelectOption1. It writes the four boxes from the
            ' row and CalcSurECSHEC, or zeroes them when no row exists.
            Case "194BA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BA", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Keyed by SelectOption1 for this section. The master needs separate "A" and "1" rows
            ' per year, or the boxes are zeroed.
            Case "194BB"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BB", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Same pattern as the other 194B variants. Only the section text passed to the query
            ' differs.
            Case "194BP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BP", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()

            ' Same pattern again. A missing row for the year or key zeroes all four actual-rate
            ' boxes.
            Case "194BAP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BAP", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()

            Case "194C"
                ' FinY and the transaction date must both pass before a lookup is made. The
                ' literal "01-oct-2009" is converted implicitly to a date for the comparison, so
                ' how it is read depends on that conversion.
                If FinY >= 2009 And DateTimePicker1.Value >= ("01-oct-2009") Then
                    btnOtherSelOption.Visible = False
                    ' Individual and HUF recipients use option 4. Every other recipient type,
                    ' including an empty one, uses option 5. The selection-option button is hidden
                    ' because the option is derived here rather than chosen.
                    Select Case RecptType1
                        Case "Individual", "HUF"
                            SelectOption = 4
                        Case Else
                            SelectOption = 5
                    End Select
                    SelectOption2 = SelectOption
                    dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, CStr(FinY), "", "", False, ""))
                    dsThreshold.Read()
                    If dsThreshold.HasRows Then
                        dTaxRateCheck = dsThreshold("TaxRate")
                        txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                        CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    dsThreshold.Close()
                Else
                    ' Before the cut-off the rate is not looked up here. The option button is
                    ' shown instead, and the actual-rate boxes keep their earlier values.
                    btnOtherSelOption.Visible = True
                End If
            Case "194D"


                ' Same recipient-type split as 194A: option 1 for the first list, option 2 for the
                ' second, and unchanged SelectOption for a type in neither list.
                Select Case RecptType1
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2
                End Select

                SelectOption2 = SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194D", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    ' 194D fills the boxes without the other-rate guard used by 194 and 194A, so a
                    ' typed other rate does not stop the refresh.
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")

                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()

            ' Keyed by SelectOption1, with the zero fallback when the master has no matching row.
            Case "194E"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194E", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' 194LC keys depend on SelectOption. When it is "1", the key joins three parts, for
            ' example "1" & "A" & SelectOption3 when the surcharge box is ticked. Any other
            ' SelectOption is used alone as the key.
            Case "194LC"
                boolradiocheck = True
                ' SelectOption is compared as text with "1". A numeric 1 stored earlier, as in the
                ' 194A branch, still matches after conversion to string.
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                ' This branch has no Else. When no row matches, the four boxes keep the values
                ' from before the call rather than being zeroed.
                dsThreshold.Close()
            ' Same composite-key rule as 194LC, queried under this sub-section's own text, with no
            ' zeroing on a missing row.
            Case "194LC(2)(i)"
                boolradiocheck = True
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(i)", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                dsThreshold.Close()

            ' Same composite-key lookup for this sub-section. A missing row leaves the boxes as
            ' they were.
            Case "194LC(2)(ib)"
                boolradiocheck = True
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(ib)", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                dsThreshold.Close()


            ' Same composite-key lookup for this sub-section, with the same no-row behaviour.
            Case "194LC(2)(ic)"
                boolradiocheck = True
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(ic)", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                dsThreshold.Close()

            Case "194LC(2)(i)"
                boolradiocheck = True
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(i)", SelectOption2, CStr(FinY), "", "", False, ""))

                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
                dsThreshold.Close()

            Case "194LC(2)(ib)"
                boolradiocheck = True
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(ib)", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                dsThreshold.Close()


            Case "194LC(2)(ic)"
                boolradiocheck = True
                If SelectOption = "1" Then
                    SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                Else
                    SelectOption2 = SelectOption
                End If
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(ic)", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                dsThreshold.Close()


            ' Keyed by SelectOption1. Like the 194LC family it has no Else, so a missing row
            ' leaves the previous rates displayed.
            Case "194LD"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LD", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
                dsThreshold.Close()
            ' Plain SelectOption1 lookup with the zero fallback.
            Case "194EE"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194EE", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Plain SelectOption1 lookup with the zero fallback.
            Case "194F"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194F", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Plain SelectOption1 lookup with the zero fallback.
            Case "194G"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194G", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            Case "194H"
                ' FinY is compared with string literals here but with numbers in other branches.
                ' The comparisons are converted at run time, so the year 2008 matches "2008".
                If FinY = "2007" Then
                    ' For 2007 to 2009, monthcheck 4 or 5 gives option 1 and values 1–3 or 6–13
                    ' give option 2. A monthcheck outside 1–13 matches neither, so SelectOption
                    ' keeps its earlier value.
                    Select Case monthcheck
                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                    End Select
                ElseIf FinY = "2008" Then
                    Select Case monthcheck
                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                    End Select
                ElseIf FinY = "2009" Then
                    Select Case monthcheck
                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                    End Select
                Else
                    ' Any year other than 2007, 2008 or 2009, earlier or later, always uses option
                    ' 2 regardless of month.
                    SelectOption = 2
                End If
                SelectOption2 = SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194H", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            Case "194I"
                ' 194I looks up a rate itself only for FinY 2007 or 2008 with monthcheck 4 or 5.
                ' In that case the option button is hidden and the option comes from the recipient
                ' type.
                If FinY = 2007 Then
                    Select Case monthcheck
                        Case 4, 5
                            btnOtherSelOption.Visible = False
                            Select Case RecptType1
                                ' Individual, Resident Non-Corporate, Non-Resident and
                                ' Non-Resident HUF map to option 1. All other recipient types map
                                ' to option 2.
                                Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                    SelectOption = 1
                                Case Else
                                    SelectOption = 2
                            End Select
                        ' For the other months the option button is shown and CalcCheckbox runs.
                        ' The method then returns, so no lookup or box update follows.
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            btnOtherSelOption.Visible = True
                            CalcCheckbox()
                            Exit Sub
                    End Select
                ElseIf FinY = 2008 Then
                    Select Case monthcheck
                        Case 4, 5
                            btnOtherSelOption.Visible = False
                            Select Case RecptType1
                                Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                    SelectOption = 1
                                Case Else
                                    SelectOption = 2
                            End Select
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            btnOtherSelOption.Visible = True
                            CalcCheckbox()
                            Exit Sub
                    End Select
                ElseIf FinY >= 2009 Then
                    btnOtherSelOption.Visible = True
                    Exit Sub
                End If
                ' This point is reached only for 2007 or 2008 with monthcheck 4 or 5, or for a
                ' year before 2007.
                SelectOption2 = SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()


            Case "194J"
                ' The month rule is the same for all three year bands: 4 or 5 gives option 1, and
                ' 1–3 or 6–13 give option 2. Years before 2007 keep the existing SelectOption.
                If FinY = 2007 Then
                    Select Case monthcheck
                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                    End Select
                ElseIf FinY = 2008 Then
                    Select Case monthcheck
                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                    End Select
                ElseIf FinY >= 2009 Then
                    Select Case monthcheck
                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                    End Select
                End If
                SelectOption2 = SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()

            ' Plain SelectOption1 lookup with the zero fallback.
            Case "194LA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LA", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Keyed by SelectOption1. With no Else, a missing row leaves the boxes unchanged.
            Case "194LAA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LAA", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                End If
                dsThreshold.Close()
            ' For 196B the key is SelectOption1 followed by "B" when the non-domestic box is
            ' ticked, or followed by nothing otherwise. That gives "AB", "1B", "A" or "1".
            Case "196B"
                boolradiocheck = True
                ' SelectOption is overwritten with a string here. Later sections that read
                ' SelectOption, such as the 194LC family, see this value if it is not reassigned
                ' first.
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                ' Order matters: the surcharge part comes first, so the master's option column
                ' must hold keys such as "1B", not "B1".
                SelectOption2 = SelectOption1 & SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196B", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Same two-part key as 196B, queried under 196C.
            Case "196C"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196C", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Same two-part key, queried under 196D.
            Case "196D"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' Same two-part key, queried under 196D(1A).
            Case "196D(1A)"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D(1A)", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()
            ' 194LB uses the same surcharge-plus-non-domestic key as the 196 sections.
            Case "194LB"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LB", SelectOption2, CStr(FinY), "", "", False, ""))
                dsThreshold.Read()
                If dsThreshold.HasRows Then
                    dTaxRateCheck = dsThreshold("TaxRate")
                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dsThreshold.Close()

            ' Single-letter codes share one branch. The section text itself is passed to the
            ' query, so each letter needs its own rows in the master.
            Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J"
                boolradiocheck = True
                ' An empty gCurrentTransaction means no saved transaction is loaded, so rates come
                ' from the master. Otherwise the saved user rates are shown and locked.
                If Len(gCurrentTransaction) < 1 Then
                    ' The key is "1A" when the surcharge box is ticked and "1" otherwise. For
                    ' example, code "C" with surcharge ticked is queried as section "C", option
                    ' "1A".
                    If SelectOption1 = "A" Then
                        SelectOption2 = "1A"
                    Else
                        SelectOption2 = "1"
                    End If
                    dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                    dsThreshold.Read()
                    If dsThreshold.HasRows = True Then
                        ' With a deductee selected, both Select arms fill the boxes the same way:
                        ' the row's TaxRate, plus surcharge and cess from CalcSurECSHEC.
                        If Not IsNothing(CboDeDeducteeName.SelectedValue) Then
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11, 8, 12
                                    dTaxRateCheck = dsThreshold("TaxRate")
                                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                Case Else
                                    dTaxRateCheck = dsThreshold("TaxRate")
                                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                            End Select
                        Else
                            ' With no deductee selected, surcharge, education cess and SHEC come
                            ' straight from the row's Surcharge, EducationCess and SHEC columns
                            ' instead of CalcSurECSHEC.
                            dTaxRateCheck = dsThreshold("TaxRate")
                            txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                            txtOtherRateSurchargeAct.Text = dsThreshold("Surcharge")
                            txtOtherRateECAct.Text = dsThreshold("EducationCess")
                            txtOtherRateSHECAct.Text = dsThreshold("SHEC")
                        End If
                    Else
                        ' No row for this letter, key and year: all four actual-rate boxes are
                        ' zeroed.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    dsThreshold.Close()
                Else
                    ' A loaded transaction's own user-entered rates replace any master lookup. The
                    ' actual-rate boxes are then disabled and made read-only so the saved values
                    ' stay on screen.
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
                    ' The other-rate surcharge, cess and SHEC boxes are disabled as well. Their
                    ' ReadOnly flag is set to False, while the other-rate TDS box is not touched.
                    txtOtherRateSurchargeOth.Enabled = False
                    txtOtherRateECOth.Enabled = False
                    txtOtherRateSHECOth.Enabled = False
                    txtOtherRateSurchargeOth.ReadOnly = False
                    txtOtherRateECOth.ReadOnly = False
                    txtOtherRateSHECOth.ReadOnly = False
                End If
            ' Code K runs the same lookup as the letter codes, then applies a payment-amount
            ' threshold that can override the rates. It also ticks a radio button.
            Case "K"
                boolradiocheck = True
                If Len(gCurrentTransaction) < 1 Then
                    ' SelectOption2 is not assigned in this branch, so the query uses whatever key
                    ' an earlier branch or caller left in it. The threshold test below depends on
                    ' that key being "1" or "2".
                    dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                    dsThreshold.Read()
                    If dsThreshold.HasRows = True Then
                        If Not IsNothing(CboDeDeducteeName.SelectedValue) Then
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11, 8, 12
                                    dTaxRateCheck = dsThreshold("TaxRate")
                                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                Case Else
                                    dTaxRateCheck = dsThreshold("TaxRate")
                                    txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                                    CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                            End Select
                        Else
                            dTaxRateCheck = dsThreshold("TaxRate")
                            txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                            txtOtherRateSurchargeAct.Text = dsThreshold("Surcharge")
                            txtOtherRateECAct.Text = dsThreshold("EducationCess")
                            txtOtherRateSHECAct.Text = dsThreshold("SHEC")
                        End If
                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    ' With key "1", payments up to 200000 get zero in all eight rate boxes, actual
                    ' and other. For example, 150000 zeroes everything and 250000 takes the row's
                    ' rates.
                    If SelectOption2 = "1" Then
                        ' Val reads the leading number of the amount text. A blank or non-numeric
                        ' amount counts as 0 and falls under the threshold, which zeroes the
                        ' rates.
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        ElseIf Val(TxtPaymentAmt.Text) > 200000 Then
                            ' Above the threshold, the row's columns are written directly,
                            ' overwriting any CalcSurECSHEC results from just above. The
                            ' other-rate TDS box is set to the same TaxRate.
                            dTaxRateCheck = dsThreshold("TaxRate")
                            txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                            txtOtherRateSurchargeAct.Text = dsThreshold("Surcharge")
                            txtOtherRateECAct.Text = dsThreshold("EducationCess")
                            txtOtherRateSHECAct.Text = dsThreshold("SHEC")
                            txtOtherRateTDSOth.Text = dsThreshold("TaxRate")
                        End If
                        ' RadioButton1 is ticked for key "1" whatever the amount.
                        RadioButton1.Checked = True
                    ElseIf SelectOption2 = "2" Then
                        ' With key "2" the threshold is 500000. For example, 500000 exactly zeroes
                        ' all eight boxes, and 500001 takes the row's rates.
                        If Val(TxtPaymentAmt.Text) <= 500000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        ElseIf Val(TxtPaymentAmt.Text) > 500000 Then
                            dTaxRateCheck = dsThreshold("TaxRate")
                            txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                            txtOtherRateSurchargeAct.Text = dsThreshold("Surcharge")
                            txtOtherRateECAct.Text = dsThreshold("EducationCess")
                            txtOtherRateSHECAct.Text = dsThreshold("SHEC")
                            txtOtherRateTDSOth.Text = dsThreshold("TaxRate")
                        End If
                        ' RadioButton2 is ticked for key "2" whatever the amount. A key other than
                        ' "1" or "2" ticks neither and applies no threshold.
                        RadioButton2.Checked = True
                    End If
                    ' The reader is closed only after the threshold block, because that block
                    ' reads the row's columns again.
                    dsThreshold.Close()
                Else
                    ' A loaded transaction shows its saved user rates and locks the actual-rate
                    ' boxes the same way as for the letter codes. The amount threshold is then
                    ' applied on top.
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
                    txtOtherRateSurchargeOth.Enabled = False
                    txtOtherRateECOth.Enabled = False
                    txtOtherRateSHECOth.Enabled = False
                    txtOtherRateSurchargeOth.ReadOnly = False
                    txtOtherRateECOth.ReadOnly = False
                    txtOtherRateSHECOth.ReadOnly = False
                    ' Under the threshold the saved rates are replaced with zeros in all eight
                    ' boxes, even though they came from the transaction.
                    If SelectOption2 = "1" Then
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        ElseIf Val(TxtPaymentAmt.Text) > 200000 Then
                            ' Over the threshold the master is queried again with the same key. A
                            ' matching row overrides the saved rates and sets the other-rate TDS
                            ' box to the row's TaxRate.
                            dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                            dsThreshold.Read()
                            If dsThreshold.HasRows Then
                                dTaxRateCheck = dsThreshold("TaxRate")
                                txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                                txtOtherRateSurchargeAct.Text = dsThreshold("Surcharge")
                                txtOtherRateECAct.Text = dsThreshold("EducationCess")
                                txtOtherRateSHECAct.Text = dsThreshold("SHEC")
                                txtOtherRateTDSOth.Text = dsThreshold("TaxRate")
                            Else
                                ' With no master row, the transaction's saved user rates are used,
                                ' and the other-rate TDS box takes the saved TDS rate.
                                txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                                txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                                txtOtherRateECAct.Text = transactionObject.ECRateUser
                                txtOtherRateSHECAct.Text = transactionObject.SHECRateUser
                                txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                            End If
                            dsThreshold.Close()
                        End If
                        RadioButton1.Checked = True
                    ElseIf SelectOption2 = "2" Then
                        If Val(TxtPaymentAmt.Text) <= 500000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        ElseIf Val(TxtPaymentAmt.Text) > 500000 Then
                            ' Same over-threshold lookup for key "2" at 500000, falling back to
                            ' the saved user rates when no row exists.
                            dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                            dsThreshold.Read()
                            If dsThreshold.HasRows Then
                                dTaxRateCheck = dsThreshold("TaxRate")
                                txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                                txtOtherRateSurchargeAct.Text = dsThreshold("Surcharge")
                                txtOtherRateECAct.Text = dsThreshold("EducationCess")
                                txtOtherRateSHECAct.Text = dsThreshold("SHEC")
                                txtOtherRateTDSOth.Text = dsThreshold("TaxRate")
                            Else
                                txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                                txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                                txtOtherRateECAct.Text = transactionObject.ECRateUser
                                txtOtherRateSHECAct.Text = transactionObject.SHECRateUser
                                txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                            End If
                            dsThreshold.Close()
                        End If
                        RadioButton2.Checked = True
                    End If
                End If

            ' 194IA is looked up only for FinY 2013 or later. Earlier years change nothing after
            ' the preamble.
            Case "194IA"
                If FinY >= 2013 Then
                    SelectOption2 = SelectOption
                    ' The query key is a literal chosen from the payment amount rather than
                    ' SelectOption2. Amounts above 5000000 use option "2" and others use "1"; for
                    ' example, 6000000 gives "2", while exactly 5000000 gives "1".
                    If Val(TxtPaymentAmt.Text) > 5000000 Then
                        dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, CStr(2), CStr(FinY), "", "", False, ""))
                    Else
                        dsThreshold = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, CStr(1), CStr(FinY), "", "", False, ""))
                    End If

                    dsThreshold.Read()
                    If dsThreshold.HasRows Then
                        dTaxRateCheck = dsThreshold("TaxRate")
                        txtOtherRateTDSAct.Text = dsThreshold("TaxRate")
                        ' The other-rate TDS box is set to the master rate before surcharge and
                        ' cess are derived, so both TDS boxes show the same rate for 194IA.
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        CalcSurECSHEC((Val(txtOtherRateTDSAct.Text)))
                        txtOtherRateSurchargeAct.Text = Convert.ToString(OtherSC)
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                        ' If the other-rate TDS box reads as zero or less after the update, it is
                        ' set again from the actual-rate TDS box.
                        If Val(txtOtherRateTDSOth.Text) <= 0 Then
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        End If
                    Else
                        ' No row for the amount-based key and year: all four actual-rate boxes are
                        ' zeroed. The other-rate TDS box keeps its previous value.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    dsThreshold.Close()

                End If


        End Select

    End Sub

End Class
