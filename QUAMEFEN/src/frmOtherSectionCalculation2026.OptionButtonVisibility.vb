' Works out, for the section code chosen in cmbOtherSectionCode, which rate options apply and
' which surcharge tick boxes are shown and ticked, then fills the act TDS, surcharge and cess rate
' boxes, and the other boxes once the form is shown. A first stage branches on gCurrentFormCode to
' set the SelectOption fields and the surcharge panel from RecptType1 and the payment amount. A
' second stage branches on the section code to read MasterOtherTaxRate keyed on SelectOption2 and
' FinY, apply fixed rates, or call section-specific helpers. A third stage applies per-code
' overrides and places the regime check boxes. The SelectOption values set in the first stage feed
' the second stage's queries, so the stages must keep this order. Option Compare Text makes every
' = and Select Case string test here case-insensitive.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDataAccessProvider
Imports System.Security
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.ServiceProcess
Imports TelerikData
Imports System.ComponentModel
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI.Export
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Partial Public Class frmOtherSectionCalculation2026
    Inherits RadForm

    ''' <summary>
    ''' Refreshes option fields, surcharge ticks and rate boxes for the current section code. It
    ''' reads RecptType1, FinY, formcode, gCurrentFinyear, gCurrentFormCode and the payment boxes,
    ''' so these must hold current values before the call. sendername is only ever compared with
    ''' "TxtPaymentAmtA", where it stops CheckBox2 from being ticked in the lowest individual
    ''' surcharge tier for the 393(3)-5.D codes and "194NFT". Any other value, including the default
    ''' empty string, lets that tier tick CheckBox2.
    ''' </summary>
    Private Sub SetHideBtnOtherSelectOption(Optional sendername As String = "")
        ' With no section code there is nothing to look up, so the method returns before any
        ' option field or control changes. This test sees the combo text as it was on entry,
        ' before CmbSelectedText is written back below.
        If Me.cmbOtherSectionCode.Text.Trim = "" Then
            Exit Sub
        End If
        ' Sectioncode falls back to SecCode2026 only when it is Nothing; an existing value, even
        ' an empty string, is kept.
        If Not Sectioncode Is Nothing Then
        Else
            Sectioncode = SecCode2026
        End If
        ' A non-blank CmbSelectedText replaces the combo text, so every later branch keys on that
        ' stored selection rather than on what the combo showed on entry.
        If CmbSelectedText.Trim <> "" Then
            Me.cmbOtherSectionCode.Text = CmbSelectedText
        End If
        ' CheckBox4 and CheckBox5 start hidden on every call; only the individual-recipient branch
        ' for 27Q/27EQ from financial year 2017 makes them visible again.
        Me.CheckBox4.Visible = False
        Me.CheckBox5.Visible = False

        Dim DRSectionHead As OleDbDataReader
        DRSectionHead = getDataReader(ReturnQueryStr("MasterOtherSectionHead", Me.cmbOtherSectionCode.Text, "", "", "", "", False, ""))
        DRSectionHead.Read()
        DRSectionHead.Close()


        ' Both option buttons are hidden at the start of each refresh; the "393(2)-17" case below
        ' only brings btnOtherSelOption to the front.
        Me.btnOtherSelOption.Visible = False
        Me.btn194NApplicability.Visible = False
        ' 26Q stage: picks the SelectOption values per section code, then always clears and hides
        ' the surcharge controls after the Select, so no surcharge tick survives for this form.
        If gCurrentFormCode = "26Q" Then

            Select Case Me.cmbOtherSectionCode.Text
                ' This code and the "393(1)-6(iii)" pair set all three option fields to "1", so
                ' any MasterOtherTaxRate lookup made for them later keys on SelectOption2 = "1".
                Case "393(1)-2(ii).D(a)"
                    SelectOption = "1"
                    SelectOption1 = "1"
                    SelectOption2 = "1"
                Case "393(1)-6(iii).D(a)", "393(1)-6(iii).D(b)"
                    SelectOption = "1"
                    SelectOption1 = "1"
                    SelectOption2 = "1"
                ' These codes hand over to Budget201926Q194M194NChange. The same codes appear
                ' again in the second-stage select, so the helper runs a second time in the same
                ' refresh.
                Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                    btnOtherSelOption.Visible = False

                    Budget201926Q194M194NChange()
                ' Each of these codes calls its own rate helper here. The matching case in the
                ' second-stage select calls the same helper again after the surcharge controls
                ' have been cleared below.
                Case "393(1)-4(i)"
                    Section194KRates()
                Case "393(1)-8(v)"
                    Section194ORates()
                Case "393(1)-8(ii)"
                    Section194QRates()
                Case "393(1)-8(iv)", "393(1)-8(iv)-Note 6"
                    Section194RRates()
                Case "393(1)-8(vi)", "393(1)-8(vi)-Note 6"
                    Section194SRates()
                ' For every other 26Q code, SelectOption1 ends as "1" whichever way
                ' chkSurchargeCheck is set, and SelectOption2 copies it unless the amount test
                ' below overrides it.
                Case Else
                    btnOtherSelOption.Visible = False

                    If chkSurchargeCheck.Checked = True Then
                        SelectOption1 = "1"

                    Else
                        SelectOption1 = "1"
                    End If
                    SelectOption2 = SelectOption1

                    ' Only "393(1)-3(iii)" switches SelectOption2 on the amount. A Val of
                    ' TxtPaymentAmt at or above 5000000 gives 2 and anything below gives 1, so
                    ' 5000000 selects 2 and 4999999 selects 1. Val reads an empty box as 0, which
                    ' also gives 1.
                    If Me.cmbOtherSectionCode.Text = "393(1)-3(iii)" Then
                        If Val(Me.TxtPaymentAmt.Text) >= 5000000 Then
                            SelectOption2 = 2
                        Else
                            SelectOption2 = 1
                        End If
                    End If

            End Select

            ' Runs after whichever 26Q case matched. OtherSC is reset to 0, and the surcharge tick
            ' box, its panel and CheckBox2/CheckBox3 are cleared and hidden, so a surcharge set up
            ' for another form does not carry into a 26Q entry.
            OtherSC = 0
            Me.chkSurchargeCheck.Checked = False
            Me.chkSurchargeCheck.Visible = False
            PnlSurch201327Q.Visible = False
            Me.CheckBox2.Checked = False
            Me.CheckBox3.Checked = False
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
            Select Case Me.cmbOtherSectionCode.Text
                ' "K" changes no option field here, and the second stage lists it among the codes
                ' it skips, so it loads no rate in this method.
                Case "K"
                ' For "393(2)-17", SelectOption1 and SelectOption3 are emptied and the
                ' other-surcharge and TxtSurPres boxes are made editable. The second stage skips
                ' this code, so no table rate is loaded for it and the surcharge values come from
                ' what is typed in.
                Case "393(2)-17"
                    SelectOption1 = ""
                    SelectOption3 = ""
                    Me.btnOtherSelOption.BringToFront()
                    Me.txtOtherRateSurchargeOth.Enabled = True
                    Me.txtOtherRateSurchargeOth.ReadOnly = False

                    Me.TxtSurPres.Enabled = True
                    Me.TxtSurPres.ReadOnly = False
                ' The 27Q/27EQ list repeats the same hand-over to Budget201926Q194M194NChange;
                ' these codes match again in the second stage.
                Case "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                    btnOtherSelOption.Visible = False

                    Budget201926Q194M194NChange()
                ' These four codes load their table rates here, and the second stage skips them.
                ' The query keys on the section code, on SelectOption2 as left by earlier calls
                ' (this case does not set it) and on FinY.
                Case "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)"
                    Dim DR As OleDbDataReader
                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    ' Read moves to the first row if there is one; HasRows then decides between
                    ' loading rates and zeroing them.
                    DR.Read()
                    If DR.HasRows = True Then
                        ' The raw table values are stored first. dTxRate and dTaxRateCheck are
                        ' then replaced by GetCovid19Rates results for the same row, while
                        ' dSurRate, dECessRate and dShecRate keep the table values.
                        dTxRate = DR.Item("TaxRate")
                        dSurRate = DR.Item("Surcharge")
                        dECessRate = DR.Item("EducationCess")
                        dShecRate = DR.Item("Shec")
                        dTaxRateCheck = DR.Item("TaxRate")
                        ' Each IsClosed check reissues the same query and reads its first row
                        ' whenever the reader is found closed. Every later DR.Item read therefore
                        ' still has a row with the same key to read from.
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        ' GetCovid19Rates receives the table tax rate, the section code and the
                        ' DateTimePicker2 date. Its result, not the raw rate, is what
                        ' txtOtherRateTDSAct shows in the end.
                        dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If DR.IsClosed Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))

                            DR.Read()
                        End If
                        ' The act box first gets the raw rate and is then overwritten with the
                        ' GetCovid19Rates value. txtOtherRateTDSOth is written only while
                        ' IsFormShown is set.
                        Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                        End If
                        If DR.IsClosed Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If

                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        ' CalcSurECSHEC is given the final act rate, read back from the box with
                        ' Val. OtherSC, OtherEC and OtherSHEC are read right after that call to
                        ' fill the three act boxes.
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                        ' With CheckBox1 ticked, the education cess and SHEC act boxes are forced
                        ' to 0 after the calculation, while the surcharge box keeps its value.
                        If Me.CheckBox1.Checked Then
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                        End If
                    Else
                        ' No matching row: all four stored rates and the four act boxes become 0,
                        ' so rates from a previous section code are not left in place.
                        dTxRate = 0.0
                        dSurRate = 0.0
                        dECessRate = 0.0
                        dShecRate = 0.0

                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    ' The reader is closed on both the found and the not-found paths.
                    DR.Close()
                ' All other 27Q/27EQ codes: for three section codes SelectOption1 comes from the
                ' recipient type, otherwise from the form code and the surcharge tick. These tests
                ' use formcode and FinY, not the gCurrentFormCode and gCurrentFinyear used
                ' elsewhere in the method.
                Case Else
                    btnOtherSelOption.Visible = False
                    ' For "393(2)-9" from 2016, the institutional and foreign types, and HUF, map
                    ' to "1A", and the individual, firm and similar types map to "1". A recipient
                    ' type in neither list leaves SelectOption1 as it was, and SelectOption2 then
                    ' copies that earlier value.
                    If FinY >= 2016 And formcode = "27Q" And Me.cmbOtherSectionCode.Text = "393(2)-9" Then
                        Select Case RecptType1
                            Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "HUF"
                                SelectOption1 = "1A"
                            Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" '21 to 23 Resident non-corporate, HUF, firm, local authority,
                                SelectOption1 = "1"
                        End Select
                        SelectOption2 = SelectOption1 '2 for Others & 3) Foreign company
                    ElseIf FinY >= 2016 And formcode = "27Q" And Me.cmbOtherSectionCode.Text = "393(1)-4(iii)" Then
                        Select Case RecptType1
                            Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                SelectOption1 = "1"
                            Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" '21 to 23 Resident non-corporate, HUF, firm, local authority,
                                SelectOption1 = "A"
                        End Select
                        SelectOption2 = SelectOption1 '2 for Others & 3) Foreign company
                    ElseIf FinY >= 2015 And formcode = "27Q" And (Me.cmbOtherSectionCode.Text = "393(2)-7" Or Me.cmbOtherSectionCode.Text = "393(2)-8") Then
                        Select Case RecptType1
                            Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                SelectOption1 = "1A"
                            Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" '21 to 23 Resident non-corporate, HUF, firm, local authority,
                                SelectOption1 = "1"
                        End Select
                        SelectOption2 = SelectOption1 '2 for Others & 3) Foreign company
                    Else
                        ' 27EQ: with the surcharge tick set, the listed collection codes use "1A"
                        ' and all others use "1". Without the tick, every code uses "1".
                        If gCurrentFormCode = "27EQ" Then
                            If chkSurchargeCheck.Checked = True Then
                                Select Case Me.cmbOtherSectionCode.Text
                                    Case "1068", "1070", "1071", "1072", "1073", "1090", "1091", "1092", "1069", "394(1)-1", "394(1)-2", "394(1)-3", "394(1)-4", "394(1)-9"
                                        SelectOption1 = "1A"
                                    Case Else
                                        SelectOption1 = "1"
                                End Select
                            Else
                                SelectOption1 = "1"
                            End If
                            SelectOption2 = SelectOption1 '2 for Others & 3) Foreign company
                            ' From financial year 2023, for dates on or after "01-Oct-2023",
                            ' SelectOption2 is overridden for two pairs of codes. The
                            ' "1088"/"394(1)-8.D(a)" pair follows chkLRSRemittance (ticked gives
                            ' "2", otherwise "1"), and the "1089"/"394(1)-8.D(b)" pair always
                            ' gives "2". The date literal is converted with the current culture
                            ' when compared with DateTimePicker1.Value.
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Oct-2023" Then

                                Select Case Me.cmbOtherSectionCode.Text
                                    Case "1088", "394(1)-8.D(a)"
                                        If chkLRSRemittance.Checked = True Then
                                            SelectOption2 = "2"
                                        Else
                                            SelectOption2 = "1"
                                        End If

                                    Case "1089", "394(1)-8.D(b)"
                                        SelectOption2 = "2"
                                End Select
                            End If
                        Else
                            ' Codes reaching here outside 27EQ get SelectOption1 "1" whichever way
                            ' the surcharge tick is set, and SelectOption2 copies it.
                            If chkSurchargeCheck.Checked = True Then
                                SelectOption1 = "1"
                            Else
                                SelectOption1 = "1"
                            End If
                            SelectOption2 = SelectOption1 '2 for Others & 3) Foreign company
                        End If

                    End If
            End Select
            ' Surcharge panel from financial year 2017: the recipient type decides which tier
            ' boxes appear, their labels, and which one the payment amount ticks. This block sits
            ' inside the 27Q/27EQ branch, so the form-code part of the test always holds here.
            If gCurrentFinyear >= 2017 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                Select Case RecptType1
                    ' Company and institutional recipients use two tiers, CheckBox2 and CheckBox3.
                    ' Both are cleared first so that the amount alone decides.
                    Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"

                        ' Any exception raised while updating the controls is swallowed, so the
                        ' exclusivity and surcharge-tick logic after the Try still runs.
                        Try
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                            ' Both paths set the same two labels; the first also makes CheckBox3
                            ' visible when an earlier call had hidden it.
                            If CheckBox3.Visible = False Then
                                CheckBox3.Visible = True
                                CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                            Else
                                CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                            End If

                            ' The higher tier is tested first, so a large amount ticks only
                            ' CheckBox3. Example: 150000000 ticks CheckBox3 and 50000000 ticks
                            ' CheckBox2. Exactly 10000000 ticks neither, because both tests are
                            ' strictly greater-than.
                            If Val(Me.TxtPaymentAmt.Text) > Val(100000000) Then
                                CheckBox3.Checked = True
                            ElseIf Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then
                                CheckBox2.Checked = True
                            End If
                        Catch ex As Exception

                        End Try
                        ' CheckBox2 and CheckBox3 are kept mutually exclusive, and
                        ' chkSurchargeCheck follows whether either one is ticked; with neither
                        ' ticked, the surcharge tick is cleared.
                        If CheckBox2.Checked = True Then
                            CheckBox3.Checked = False
                            chkSurchargeCheck.Checked = True
                        End If
                        If CheckBox3.Checked = True Then
                            CheckBox2.Checked = False
                            chkSurchargeCheck.Checked = True
                        End If
                        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
                            chkSurchargeCheck.Checked = False
                        End If
                    ' Individual-type recipients get up to four tiers, CheckBox2 to CheckBox5,
                    ' chosen on the payment amount. The AOP labels are compared
                    ' case-insensitively, so "As" and "as" in the stored type both match.
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies As members)", "AOP (companies As members)", "AOP (consisting except companies As members)", "AOP (except companies As members)", "BOI"

                        ' IsGrossedUp marks the grossed-up case for "393(2)-17". When it is set,
                        ' the two upper tiers are skipped below and their boxes stay hidden.
                        Dim IsGrossedUp = False
                        Try
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            ' The CheckBox4 and CheckBox5 labels are set only from 2019; before
                            ' that year they keep whatever text they already had.
                            If CheckBox3.Visible = False Then
                                CheckBox3.Visible = True


                                CheckBox2.Text = "10% If payment exceeds Rs. 50 Lac."
                                CheckBox3.Text = "15% If payment exceeds Rs. 1 Cr."
                                If gCurrentFinyear >= 2019 Then
                                    CheckBox4.Text = "25% If payment exceeds Rs. 2 Cr."
                                    CheckBox5.Text = "37% If payment exceeds Rs. 5 Cr."

                                End If
                            Else
                                CheckBox2.Text = "10% If payment exceeds Rs. 50 Lac."
                                CheckBox3.Text = "15% If payment exceeds Rs. 1 Cr."
                                If gCurrentFinyear >= 2019 Then
                                    CheckBox4.Text = "25% If payment exceeds Rs. 2 Cr."
                                    CheckBox5.Text = "37% If payment exceeds Rs. 5 Cr."
                                End If

                            End If
                            ' From 2019, "393(2)-17" with SelectOption "21", "3", "22" or "23"
                            ' counts as grossed up: CheckBox4 and CheckBox5 are hidden and
                            ' IsGrossedUp is set. Any other case shows both boxes.
                            If gCurrentFinyear >= 2019 And Me.cmbOtherSectionCode.Text = "393(2)-17" And (SelectOption = "21" Or SelectOption = "3" Or SelectOption = "22" Or SelectOption = "23") Then
                                Me.CheckBox4.Visible = False
                                Me.CheckBox5.Visible = False
                                IsGrossedUp = True
                            Else
                                Me.CheckBox4.Visible = True
                                Me.CheckBox5.Visible = True
                            End If


                            ' From 2023, with the new-regime box ticked, CheckBox5 is hidden again
                            ' after being shown above, leaving three visible tiers.
                            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And IsNewRegime27Q.Checked = True Then Me.CheckBox5.Visible = False


                        Catch ex As Exception

                        End Try
                        ' For the "393(3)-5.D" codes and "194NFT" from 2019, the larger of the two
                        ' amount boxes decides the tier. Example: TxtPaymentAmtA 30000000 and
                        ' TxtPaymentAmtB 60000000 give 60000000. Other codes use TxtPaymentAmt
                        ' alone.
                        Dim TotalPaymentAmt As Double = 0
                        If gCurrentFinyear >= 2019 And (Me.cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                            TotalPaymentAmt = Math.Max(Val(TxtPaymentAmtA.Text), Val(TxtPaymentAmtB.Text))

                        Else
                            TotalPaymentAmt = Val(Me.TxtPaymentAmt.Text)
                        End If
                        ' Tiers are tested from the top, each strictly greater than its threshold,
                        ' and each one ticks exactly one box and sets the surcharge tick. The top
                        ' tier needs 2020 or later, no gross-up and no new regime; the second
                        ' needs 2020 or later and no gross-up. Example: 60000000 under the new
                        ' regime skips the top tier and ticks CheckBox4. The same amount grossed
                        ' up falls to the third tier and ticks CheckBox3. 30000000 in 2019 also
                        ' ticks CheckBox3.
                        If gCurrentFinyear >= 2020 And Val(TotalPaymentAmt) > 50000000 And IsGrossedUp = False And Not IsNewRegime27Q.Checked Then
                            chkSurchargeCheck.Checked = True
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                            CheckBox4.Checked = False
                            CheckBox5.Checked = True
                        ElseIf gCurrentFinyear >= 2020 And (Val(TotalPaymentAmt) > 20000000 And IsGrossedUp = False) Then   '10,00,000 condition for 2016-2017 india Foregin company changed to 2 cr
                            chkSurchargeCheck.Checked = True
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                            CheckBox5.Checked = False
                            CheckBox4.Checked = True
                        ElseIf Val(TotalPaymentAmt) > 10000000 Then  '1,00,00,000 condition for 2016-2017 india Foregin company changed to 1 cr
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = True
                            CheckBox2.Checked = False
                            CheckBox4.Checked = False
                            CheckBox5.Checked = False
                        ElseIf Val(TotalPaymentAmt) > 5000000 Then    '50,00,000 condition for 2016-2017 india Foregin company changed to 50 lakh 
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = False

                            CheckBox4.Checked = False
                            CheckBox5.Checked = False
                            If gCurrentFinyear >= 2019 And sendername = "TxtPaymentAmtA" And (Me.cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                CheckBox2.Checked = False
                            Else
                                CheckBox2.Checked = True
                            End If

                        Else
                            ' At or below 5000000, the tier boxes are cleared only while the
                            ' surcharge tick is off, so a surcharge tick that is already set keeps
                            ' whatever tier box was ticked.
                            If chkSurchargeCheck.Checked = False Then
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                                CheckBox4.Checked = False
                                CheckBox5.Checked = False
                            End If
                        End If
                    ' Co-operative society, firm and local authority: both tier boxes start hidden
                    ' and CheckBox3 is cleared, then the financial year decides what is shown.
                    Case "Co-operative Society", "Firm", "Local Authority" '21 to 23 Resident non-corporate, HUF, firm, local authority,

                        If PnlSurch201327Q.Visible = False Then
                            PnlSurch201327Q.Visible = True
                        End If
                        CheckBox3.Text = ""
                        CheckBox3.Checked = False
                        CheckBox3.Visible = False
                        CheckBox2.Visible = False
                        Select Case gCurrentFinyear

                            ' From 2023, a co-operative society gets two tiers, while firm and
                            ' local authority get one. Case Is >= 2023 is tested before Case Is >
                            ' 2016, so the later case covers only 2017 to 2022.
                            Case Is >= 2023

                                Select Case RecptType1
                                    Case "Co-operative Society"
                                        If PnlSurch201327Q.Visible = False Then
                                            PnlSurch201327Q.Visible = True
                                        End If
                                        CheckBox2.Visible = True
                                        CheckBox3.Visible = True
                                        CheckBox2.Checked = False
                                        CheckBox3.Checked = False
                                        CheckBox2.Text = "7% If payment exceeds Rs. 1 Cr."
                                        CheckBox3.Text = "12% If payment exceeds Rs. 10 Cr."
                                        ' For 27Q from 2023 with the "393(3)-5.D" codes or
                                        ' "194NFT", the co-operative tiers use TxtPaymentAmtA;
                                        ' otherwise they use TxtPaymentAmt. Example: 150000000
                                        ' ticks CheckBox3 and 20000000 ticks CheckBox2. These
                                        ' branches leave chkSurchargeCheck unchanged.
                                        If FinY >= 2023 And formcode = "27Q" And (Me.cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "194NFT") Then
                                            If Val(Me.TxtPaymentAmtA.Text) > Val(100000000) Then  '1,00,00,000 condition for 2016-2017 india Foregin company changed to 10 cr.
                                                CheckBox3.Checked = True
                                            ElseIf Val(Me.TxtPaymentAmtA.Text) > Val(10000000) Then   '10,00,000 condition for 2016-2017 india Foregin company changed to 1 cr.
                                                CheckBox2.Checked = True
                                            End If

                                        Else
                                            If Val(Me.TxtPaymentAmt.Text) > Val(100000000) Then
                                                CheckBox3.Checked = True
                                            ElseIf Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then
                                                CheckBox2.Checked = True
                                            End If
                                        End If
                                    ' Firm and local authority show only CheckBox2, with the
                                    ' higher-threshold label. It is ticked when TxtPaymentAmt
                                    ' exceeds 100000000 and cleared otherwise, so exactly
                                    ' 100000000 leaves it clear.
                                    Case "Firm", "Local Authority"   '21 to 23 Resident non-corporate, HUF, firm, local authority,
                                        If Val(Me.TxtPaymentAmt.Text) > Val(100000000) Then  '1,00,00,000 condition for 2016-2017 india Foregin company changed to 10 cr.
                                            CheckBox2.Text = "12% If payment exceeds Rs. 10 Cr."
                                            CheckBox2.Visible = True

                                            CheckBox2.Checked = True
                                        Else
                                            CheckBox2.Text = "12% If payment exceeds Rs. 10 Cr."
                                            CheckBox2.Visible = True

                                            CheckBox2.Checked = False

                                        End If
                                End Select
                            ' For 2017 to 2022, only the CheckBox2 label is set here, with the
                            ' same text on either path; the tick is decided in the block after
                            ' this Select.
                            Case Is > 2016
                                If Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then
                                    CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                                Else
                                    CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                                End If

                        End Select
                        ' Years 2017 to 2022: an amount above 10000000 sets the surcharge tick and
                        ' CheckBox2. Otherwise both boxes are cleared, but only if the surcharge
                        ' tick is off.
                        If (gCurrentFinyear > 2016 And gCurrentFinyear < 2023) Then

                            If Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then '1,00,00,000 condition for 2016-2017 india Foregin company changed to 1 cr.
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            Else
                                If chkSurchargeCheck.Checked = False Then
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = False
                                End If
                            End If
                        End If
                End Select
            ElseIf gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
                ' Financial years 2015 and 2016 on 27Q. For the company group no amount test runs,
                ' so whatever ticks are already set decide the surcharge.
                Select Case RecptType1
                    Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                        Try
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            If CheckBox3.Visible = False Then
                                CheckBox3.Visible = True
                                CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                            End If
                        Catch ex As Exception

                        End Try
                        ' If both boxes are ticked on entry, CheckBox2 is tested first, so
                        ' CheckBox3 is cleared and CheckBox2 remains; the surcharge tick then
                        ' follows whether either box is still ticked.
                        If CheckBox2.Checked = True Then
                            CheckBox3.Checked = False
                            chkSurchargeCheck.Checked = True
                        End If
                        If CheckBox3.Checked = True Then
                            CheckBox2.Checked = False
                            chkSurchargeCheck.Checked = True
                        End If
                        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
                            chkSurchargeCheck.Checked = False
                        End If
                    ' In 2015 and 2016, individual and other non-company types use only CheckBox2.
                    ' Its label depends on the year, and it is ticked above 10000000.
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" '21 to 23 Resident non-corporate, HUF, firm, local authority,
                        If PnlSurch201327Q.Visible = False Then
                            PnlSurch201327Q.Visible = True
                        End If
                        CheckBox3.Text = ""
                        CheckBox3.Checked = False
                        CheckBox3.Visible = False
                        ' 2016 and later get the 15% label, and 2015 gets the 12% label.
                        If gCurrentFinyear >= 2016 Then  '15% For 2016-2017 India & Non india both
                            CheckBox2.Text = "15% If payment exceeds Rs. 1 Cr."
                        ElseIf gCurrentFinyear >= 2015 Then '12% condition for 2015-2016 for India New company
                            CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                        Else
                            CheckBox2.Text = "10% If payment exceeds Rs. 1 Cr."
                        End If
                        ' An amount above 10000000, for example 15000000, sets the surcharge tick
                        ' and CheckBox2. At or below that, both boxes are cleared only while the
                        ' surcharge tick is off.
                        If Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then '1,00,00,000 condition for 2016-2017 india Foregin company changed to 1 cr.
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = False
                            CheckBox2.Checked = True
                        Else
                            If chkSurchargeCheck.Checked = False Then
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                            End If
                        End If
                End Select
            Else

                ' Reached for 27Q or 27EQ before 2015, and for 27EQ in 2015 or 2016; the logic
                ' mirrors the 2015–2016 27Q block above.
                Select Case RecptType1
                    Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                        Try
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            If CheckBox3.Visible = False Then
                                CheckBox3.Visible = True
                                CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                            End If
                        Catch ex As Exception

                        End Try
                        ' The same exclusivity applies: CheckBox2 wins when both are ticked, and
                        ' the surcharge tick follows the two boxes.
                        If CheckBox2.Checked = True Then
                            CheckBox3.Checked = False
                            chkSurchargeCheck.Checked = True
                        End If
                        If CheckBox3.Checked = True Then
                            CheckBox2.Checked = False
                            chkSurchargeCheck.Checked = True
                        End If
                        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
                            chkSurchargeCheck.Checked = False
                        End If
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" '21 to 23 Resident non-corporate, HUF, firm, local authority,
                        If PnlSurch201327Q.Visible = False Then
                            PnlSurch201327Q.Visible = True
                        End If
                        CheckBox3.Text = ""
                        CheckBox3.Checked = False
                        CheckBox3.Visible = False
                        ' Labels follow the financial year as in the 27Q block, and the 10000000
                        ' amount test below ticks CheckBox2.
                        If gCurrentFinyear >= 2016 Then  '15% For 2016-2017 India & Non india both
                            CheckBox2.Text = "15% If payment exceeds Rs. 1 Cr."
                        ElseIf gCurrentFinyear >= 2015 Then '12% condition for 2015-2016 for India New company
                            CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                        Else
                            CheckBox2.Text = "10% If payment exceeds Rs. 1 Cr."
                        End If
                        If Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then '1,00,00,000 condition for 2016-2017 india Foregin company changed to 1 cr.
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = False
                            CheckBox2.Checked = True
                        Else
                            If chkSurchargeCheck.Checked = False Then
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                            End If
                        End If
                End Select
            End If
        ElseIf gCurrentFormCode = "24Q" Then
            ' 24Q sets no options or surcharge tiers. EcessFlag and SHECFlag are raised, and the
            ' other-rate, cess, SHEC and surcharge boxes are made editable so rates can be entered
            ' directly.
            SHECFlag = True
            EcessFlag = True
            Me.txtOtherRateECOth.Enabled = True
            Me.txtOtherRateECOth.ReadOnly = False
            Me.txtOtherRateSHECOth.Enabled = True
            Me.txtOtherRateSHECOth.ReadOnly = False
            Me.TxtECessPres.Enabled = True
            Me.TxtSHECPres.Enabled = True

            Me.TxtSurPres.ReadOnly = False
            Me.TxtSurPres.Enabled = True

            Me.txtOtherRateTDSOth.Enabled = True
            Me.txtOtherRateSurchargeOth.Enabled = True
            Me.txtOtherRateTDSOth.ReadOnly = False
            Me.txtOtherRateSurchargeOth.ReadOnly = False
        Else
            ' Any other form code: the surcharge is zeroed and its tick box cleared and hidden, as
            ' for 26Q.
            OtherSC = 0
            Me.chkSurchargeCheck.Checked = False
            Me.chkSurchargeCheck.Visible = False
        End If

        ' Second stage: loads rates per section code for every form code, using SelectOption2 as
        ' left by the stage above.
        Select Case Me.cmbOtherSectionCode.Text
            ' These codes get no rate work in this stage. The "393(2)" codes were loaded in the
            ' 27Q/27EQ stage, and "393(2)-17" had its surcharge boxes made editable there.
            Case "393(2)-17", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)", "393(1)-2(ii).D(a)", "K"
            Case "393(1)-8(i)"
                ' Before the "01/06/2016" literal, which is converted with the current culture,
                ' the rate comes from the table. On or after it, Budget201926Q194DAChange is
                ' called and the act surcharge and cess boxes are filled from OtherSC, OtherEC and
                ' OtherSHEC afterwards.
                If DateTimePicker1.Value < "01/06/2016" Then
                    Dim DR As OleDbDataReader
                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    DR.Read()
                    If DR.HasRows = True Then
                        dTxRate = DR.Item("TaxRate")
                        dSurRate = DR.Item("Surcharge")
                        dECessRate = DR.Item("EducationCess")
                        dShecRate = DR.Item("Shec")
                        dTaxRateCheck = DR.Item("TaxRate")
                        ' On this path the act box receives the raw rate first, and then the
                        ' GetCovid19Rates value a few steps later.
                        Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        ' As in the other lookups, CalcSurECSHEC works on the final act rate and
                        ' the three act boxes are filled from the fields read after it.
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        ' With no matching row, all stored rates and act boxes are zeroed here as
                        ' well.
                        dTxRate = 0.0
                        dSurRate = 0.0
                        dECessRate = 0.0
                        dShecRate = 0.0

                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    DR.Close()
                Else
                    Budget201926Q194DAChange()
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If
            Case "393(1)-1(i)"

                ' For "393(1)-1(i)", SelectOption becomes "1" for individual and non-corporate
                ' types and "2" for company and institutional types; any other type keeps its
                ' earlier SelectOption.
                Select Case RecptType1
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = "1"
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = "2"
                End Select

                ' Whichever path the FinY test takes, SelectOption2 is set equal to SelectOption1
                ' right after it, so the query keys on SelectOption1. From 2016, dates on or after
                ' the cut-off make SelectOption1 "1" for every recipient type.
                Select Case FinY
                    Case Is >= 2016
                        ' The date is turned into "dd/MM/yyyy" text and parsed back with CDate,
                        ' which drops the time of day; both that text and the literal are parsed
                        ' with the current culture.
                        If CDate(Format(DateTimePicker1.Value, "dd/MM/yyyy")) >= CDate("01/04/2016") Then
                            Select Case RecptType1
                                Case "Domestic Company"
                                    SelectOption1 = "1"
                                Case Else
                                    SelectOption1 = "1"
                            End Select

                        Else
                            SelectOption2 = SelectOption1
                        End If
                    Case Else
                        SelectOption2 = SelectOption1
                End Select
                SelectOption2 = SelectOption1

                Dim DR As OleDbDataReader
                ' Table lookup keyed on the section code, SelectOption2 and FinY, with the same
                ' zero fallback used for the other codes.
                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                DR.Read()
                If DR.HasRows = True Then
                    dTxRate = DR.Item("TaxRate")
                    dSurRate = DR.Item("Surcharge")
                    dECessRate = DR.Item("EducationCess")
                    dShecRate = DR.Item("Shec")
                    dTaxRateCheck = DR.Item("TaxRate")
                    ' The act box and, once shown, the other box first take the raw rate and are
                    ' then overwritten with GetCovid19Rates values.
                    Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                    End If
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    dTxRate = 0.0
                    dSurRate = 0.0
                    dECessRate = 0.0
                    dShecRate = 0.0

                    Me.txtOtherRateTDSAct.Text = 0
                    Me.txtOtherRateSurchargeAct.Text = 0
                    Me.txtOtherRateECAct.Text = 0
                    Me.txtOtherRateSHECAct.Text = 0
                End If
                DR.Close()
            ' "393(3)-6": before the cut-off the rate is read from the table; from the cut-off a
            ' fixed rate is used instead.
            Case "393(3)-6"
                If DateTimePicker1.Value < "01/06/2016" Then
                    Dim DR As OleDbDataReader
                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    DR.Read()
                    If DR.HasRows = True Then
                        dTxRate = DR.Item("TaxRate")
                        dSurRate = DR.Item("Surcharge")
                        dECessRate = DR.Item("EducationCess")
                        dShecRate = DR.Item("Shec")
                        dTaxRateCheck = DR.Item("TaxRate")
                        Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0.0
                        dSurRate = 0.0
                        dECessRate = 0.0
                        dShecRate = 0.0

                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    DR.Close()
                Else
                    ' The fixed rate is 10 for the act box and, once the form is shown, for the
                    ' other box.
                    Me.txtOtherRateTDSAct.Text = "10"
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = "10"
                    End If
                    ' These three PAN placeholder texts raise the fixed rate from 10 to 20 before
                    ' GetCovid19Rates adjusts it; any other PAN text keeps 10.
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                        Me.txtOtherRateTDSAct.Text = "20"
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = "20"
                        End If
                    End If
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    ' Surcharge and cess follow from the adjusted act rate through CalcSurECSHEC,
                    ' as on the table path.
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If

            ' "393(3)-4" has three periods by DateTimePicker1: before "01/06/2016" the rate comes
            ' from the table, on or after "01/10/2024" it is a fixed 2, and in between a fixed 5.
            ' Each is then adjusted by GetCovid19Rates. Example: a date in 2020 takes the fixed 5
            ' path.
            Case "393(3)-4"
                If DateTimePicker1.Value < "01/06/2016" Then
                    Dim DR As OleDbDataReader
                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    DR.Read()
                    If DR.HasRows = True Then
                        ' Here dTxRate is set from the table and then from GetCovid19Rates before
                        ' the surcharge and cess rates are read from the same row.
                        dTxRate = DR.Item("TaxRate")
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dSurRate = DR.Item("Surcharge")
                        dECessRate = DR.Item("EducationCess")
                        dShecRate = DR.Item("Shec")
                        dTaxRateCheck = DR.Item("TaxRate")
                        Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0.0
                        dSurRate = 0.0
                        dECessRate = 0.0
                        dShecRate = 0.0

                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    DR.Close()
                ElseIf DateTimePicker1.Value >= "01/10/2024" Then
                    Me.txtOtherRateTDSAct.Text = "2"
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = "2"
                    End If
                    ' dTxRate is assigned the text "2", which is converted implicitly to dTxRate's
                    ' type. dSurRate, dECessRate and dShecRate are not touched on this path.
                    dTxRate = "2"
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    Me.txtOtherRateTDSAct.Text = "5"
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = "5"
                    End If
                    ' As on the 2 path, dTxRate gets the unadjusted fixed rate while the boxes get
                    ' the GetCovid19Rates value.
                    dTxRate = "5"
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If

            ' "393(1)-1(ii)" uses the same three periods and fixed rates as "393(3)-4".
            Case "393(1)-1(ii)"
                If DateTimePicker1.Value < "01/06/2016" Then
                    Dim DR As OleDbDataReader
                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    DR.Read()
                    If DR.HasRows = True Then
                        dTxRate = DR.Item("TaxRate")
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        ' Surcharge and cess rates are read only after dTxRate has been adjusted,
                        ' from the same row, which is reopened if the reader was closed.
                        dSurRate = DR.Item("Surcharge")
                        dECessRate = DR.Item("EducationCess")
                        dShecRate = DR.Item("Shec")
                        dTaxRateCheck = DR.Item("TaxRate")
                        Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0.0
                        dSurRate = 0.0
                        dECessRate = 0.0
                        dShecRate = 0.0

                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    DR.Close()
                ElseIf DateTimePicker1.Value >= "01/10/2024" Then
                    Me.txtOtherRateTDSAct.Text = "2"
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = "2"
                    End If
                    ' Fixed 2 from the later cut-off; the box value is then adjusted and drives
                    ' CalcSurECSHEC.
                    dTxRate = "2"
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' Fixed 5 between the two cut-offs, handled the same way.
                    Me.txtOtherRateTDSAct.Text = "5"
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = "5"
                    End If
                    dTxRate = "5"
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown Then
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If
            ' "393(1)-4(iii)": on 27Q from the cut-off, fixed rates keyed on SelectOption2 are
            ' used; other forms read the table.
            Case "393(1)-4(iii)"
                Select Case gCurrentFormCode
                    Case "27Q"
                        If DateTimePicker1.Value < "01/06/2016" Then
                            Dim DR As OleDbDataReader
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                            If DR.HasRows = True Then
                                dTxRate = DR.Item("TaxRate")
                                If DR.IsClosed = True Then
                                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    DR.Read()
                                End If
                                dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If DR.IsClosed = True Then
                                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    DR.Read()
                                End If
                                dSurRate = DR.Item("Surcharge")
                                dECessRate = DR.Item("EducationCess")
                                dShecRate = DR.Item("Shec")
                                dTaxRateCheck = DR.Item("TaxRate")
                                Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                                If IsFormShown Then
                                    Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                                End If
                                If DR.IsClosed = True Then
                                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    DR.Read()
                                End If
                                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If DR.IsClosed = True Then
                                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    DR.Read()
                                End If
                                Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If DR.IsClosed = True Then
                                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    DR.Read()
                                End If
                                If IsFormShown Then
                                    Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                End If
                                If DR.IsClosed = True Then
                                    DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    DR.Read()
                                End If
                                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                            Else
                                dTxRate = 0.0
                                dSurRate = 0.0
                                dECessRate = 0.0
                                dShecRate = 0.0

                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                            End If
                            DR.Close()
                        Else
                            ' "1" gives 40 and "A" gives 30, neither adjusted by GetCovid19Rates.
                            ' Any other SelectOption2 leaves the rate boxes and dTxRate as they
                            ' were before the call.
                            If SelectOption2 = "1" Then
                                Me.txtOtherRateTDSAct.Text = "40"
                                If IsFormShown Then
                                    Me.txtOtherRateTDSOth.Text = "40"
                                End If
                                dTxRate = "40"
                                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                            ElseIf SelectOption2 = "A" Then
                                Me.txtOtherRateTDSAct.Text = "30"
                                If IsFormShown Then
                                    Me.txtOtherRateTDSOth.Text = "30"
                                End If
                                dTxRate = "30"
                                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                            End If
                        End If
                    Case Else
                        ' Forms other than 27Q always read the table for this code, whatever the
                        ' date.
                        Dim DR As OleDbDataReader
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                        If DR.HasRows = True Then
                            dTxRate = DR.Item("TaxRate")
                            If DR.IsClosed = True Then
                                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                DR.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If DR.IsClosed = True Then
                                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                DR.Read()
                            End If
                            dSurRate = DR.Item("Surcharge")
                            dECessRate = DR.Item("EducationCess")
                            dShecRate = DR.Item("Shec")
                            dTaxRateCheck = DR.Item("TaxRate")
                            Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                            If IsFormShown Then
                                Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                            End If
                            If DR.IsClosed = True Then
                                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                DR.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If DR.IsClosed = True Then
                                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                DR.Read()
                            End If
                            Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If DR.IsClosed = True Then
                                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                DR.Read()
                            End If
                            If IsFormShown Then
                                Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            End If
                            If DR.IsClosed = True Then
                                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                DR.Read()
                            End If
                            CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            dTxRate = 0.0
                            dSurRate = 0.0
                            dECessRate = 0.0
                            dShecRate = 0.0

                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                        End If
                        DR.Close()
                End Select
            ' These codes reach Budget201926Q194M194NChange here too. For codes that also matched
            ' in the form-code stage, the helper runs twice per refresh.
            Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                btnOtherSelOption.Visible = False

                Budget201926Q194M194NChange()
            ' Each section helper is called here for every form code; for 26Q it was already
            ' called once in the first stage.
            Case "393(1)-4(i)"
                Section194KRates()
            Case "393(1)-8(v)"
                Section194ORates()
            Case "393(1)-8(ii)"
                Section194QRates()
            Case "393(1)-8(iv)", "393(1)-8(iv)-Note 6"
                Section194RRates()
            Case "393(1)-8(vi)", "393(1)-8(vi)-Note 6"
                Section194SRates()
            ' Default: any other code reads its rate from the table, keyed on SelectOption2 and
            ' FinY.
            Case Else
                Dim DR As OleDbDataReader
                DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                DR.Read()
                If DR.HasRows = True Then
                    dTxRate = DR.Item("TaxRate")
                    dSurRate = DR.Item("Surcharge")
                    dECessRate = DR.Item("EducationCess")
                    dShecRate = DR.Item("Shec")
                    dTaxRateCheck = DR.Item("TaxRate")
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DR.IsClosed = True Then
                        DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DR.Read()
                    End If
                    ' For 27EQ after 2016, Budget201727EQChange receives the adjusted
                    ' dTaxRateCheck, and this code neither fills the rate boxes nor calls
                    ' CalcSurECSHEC. Other cases fill the act and other boxes and run
                    ' CalcSurECSHEC. Both paths then copy OtherSC, OtherEC and OtherSHEC into the
                    ' act boxes.
                    If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                        Budget201727EQChange(dTaxRateCheck)
                    Else
                        If DR.IsClosed() Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))

                            DR.Read()
                        End If
                        Me.txtOtherRateTDSAct.Text = DR.Item("TaxRate")
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = DR.Item("TaxRate")
                        End If
                        If DR.IsClosed Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))

                            DR.Read()
                        End If
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If DR.IsClosed = True Then
                            DR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DR.Read()
                        End If
                        If IsFormShown Then
                            Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(DR.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    End If

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                    ' CheckBox1 zeroes the two cess act boxes after the copy, as in the 27Q/27EQ
                    ' stage.
                    If Me.CheckBox1.Checked Then
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                Else
                    dTxRate = 0.0
                    dSurRate = 0.0
                    dECessRate = 0.0
                    dShecRate = 0.0

                    Me.txtOtherRateTDSAct.Text = 0
                    Me.txtOtherRateSurchargeAct.Text = 0
                    Me.txtOtherRateECAct.Text = 0
                    Me.txtOtherRateSHECAct.Text = 0
                End If
                ' The default-case reader is closed whether or not a row was found.
                DR.Close()

        End Select

        ' Third stage: overrides for particular codes, matched on trimmed text and applied after
        ' all rates are set so that they take effect last.
        Select Case Me.cmbOtherSectionCode.Text.Trim
            ' The "Note" codes reset TxtTDSPres to 0 and enable it and the other TDS rate box for
            ' direct entry.
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                Me.TxtTDSPres.Text = 0
                Me.txtOtherRateTDSOth.Enabled = True

                Me.TxtTDSPres.Enabled = True

            ' From 2025, for 27EQ and a deductee whose dttempDed row has PermanentEstablishment
            ' "Y", the two surcharge tiers are cleared and the education cess and surcharge boxes,
            ' act and other, are zeroed. An empty table or no row for the selected deductee leaves
            ' everything as it was set above.
            Case "1088", "1086", "394(1)-7.D(a)", "394(1)-8.D(a)" ' (a) applicable for all transfer except immovable property under LRF
                If gCurrentFinyear >= 2025 Then
                    If dttempDed.Rows.Count > 0 Then
                        ' The filter matches DeducteeID against CboDeducteeCode.SelectedValue as
                        ' text, and only the first matching row is checked.
                        Dim drRows() As DataRow = dttempDed.Select("[DeducteeID]='" & Me.CboDeducteeCode.SelectedValue & "'")
                        If drRows.Count > 0 Then
                            If gCurrentFormCode = "27EQ" And drRows(0)("PermanentEstablishment").ToString = "Y" Then

                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECOth.Text = 0
                                Me.txtOtherRateSurchargeOth.Text = 0

                            End If
                        End If
                    End If
                End If
        End Select

        ' The selected deductee's RecState is read into a Short; quotes in the id are doubled for
        ' the SQL literal. Any failure is swallowed and leaves Section at 0.
        Dim Section As Short
        Section = 0
        Try
            Section = GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(CStr(Me.CboDeducteeCode.SelectedValue), "'", "''") & "'")

        Catch ex As Exception
        End Try
        ' IsNewRegime27Q sits 25 pixels below the deductee name combo, and chkIsGrossedUp 2 pixels
        ' above it.
        IsNewRegime27Q.Top = Me.CboDeDeducteeName.Top + 25
        chkIsGrossedUp.Top = IsNewRegime27Q.Top - 2

        ' From 2023 on 27Q/27EQ, the new-regime box is shown at left 110. chkIsGrossedUp starts 50
        ' pixels before that box's right edge, so BringToFront keeps it drawn on top where the two
        ' overlap.
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
            IsNewRegime27Q.Visible = True
            IsNewRegime27Q.Left = 110
            chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width - 50
            chkIsGrossedUp.BringToFront()
            ' For individual-type recipients, a RecState of 2 also sets the new-regime box
            ' visible; a failed lookup leaves 0, so this test does not match.
            Select Case RecptType1
                Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                    If Section = 2 Then
                        IsNewRegime27Q.Visible = True
                    End If
            End Select

        End If
    End Sub


End Class
