' Sets the four actual-rate boxes (TDS, surcharge, education cess and SHEC) for the section picked
' in cmbOtherSectionCode, with text comparison in force for every string test in the file. Each
' call builds an option key from form state and keeps it in the shared fields SelectOption1,
' SelectOption and SelectOption2. That key, the section and FinY go through ReturnQueryStr and
' getDataReader to read one MasterOtherTaxRate row. The row's TaxRate fills the TDS box, and in
' most sections CalcSurECSHEC then runs on that rate so OtherSC, OtherEC and OtherSHEC can fill
' the other three boxes. Sections A to K show a saved transaction's own rates instead, and K also
' zeroes every rate at or below a payment-amount cut-off. Some branches reuse the key left by an
' earlier call, so the order of calls can change which master row is read.
Option Compare Text

#Region "Import Namespace"
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik.WinControls.Data
Imports QUAMEFEN.frmDeducteeDetail
Imports System.Net.Mail
#End Region


Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm


#Region "Function OtherSectionTaxChange"
    ''' <summary>
    ''' Fills the actual TDS, surcharge, education cess and SHEC rate fields for the section chosen
    ''' in cmbOtherSectionCode. The rate is looked up in MasterOtherTaxRate by section, an option
    ''' key and FinY, and the option key depends on the section. Depending on the section, the key
    ''' comes from the surcharge check box, the payee type, the month, the payment date or the
    ''' non-domestic check box.
    ''' </summary>
    Public Sub OtherSectionTaxChange()
        ' Does nothing until CheckSectionLoad is True, so handlers that fire earlier leave the
        ' rate fields unchanged.
        If CheckSectionLoad = False Then
            ' Leaving here writes nothing at all. The rate boxes, all three SelectOption fields
            ' and boolradiocheck keep the values they had before the call.
            Exit Sub
        End If
        ' Only one reader is open at a time. Each case opens cm3 for its own query and closes it
        ' in the same branch, and the saved K path opens one only inside its above-cut-off
        ' branches.
        Dim cm3 As OleDbDataReader
        ' With surcharge checked the base key is "A", otherwise "1". Most sections use this key
        ' directly.
        If chkSurchargeCheck.Checked = True Then
            ' SelectOption1 is a form field, not a local, so the base key chosen here is still set
            ' after the method returns and is seen by any later code that reads it.
            SelectOption1 = "A"
        Else
            SelectOption1 = "1"
        End If
        ' SurchargeCalcCheck1 runs after SelectOption1 has been set from the check box and before
        ' any section case reads that key.
        SurchargeCalcCheck1()
        ' The payee type text is copied once into RecptType1. Only the 194A, 194C, 194D and 194I
        ' branches test it, and under Option Compare Text "individual" matches "Individual" there
        ' as well.
        RecptType1 = txtRecptType.Text


        ' Option Compare Text makes these section matches case-insensitive, so "194a" selects the
        ' 194A branch.
        Select Case cmbOtherSectionCode.Text
            ' A section text that matches no Case label drops out of the Select Case with no
            ' lookup. The rate boxes then keep their old values, and only SelectOption1,
            ' RecptType1 and whatever SurchargeCalcCheck1 does have taken effect.
            Case "193"
                ' Section 193 is looked up only from FY 2009. For earlier years the rate fields
                ' are left untouched, not reset to zero.
                If FinY >= 2009 Then
                    ' For 193 the key is the base key unchanged: "A" when surcharge is checked,
                    ' "1" when it is not.
                    SelectOption2 = SelectOption1
                    ' The query text from ReturnQueryStr goes straight to getDataReader. Every
                    ' lookup in this method passes the same trailing arguments: three empty
                    ' strings and False.
                    cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY, "", "", False, ""))
                    ' The reader is positioned on the first row before its fields are read.
                    ' HasRows is then false only when the query matched nothing.
                    cm3.Read()
                    If cm3.HasRows = True Then
                        ' TaxRate is written into the box first and then read back through Val, so
                        ' CalcSurECSHEC gets the number as displayed. A stored rate of 10 passes
                        ' 10, and text with no leading digits would pass 0.
                        txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                        ' The surcharge and cess boxes are filled from OtherSC, OtherEC and
                        ' OtherSHEC right after this call, which uses the TDS rate just written,
                        ' so the call has to come before those assignments.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        ' Only this section wraps OtherSC in Convert.ToString. The other sections
                        ' assign the value directly and rely on the implicit conversion to text.
                        txtOtherRateSurchargeAct.Text = Convert.ToString(OtherSC)
                        ' In sections 193 and 194 the cess fields are written only when their flag
                        ' is set, otherwise they keep their earlier text. The other sections
                        ' always overwrite them.
                        If EcessFlag = True Then
                            txtOtherRateECAct.Text = OtherEC
                        End If
                        If SHECFlag = True Then
                            txtOtherRateSHECAct.Text = OtherSHEC
                        End If
                    Else
                        ' No matching master row for this section, option and year sets all four
                        ' actual-rate fields to zero.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    ' Each path that opens cm3 closes it before leaving its case. The early Exit
                    ' Sub paths for 194C and 194I return before any reader is opened.
                    cm3.Close()
                End If
            Case "194"
                ' boolradiocheck is set to True here and in most sections that use the base key.
                ' 193, 194A, 194C, 194D, 194H, 194I and 194J never touch it and leave its previous
                ' value in place.
                boolradiocheck = True
                SelectOption2 = SelectOption1
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194", SelectOption2, FinY, "", "", False, ""))
                ' The same read-then-HasRows order is used in every lookup below, so each later
                ' case finds its row the same way this one does.
                cm3.Read()
                If cm3.HasRows = True Then
                    ' The master rate is written only when the Oth TDS field reads below 1. Empty,
                    ' non-numeric, zero and fractional entries such as 0.5 all count as below 1. A
                    ' value of 1 or more leaves every Act field exactly as it was.
                    If Val(txtOtherRateTDSOth.Text) < 1 Then
                        txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        ' No Convert.ToString and no formatting is applied here, so surcharge and
                        ' cess appear in whatever text form the implicit conversion gives.
                        txtOtherRateSurchargeAct.Text = OtherSC
                        If EcessFlag = True Then
                            txtOtherRateECAct.Text = OtherEC
                        End If
                        If SHECFlag = True Then
                            txtOtherRateSHECAct.Text = OtherSHEC
                        End If
                    End If
                Else
                    ' The reset to zero does not depend on the Oth box. Even with a user rate of
                    ' 12 in txtOtherRateTDSOth, a missing master row still clears all four Act
                    ' boxes, although a found row would have left them alone.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                ' The reader is closed whichever branch ran, including the path where the Oth test
                ' skipped every write.
                cm3.Close()
            Case "194A"
                ' 194A takes its key from the payee type, not from the surcharge check box, so the
                ' "A" or "1" in SelectOption1 plays no part in this lookup.
                Select Case RecptType1


                    ' Payee types in this list map to option 1 and the company-type list below
                    ' maps to option 2. A type in neither list leaves SelectOption at its previous
                    ' value, and that value is what gets looked up.
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2
                    ' An empty payee type text also lands here, so the lookup then uses whatever
                    ' SelectOption an earlier section or call left. That can include the "B" or
                    ' empty value set by the 196B group.
                    Case Else

                End Select
                ' For example, a "Firm" payee looks up key 1 and a "Domestic Company" payee looks
                ' up key 2, whether or not surcharge is checked.
                SelectOption2 = SelectOption
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    ' Same rule as section 194. A user TDS rate of 1 or more in the Oth field
                    ' stops the master rate, surcharge and cess from being written.
                    If Val(txtOtherRateTDSOth.Text) < 1 Then
                        txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        ' Unlike 193 and 194, this section writes both cess boxes without testing
                        ' EcessFlag or SHECFlag, once the Oth test has passed.
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If
                Else
                    ' As in 194, a missing row clears the Act boxes whatever value the Oth box
                    ' holds.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                cm3.Close()

            ' 194B and the next four sections (194BA, 194BB, 194BP and 194BAP) share one pattern:
            ' the base key, no Oth-box test, every box overwritten on a hit and zeroed on a miss,
            ' and plain-text surcharge and cess.
            Case "194B"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194B", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    ' CalcSurECSHEC is given the rate read back from the box, so the surcharge and
                    ' cess shown always follow the TDS rate written just above.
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
                cm3.Close()

            Case "194BA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Only the section string differs from 194B. With surcharge checked this needs a
                ' 194BA row under key "A", and without one all four boxes drop to zero.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BA", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194BB"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' The lookup is exact on section, key and FinY. A 194BB row stored for another
                ' year gives no match, and the boxes are zeroed.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BB", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()


            Case "194BP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' A miss under key "A" zeroes the boxes even when a row exists under key "1". The
                ' key is never relaxed or retried.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BP", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()


            Case "194BAP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Same steps as 194BP with the 194BAP section string. No payee type, month or date
                ' plays any part in choosing the row.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BAP", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194C"
                ' Before FY 2009, or for a payment dated before 1 Oct 2009, the option button is
                ' shown and the method returns without a lookup. The rate fields keep their
                ' previous values in that case. "And" evaluates both tests every time.
                If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                    ' Once the date test passes, the button is hidden and the key comes only from
                    ' the payee type. SelectOption1 and the surcharge check box then have no
                    ' effect on the 194C lookup.
                    btnOtherSelOption.Visible = False
                    Select Case RecptType1
                        ' From that date onward the option is chosen automatically: 4 for
                        ' Individual and HUF payees, 5 for every other payee type.
                        Case "Individual", "HUF"
                            SelectOption = 4
                        Case Else
                            SelectOption = 5
                    End Select
                    ' For example, a "HUF" payee looks up 194C under key 4. A "Firm" payee, or an
                    ' empty payee type, falls to Case Else and looks up key 5.
                    SelectOption2 = SelectOption
                    cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY, "", "", False, ""))
                    cm3.Read()
                    If cm3.HasRows Then
                        ' This test uses HasRows without "= True", which behaves the same as the
                        ' other sections' tests.
                        txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                    cm3.Close()
                Else
                    ' On this path only the button's visibility changes. SelectOption,
                    ' SelectOption2 and boolradiocheck keep their earlier values, as the rate
                    ' boxes do.
                    btnOtherSelOption.Visible = True
                    Exit Sub
                End If


            Case "194D"
                ' 194D uses the same two-way payee mapping as 194A but always writes the master
                ' rates, with no check on the Oth TDS box.
                Select Case RecptType1


                    ' Same payee-type mapping as 194A. Unlisted types also keep the previous
                    ' SelectOption here.
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2
                    Case Else

                End Select
                SelectOption2 = SelectOption
                ' As in 194A, an unlisted payee type leaves SelectOption from before, so the 194D
                ' row read then depends on what ran earlier.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194D", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()

                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194E"
                ' 194E keeps the base key and overwrites all four boxes like 194B. It differs only
                ' in the two-decimal formatting of surcharge and cess below.
                boolradiocheck = True
                SelectOption2 = SelectOption1
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194E", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    ' This section and the 194LC sections format surcharge and cess to two
                    ' decimals, so 0.5 shows as "0.50". The other sections write the numbers as
                    ' plain text.
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                cm3.Close()

            ' Each 194LC(2) subsection is looked up under its full text, parentheses included,
            ' with the base key. It formats to two decimals and, unlike plain 194LC, zeroes the
            ' boxes on a miss.
            Case "194LC(2)(i)"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(i)", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                cm3.Close()

            Case "194LC(2)(ib)"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Same steps as 194LC(2)(i). Only the section string passed to ReturnQueryStr
                ' changes.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(ib)", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                cm3.Close()

            Case "194LC(2)(ic)"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Same steps again for the (ic) subsection, with the zero reset on a miss.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC(2)(ic)", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                cm3.Close()
            Case "194LC"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Plain 194LC is a separate Case from its subsections. A combo text of
                ' "194LC(2)(i)" never reaches this branch, because Select Case compares whole
                ' strings.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LC", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                ' For 194LC and 194LAA a missing master row leaves all rate fields at their
                ' earlier values. Most other sections reset them to zero instead.
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                End If
                cm3.Close()

            ' 194EE, 194F and 194G follow the 194B pattern: the base key, no Oth test, zeroes on a
            ' miss, and plain-text surcharge and cess.
            Case "194EE"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194EE", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194F"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Only the section string differs from 194EE. The surcharge check box alone
                ' decides between key "A" and key "1".
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194F", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194G"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' Same steps for 194G. A row must exist for the exact FinY, or all four boxes are
                ' zeroed.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194G", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194H"
                ' For FY 2007 to 2009, months 4 and 5 use option 1. Months 1 to 3 and 6 to 13 use
                ' option 2, and any other month value keeps the previous SelectOption. Every later
                ' year always uses option 2.
                If FinY = "2007" Then
                    ' monthcheck is tested as a number from 1 to 13. For example, month 4 in FY
                    ' 2008 gives key 1, and month 6 gives key 2.
                    Select Case monthcheck


                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                        Case Else

                    End Select
                ElseIf FinY = "2008" Then
                    Select Case monthcheck


                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                        Case Else

                    End Select
                ElseIf FinY = "2009" Then
                    Select Case monthcheck


                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                        Case Else

                    End Select
                Else
                    ' This Else also takes any FinY before 2007, so those years use key 2 whatever
                    ' the month.
                    SelectOption = 2
                End If
                ' 194H never shows or hides btnOtherSelOption, whatever the year or month, unlike
                ' 194C and 194I.
                SelectOption2 = SelectOption
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194H", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()

                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()


            Case "194I"
                ' In FY 2007 and 2008 the option is chosen automatically only for months 4 and 5:
                ' 1 for individual and non-resident payee types, 2 for all others. Other listed
                ' months show the option button, run CalcCheckbox and return without a lookup.
                If FinY = 2007 Then
                    Select Case monthcheck


                        Case 4, 5
                            ' The button is hidden only on this automatic path. A later call for
                            ' month 6 of the same year shows it again.
                            btnOtherSelOption.Visible = False
                            Select Case RecptType1


                                ' In 194I, "HUF" and "Firm" are not in the option-1 list, so they
                                ' take option 2. In 194A and 194D the same types map to option 1.
                                Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                    SelectOption = 1
                                Case Else
                                    SelectOption = 2
                            End Select
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            btnOtherSelOption.Visible = True
                            ' CalcCheckbox runs only on this manual path for FY 2007 and 2008. The
                            ' FY 2009-onward exit below does not call it.
                            CalcCheckbox()
                            Exit Sub
                        ' A month outside 1 to 13 matches neither branch. The button keeps its
                        ' state, and the lookup below runs with the previous SelectOption.
                        Case Else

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
                        Case Else

                    End Select
                ElseIf FinY >= 2009 Then

                    ' From FY 2009 onward, 194I always goes to the option button and never reads
                    ' the master table here, whatever the month or payee type.
                    btnOtherSelOption.Visible = True
                    Exit Sub
                End If

                ' This lookup is reached for FinY 2007 or 2008 with month 4 or 5, for a month
                ' outside 1 to 13 in those years, or for FinY before 2007. The last two use the
                ' previous SelectOption.
                SelectOption2 = SelectOption
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()

                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "194J"
                ' All three year branches use the same month mapping. A FinY before 2007 matches
                ' none of them and keeps the previous SelectOption.
                If FinY = 2007 Then
                    Select Case monthcheck


                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                        Case Else

                    End Select
                ElseIf FinY = 2008 Then
                    Select Case monthcheck


                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                        Case Else

                    End Select
                ElseIf FinY >= 2009 Then
                    ' The FY 2009-onward branch repeats the same month mapping, so from 2007 on
                    ' the year does not change the 194J key.
                    Select Case monthcheck


                        Case 4, 5
                            SelectOption = 1
                        Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                            SelectOption = 2
                        Case Else

                    End Select
                End If
                ' For example, month 12 looks up key 2 and month 5 looks up key 1. 194J never
                ' touches btnOtherSelOption.
                SelectOption2 = SelectOption
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()

                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()
            ' 194LA zeroes the boxes on a miss and writes plain text. 194LAA below shares the
            ' plain text but has no zero reset.
            Case "194LA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LA", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()
            Case "194LAA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                ' With no matching row, none of the four boxes is written. Their values from the
                ' previous section or call stay on screen.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LAA", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
                cm3.Close()


            Case "196B"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    ' The empty suffix is also stored in the shared SelectOption. A later 194A or
                    ' 194D call with an unlisted payee type would then look up that empty key.
                    SelectOption = ""
                End If
                ' The key is the surcharge choice followed by the non-domestic flag. Surcharge
                ' plus non-domestic gives "AB", surcharge only gives "A", non-domestic only gives
                ' "1B", and neither gives "1". Each combination needs its own row for 196B, 196C,
                ' 196D, 196D(1A) and 194LB.
                SelectOption2 = SelectOption1 & SelectOption
                ' For example, surcharge unchecked and non-domestic checked gives key "1B", so
                ' only a 196B row under "1B" for this FinY fills the boxes.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196B", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            ' 196C, 196D, 196D(1A) and 194LB repeat the 196B steps exactly. Only the section
            ' string passed to the query changes.
            Case "196C"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196C", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()

            Case "196D"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                ' The suffix is recomputed on every call, so clearing the non-domestic check box
                ' and calling again switches the lookup back to the plain base key.
                SelectOption2 = SelectOption1 & SelectOption
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()
            Case "196D(1A)"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                ' "196D(1A)" is a distinct Case and distinct section string from "196D". Each
                ' needs its own master rows.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D(1A)", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()



            Case "194LB"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                ' 194LB builds its key from both check boxes like the 196 sections, although its
                ' section number differs.
                cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LB", SelectOption2, FinY, "", "", False, ""))
                cm3.Read()
                If cm3.HasRows = True Then
                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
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
                cm3.Close()
            Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J"
                ' Under Option Compare Text, a lowercase "c" also lands here, and it is passed to
                ' the query in the case it was typed.
                boolradiocheck = True
                ' When no current transaction is set, this is a new entry and the rate comes from
                ' the master table. Otherwise the stored transaction rates are used.
                If Len(gCurrentTransaction) < 1 Then
                    ' Sections A to J use their own option keys. With surcharge chosen the key is
                    ' "1A", otherwise "1", so the master table needs both rows for each of these
                    ' sections.
                    If SelectOption1 = "A" Then
                        SelectOption2 = "1A"
                    Else
                        SelectOption2 = "1"
                    End If
                    ' The section passed is the combo text itself, so this one Case serves all ten
                    ' letters.
                    cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    cm3.Read()
                    If cm3.HasRows = True Then
                        ' When a deductee is selected, surcharge and cess are derived from the TDS
                        ' rate through CalcSurECSHEC. With no deductee they come straight from the
                        ' master row's Surcharge, EducationCess and SHEC columns.
                        If Not IsNothing(CboDeDeducteeName.SelectedValue) Then

                            ' Deductee codes 8 to 12 and every other value take the same steps, so
                            ' any selected deductee gets its surcharge and cess from
                            ' CalcSurECSHEC.
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11, 8, 12
                                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                Case Else
                                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                            End Select
                        Else
                            txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                            txtOtherRateSurchargeAct.Text = cm3.Item("Surcharge")
                            txtOtherRateECAct.Text = cm3.Item("EducationCess")
                            txtOtherRateSHECAct.Text = cm3.Item("SHEC")
                        End If
                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    ' Closed on both the hit and the miss path. The saved-transaction Else below
                    ' opens no reader.
                    cm3.Close()
                Else
                    ' A saved transaction does not touch the master table. It shows the rates
                    ' stored with the transaction and locks the actual-rate fields, so a later
                    ' change in the master does not alter what was recorded.
                    txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                    txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                    txtOtherRateECAct.Text = transactionObject.ECRateUser
                    txtOtherRateSHECAct.Text = transactionObject.SHECRateUser
                    ' The four Act boxes are both disabled and read-only, so none of them can be
                    ' edited while this transaction is shown.
                    txtOtherRateTDSAct.Enabled = False : txtOtherRateSurchargeAct.Enabled = False : txtOtherRateECAct.Enabled = False : txtOtherRateSHECAct.Enabled = False
                    txtOtherRateTDSAct.ReadOnly = True : txtOtherRateSurchargeAct.ReadOnly = True : txtOtherRateECAct.ReadOnly = True : txtOtherRateSHECAct.ReadOnly = True
                    ' The Oth surcharge and cess boxes are disabled but left writable.
                    ' txtOtherRateTDSOth is not changed at all and keeps whatever state it had.
                    txtOtherRateSurchargeOth.Enabled = False : txtOtherRateECOth.Enabled = False : txtOtherRateSHECOth.Enabled = False
                    txtOtherRateSurchargeOth.ReadOnly = False : txtOtherRateECOth.ReadOnly = False : txtOtherRateSHECOth.ReadOnly = False
                End If


            ' Unlike A to J, section K also applies payment-amount cut-offs for both new and saved
            ' transactions.
            Case "K"
                boolradiocheck = True
                If Len(gCurrentTransaction) < 1 Then


                    ' For example, after a 193 call with surcharge checked, SelectOption2 is "A".
                    ' K then reads its "A" row and skips both cut-off tests below.
                    cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    cm3.Read()
                    If cm3.HasRows = True Then
                        ' As in A to J, every deductee code takes the same CalcSurECSHEC route.
                        If Not IsNothing(CboDeDeducteeName.SelectedValue) Then
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11, 8, 12
                                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                Case Else
                                    txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC


                            End Select
                        Else
                            txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                            txtOtherRateSurchargeAct.Text = cm3.Item("Surcharge")
                            txtOtherRateECAct.Text = cm3.Item("EducationCess")
                            txtOtherRateSHECAct.Text = cm3.Item("SHEC")
                        End If
                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    ' Case K never sets SelectOption2 itself, so both its lookup and this
                    ' threshold test use whatever value SelectOption2 holds on entry. Only "1" and
                    ' "2" get a threshold; any other value keeps the looked-up rates and changes
                    ' neither radio button.
                    If SelectOption2 = "1" Then
                        ' For option "1" the cut-off is inclusive. A payment of 200000 zeroes all
                        ' eight rate fields, Act and Oth alike, while 200001 gets the master row.
                        ' Val reads only the leading digits, so "2,50,000" counts as 2 and falls
                        ' under the cut-off.
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0

                            ' The Oth boxes are cleared as well, so any user rate entered before
                            ' this call is lost when the amount is at or below the cut-off.
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        ElseIf Val(TxtPaymentAmt.Text) > 200000 Then
                            ' Above the cut-off the master row's Surcharge, EducationCess and SHEC
                            ' columns are written as they are, not passed through CalcSurECSHEC.
                            ' This replaces anything derived in the deductee branch above. Only
                            ' the TDS rate is copied into the Oth field.
                            txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                            txtOtherRateSurchargeAct.Text = cm3.Item("Surcharge")
                            txtOtherRateECAct.Text = cm3.Item("EducationCess")
                            txtOtherRateSHECAct.Text = cm3.Item("SHEC")

                            txtOtherRateTDSOth.Text = cm3.Item("TaxRate")
                        End If
                        ' The radio button follows the option that picked the cut-off, 1 for
                        ' 200000 and 2 for 500000, and is set whatever the amount.
                        RadioButton1.Checked = True
                    ElseIf SelectOption2 = "2" Then
                        ' Option "2" works the same way with a 500000 cut-off. For example, 500000
                        ' gives zero rates and 500001 gives the master rates.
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
                            ' Above 500000 the raw Surcharge, EducationCess and SHEC columns
                            ' replace any values derived in the deductee branch, as with key "1".
                            txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                            txtOtherRateSurchargeAct.Text = cm3.Item("Surcharge")
                            txtOtherRateECAct.Text = cm3.Item("EducationCess")
                            txtOtherRateSHECAct.Text = cm3.Item("SHEC")

                            txtOtherRateTDSOth.Text = cm3.Item("TaxRate")
                        End If
                        RadioButton2.Checked = True
                    End If

                    ' The reader is closed only after the cut-off branches, because the
                    ' above-cut-off paths still read its columns.
                    cm3.Close()
                Else
                    ' A saved K transaction starts from its stored user rates and locks the boxes
                    ' exactly as the A to J path does, before the cut-offs are applied.
                    txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                    txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                    txtOtherRateECAct.Text = transactionObject.ECRateUser
                    txtOtherRateSHECAct.Text = transactionObject.SHECRateUser
                    txtOtherRateTDSAct.Enabled = False : txtOtherRateSurchargeAct.Enabled = False : txtOtherRateECAct.Enabled = False : txtOtherRateSHECAct.Enabled = False
                    txtOtherRateTDSAct.ReadOnly = True : txtOtherRateSurchargeAct.ReadOnly = True : txtOtherRateECAct.ReadOnly = True : txtOtherRateSHECAct.ReadOnly = True
                    txtOtherRateSurchargeOth.Enabled = False : txtOtherRateECOth.Enabled = False : txtOtherRateSHECOth.Enabled = False
                    txtOtherRateSurchargeOth.ReadOnly = False : txtOtherRateECOth.ReadOnly = False : txtOtherRateSHECOth.ReadOnly = False

                    ' Saved K transactions first show their stored rates and then apply the same
                    ' cut-offs. At or below the cut-off the stored rates are replaced by zero.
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
                            ' Above the cut-off the master row is read again and takes priority
                            ' over the stored rates. If no row matches, the stored user rates are
                            ' kept and the stored TDS rate is also copied into the Oth field.
                            cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            cm3.Read()
                            If cm3.HasRows = True Then
                                txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                                txtOtherRateSurchargeAct.Text = cm3.Item("Surcharge")
                                txtOtherRateECAct.Text = cm3.Item("EducationCess")
                                txtOtherRateSHECAct.Text = cm3.Item("SHEC")

                                txtOtherRateTDSOth.Text = cm3.Item("TaxRate")
                            Else
                                txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                                txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                                txtOtherRateECAct.Text = transactionObject.ECRateUser
                                txtOtherRateSHECAct.Text = transactionObject.SHECRateUser

                                txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                            End If
                            ' This Close pairs with the reader opened just above. The at-or-below
                            ' branch opens none.
                            cm3.Close()
                        End If
                        RadioButton1.Checked = True
                    ElseIf SelectOption2 = "2" Then
                        ' For example, a payment of 450000 under key "2" replaces the stored rates
                        ' with zeros in all eight boxes, Act and Oth alike.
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

                            ' The requery mirrors the key "1" branch: master values win when a row
                            ' exists, and the stored user rates stay when it does not.
                            cm3 = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            cm3.Read()
                            If cm3.HasRows = True Then
                                txtOtherRateTDSAct.Text = cm3.Item("TaxRate")
                                txtOtherRateSurchargeAct.Text = cm3.Item("Surcharge")
                                txtOtherRateECAct.Text = cm3.Item("EducationCess")
                                txtOtherRateSHECAct.Text = cm3.Item("SHEC")

                                txtOtherRateTDSOth.Text = cm3.Item("TaxRate")
                            Else
                                txtOtherRateTDSAct.Text = transactionObject.TDSRateUser
                                txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateUser
                                txtOtherRateECAct.Text = transactionObject.ECRateUser
                                txtOtherRateSHECAct.Text = transactionObject.SHECRateUser

                                txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                            End If
                            cm3.Close()

                        End If
                        RadioButton2.Checked = True
                    End If
                End If
        End Select



    End Sub
#End Region 'OtherSectionTaxChange


End Class
