' Looks up withholding rates for the section chosen in cmbOtherSectionCode and writes them into
' the form's rate text boxes. CalcCheckbox reads the surcharge checkbox, the receipt type, the
' section combo and the option radio buttons, and builds an option key from SelectOption,
' SelectOption1 and, for section 195, SelectOption3. It reads the matching MasterOtherTaxRate row
' for that section and FinY through getDataReader. The rate goes to CalcSurECSHEC, and the form
' fields OtherSC, OtherEC and OtherSHEC are then copied into the surcharge and cess boxes. The
' form fields SelectOption and boolradiocheck keep their values between calls, and Option Compare
' Text makes every string comparison here, section codes and receipt types included,
' case-insensitive.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports Telerik.WinControls.Data
Imports QUAMEFEN.ReportDesignerAgent
Imports Telerik.WinControls
Imports DataAccessLayer

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Web
Imports System.Data.SqlClient

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Turns the current option selections into a rate key and fills the Act boxes, and in most
    ''' branches the Oth boxes too. Each branch sets boolradiocheck to True once the option check
    ''' passes. The branches that show the "Please Select one option" message set it to False and
    ''' leave without touching the rate boxes. Some exits leave the flag unchanged, such as the 194I
    ''' path with no radio checked and any exception caught below.
    ''' </summary>
    Public Sub CalcCheckbox()
        Try
            ' SelectOption1 becomes the suffix of the option key. With the surcharge box ticked,
            ' option 1 gives key "1A"; unticked, it gives "1".
            If chkSurchargeCheck.Checked = True Then
                SelectOption1 = "A"
            Else
                SelectOption1 = ""
            End If
            ' Runs on every call, before the section switch, so it runs even when the section code
            ' matches none of the cases below.
            SurchargeCalcCheck1()

            ' RecptType1 is read once here and used only by the 193 and 194I branches to choose
            ' between option numbers.
            RecptType1 = txtRecptType.Text
            Dim RsTaxRate As OleDbDataReader

            ' Section codes not listed below fall through without touching any rate box or
            ' boolradiocheck.
            Select Case cmbOtherSectionCode.Text
                Case "193"

                    ' In section 193 the first radio button does not map to one number; the number
                    ' depends on the receipt type. A type in neither list leaves SelectOption at
                    ' whatever value an earlier call left in it.
                    If RadioButton1.Checked = True Then
                        Select Case RecptType1
                            ' Example: receipt type "Firm" with the surcharge box ticked gives
                            ' SelectOption 1 and the key "1A".
                            Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                                SelectOption = 1
                            ' Example: "Domestic Company" without surcharge gives the key "2".
                            Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"

                                SelectOption = 2
                        End Select

                    ElseIf RadioButton2.Checked = True Then

                        ' The second radio button means option 3, whatever the receipt type.
                        SelectOption = 3

                    End If
                    ' This is a string comparison, made as text, so a year such as "2008" fails
                    ' the check and "2009" or later passes it. The choose-an-option check below
                    ' runs only for years that compare lower than "2009".
                    If gCurrentFinyear < "2009" Then

                        ' Under SectionFromEdit the missing choice is not reported, and the lookup
                        ' runs with the SelectOption left from before.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        ' From "2009" on this branch sets no flag here, so boolradiocheck keeps
                        ' its earlier value for section 193.
                        boolradiocheck = True
                    Else

                    End If
                    ' The key is the option number followed by the surcharge suffix, for example 2
                    ' & "A" gives "2A".
                    SelectOption2 = SelectOption & SelectOption1
                    ' The query is built from the table name, the section code, the key and FinY.
                    ' The reader is opened here and closed after the boxes are filled.
                    RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY, "", "", False, ""))
                    ' Read is called before HasRows is tested, so when a row exists, TaxRate comes
                    ' from the first row.
                    RsTaxRate.Read()
                    If RsTaxRate.HasRows = True Then
                        ' In section 193 only the Act boxes are filled; the Oth boxes keep their
                        ' previous contents.
                        txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
                        ' Val takes the leading number of the box text, so "10" gives 10 and
                        ' non-numeric text gives 0. CalcSurECSHEC gets that value, and OtherSC,
                        ' OtherEC and OtherSHEC are read straight after it.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        ' With no row for the key, the four Act boxes show 0 instead of a stale
                        ' rate.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    ' The reader is closed only on this normal path; an exception after
                    ' getDataReader goes to the Catch without reaching this line.
                    RsTaxRate.Close()

                Case "194C"


                    ' Section 194C is handled only while gCurrentFinyear compares lower than
                    ' "2010" as text and only when FromTransaction is False. Otherwise the branch
                    ' changes nothing, not even boolradiocheck.
                    If gCurrentFinyear < "2010" Then

                        If FromTransaction = False Then
                            ' Optioncode 1 to 3 checks the matching radio button first, so the
                            ' option read just below comes from Optioncode when it is set. Any
                            ' other value leaves the radios as the user left them.
                            If Optioncode = 1 Then
                                RadioButton1.Checked = True
                            ElseIf Optioncode = 2 Then
                                RadioButton2.Checked = True
                            ElseIf Optioncode = 3 Then
                                RadioButton3.Checked = True
                            End If
                            ' The radio buttons map one to one onto options 1, 2 and 3. With none
                            ' checked, SelectOption keeps its earlier value.
                            If RadioButton1.Checked = True Then
                                SelectOption = 1

                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2

                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            End If
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                ' The missing-option message is shown only when
                                ' transactionObject.Option1 is not "0" and SectionFromEdit is
                                ' False. With Option1 equal to "0", the lookup goes ahead without
                                ' any radio chosen.
                                If transactionObject.Option1 <> "0" Then
                                    If Not SectionFromEdit Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        boolradiocheck = False
                                        Exit Sub
                                    End If
                                End If

                            End If
                            ' Set before the lookup, so it is True even when no rate row is found.
                            boolradiocheck = True
                            ' 194C uses the same two-part key as 193; for example option 3 with
                            ' surcharge gives "3A".
                            SelectOption2 = SelectOption & SelectOption1
                            RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY, "", "", False, ""))
                            RsTaxRate.Read()
                            If RsTaxRate.HasRows = True Then
                                txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                ' The Oth boxes are copied from the Act boxes after these are
                                ' filled, so both sets show the same rates.
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            Else
                                ' With no row, both the Act and the Oth boxes are reset to 0.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                            End If
                            RsTaxRate.Close()
                        End If

                    End If
                Case "194I"

                    ' The two 194I branches differ mainly in the lookup step. Here the boxes are
                    ' filled only when gCurrentTransaction is empty; the FromTransaction branch
                    ' always fills them.
                    If FromTransaction = False Then
                        ' The select-option button is shown in both 194I branches.
                        btnOtherSelOption.Visible = True
                        ' The rule set depends on FinY being 2009 or later and on the date picker
                        ' being on or after 1 Oct 2009; the string is converted to a date for the
                        ' comparison. Example: FinY 2009 with a date in November 2009 uses options
                        ' 6 and 7, while FinY 2009 with a date in June 2009 takes the older
                        ' mapping below.
                        If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7
                            Else
                                ' With neither radio checked, option 3 is taken here. The
                                ' missing-option check below can still stop the call unless
                                ' SectionFromEdit is set.
                                SelectOption = 3

                            End If
                            boolradiocheck = True
                        Else
                            ' Older rule set: the first radio gives 3, and the second gives 4 or 5
                            ' depending on the receipt type.
                            If RadioButton1.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton2.Checked = True Then

                                ' Example: "Individual" or "Non-Resident HUF" gives 4, while "HUF"
                                ' or "Domestic Company" falls to Case Else and gives 5.
                                Select Case RecptType1
                                    Case "Individual", "Resident Non-Corporate", "Non-Resident"
                                        SelectOption = 4
                                    Case "Non-Resident HUF"
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select
                            Else
                                ' With no radio checked under the older rules, only the Act boxes
                                ' are zeroed. The method then exits without the lookup and without
                                ' setting boolradiocheck.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If
                        End If
                        ' This check can only be reached with no radio checked on the newer rule
                        ' path, because the older path has already exited in that case.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        ' boolradiocheck is set True here, so it is True even when the lookup
                        ' finds no row or finds one without filling any box.
                        boolradiocheck = True

                        ' 194I keys combine options 3 to 7 with the surcharge suffix, for example
                        ' 6 & "A" gives "6A".
                        SelectOption2 = SelectOption & SelectOption1
                        RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                        RsTaxRate.Read()
                        If RsTaxRate.HasRows = True Then
                            ' When gCurrentTransaction holds a value, a matching row leaves every
                            ' box unchanged. A missing row still zeroes both sets below.
                            If Len(gCurrentTransaction) < 1 Then
                                txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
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
                            ' No row zeroes both the Act and the Oth boxes in this branch.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0

                        End If
                        RsTaxRate.Close()
                    Else
                        ' When FromTransaction is True, the options are chosen with the same rules
                        ' as above.
                        btnOtherSelOption.Visible = True
                        ' Same date and FinY test as the other branch, with options 6, 7 and 3 on
                        ' the newer rules.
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
                            ' Older rules again, with the same receipt-type split between 4 and 5.
                            If RadioButton1.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton2.Checked = True Then

                                Select Case RecptType1
                                    Case "Individual", "Resident Non-Corporate", "Non-Resident"
                                        SelectOption = 4
                                    Case "Non-Resident HUF"
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select
                            Else
                                ' As in the other branch, no radio under the older rules zeroes
                                ' the Act boxes and leaves without a lookup.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If
                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True

                        SelectOption2 = SelectOption & SelectOption1
                        RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                        RsTaxRate.Read()
                        ' Unlike the other branch, a found row always fills both sets of boxes,
                        ' whatever gCurrentTransaction holds.
                        If RsTaxRate.HasRows = True Then

                            txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        Else
                            ' No row zeroes only the Act boxes here; the Oth boxes keep their
                            ' previous values.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If
                        RsTaxRate.Close()
                    End If

                ' Section 194J reads no radio buttons and sets no option. The key uses whatever
                ' SelectOption an earlier call or code path left, plus the current surcharge
                ' suffix.
                Case "194J"

                    ' No validation takes place for 194J, so the flag is always True before the
                    ' lookup.
                    boolradiocheck = True
                    SelectOption2 = SelectOption & SelectOption1
                    RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY, "", "", False, ""))
                    RsTaxRate.Read()
                    If RsTaxRate.HasRows = True Then
                        txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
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
                    RsTaxRate.Close()
                ' For section 195, I195Var selects which set of ten radios is read. Value 1 reads
                ' RadioButton1 to RadioButton10 as options 1 to 10; value 2 reads RadioButton21 to
                ' RadioButton30 as options 11 to 20.
                Case "195"

                    ' The FromTransaction False branch fills in a default when nothing is chosen.
                    ' The other branch leaves SelectOption as it was and relies on the message
                    ' check.
                    If FromTransaction = False Then

                        ' rdocheck records whether any of the first ten radios set the option, so
                        ' the default below is used only when none did.
                        Dim rdocheck As Boolean = False
                        If I195Var = 1 Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                                rdocheck = True
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                                rdocheck = True
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                                rdocheck = True
                            ElseIf RadioButton4.Checked = True Then
                                SelectOption = 4
                                rdocheck = True
                            ElseIf RadioButton5.Checked = True Then
                                SelectOption = 5
                                rdocheck = True
                            ElseIf RadioButton6.Checked = True Then
                                SelectOption = 6
                                rdocheck = True
                            ElseIf RadioButton7.Checked = True Then
                                SelectOption = 7
                                rdocheck = True
                            ElseIf RadioButton8.Checked = True Then
                                SelectOption = 8
                                rdocheck = True
                            ElseIf RadioButton9.Checked = True Then
                                SelectOption = 9
                                rdocheck = True
                            ElseIf RadioButton10.Checked = True Then
                                SelectOption = 10
                                rdocheck = True
                            End If
                            ' When rdocheck is False none of the ten is checked, so the Or
                            ' condition holds and option 1 is the default.
                            If rdocheck = False Then
                                If RadioButton1.Checked = False Or RadioButton2.Checked = False Or RadioButton3.Checked = False Or RadioButton4.Checked = False Or RadioButton5.Checked = False Or RadioButton6.Checked = False Or RadioButton7.Checked = False Or RadioButton8.Checked = False Or RadioButton9.Checked = False Or RadioButton10.Checked = False Then
                                    SelectOption = 1
                                End If
                            End If
                        ElseIf I195Var = 2 Then
                            ' In the second set, the first radio checked gives the option, for
                            ' example RadioButton24 gives 14.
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
                            Else
                                ' With none of the second set checked, option 11 is used and
                                ' RadioButton21 is checked to match.
                                SelectOption = 11
                                RadioButton21.Checked = True
                            End If

                        End If
                        ' "B" becomes the third part of the key, but only if the surcharge suffix
                        ' is also present, as enforced further down.
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If

                        ' If no radio in either set is checked, which can happen when I195Var is
                        ' neither 1 nor 2, RadioButton1 is checked here. SelectOption is not
                        ' changed to match it.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            RadioButton1.Checked = True
                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If

                        ' Reached only when the check above passes or SectionFromEdit is set.
                        boolradiocheck = True
                        ' The non-domestic suffix is kept only together with the surcharge suffix.
                        ' With surcharge off, "B" is dropped even if chkNonDomesticCheck is
                        ' ticked.
                        If SelectOption1 = "" Then

                            SelectOption3 = ""
                        End If
                        ' Example keys: option 3 with surcharge and non-domestic gives "3AB", with
                        ' surcharge only "3A", and with neither "3". Option 14 with surcharge only
                        ' gives "14A".
                        SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        ' As in the other sections, Read then HasRows decides between the table
                        ' rate and zeros.
                        RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))
                        RsTaxRate.Read()
                        If RsTaxRate.HasRows = True Then
                            txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            ' The Oth boxes are copied from the Act boxes after these are filled,
                            ' as in 194C and 194J.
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
                        RsTaxRate.Close()
                    Else

                        ' Here no radio checked in the active set leaves SelectOption at its
                        ' earlier value, and no radio is checked by default.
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
                        ' The non-domestic flag is read the same way as in the other branch.
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If
                        ' With none of the twenty radios checked, the message is shown and the
                        ' method exits unless SectionFromEdit is set.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If

                        boolradiocheck = True

                        ' As above, "B" is kept only when the surcharge suffix "A" is present.
                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If

                        ' The key has the same three parts as in the other branch, for example 12
                        ' & "A" & "B" gives "12AB".
                        SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        RsTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))
                        RsTaxRate.Read()
                        If RsTaxRate.HasRows = True Then
                            txtOtherRateTDSAct.Text = RsTaxRate("TaxRate")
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
                        ' Both sets of boxes end up holding either the table rates or zeros before
                        ' the reader is closed.
                        RsTaxRate.Close()
                    End If
            End Select
        Catch ex As Exception
            ' Any exception is logged and swallowed. The boxes keep whatever had been written
            ' before the failure, and boolradiocheck keeps its last value.
            ClsLogger.LogInfo(ex)
        End Try
    End Sub
End Class
