' Decides, for the section code in cmbOtherSectionCode, which option codes key the rate lookup,
' which surcharge slab boxes are shown and ticked, and what rates land in the Act and Other boxes.
' Control runs in four stages that depend on their order. First, a pass by form code sets
' SelectOption, SelectOption1 and SelectOption2 and ticks slab boxes from the payment amount and
' payee type. Second, a rate pass reads MasterOtherTaxRate by code, SelectOption2 and FinY,
' applies a fixed rate for a date band, or hands the code to a per-section routine. Third come
' overrides for Note codes and for deductees with a permanent establishment, and last the
' new-regime and grossed-up boxes are placed. The stages share values rather than passing
' parameters: the SelectOption values, dTxRate and the other d-rates, OtherSC, OtherEC and
' OtherSHEC filled by CalcSurECSHEC or a routine, and the form's own checkboxes, so the rate pass
' only works once the first pass has chosen SelectOption2.
Option Compare Text
Option Strict Off
Option Explicit On


Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Math
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits RadForm
#Region "AutoCode"
    ''' <summary>
    ''' Sets the option codes, surcharge slab checkboxes and rate boxes for the chosen section code,
    ''' form code, payee type, year and payment dates. sendername is compared only with
    ''' "TxtPaymentAmtA", in the 50 lac slab below.
    ''' </summary>
    Private Sub SetHideBtnOtherSelectOption(Optional ByVal sendername As String = "")
        
        
        ' An empty section code leaves every option, checkbox and rate box as it was.
        If cmbOtherSectionCode.Text.Trim = "" Then Exit Sub
        ' Sectioncode is filled from SecCode2026 only while it is still Nothing, so a value set by
        ' an earlier call survives. Nothing later in this method reads Sectioncode, and this step
        ' comes after the empty-code exit, so a call with a blank combo leaves Sectioncode unset.
        If Sectioncode Is Nothing Then Sectioncode = SecCode2026
        ' A non-blank CmbSelectedText replaces the combo text, so every match below uses it.
        If CmbSelectedText.Trim <> "" Then
            ' The combo itself is rewritten, not a local copy, so the substituted code stays in
            ' cmbOtherSectionCode after this method returns. CmbSelectedText is copied as it is,
            ' with any surrounding spaces, and only the override block near the end trims the text
            ' before matching.
            cmbOtherSectionCode.Text = CmbSelectedText
        End If

        ' The 25% and 37% boxes start hidden. They are shown again only in the individual-payee
        ' branch for 27Q and 27EQ.
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        Dim dr As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", Me.cmbOtherSectionCode.Text))
        dr.Read()
        dr.Close()
        ' Both buttons are hidden on every call, and no later line in this method makes either of
        ' them visible again. The 393(2)-17 branch only changes btnOtherSelOption's z-order, and
        ' the other branches that touch it hide it again.
        btnOtherSelOption.Visible = False
        btn194NApplicability.Visible = False
        ' FinYear takes FinY through an implicit narrowing conversion. Year numbers fit in Int16.
        Dim FinYear As Int16
        ' The form code chooses how options and slabs are set. 26Q and the 27Q/27EQ pair pick
        ' option codes, 24Q only sets flags and locks the Other boxes, and any other form turns
        ' surcharge off. The rate pass after this Select runs for every form code, so even 24Q
        ' gets its rate boxes from the table, keyed by a SelectOption2 that the 24Q branch never
        ' changes.
        Select Case gCurrentFormCode
            ' Under 26Q each code is matched once here and then, unless it is excluded, again in
            ' the rate pass. The surcharge reset after this inner Select applies to every 26Q
            ' code, whichever case matched.
            Case "26Q"
                Select Case cmbOtherSectionCode.Text
                    ' These 26Q codes fix all three options at 1. 393(1)-2(ii).D(a) then gets no
                    ' rate lookup, because it is excluded from the second pass.
                    Case "393(1)-2(ii).D(a)"
                        SelectOption = 1
                        SelectOption1 = 1
                        SelectOption2 = 1
                    ' These two codes get fixed options of 1. Unlike 393(1)-2(ii).D(a), they are
                    ' not excluded from the rate pass, so they reach its Case Else and are looked
                    ' up in MasterOtherTaxRate with SelectOption2 = 1 and FinY.
                    Case "393(1)-6(iii).D(a)", "393(1)-6(iii).D(b)"
                        SelectOption = 1
                        SelectOption1 = 1
                        SelectOption2 = 1
                    ' Under 26Q these codes get their values from Budget201926Q194M194NChange. The
                    ' second pass below calls it again.
                    Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                        btnOtherSelOption.Visible = False
                        ' This branch sets no option values itself, so SelectOption, SelectOption1
                        ' and SelectOption2 keep what they held before unless the called routine
                        ' changes them. The 26Q list includes 393(1)-6(ii), which the 27Q/27EQ
                        ' list further down does not.
                        Budget201926Q194M194NChange()

                    ' Each of these five routine calls is repeated by the matching case in the
                    ' rate pass, because these codes are not in that pass's exclusion list. Under
                    ' 26Q the routine therefore runs twice per call, and the option values it sees
                    ' are the same both times, because nothing in between assigns them for these
                    ' codes.
                    Case "393(1)-4(i)"
                        Section194KRates()
                    Case "393(1)-8(v)"
                        Section194ORates()
                    Case "393(1)-8(ii)"
                        Section194QRates()
                    ' VB does not fall through to the next Case, so codes sharing a routine share one Case.
                    Case "393(1)-8(iv)", "393(1)-8(iv)-Note 6"
                        Section194RRates()
                    Case "393(1)-8(vi)", "393(1)-8(vi)-Note 6"
                        Section194SRates()
                    Case Else
                        btnOtherSelOption.Visible = False
                        ' Both branches set "1", so under 26Q the surcharge tick does not change
                        ' the option.
                        If chkSurchargeCheck.Checked = True Then
                            SelectOption1 = "1"
                        Else

                            SelectOption1 = "1"
                        End If
                        ' SelectOption itself is not assigned on this path, so it keeps the value
                        ' from an earlier call. Only SelectOption1 and SelectOption2 are set, and
                        ' SelectOption2 is the one the rate pass uses as its key.
                        SelectOption2 = SelectOption1
                        ' For 393(1)-3(iii), payments of 5,000,000 or more use option 2. Example:
                        ' 5,000,000 gives 2, while 4,999,999, or an empty box (Val gives 0), gives
                        ' 1.
                        If cmbOtherSectionCode.Text = "393(1)-3(iii)" Then
                            ' Val stops reading at a comma, so "5,000,000" is read as 5 and gives
                            ' option 1, while "5000000" gives option 2. This threshold test is
                            ' inclusive, unlike the strict ">" tests of the 27Q slab logic further
                            ' down.
                            If Val(TxtPaymentAmt.Text) >= 5000000 Then
                                SelectOption2 = 2
                            Else
                                SelectOption2 = 1
                            End If
                        End If
                End Select
                ' Whatever the 26Q section, surcharge is zeroed, unticked and hidden, along with
                ' the slab panel and its boxes.
                OtherSC = 0
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                PnlSurch201327Q.Visible = False
                ' Clearing the slab boxes here means a tick set on an earlier 27Q or 27EQ call
                ' does not carry into a 26Q calculation.
                CheckBox2.Checked = False
                CheckBox3.Checked = False

            ' The 27Q/27EQ branch works in two stages. The section switch picks option codes, or
            ' for the 393(2)-2 family reads rates at once. The payee-type switch after it shows
            ' the slab panel and ticks slab boxes according to year, form and payment amount.
            Case "27Q", "27EQ"
                ' The section switch runs before the slab logic, so any option chosen here is
                ' based on the checkbox state from before this call and not on the slab ticks this
                ' call sets later.
                Select Case cmbOtherSectionCode.Text
                    ' Matches and does nothing. "K" is excluded from the second pass too.
                    Case "K"
                    ' SelectOption1 and SelectOption3 are cleared, and the other-surcharge boxes
                    ' are made editable. This code is also excluded from the rate lookup below, so
                    ' this method sets no rate for it.
                    Case "393(2)-17"
                        SelectOption1 = ""
                        SelectOption3 = ""
                        btnOtherSelOption.BringToFront()
                        txtOtherRateSurchargeOth.Enabled = True
                        txtOtherRateSurchargeOth.ReadOnly = False
                        TxtSurPres.Enabled = True
                        TxtSurPres.ReadOnly = False
                    ' 393(1)-6(ii) is not in this list, so under 27Q and 27EQ it goes to the Case
                    ' Else below and gets option "1". The rate pass still sends it to
                    ' Budget201926Q194M194NChange.
                    Case "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                        btnOtherSelOption.Visible = False
                        Budget201926Q194M194NChange()
                    ' These four codes get their only rate lookup in this method here, since the
                    ' rate pass skips them. The row is chosen by code, the SelectOption2 carried
                    ' in from before and FinY.
                    Case "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)"


                        ' SelectOption2 is not set in this branch, so the lookup uses whatever
                        ' value it held before this method was called.
                        Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                        ' Read is called before HasRows is tested. HasRows only reports whether
                        ' the query returned any row, so when it is True the fields below come
                        ' from the first row, and when it is False the zero branch runs.
                        drOTRate.Read()
                        If drOTRate.HasRows = True Then
                            dTxRate = drOTRate("TaxRate")
                            dSurRate = drOTRate("Surcharge")
                            dECessRate = drOTRate("EducationCess")
                            dShecRate = drOTRate("Shec")
                            dTaxRateCheck = drOTRate("TaxRate")

                            ' Reading a field from a closed OleDbDataReader throws. If the reader
                            ' is found closed, the same query is run again and its first row read,
                            ' so the next field access still works.
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            ' dTxRate and dTaxRateCheck end up holding the value returned by
                            ' GetCovid19Rates. dSurRate, dECessRate and dShecRate keep the raw
                            ' table values.
                            dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                            ' txtOtherRateTDSOth is written only while IsFormShown is True;
                            ' otherwise the Other rate box keeps its earlier text, while the Act
                            ' box is filled on every call. The same test guards every Other-box
                            ' write in the rate code below.
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            ' The rate left in txtOtherRateTDSAct is this returned value, not the
                            ' raw one written two lines up.
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            ' The boxes below take OtherSC, OtherEC and OtherSHEC right after this
                            ' call, so it must run first. It gets the final text of
                            ' txtOtherRateTDSAct through Val, which gives 0 for non-numeric text.
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC

                            ' With CheckBox1 checked, education cess and SHEC are zeroed after
                            ' they are worked out. Surcharge is kept.
                            If CheckBox1.Checked = True Then
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                            End If

                        Else
                            ' With no matching rate row, every d-rate and every Act box is set to
                            ' 0. txtOtherRateTDSOth is not written on this path, so the Other rate
                            ' box keeps the value from the previous section.
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0

                        End If
                        ' This closes the reader last assigned to drOTRate. Any earlier reader it
                        ' replaced had already been found closed before the re-query.
                        drOTRate.Close()
                    Case Else
                        btnOtherSelOption.Visible = False
                        ' From 2016 on 27Q, company and institution payees, plus HUF, get option
                        ' "1A" for 393(2)-9, and the rest get "1". A payee type in neither list
                        ' keeps the previous SelectOption1.
                        If FinY >= 2016 And formcode = "27Q" And cmbOtherSectionCode.Text = "393(2)-9" Then
                            ' RecptType1 is matched without regard to case under Option Compare
                            ' Text, so a stored "individual" takes the same branch as
                            ' "Individual".
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "HUF"
                                    SelectOption1 = "1A"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "1"
                            End Select
                            ' SelectOption2 copies SelectOption1 even when neither payee list
                            ' matched, so the key the rate pass uses can be a value left from an
                            ' earlier section. Example: a Domestic Company payee on 393(2)-9 keeps
                            ' the previous SelectOption1, such as "1A", and that becomes the
                            ' lookup key.
                            SelectOption2 = SelectOption1
                        ElseIf FinY >= 2016 And formcode = "27Q" And cmbOtherSectionCode.Text = "393(1)-4(iii)" Then
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"
                            End Select
                            ' HUF is in neither list for 393(1)-4(iii), unlike 393(2)-9 above. An
                            ' HUF payee therefore keeps its previous SelectOption1, and the fixed
                            ' 40 or 30 rate in the rate pass applies only if that value is "1" or
                            ' "A".
                            SelectOption2 = SelectOption1
                        ElseIf FinY >= 2015 And formcode = "27Q" And (cmbOtherSectionCode.Text = "393(2)-7" Or cmbOtherSectionCode.Text = "393(2)-8") Then
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    SelectOption1 = "1A"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "1"
                            End Select
                            ' 393(2)-7 and 393(2)-8 start a year earlier, from 2015. They use the
                            ' same lists as 393(2)-9 except that HUF is absent, so an HUF payee
                            ' keeps its previous option here too.
                            SelectOption2 = SelectOption1
                        Else
                            ' For 27EQ, "1A" is chosen only when surcharge is ticked and the code
                            ' is in one of the listed groups. Every other case gets "1".
                            If gCurrentFormCode = "27EQ" Then
                                ' chkSurchargeCheck is read here, before the payee-type slab logic
                                ' below ticks or clears it from the payment amount. The option
                                ' code therefore follows the tick state as it stood when this
                                ' method was entered, not the state this call leaves behind.
                                ' Example: a 27EQ payment that crosses a slab on this call is
                                ' ticked below, but its option here is still "1" if the box was
                                ' clear on entry.
                                If chkSurchargeCheck.Checked = True Then
                                    Select Case cmbOtherSectionCode.Text
                                        Case "1068", "1070", "1071", "1072", "1073", "1090", "1091", "1092", "1069"
                                            SelectOption1 = "1A"
                                        ' The numeric codes, the first four 394(1) codes and
                                        ' 394(1)-9 sit on separate Case lines, but all three lines
                                        ' give "1A".
                                        Case "394(1)-1", "394(1)-2", "394(1)-3", "394(1)-4"
                                            SelectOption1 = "1A"
                                        Case "394(1)-9"
                                            SelectOption1 = "1A"
                                        Case Else
                                            SelectOption1 = "1"
                                    End Select
                                Else
                                    SelectOption1 = "1"
                                End If
                                SelectOption2 = SelectOption1

                                ' The string is converted to a date under Option Strict Off. From
                                ' 1 Oct 2023 in year 2023 or later, the two code groups below
                                ' replace the SelectOption2 just set.
                                If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Oct-2023" Then
                                    Select Case cmbOtherSectionCode.Text
                                        Case "1088", "394(1)-8.D(a)"
                                            ' From October 2023, 1088 and 394(1)-8.D(a) pick
                                            ' option 2 only for an LRS remittance. 1089 and
                                            ' 394(1)-8.D(b) always pick 2.
                                            If chkLRSRemittance.Checked = True Then
                                                ' Example: code 1088 dated 15 Nov 2023 with
                                                ' chkLRSRemittance ticked ends with SelectOption1
                                                ' "1" and SelectOption2 "2". The rate pass keys its
                                                ' lookup on SelectOption2, so the option-2 row is
                                                ' read.
                                                SelectOption2 = "2"
                                            Else
                                                SelectOption2 = "1"
                                            End If

                                        Case "1089", "394(1)-8.D(b)"
                                            SelectOption2 = "2"
                                    End Select

                                End If
                            Else
                                ' Both branches set "1", so the surcharge tick has no effect on
                                ' the option outside 27EQ.
                                If chkSurchargeCheck.Checked = True Then
                                    SelectOption1 = "1"
                                Else

                                    SelectOption1 = "1"
                                End If
                                SelectOption2 = SelectOption1
                            End If
                        End If

                End Select
                ' The slab table depends on year and form. 27Q and 27EQ from 2017 take this first
                ' block, 27Q in 2015 and 2016 takes the ElseIf block, and any other year for these
                ' forms falls to the last block. Only this first block ticks the company-type
                ' boxes from the amount, and only it has the four-tier ladder for individual-type
                ' payees.
                If gCurrentFinyear >= 2017 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                    ' Option Compare Text makes these payee-type matches ignore case. The "As" and
                    ' "as" spellings of the AOP entries therefore match the same text.
                    Select Case RecptType1
                        ' For these payee types the slab panel is shown on every call, whether or
                        ' not the amount reaches any slab.
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            ' An exception in this Try is swallowed with no message. The
                            ' reconciliation tests after End Try still run on whatever tick state
                            ' the boxes had reached.
                            Try
                                If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                                ' Both boxes are cleared first, so a slab left from an earlier
                                ' payment does not carry over when the amount drops.
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                ' Both arms write the same two labels. The only difference is that
                                ' a hidden 5% box is made visible first.
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                                Else
                                    CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                                End If

                                ' Slabs for company-type payees use strict ">" tests: above
                                ' 100,000,000 (10 Cr) ticks the 5% box, and above 10,000,000 (1
                                ' Cr) ticks the 2% box. Exactly 10,000,000 ticks neither.
                                If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                    CheckBox3.Checked = True
                                ElseIf Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                    CheckBox2.Checked = True
                                End If
                            Catch ex As Exception

                            End Try

                            ' At most one slab box stays ticked, and chkSurchargeCheck follows
                            ' them. If both are ticked, this first test keeps CheckBox2 and clears
                            ' CheckBox3, so the next test does nothing.
                            If CheckBox2.Checked = True Then
                                CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If CheckBox3.Checked = True Then
                                CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            ' With neither slab ticked, surcharge is turned off, even if it was
                            ' ticked by hand.
                            If CheckBox2.Checked = False And CheckBox3.Checked = False Then
                                chkSurchargeCheck.Checked = False
                            End If
                        ' Individual-type payees get four slabs. 50 lac is 5,000,000, 1 Cr is
                        ' 10,000,000, 2 Cr is 20,000,000 and 5 Cr is 50,000,000. The 2 Cr and 5 Cr
                        ' labels are set only from 2019.
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies As members)", "AOP (companies As members)", "AOP (consisting except companies As members)", "AOP (except companies As members)", "BOI"
                            ' Declared as Object but used only as True or False. It gates the 2 Cr
                            ' and 5 Cr tiers below.
                            Dim shw10Percent As Object = False

                            ' Unlike the company-type branch, the slab boxes are not cleared
                            ' before the ladder. Each rung above 50 lac sets all four boxes
                            ' itself, so only the below-50-lac rung can leave ticks from an
                            ' earlier call.
                            Try
                                If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True

                                ' As in the company branch, both arms write the same labels. For
                                ' years before 2019 the 25% and 37% labels are not written, so
                                ' those boxes keep whatever text they already had.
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

                                ' From 2019, 393(2)-17 with SelectOption 21, 3, 22 or 23 hides the
                                ' 25% and 37% boxes and sets shw10Percent, which keeps those two
                                ' tiers from being auto-ticked.
                                If gCurrentFinyear >= 2019 And cmbOtherSectionCode.Text = "393(2)-17" And (SelectOption = "21" Or SelectOption = "3" Or SelectOption = "22" Or SelectOption = "23") Then
                                    CheckBox4.Visible = False
                                    CheckBox5.Visible = False
                                    shw10Percent = True
                                Else
                                    ' Outside the 393(2)-17 exception, this is the only place in
                                    ' the method where CheckBox4 and CheckBox5 are made visible.
                                    ' It undoes the hiding at the top of the method.
                                    CheckBox4.Visible = True
                                    CheckBox5.Visible = True
                                End If

                                ' From 2023 under the new regime the 37% box is hidden. The slab
                                ' ladder below also skips it when IsNewRegime27Q is checked.
                                If (gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ")) Then
                                    If IsNewRegime27Q.Checked = True Then
                                        CheckBox5.Visible = False
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Dim getpayAmt As Double = 0
                            ' For these codes the larger of the two amount boxes sets the slab.
                            ' Example: A = 3,000,000 and B = 6,000,000 gives 6,000,000, which
                            ' lands in the 50 lac (10%) tier.
                            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then

                                ' Both boxes go through Val before Math.Max, so an empty or
                                ' non-numeric box counts as 0 and the other box decides the slab.
                                getpayAmt = Math.Max(Val(TxtPaymentAmtA.Text), Val(TxtPaymentAmtB.Text))
                            Else
                                ' Val stops at the first character it cannot read as part of a
                                ' number, so an amount typed with separators, such as 1,00,00,000,
                                ' is read as 1 and reaches no slab. The same holds for every
                                ' amount test in this method.
                                getpayAmt = Val(TxtPaymentAmt.Text)
                            End If

                            ' The ladder is checked top down with strict ">" tests, and the first
                            ' match wins. For 2020 on, 60,000,000 gives the 37% box (CheckBox5),
                            ' but with IsNewRegime27Q checked it falls through to the 25% box,
                            ' since that branch does not test the regime. Before 2020, anything
                            ' above 10,000,000 stops at 15%.
                            If (gCurrentFinyear >= 2020 And Val(getpayAmt) > 50000000) And shw10Percent = False And IsNewRegime27Q.Checked = False Then
                                chkSurchargeCheck.Checked = True
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                CheckBox4.Checked = False
                                CheckBox5.Checked = True
                            ElseIf (gCurrentFinyear >= 2020 And Val(getpayAmt) > 20000000) And shw10Percent = False Then
                                chkSurchargeCheck.Checked = True
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                CheckBox5.Checked = False
                                CheckBox4.Checked = True
                            ElseIf Val(getpayAmt) > 10000000 Then
                                chkSurchargeCheck.Checked = True
                                ' With shw10Percent True, the two upper rungs are skipped, so this
                                ' rung catches every larger amount. Example: 393(2)-17 with
                                ' SelectOption "21" in 2021 and a payment of 60,000,000 ticks
                                ' surcharge and the 15% box, not the 37% one.
                                CheckBox3.Checked = True
                                CheckBox2.Checked = False
                                CheckBox4.Checked = False
                                CheckBox5.Checked = False
                            ElseIf Val(getpayAmt) > 5000000 Then
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox4.Checked = False
                                CheckBox5.Checked = False
                                ' A call made with "TxtPaymentAmtA" for these codes leaves the 10%
                                ' box unticked, while chkSurchargeCheck was still set True above.
                                If gCurrentFinyear >= 2019 And sendername = "TxtPaymentAmtA" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                    ' Example: 393(3)-5.D(a) on 27Q in 2021 with TxtPaymentAmtA
                                    ' 7,000,000 and TxtPaymentAmtB 0. A call with sendername
                                    ' "TxtPaymentAmtA" ends with surcharge ticked and no slab box
                                    ' ticked, while a call from any other sender ticks the 10%
                                    ' box.
                                    CheckBox2.Checked = False
                                Else
                                    CheckBox2.Checked = True
                                End If
                            Else
                                ' Below 50 lac, the slab boxes are cleared only when surcharge is
                                ' not already ticked. A manual tick keeps whatever slab box was
                                ' set.
                                If chkSurchargeCheck.Checked = False Then
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox4.Checked = False
                                    CheckBox5.Checked = False
                                End If
                            End If
                        Case "Co-operative Society", "Firm", "Local Authority"

                            If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                            ' Both slab boxes start hidden, and CheckBox3 loses its text and its
                            ' tick. The year switch below shows only what each payee type needs,
                            ' and CheckBox2 keeps its tick until a later step sets it.
                            CheckBox3.Text = ""
                            CheckBox3.Checked = False
                            CheckBox3.Visible = False
                            CheckBox2.Visible = False
                            Select Case gCurrentFinyear
                                ' Select Case takes the first matching Case, so 2023 and later
                                ' never reach the "> 2016" labels. This whole block sits under the
                                ' year >= 2017 test, so no year up to 2016 gets here.
                                Case Is >= 2023
                                    Select Case RecptType1
                                        Case "Co-operative Society"
                                            If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                                            ' On this 2023-and-later path chkSurchargeCheck is
                                            ' never changed, for co-operative societies or for
                                            ' firms and local authorities. The surcharge tick
                                            ' stays as it was, whichever slab box ends up ticked.
                                            CheckBox2.Visible = True
                                            CheckBox3.Visible = True
                                            CheckBox2.Checked = False
                                            CheckBox3.Checked = False
                                            ' Co-operative society slabs from 2023: above
                                            ' 10,000,000 ticks 7%, and above 100,000,000 ticks
                                            ' 12%.
                                            CheckBox2.Text = "7% If payment exceeds Rs. 1 Cr."
                                            CheckBox3.Text = "12% If payment exceeds Rs. 10 Cr."

                                            ' This test uses FinY and formcode, not
                                            ' gCurrentFinyear and gCurrentFormCode. For the
                                            ' 194N-type codes on 27Q it reads TxtPaymentAmtA
                                            ' alone, not the larger of A and B.
                                            If (FinY >= 2023 And formcode = "27Q" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT")) Then
                                                ' Example: a TxtPaymentAmtA of 150,000,000 ticks the
                                                ' 12% box, 50,000,000 ticks the 7% box, and exactly
                                                ' 10,000,000 ticks neither, since both tests are
                                                ' strict.
                                                If Val(TxtPaymentAmtA.Text) > Val(100000000) Then
                                                    CheckBox3.Checked = True
                                                ElseIf Val(TxtPaymentAmtA.Text) > Val(10000000) Then
                                                    CheckBox2.Checked = True
                                                End If
                                            Else
                                                ' Every other case reads TxtPaymentAmt, including
                                                ' 27EQ with the 194N-type codes, because the test
                                                ' above also requires formcode to be 27Q.
                                                If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                                    CheckBox3.Checked = True
                                                ElseIf Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                                    CheckBox2.Checked = True
                                                End If
                                            End If


                                        ' Firms and local authorities have one 12% box from 2023,
                                        ' ticked only above 100,000,000. Both branches set the
                                        ' same label and visibility.
                                        Case "Firm", "Local Authority"
                                            If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                                CheckBox2.Text = "12% If payment exceeds Rs. 10 Cr."
                                                CheckBox2.Visible = True
                                                CheckBox2.Checked = True
                                            Else
                                                CheckBox2.Text = "12% If payment exceeds Rs. 10 Cr."
                                                CheckBox2.Visible = True
                                                CheckBox2.Checked = False
                                            End If
                                    End Select
                                Case Is > 2016
                                    ' Years 2017 to 2022 land here. Both arms write the same
                                    ' label, and the tick is decided in the block after this
                                    ' Select.
                                    If Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                        CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                                    Else
                                        CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                                    End If

                            End Select

                            ' Only years 2017 to 2022 are auto-ticked here; 2023 and later were
                            ' settled per payee type above. Example: a payment of 10,000,001 ticks
                            ' the 12% box, while exactly 10,000,000 does not, because the test is
                            ' strict.
                            If gCurrentFinyear > 2016 And gCurrentFinyear < 2023 Then
                                If Val(TxtPaymentAmt.Text) > Val(10000000) Then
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
                    ' In this 2015–2016 block the company-type branch only shows the boxes and
                    ' sets labels; it never ticks a box from the amount. The three tests after its
                    ' Try only bring chkSurchargeCheck in line with ticks already there from the
                    ' user or an earlier call. Example: a CheckBox3 ticked by hand keeps surcharge
                    ' ticked, and no tick at all clears it.
                    Select Case RecptType1
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try
                                If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                                End If


                            Catch ex As Exception

                            End Try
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
                        ' Co-operative Society, Firm and Local Authority share the individual list
                        ' here, so all of them get the single 1 Cr box instead of the separate
                        ' 2023 rules of the first block.
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"

                            If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                            CheckBox3.Text = ""
                            CheckBox3.Checked = False
                            CheckBox3.Visible = False
                            ' In this branch the year is 2015 or 2016, so the label is 12% or 15%.
                            ' The box is ticked above 10,000,000.
                            If gCurrentFinyear >= 2016 Then
                                CheckBox2.Text = "15% If payment exceeds Rs. 1 Cr."
                            Else
                                If gCurrentFinyear >= 2015 Then
                                    CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                                Else
                                    CheckBox2.Text = "10% If payment exceeds Rs. 1 Cr."
                                End If
                            End If
                            ' Example: 12,000,000 ticks surcharge and the single box. 10,000,000
                            ' is not above the threshold, so the box is cleared only when
                            ' surcharge is unticked.
                            If Val(TxtPaymentAmt.Text) > Val(10000000) Then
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
                    ' This branch covers 27EQ before 2017 and 27Q before 2015.
                    Select Case RecptType1
                        ' As in the 2015–2016 block, company-type payees get labels but no amount
                        ' test, so existing ticks are only reconciled with chkSurchargeCheck.
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try
                                If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "2% If payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% If payment exceeds Rs. 10 Cr."
                                End If


                            Catch ex As Exception

                            End Try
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
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"

                            If PnlSurch201327Q.Visible = False Then PnlSurch201327Q.Visible = True
                            CheckBox3.Text = ""
                            CheckBox3.Checked = False
                            CheckBox3.Visible = False
                            ' The single box is labelled by year: 15% from 2016, 12% in 2015, and
                            ' 10% for any year before 2015, from either form.
                            If gCurrentFinyear >= 2016 Then
                                CheckBox2.Text = "15% If payment exceeds Rs. 1 Cr."
                            Else
                                If gCurrentFinyear >= 2015 Then
                                    CheckBox2.Text = "12% If payment exceeds Rs. 1 Cr."
                                Else
                                    CheckBox2.Text = "10% If payment exceeds Rs. 1 Cr."
                                End If
                            End If
                            If Val(TxtPaymentAmt.Text) > Val(10000000) Then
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
            ' For 24Q, no surcharge slab logic runs, and the Other boxes are disabled and
            ' read-only. TxtSurPres is made non-read-only but also disabled, so it still cannot be
            ' edited.
            Case "24Q"
                ' SHECFlag and EcessFlag are set only on this 24Q path. Other form codes leave
                ' them as they were, so this method does not reset them on a later 26Q or 27Q
                ' call.
                SHECFlag = True
                EcessFlag = True
                txtOtherRateECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateSHECOth.ReadOnly = True
                TxtECessPres.Enabled = False
                TxtSHECPres.Enabled = False
                TxtSurPres.ReadOnly = False
                TxtSurPres.Enabled = False
                txtOtherRateTDSOth.Enabled = False
                txtOtherRateSurchargeOth.Enabled = False
                txtOtherRateTDSOth.ReadOnly = True
                txtOtherRateSurchargeOth.ReadOnly = True
            ' Any other form code turns surcharge off and hides it.
            Case Else
                OtherSC = 0
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
        End Select

        ' Second pass that fills the rate boxes. The codes excluded here get no rate from this
        ' pass. Under 27Q and 27EQ, 393(2)-2, -3 and -4.E(a)/(b) were looked up above. Under 26Q
        ' they and 393(1)-2(ii).D(a) get no lookup anywhere in this method. "K" gets none under
        ' any form.
        If cmbOtherSectionCode.Text <> "393(2)-17" And cmbOtherSectionCode.Text <> "393(2)-2" And cmbOtherSectionCode.Text <> "393(2)-2" And cmbOtherSectionCode.Text <> "393(2)-3" And cmbOtherSectionCode.Text <> "393(2)-4.E(a)" And cmbOtherSectionCode.Text <> "393(2)-4.E(b)" And cmbOtherSectionCode.Text <> "393(1)-2(ii).D(a)" And cmbOtherSectionCode.Text <> "K" Then

            ' Each case below takes one of three routes: it reads MasterOtherTaxRate by code,
            ' SelectOption2 and FinY, uses a fixed rate for the date band, or hands the code to a
            ' routine. On most table and fixed-rate routes, the final Act rate goes through
            ' CalcSurECSHEC, and OtherSC, OtherEC and OtherSHEC are then copied into the Act
            ' boxes.
            Select Case cmbOtherSectionCode.Text
                ' On or after 1 June 2016, Budget201926Q194DAChange supplies the values. The boxes
                ' then show whatever OtherSC, OtherEC and OtherSHEC hold after it returns.
                Case "393(1)-8(i)"
                    ' The literal is turned into a date with the current culture's date order.
                    ' Read day-first, it is 1 June 2016. Every "01/06/2016" and "01/10/2024" test
                    ' in this method depends on that.
                    If DateTimePicker1.Value < "01/06/2016" Then
                        ' Under 26Q, 27Q and 27EQ the first pass has already set SelectOption2 to
                        ' "1" for this code through its Case Else, so the option-1 row is read.
                        ' Under 24Q and other forms SelectOption2 keeps its earlier value. The
                        ' same holds for 393(3)-6, 393(3)-4 and 393(1)-1(ii).
                        Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                        drOTRate.Read()
                        If drOTRate.HasRows = True Then
                            dTxRate = drOTRate("TaxRate")
                            dSurRate = drOTRate("Surcharge")
                            dECessRate = drOTRate("EducationCess")
                            dShecRate = drOTRate("Shec")
                            dTaxRateCheck = drOTRate("TaxRate")
                            txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                            ' The re-query repeats the same SQL, so it returns the same first row
                            ' as long as the table has not changed in between. Values read before
                            ' and after a re-query then agree.
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            ' Unlike the 27Q 393(2)-2 branch and the Case Else at the end, the
                            ' table routes for 393(1)-8(i), 393(1)-1(i), 393(3)-6, 393(3)-4,
                            ' 393(1)-1(ii) and 393(1)-4(iii) have no CheckBox1 test, so this
                            ' method does not zero education cess or SHEC for those codes.
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0

                        End If
                        drOTRate.Close()
                    Else
                        ' From 1 June 2016 this branch calls neither GetCovid19Rates nor
                        ' CalcSurECSHEC itself. The TDS rate boxes are left to
                        ' Budget201926Q194DAChange.
                        Budget201926Q194DAChange()
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If
                Case "393(1)-1(i)"
                    ' Non-company payees get option 1 and company-type payees get option 2. A
                    ' payee type in neither list keeps its previous SelectOption.
                    Select Case RecptType1
                        Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                            SelectOption = 1
                        Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                            SelectOption = 2
                    End Select
                    FinYear = FinY
                    ' The year switch and the date test below only decide SelectOption1 and
                    ' SelectOption2, and the line after the switch sets SelectOption2 again
                    ' anyway. The option picked from the payee type went into SelectOption, which
                    ' this lookup does not use. Example: year 2017, date 1 May 2017 and a Domestic
                    ' Company payee give SelectOption 2 but SelectOption1 "1", so the option-1 row
                    ' is read.
                    Select Case FinYear
                        Case Is >= 2016
                            ' The date is formatted day-first and then parsed back with the
                            ' current culture. Both payee branches give "1", so the payee type
                            ' does not change the result here.
                            If CDate(Format(DateTimePicker1.Value, "dd/MM/yyyy")) >= "01/04/2016" Then
                                Select Case RecptType1
                                    Case "Domestic Company"
                                        SelectOption1 = "1"
                                    Case Else
                                        SelectOption1 = "1"
                                End Select
                            Else
                                ' On this path, and in the year Case Else below, SelectOption1 is
                                ' not assigned, so the lookup uses the value from an earlier call.
                                SelectOption2 = SelectOption1
                            End If
                        Case Else
                            SelectOption2 = SelectOption1
                    End Select
                    ' This runs whatever path was taken above, so the lookup key for 393(1)-1(i)
                    ' is always SelectOption1.
                    SelectOption2 = SelectOption1
                    Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                    drOTRate.Read()
                    If drOTRate.HasRows = True Then
                        dTxRate = drOTRate("TaxRate")
                        dSurRate = drOTRate("Surcharge")
                        dECessRate = drOTRate("EducationCess")
                        dShecRate = drOTRate("Shec")
                        dTaxRateCheck = drOTRate("TaxRate")


                        ' In this variant the raw rate is written to both boxes before any
                        ' GetCovid19Rates call. Both boxes are then overwritten with the returned
                        ' value further down.
                        txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If

                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0

                    End If

                    drOTRate.Close()
                ' Before 1 June 2016 (read day-first) the rate comes from the table. After that it
                ' is fixed at 10%, or 20% when the PAN box holds one of the three placeholder
                ' values. The fixed rate then goes through GetCovid19Rates.
                Case "393(3)-6"
                    If DateTimePicker1.Value < "01/06/2016" Then
                        Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                        drOTRate.Read()
                        If drOTRate.HasRows = True Then
                            dTxRate = drOTRate("TaxRate")
                            dSurRate = drOTRate("Surcharge")
                            dECessRate = drOTRate("EducationCess")
                            dShecRate = drOTRate("Shec")
                            dTaxRateCheck = drOTRate("TaxRate")

                            txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If
                        drOTRate.Close()
                    Else
                        ' This fixed-rate route sets only the TDS boxes. dTxRate, dSurRate,
                        ' dECessRate and dShecRate keep their earlier values, unlike the 2% and 5%
                        ' routes of the next two codes, which at least set dTxRate.
                        txtOtherRateTDSAct.Text = "10"
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = "10"
                        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                            txtOtherRateTDSAct.Text = "20"
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = "20"
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        ' The Other box is converted from its own text. It holds "10" or "20"
                        ' because the writes above are guarded by the same IsFormShown test, so
                        ' this conversion runs only when those writes have happened.
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If
                ' Three date bands, tested in order: before 1 June 2016 uses the table, from 1 Oct
                ' 2024 a fixed 2%, and between them a fixed 5%.
                Case "393(3)-4"
                    If DateTimePicker1.Value < "01/06/2016" Then
                        Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                        drOTRate.Read()
                        If drOTRate.HasRows = True Then
                            dTxRate = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            ' In this variant, surcharge and cess are read after the
                            ' GetCovid19Rates call and the closed-reader check.
                            dSurRate = drOTRate("Surcharge")
                            dECessRate = drOTRate("EducationCess")
                            dShecRate = drOTRate("Shec")
                            dTaxRateCheck = drOTRate("TaxRate")

                            txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC

                        Else
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If

                        drOTRate.Close()
                    ElseIf DateTimePicker1.Value >= "01/10/2024" Then
                        ' Example: DateTimePicker1 on 2 Oct 2024 gives 2, and 15 March 2020 gives
                        ' 5, both read day-first. A date before 1 June 2016 reads the table
                        ' instead.
                        txtOtherRateTDSAct.Text = "2"
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = "2"
                        ' dTxRate keeps the fixed rate, while txtOtherRateTDSAct gets the value
                        ' from GetCovid19Rates.
                        dTxRate = "2"
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        ' dSurRate, dECessRate and dShecRate are not set on the 2% or 5% routes,
                        ' so they keep values from an earlier lookup. dTxRate is given the fixed
                        ' rate as text and converted under Option Strict Off.
                        txtOtherRateTDSAct.Text = "5"
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = "5"
                        dTxRate = "5"
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If
                ' Same three date bands as 393(3)-4: table before 1 June 2016, 2% from 1 Oct 2024,
                ' and 5% between them.
                Case "393(1)-1(ii)"
                    If DateTimePicker1.Value < "01/06/2016" Then
                        Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                        drOTRate.Read()
                        If drOTRate.HasRows = True Then
                            dTxRate = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dSurRate = drOTRate("Surcharge")
                            dECessRate = drOTRate("EducationCess")
                            dShecRate = drOTRate("Shec")
                            dTaxRateCheck = drOTRate("TaxRate")

                            txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If

                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If
                        drOTRate.Close()
                    ElseIf DateTimePicker1.Value >= "01/10/2024" Then
                        txtOtherRateTDSAct.Text = "2"
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = "2"
                        dTxRate = "2"
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        txtOtherRateTDSAct.Text = "5"
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = "5"
                        dTxRate = "5"
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    End If

                ' On 27Q from June 2016, the rate is fixed by SelectOption2: "1" gives 40 and "A"
                ' gives 30. Neither value goes through GetCovid19Rates. Any other value leaves the
                ' rate boxes as they were. Other form codes use the table.
                Case "393(1)-4(iii)"
                    Select Case gCurrentFormCode
                        Case "27Q"
                            If DateTimePicker1.Value < "01/06/2016" Then

                                Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                                If drOTRate.HasRows = True Then

                                    dTxRate = drOTRate("TaxRate")
                                    If drOTRate.IsClosed = True Then
                                        drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                        drOTRate.Read()
                                    End If
                                    dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                    If drOTRate.IsClosed = True Then
                                        drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                        drOTRate.Read()
                                    End If
                                    dSurRate = drOTRate("Surcharge")
                                    dECessRate = drOTRate("EducationCess")
                                    dShecRate = drOTRate("Shec")
                                    dTaxRateCheck = drOTRate("TaxRate")

                                    txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                                    If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                                    If drOTRate.IsClosed = True Then
                                        drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                        drOTRate.Read()
                                    End If
                                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                    If drOTRate.IsClosed = True Then
                                        drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                        drOTRate.Read()
                                    End If
                                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                    If drOTRate.IsClosed = True Then
                                        drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                        drOTRate.Read()
                                    End If

                                    If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                    If drOTRate.IsClosed = True Then
                                        drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                        drOTRate.Read()
                                    End If

                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                Else
                                    dTxRate = 0
                                    dSurRate = 0
                                    dECessRate = 0
                                    dShecRate = 0
                                    txtOtherRateTDSAct.Text = 0
                                    txtOtherRateSurchargeAct.Text = 0
                                    txtOtherRateECAct.Text = 0
                                    txtOtherRateSHECAct.Text = 0
                                End If
                                drOTRate.Close()
                            Else

                                ' SelectOption2 must be exactly "1" or "A" here. The earlier 27Q
                                ' branch for this code sets "1" for company payees and "A" for
                                ' the others listed.
                                If SelectOption2 = "1" Then
                                    ' Example: a Non-Domestic Company payee on 27Q in 2017 gets
                                    ' SelectOption2 "1" in the first pass, so the rate becomes 40
                                    ' and CalcSurECSHEC runs on 40. An Individual payee gets "A"
                                    ' and 30. The surcharge and cess d-rates are not touched on
                                    ' this route.
                                    txtOtherRateTDSAct.Text = "40"
                                    If IsFormShown = True Then txtOtherRateTDSOth.Text = "40"

                                    dTxRate = "40"
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                ElseIf SelectOption2 = "A" Then
                                    ' Option Compare Text makes the comparison above ignore case,
                                    ' so a lower-case "a" also selects 30.
                                    txtOtherRateTDSAct.Text = "30"
                                    If IsFormShown = True Then txtOtherRateTDSOth.Text = "30"

                                    dTxRate = "30"
                                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                    txtOtherRateECAct.Text = OtherEC
                                    txtOtherRateSHECAct.Text = OtherSHEC
                                End If
                            End If

                        ' Under 26Q and 27EQ the first pass leaves SelectOption2 at "1" for this
                        ' code, so the option-1 row is read whatever the date.
                        Case Else
                            Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                            If drOTRate.HasRows = True Then

                                dTxRate = drOTRate("TaxRate")
                                If drOTRate.IsClosed = True Then
                                    drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                    drOTRate.Read()
                                End If
                                dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                If drOTRate.IsClosed = True Then
                                    drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                    drOTRate.Read()
                                End If
                                dSurRate = drOTRate("Surcharge")
                                dECessRate = drOTRate("EducationCess")
                                dShecRate = drOTRate("Shec")
                                dTaxRateCheck = drOTRate("TaxRate")

                                txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                                If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                                If drOTRate.IsClosed = True Then
                                    drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                    drOTRate.Read()
                                End If
                                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                If drOTRate.IsClosed = True Then
                                    drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                    drOTRate.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                If drOTRate.IsClosed = True Then
                                    drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                    drOTRate.Read()
                                End If

                                If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                If drOTRate.IsClosed = True Then
                                    drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                    drOTRate.Read()
                                End If

                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                            Else
                                dTxRate = 0
                                dSurRate = 0
                                dECessRate = 0
                                dShecRate = 0
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                            End If
                            drOTRate.Close()


                    End Select

                ' These codes were already sent to Budget201926Q194M194NChange in the form-code
                ' pass above under 26Q and 27Q/27EQ. On those forms it is called twice in one
                ' pass.
                Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                    btnOtherSelOption.Visible = False
                    Budget201926Q194M194NChange()
                Case "393(1)-4(i)"
                    Section194KRates()
                Case "393(1)-8(v)"
                    Section194ORates()
                Case "393(1)-8(ii)"
                    Section194QRates()
                ' VB does not fall through to the next Case, so codes sharing a routine share one Case.
                Case "393(1)-8(iv)", "393(1)-8(iv)-Note 6"
                    Section194RRates()
                Case "393(1)-8(vi)", "393(1)-8(vi)-Note 6"
                    Section194SRates()
                Case Else
                    ' Every code not caught above lands here, including 393(1)-6(iii).D(a) and
                    ' .D(b) and the 27EQ codes given "1A" or "2" in the first pass. Each is looked
                    ' up by code, SelectOption2 and FinY, so an option with no table row gives the
                    ' all-zero result below.
                    Dim drOTRate As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                    drOTRate.Read()
                    If drOTRate.HasRows = True Then

                        dTxRate = drOTRate("TaxRate")
                        dSurRate = drOTRate("Surcharge")
                        dECessRate = drOTRate("EducationCess")
                        dShecRate = drOTRate("Shec")
                        dTaxRateCheck = drOTRate("TaxRate")

                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If drOTRate.IsClosed = True Then
                            drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                            drOTRate.Read()
                        End If

                        ' For 27EQ after 2016, dTaxRateCheck goes to Budget201727EQChange, and
                        ' this method neither fills the rate boxes nor calls CalcSurECSHEC. The
                        ' surcharge and cess boxes below then show whatever OtherSC, OtherEC and
                        ' OtherSHEC hold after that call.
                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then

                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            txtOtherRateTDSAct.Text = drOTRate("TaxRate")
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = drOTRate("TaxRate")
                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If drOTRate.IsClosed = True Then
                                drOTRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY))
                                drOTRate.Read()
                            End If
                            If IsFormShown = True Then txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drOTRate("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        End If
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                        ' Same rule as above: CheckBox1 zeroes education cess and SHEC, including
                        ' on the 27EQ path.
                        If CheckBox1.Checked = True Then
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If

                    Else
                        ' With no matching rate row, all rates and boxes are set to 0, not left
                        ' from the previous section.
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0

                    End If
                    drOTRate.Close()
            End Select
        End If
        ' These overrides run after both passes, so they take precedence over any rate set above.
        Select Case cmbOtherSectionCode.Text.Trim
            ' For these "Note" codes the entered rate is reset to 0, and the boxes are enabled for
            ' a manual rate.
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                ' Only TxtTDSPres is reset here. txtOtherRateTDSAct and txtOtherRateTDSOth keep
                ' the rate set by the passes above, so the Act box still shows the table or
                ' routine value.
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = True
                TxtTDSPres.Enabled = True
            Case "1088", "1086", "394(1)-7.D(a)", "394(1)-8.D(a)"
                ' From 2025, a 27EQ deductee marked "Y" for PermanentEstablishment gets no slab
                ' ticks and zero surcharge and cess in both the Act and Other boxes. Only the
                ' first matching deductee row is read.
                If gCurrentFinyear >= 2025 Then
                    'rule for if Amendment Act shall be applicabel for Non resident or not
                    If dttempDed.Rows.Count > 0 Then
                        Dim drd1() As DataRow
                        ' Single quotes in the ID are doubled, so an apostrophe does not end the
                        ' literal in the DataTable filter expression.
                        drd1 = dttempDed.Select("[DeducteeID]='" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
                        If drd1.Count > 0 Then
                            ' The comparison follows Option Compare Text, so a stored "y" also
                            ' counts. A DBNull value gives an empty string from ToString and so no
                            ' match.
                            If gCurrentFormCode = "27EQ" And drd1(0)("PermanentEstablishment").ToString = "Y" Then
                                ' Only CheckBox2 and CheckBox3 are cleared. CheckBox4, CheckBox5,
                                ' chkSurchargeCheck and the SHEC boxes are not changed on this
                                ' path, so any tick or SHEC value set above stays.
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                            End If
                        End If
                    End If
                End If
        End Select
        ' RecState stays 0 if the query fails, since the exception is ignored. It is read only in
        ' the payee test below.
        Dim RecState As Int16 = 0
        Try
            ' Quotes are doubled here too, because the ID is placed inside a quoted SQL literal.
            RecState = ClsDLDataManager.GetScalarValue("select RecState from DeducteeMaster where deducteeid = '" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
        Catch ex As Exception

        End Try

        ' Layout: the regime box sits 25 px below the name combo, and the grossed-up box 2 px
        ' above the regime box. Example: a name combo at Top 100 puts them at 125 and 123.
        IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
        chkIsGrossedUp.Top = IsNewRegime27Q.Top - 2
        ' Outside 27Q and 27EQ from 2023, this method does not change IsNewRegime27Q.Visible, so
        ' the box keeps the visibility it had before the call; only its Top is moved.
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
            IsNewRegime27Q.Visible = True
            ' Left is fixed at 110 while Top follows the name combo, so only the vertical position
            ' tracks the combo.
            IsNewRegime27Q.Left = 110
            ' The grossed-up box is placed right after the regime box, so moving or resizing the
            ' regime box moves it too.
            chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width
            chkIsGrossedUp.BringToFront()
            Select Case RecptType1
                ' This list is shorter than the payee list in the slab section. The "except
                ' companies" AOP types and Firm are not matched here.
                Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                    If RecState = 2 Then
                        IsNewRegime27Q.Visible = True
                    End If
                Case Else
            End Select
        End If

        ' Pending window messages are handled here, so queued input and other event handlers can
        ' run before this method returns.
        Application.DoEvents()

    End Sub

#End Region
End Class
