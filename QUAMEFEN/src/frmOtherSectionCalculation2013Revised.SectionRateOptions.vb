Option Compare Text
Imports System.Data.SqlClient
Imports System.Management
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the section combo text,
    ''' gCurrentFormCode, gCurrentFinyear, FinY, RecptType1, the two date pickers, the payment
    ''' amount boxes and the option and surcharge checkboxes. Its outputs are control states and
    ''' form-level rate fields. gCurrentFinyear and FinY are tested in different branches, and so
    ''' are gCurrentFormCode and formcode, so the branches agree only when each pair holds matching
    ''' values.
    ''' </summary>
    Private Sub SetHideBtnOtherSelectOption()
        Dim bool As Boolean = True
        ' CheckBox4 and CheckBox5 start hidden. Only the individual-type branch for 27Q/27EQ shows
        ' them again.
        Me.CheckBox4.Visible = False
        Me.CheckBox5.Visible = False
        Dim drHead As OleDb.OleDbDataReader
        drHead = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr _
             ("MasterOtherSectionHead", Me.cmbOtherSectionCode.Text, "", "", "", "", True, ""))
        drHead.Read()
        drHead.Close()
        ' Both option buttons start hidden. The branches below show the one the section needs.
        Me.btnOtherSelOption.Visible = False
        Me.btn194NApplicability.Visible = False
        ' Only 26Q, 27Q, 27EQ and 24Q have their own branches. Every other form code falls to Case
        ' Else, which, like 24Q, builds no key, so the section lookup below then uses whatever
        ' SelectOption2 held before this call.
        Select Case gCurrentFormCode


            ' On 26Q the option button is shown only for 194I, and for 194J from the 2017 cutoff.
            ' The 194N variants get the applicability button in its place, and the remaining
            ' sections build a key without any button.
            Case "26Q"
                Select Case Me.cmbOtherSectionCode.Text
                    Case "194I"
                        ' The button is made visible before the radio check, so it stays on screen
                        ' even when the method leaves early because no option is chosen.
                        Me.btnOtherSelOption.Visible = True
                        If (Me.cmbOtherSectionCode.Text = "194I") Then
                            ' RadioButton1 gives base 6 and RadioButton2 gives base 7. The base is
                            ' later combined with SelectOption1 to form the key used by the rate
                            ' lookups.
                            If Me.RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf Me.RadioButton2.Checked = True Then
                                SelectOption = 7

                            Else
                                ' When neither radio option is chosen, the actual rates are zeroed
                                ' and the method leaves here. This skips the surcharge reset,
                                ' every rate lookup and the new-regime checks further down.
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                ' This exit comes before the key is rebuilt, so SelectOption2
                                ' keeps the value from the last call that had a choice.
                                ' boolradiocheck is also left as it was.
                                Exit Sub
                            End If
                            If Me.RadioButton1.Checked = False And Me.RadioButton2.Checked = False Then
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False


                                    Exit Sub
                                End If
                            End If
                            ' Reached only when one of the two radio buttons is ticked, because
                            ' the path with no choice has already left the method.
                            boolradiocheck = True
                            ' Builds the option key from the radio choice and SelectOption1.
                            ' SelectOption2 is the key the MasterOtherTaxRate lookups in this
                            ' method receive.
                            SelectOption2 = SelectOption + SelectOption1
                        End If

                    Case "194J"
                        ' The string cutoff is turned into a Date at run time using the current
                        ' culture's date order, as are the other string cutoffs in this method.
                        If Me.cmbOtherSectionCode.Text = "194J" And DateTimePicker1.Value.Date >= "01-Jun-2017" Then
                            ' From the cutoff, 194J follows the 194I pattern with bases 3 and 4 in
                            ' place of 6 and 7, and the same early exit when neither radio button
                            ' is ticked.
                            Me.btnOtherSelOption.Visible = True
                            If Me.RadioButton1.Checked = True Then
                                SelectOption = 3
                            ElseIf Me.RadioButton2.Checked = True Then
                                SelectOption = 4
                            Else
                                Me.txtOtherRateTDSAct.Text = 0
                                ' Unlike the 194I exit, this one also zeroes the other-rate TDS
                                ' field, but only once the form is shown.
                                If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0

                                Exit Sub
                            End If
                            If Me.RadioButton1.Checked = False And Me.RadioButton2.Checked = False Then
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption + SelectOption1
                        Else
                            ' Before 1 Jun 2017, 194J has no radio choice. Key 1 is used, the
                            ' option button stays hidden and boolradiocheck is False.
                            SelectOption2 = 1
                            boolradiocheck = False
                            Me.btnOtherSelOption.Visible = False
                        End If

                    Case "194M", "194N", "194NC", "194NF", "194NFT"
                        Me.btnOtherSelOption.Visible = False
                        If Me.cmbOtherSectionCode.Text <> "194M" Then
                            ' The 194N variants show their applicability button in the slot of the
                            ' hidden option button. 194M shows neither button.
                            Me.btn194NApplicability.Location = Me.btnOtherSelOption.Location
                            Me.btn194NApplicability.Visible = True
                        End If
                        ' The section block further down matches these five codes too, so
                        ' Budget201926Q194M194NChangeRevised runs a second time in the same pass
                        ' on 26Q.
                        Budget201926Q194M194NChangeRevised()
                    ' Each Section194 helper called here is called again by the section block
                    ' below, which lists the same codes.
                    Case "194K"
                        Section194KRates()
                    Case "194O"
                        Section194ORates()
                    Case "194Q"
                        Section194QRates()
                    Case "194R", "194RP"
                        Section194RRates()
                    Case "194S", "194SP"
                        Section194SRates()

                    Case Else
                        Me.btnOtherSelOption.Visible = False
                        ' Sections without their own case take key "A" when chkSurchargeCheck is
                        ' ticked and "1" otherwise. For example, 194A with the surcharge box
                        ' ticked ends with SelectOption2 = "A", unless one of the three overrides
                        ' below applies.
                        If chkSurchargeCheck.Checked Then
                            SelectOption1 = "A"
                        Else
                            SelectOption1 = "1"
                        End If
                        ' SelectOption2 is copied before the section overrides. Each override
                        ' below must therefore assign SelectOption2 again to take effect, and
                        ' 194LBC, 194C and 194IA all do so.
                        SelectOption2 = SelectOption1
                        If Me.cmbOtherSectionCode.Text = "194LBC" Then
                            ' For 194LBC, individuals and HUFs get key "A" and every other
                            ' recipient gets "1". This replaces the surcharge-based key set just
                            ' above.
                            Select Case RecptType1
                                Case "Individual", "HUF"
                                    SelectOption = "A"
                                Case Else
                                    SelectOption = "1"
                            End Select
                            SelectOption2 = SelectOption
                        End If

                        If Me.cmbOtherSectionCode.Text = "194C" Then
                            If Len(SelectOption) > 0 Then
                                If Val(SelectOption) > 3 Then
                                    SelectOption = ""
                                End If
                            End If
                            ' 194C ends with key 4 for individuals and HUFs and key 5 for every
                            ' other recipient type.
                            Select Case RecptType1
                                Case "Individual", "HUF"
                                    SelectOption = 4
                                Case Else
                                    SelectOption = 5
                            End Select
                            SelectOption2 = SelectOption
                        End If
                        ' The 194IA key depends only on the payment amount. Recipient type and the
                        ' surcharge box play no part in it.
                        If Me.cmbOtherSectionCode.Text = "194IA" Then

                            ' Val reads only the leading digits, so "50,00,000" typed with commas
                            ' is read as 50 and gives key 1. A value of 5000000 or more gives key
                            ' 2.
                            If Val(Me.TxtPaymentAmt.Text) >= 5000000 Then
                                SelectOption2 = 2
                            Else
                                SelectOption2 = 1
                            End If
                        End If

                End Select
                ' These resets run after the Case Else above has built its key from
                ' chkSurchargeCheck, so an "A" key reflects the box state from before this clear.
                ' Apart from the early exits, 26Q ends with the surcharge box and panel hidden and
                ' unticked.
                OtherSC = 0
                chkSurchargeCheck.Checked = False
                Me.chkSurchargeCheck.Visible = False
                Me.PnlSurch201327Q.Visible = False
                Me.CheckBox2.Checked = False
                Me.CheckBox3.Checked = False
            Case "27Q", "27EQ"
                ' For 27Q and 27EQ this Select picks, per section, how the key is built. K, 194LC
                ' and 195 only show the option button and build no key here, and the section block
                ' below leaves their rates alone as well.
                Select Case Me.cmbOtherSectionCode.Text
                    Case "K"
                        Me.btnOtherSelOption.Visible = True
                    Case "194LC", "195"
                        Me.btnOtherSelOption.Visible = True
                        ' Only 195 opens the other-surcharge field and TxtSurPres for typing.
                        ' 194LC leaves both in whatever state they already had.
                        If Me.cmbOtherSectionCode.Text = "195" Then
                            Me.txtOtherRateSurchargeOth.Enabled = True
                            Me.txtOtherRateSurchargeOth.ReadOnly = False
                            Me.TxtSurPres.Enabled = True
                            Me.TxtSurPres.ReadOnly = False
                        End If

                    ' This matches the 26Q 194N handling, but 194M is not in this list. On 27Q or
                    ' 27EQ, 194M therefore falls to Case Else and gets a surcharge-based key, and
                    ' it reaches Budget201926Q194M194NChangeRevised only through the section block
                    ' below.
                    Case "194N", "194NC", "194NF", "194NFT"
                        Me.btnOtherSelOption.Visible = False
                        Me.btn194NApplicability.Location = Me.btnOtherSelOption.Location
                        Me.btn194NApplicability.Visible = True
                        Budget201926Q194M194NChangeRevised()
                    ' These three codes are the only ones whose rates are read in this first
                    ' block. The section block below lists them among the codes it leaves
                    ' untouched, so this lookup is the only source of their rates here.
                    Case "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)"
                        Dim dr As OleDb.OleDbDataReader
                        ' The key is section, option key and financial year. No other input
                        ' selects the row.
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                        ' Read has already moved to the first row. HasRows then decides between
                        ' copying that row and zeroing every rate.
                        If dr.HasRows = True Then

                            ' dSurRate, dECessRate and dShecRate keep these raw table values.
                            ' dTxRate and dTaxRateCheck are replaced a few lines down by the
                            ' GetCovid19Rates result.
                            dTxRate = dr.Item("TaxRate")
                            dSurRate = dr.Item("Surcharge")
                            dECessRate = dr.Item("EducationCess")
                            dShecRate = dr.Item("Shec")


                            dTaxRateCheck = dr.Item("TaxRate")

                            ' If the reader is found closed before a field read, the same query
                            ' runs again and advances to its first row. Each read below therefore
                            ' takes its field from the first row of that query.
                            If dr.IsClosed = True Then
                                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            ' The adjustment passes the DateTimePicker2 date, while the cutoffs in
                            ' this method read DateTimePicker1.
                            dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If dr.IsClosed = True Then
                                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If dr.IsClosed = True Then
                                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            If dr.IsClosed = True Then
                                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If

                            ' The raw table rate is written first and then replaced by the
                            ' adjusted rate a few lines down, so the box ends with the adjusted
                            ' value. The other-rate box follows the same two steps only when
                            ' IsFormShown is True.
                            Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")

                            ' The other-rate field is written only once IsFormShown is True; while
                            ' the form loads, only the actual-rate field changes.
                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                            If dr.IsClosed = True Then
                                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If dr.IsClosed = True Then
                                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            ' CalcSurECSHEC takes the rate already in the text box, and OtherSC,
                            ' OtherEC and OtherSHEC are read right after it. The call must
                            ' therefore come before the copies.
                            CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                            ' With CheckBox1 ticked, the EC and SHEC actual rates are zeroed after
                            ' the calculation, for these three sections only.
                            If Me.CheckBox1.Checked = True Then
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                            End If
                        Else
                            ' When there is no row for this section, key and year, every rate
                            ' variable and all four actual fields become 0.
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                        End If
                        ' The reader is closed on both the found path and the empty path before
                        ' the inner Select ends.
                        dr.Close()


                    Case Else
                        Me.btnOtherSelOption.Visible = False
                        ' A recipient type missing from both lists leaves SelectOption1 as it was
                        ' from an earlier run, and that value becomes the key.
                        If FinY >= 2016 And formcode = "27Q" And Me.cmbOtherSectionCode.Text = "194LBC(2)" Then
                            Select Case RecptType1
                                ' HUF is in the "1" list only for 194LBC(2). Under 194LBB and
                                ' 194LBA(3), a HUF recipient matches neither list and keeps the
                                ' earlier SelectOption1.
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "HUF"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"

                            End Select
                            SelectOption2 = SelectOption1
                        ElseIf FinY >= 2016 And formcode = "27Q" And Me.cmbOtherSectionCode.Text = "194LBB" Then
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"

                            End Select
                            SelectOption2 = SelectOption1
                        ElseIf FinY >= 2015 And formcode = "27Q" And Me.cmbOtherSectionCode.Text = "194LBA(3)" Then
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"

                            End Select
                            SelectOption2 = SelectOption1
                        ElseIf gCurrentFinyear >= 2024 And (Me.cmbOtherSectionCode.Text = "196B" Or Me.cmbOtherSectionCode.Text = "196C") And Me.DateTimePicker1.Value >= "01/07/2024" Then
                            Me.btnOtherSelOption.Visible = True
                        Else
                            If gCurrentFormCode = "27EQ" Then
                                If Me.chkSurchargeCheck.Checked Then
                                    Select Case Me.cmbOtherSectionCode.Text
                                        Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                                            SelectOption1 = "1A"

                                        Case Else
                                            SelectOption1 = "1"

                                    End Select
                                Else
                                    SelectOption1 = "1"
                                End If
                                SelectOption2 = SelectOption1
                                ' From 1 Oct 2023 these two codes override the key. O takes 2 only
                                ' when chkLRSRemittance is ticked, and P always takes 2.
                                If gCurrentFinyear >= 2023 And Me.DateTimePicker1.Value >= "01-Oct-2023" Then
                                    Select Case Me.cmbOtherSectionCode.Text
                                        Case "O"
                                            If chkLRSRemittance.Checked = True Then SelectOption2 = "2" Else SelectOption2 = "1"

                                        Case "P"
                                            SelectOption2 = "2"
                                    End Select

                                End If
                            Else
                                ' Any 27Q section not named above uses "A" with the surcharge box
                                ' ticked and "1" without it, the same rule as the 26Q fallback.
                                If Me.chkSurchargeCheck.Checked Then
                                    SelectOption1 = "A"
                                Else
                                    SelectOption1 = "1"
                                End If
                                SelectOption2 = SelectOption1
                            End If
                        End If
                End Select
                ' This sets the surcharge boxes by recipient type. This branch covers 27Q/27EQ
                ' from FY 2017. The next covers 27Q in FY 2015 and 2016, and the last covers
                ' everything else on these forms.
                If gCurrentFinyear >= 2017 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                    ' A recipient type in none of the three lists below, such as Local Authority
                    ' or Domestic Company, leaves the surcharge panel and boxes as they were in
                    ' this branch.
                    Select Case Me.RecptType1
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try

                                ' Any exception while setting the panel and labels is swallowed.
                                ' The exclusivity checks after the Try still run.
                                If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                                ' Both branches end with the same two labels. The test only
                                ' decides whether CheckBox3 has to be made visible first.
                                If Me.CheckBox3.Visible = False Then
                                    Me.CheckBox3.Visible = True
                                    Me.CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    Me.CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                Else
                                    Me.CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    Me.CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                End If

                            Catch ex As Exception

                            End Try
                            ' The CheckBox2 test runs first, so if both boxes arrive checked,
                            ' CheckBox3 is the one cleared. chkSurchargeCheck ends ticked when one
                            ' of the two is ticked and clear when neither is.
                            If Me.CheckBox2.Checked Then
                                Me.CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If Me.CheckBox3.Checked Then
                                Me.CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If Me.CheckBox2.Checked = False And Me.CheckBox3.Checked = False Then
                                chkSurchargeCheck.Checked = False
                            End If

                        Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "AOP (consisting except companies as members)", "AOP (except companies as members)", "BOI"
                            ' sur starts False. If the Try below fails before reaching the 195
                            ' test, the 25% and 37% tiers stay available.
                            Dim sur As Object
                            sur = False
                            Try

                                If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                                If Me.CheckBox3.Visible = False Then
                                    Me.CheckBox3.Visible = True
                                    Me.CheckBox2.Text = "10% if payment exceeds Rs. 50 Lac."
                                    Me.CheckBox3.Text = "15% if payment exceeds Rs. 1 Cr."
                                    ' The 25% and 37% labels are written only from FY 2019, so in
                                    ' earlier years CheckBox4 and CheckBox5 keep whatever text
                                    ' they already had.
                                    If gCurrentFinyear >= 2019 Then

                                        Me.CheckBox4.Text = "25% if payment exceeds Rs. 2 Cr."
                                        Me.CheckBox5.Text = "37% if payment exceeds Rs. 5 Cr."
                                    End If
                                Else
                                    Me.CheckBox2.Text = "10% if payment exceeds Rs. 50 Lac."
                                    Me.CheckBox3.Text = "15% if payment exceeds Rs. 1 Cr."
                                    If gCurrentFinyear >= 2019 Then
                                        Me.CheckBox4.Text = "25% if payment exceeds Rs. 2 Cr."
                                        Me.CheckBox5.Text = "37% if payment exceeds Rs. 5 Cr."
                                    End If
                                End If


                                ' Section 195 with option 21, 3 or 22 hides the 25% and 37% boxes.
                                ' It also sets sur, which stops the amount tiers below from
                                ' ticking them.
                                If gCurrentFinyear >= 2019 And Me.cmbOtherSectionCode.Text = "195" And (SelectOption = "21" Or SelectOption = "3" Or SelectOption = "22") Then
                                    Me.CheckBox4.Visible = False
                                    Me.CheckBox5.Visible = False
                                    sur = True
                                Else
                                    ' Years before FY 2019 also reach this branch, so CheckBox4
                                    ' and CheckBox5 become visible then too, with the labels they
                                    ' already carried.
                                    Me.CheckBox4.Visible = True
                                    Me.CheckBox5.Visible = True
                                End If

                                ' Under the new regime from FY 2023, the 37% box is hidden. The
                                ' amount test below also skips that tier when the regime box is
                                ' ticked.
                                If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And Me.IsNewRegime27Q.Checked = True Then
                                    Me.CheckBox5.Visible = False

                                End If
                            Catch ex As Exception

                            End Try
                            ' Both amount sources go through Val, which reads only leading digits.
                            ' For example, "1,20,00,000" typed with commas counts as 1 and ticks
                            ' no tier.
                            Dim TdsPaymentAmt As Double = 0
                            If gCurrentFinyear >= 2019 And (Me.cmbOtherSectionCode.Text = "194N" Or Me.cmbOtherSectionCode.Text = "194NC" Or Me.cmbOtherSectionCode.Text = "194NF" Or Me.cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                ' For the 194N family on 27Q/27EQ from FY 2019, the tier is chosen
                                ' on the larger of the two amount boxes. For example, A = 1.2 Cr
                                ' and B = 0.8 Cr gives 1.2 Cr, which ticks the 15% box.
                                TdsPaymentAmt = Math.Max(Val(Me.TxtPaymentAmtA.Text), Val(Me.TxtPaymentAmtB.Text))
                            Else
                                TdsPaymentAmt = Val(Me.TxtPaymentAmt.Text)
                            End If

                            ' Surcharge tiers for individual-type recipients are tested from the
                            ' top. Above 5 Cr (50,000,000) ticks the 37% box, above 2 Cr the 25%
                            ' box, above 1 Cr the 15% box and above 50 lakh the 10% box. Every
                            ' test is strictly greater, so exactly 1,00,00,000 lands in the 10%
                            ' tier. A payment of 3,00,00,000 ticks only the 25% box and clears the
                            ' other three. The 25% and 37% tiers start only in FY 2020.
                            If gCurrentFinyear >= 2020 And Val(TdsPaymentAmt) > Val("50000000") And sur = False And IsNewRegime27Q.Checked = False Then
                                chkSurchargeCheck.Checked = True
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                                Me.CheckBox4.Checked = False
                                Me.CheckBox5.Checked = True
                            ElseIf gCurrentFinyear >= 2020 And Val(TdsPaymentAmt) > Val("20000000") And sur = False Then
                                ' This tier does not test IsNewRegime27Q, so with the new-regime
                                ' box ticked, a payment above 5 Cr lands here instead. For
                                ' example, 6 Cr (60,000,000) with the box ticked ticks the 25%
                                ' box, not the 37% one.
                                chkSurchargeCheck.Checked = True
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                                Me.CheckBox5.Checked = False
                                Me.CheckBox4.Checked = True

                            ElseIf Val(TdsPaymentAmt) > Val("10000000") Then
                                ' This tier ignores both the year and sur. Before FY 2020, or for
                                ' 195 with option 21, 3 or 22 from FY 2019, a payment of 3 Cr
                                ' therefore lands here and ticks the 15% box.
                                chkSurchargeCheck.Checked = True

                                Me.CheckBox3.Checked = True
                                Me.CheckBox2.Checked = False
                                Me.CheckBox4.Checked = False
                                Me.CheckBox5.Checked = False
                            ElseIf Val(TdsPaymentAmt) > Val("5000000") Then
                                ' For example, 75 lakh (7,500,000) ticks chkSurchargeCheck and
                                ' clears CheckBox3, CheckBox4 and CheckBox5. CheckBox2 is then
                                ' ticked unless the 194N exception below applies.
                                chkSurchargeCheck.Checked = True

                                Me.CheckBox3.Checked = False
                                Me.CheckBox4.Checked = False
                                Me.CheckBox5.Checked = False
                                ' For the 194N family on 27Q/27EQ with IsTxtPaymentAmt set, the
                                ' 10% box stays clear even though chkSurchargeCheck is ticked.
                                If gCurrentFinyear >= 2019 And IsTxtPaymentAmt = True And (Me.cmbOtherSectionCode.Text = "194N" Or Me.cmbOtherSectionCode.Text = "194NC" Or Me.cmbOtherSectionCode.Text = "194NF" Or Me.cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                    Me.CheckBox2.Checked = False
                                Else
                                    Me.CheckBox2.Checked = True
                                End If

                            Else
                                ' Below 50 lakh the boxes are cleared only when chkSurchargeCheck
                                ' is off. A surcharge the user ticked by hand keeps its box.
                                If chkSurchargeCheck.Checked = False Then
                                    Me.CheckBox3.Checked = False
                                    Me.CheckBox2.Checked = False
                                    Me.CheckBox4.Checked = False
                                    Me.CheckBox5.Checked = False
                                End If
                            End If

                        Case "Co-operative Society", "Firm"
                            ' Co-operative societies and firms get a single visible box in FY 2017
                            ' to 2022 and two boxes from FY 2023.
                            If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                            ' CheckBox3 is hidden here for every year. Only the FY 2023 and later
                            ' case shows it again.
                            Me.CheckBox3.Text = ""
                            Me.CheckBox3.Checked = False
                            Me.CheckBox3.Visible = False
                            ' Cases are tested in order, so Is > 2016 covers only FY 2017 to 2022.
                            Select Case gCurrentFinyear
                                ' From FY 2023, both boxes are first cleared and then ticked by
                                ' amount. For example, 12 Cr (120,000,000) ticks only CheckBox3,
                                ' and 5 Cr (50,000,000) ticks only CheckBox2.
                                Case Is >= 2023
                                    If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                                    Me.CheckBox3.Visible = True
                                    Me.CheckBox2.Checked = False
                                    Me.CheckBox3.Checked = False

                                    Me.CheckBox2.Text = "7% if payment exceeds Rs. 1 Cr."
                                    Me.CheckBox3.Text = "12% if payment exceeds Rs. 10 Cr."
                                    ' From FY 2023 on 27Q, the 194N family tests only amount box
                                    ' A, while other sections test the payment amount. Above 10 Cr
                                    ' ticks the 12% box and above 1 Cr ticks the 7% box.
                                    If FinY >= 2023 And formcode = "27Q" And (Me.cmbOtherSectionCode.Text = "194N" Or Me.cmbOtherSectionCode.Text = "194NC" Or Me.cmbOtherSectionCode.Text = "194NF" Or Me.cmbOtherSectionCode.Text = "194NFT") Then
                                        If Val(Me.TxtPaymentAmtA.Text) > Val("100000000") Then
                                            Me.CheckBox3.Checked = True
                                        ElseIf Val(Me.TxtPaymentAmtA.Text) > Val("10000000") Then
                                            Me.CheckBox2.Checked = True
                                        End If
                                    Else
                                        If Val(Me.TxtPaymentAmt.Text) > Val("100000000") Then
                                            Me.CheckBox3.Checked = True
                                        ElseIf Val(Me.TxtPaymentAmt.Text) > Val("10000000") Then
                                            Me.CheckBox2.Checked = True
                                        End If
                                    End If



                                ' Both branches write the same 12% label, so in FY 2017 to 2022
                                ' the amount matters only in the test after this Select.
                                Case Is > 2016
                                    If Val(Me.TxtPaymentAmt.Text) > Val("10000000") Then
                                        Me.CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                                    Else
                                        Me.CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                                    End If


                            End Select

                            ' Above 1 Cr, CheckBox2 is set to the opposite of CheckBox3. Before FY
                            ' 2023 CheckBox3 has just been hidden and cleared, so this ticks
                            ' CheckBox2. From FY 2023, a 12 Cr payment leaves CheckBox2 clear
                            ' because CheckBox3 was ticked above. This test reads TxtPaymentAmt
                            ' for every section, including the 194N family.
                            If gCurrentFinyear > 2016 Then
                                If Val(Me.TxtPaymentAmt.Text) > Val("10000000") Then
                                    chkSurchargeCheck.Checked = True
                                    Me.CheckBox2.Checked = Not Me.CheckBox3.Checked
                                Else
                                    If chkSurchargeCheck.Checked = False Then
                                        Me.CheckBox3.Checked = False
                                        Me.CheckBox2.Checked = False
                                    End If
                                End If
                            Else

                            End If

                    End Select
                ElseIf gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
                    ' In FY 2015 and 2016 on 27Q, Co-operative Society, Firm and Local Authority
                    ' share the individual list, unlike the FY 2017 branch above. HUF matches
                    ' neither list here, so it leaves the boxes as they were.
                    Select Case Me.RecptType1
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try
                                If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                                ' The labels are written only when CheckBox3 was hidden. If it was
                                ' already visible, both boxes keep their current text.
                                If Me.CheckBox3.Visible = False Then
                                    Me.CheckBox3.Visible = True
                                    Me.CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    Me.CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                End If
                                ' In FY 2015 and 2016 on 27Q, company types are ticked by amount:
                                ' above 10 Cr ticks CheckBox3 and above 1 Cr ticks CheckBox2. The
                                ' checks after the Try then make the two exclusive.
                                If Val(Me.TxtPaymentAmt.Text) > Val("100000000") Then
                                    Me.CheckBox3.Checked = True
                                ElseIf Val(Me.TxtPaymentAmt.Text) > Val("10000000") Then
                                    Me.CheckBox2.Checked = True
                                End If

                            Catch ex As Exception

                            End Try
                            If Me.CheckBox2.Checked Then
                                Me.CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If Me.CheckBox3.Checked Then
                                Me.CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If Me.CheckBox2.Checked = False And Me.CheckBox3.Checked = False Then
                                chkSurchargeCheck.Checked = False
                            End If
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"

                            If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                            Me.CheckBox3.Text = ""
                            Me.CheckBox3.Checked = False
                            Me.CheckBox3.Visible = False
                            ' The label reads 15% in FY 2016 and 12% in FY 2015, and the tick rule
                            ' below is the same for both years.
                            If gCurrentFinyear >= 2016 Then
                                Me.CheckBox2.Text = "15% if payment exceeds Rs. 1 Cr."
                            ElseIf gCurrentFinyear >= 2015 Then
                                Me.CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                            Else
                                Me.CheckBox2.Text = "10% if payment exceeds Rs. 1 Cr."
                            End If

                            ' There is one tier here. Above 1 Cr (10,000,000) ticks CheckBox2 in
                            ' every year; the year changes only its label.
                            If Val(Me.TxtPaymentAmt.Text) > Val("10000000") Then
                                chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = False
                                Me.CheckBox2.Checked = True
                            Else
                                If chkSurchargeCheck.Checked = False Then
                                    Me.CheckBox3.Checked = False
                                    Me.CheckBox2.Checked = False
                                End If
                            End If
                    End Select
                Else
                    ' This branch is reached by 27EQ before FY 2017 and by 27Q before FY 2015.
                    Select Case Me.RecptType1
                        ' In this last branch, company types are not ticked by amount. Only the
                        ' user's choice is made exclusive and mirrored into chkSurchargeCheck.
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try

                                If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                                If Me.CheckBox3.Visible = False Then
                                    Me.CheckBox3.Visible = True
                                    Me.CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    Me.CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                End If
                            Catch ex As Exception

                            End Try
                            If Me.CheckBox2.Checked Then
                                Me.CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If Me.CheckBox3.Checked Then
                                Me.CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If Me.CheckBox2.Checked = False And Me.CheckBox3.Checked = False Then
                                chkSurchargeCheck.Checked = False
                            End If
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                            If Me.PnlSurch201327Q.Visible = False Then Me.PnlSurch201327Q.Visible = True
                            Me.CheckBox3.Text = ""
                            Me.CheckBox3.Checked = False
                            Me.CheckBox3.Visible = False
                            ' Here the label reads 12% from FY 2015 and 10% before it. A single
                            ' amount test above 1 Cr (10,000,000) then ticks CheckBox2, with
                            ' CheckBox3 kept hidden and clear.
                            If gCurrentFinyear >= 2015 Then
                                Me.CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                            Else
                                Me.CheckBox2.Text = "10% if payment exceeds Rs. 1 Cr."
                            End If

                            If Val(Me.TxtPaymentAmt.Text) > Val("10000000") Then
                                chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = False
                                Me.CheckBox2.Checked = True
                            Else
                                If chkSurchargeCheck.Checked = False Then
                                    Me.CheckBox3.Checked = False
                                    Me.CheckBox2.Checked = False
                                End If
                            End If
                    End Select
                End If

            Case ("24Q")
                ' 24Q sets no option key here. The section block below still runs with whatever
                ' SelectOption2 already holds.
                SHECFlag = True
                EcessFlag = True
                ' 24Q locks the other-rate fields for TDS, surcharge, EC and SHEC, and instead
                ' enables TxtECessPres, TxtSHECPres and TxtSurPres. SHECFlag and EcessFlag are set
                ' True here and in no other branch of this method.
                Me.txtOtherRateECOth.Enabled = False
                Me.txtOtherRateECOth.ReadOnly = True
                Me.txtOtherRateSHECOth.Enabled = False
                Me.txtOtherRateSHECOth.ReadOnly = True
                Me.TxtECessPres.Enabled = True
                Me.TxtSHECPres.Enabled = True
                Me.TxtSurPres.ReadOnly = False
                Me.TxtSurPres.Enabled = True
                Me.txtOtherRateTDSOth.Enabled = False
                Me.txtOtherRateSurchargeOth.Enabled = False
                Me.txtOtherRateTDSOth.ReadOnly = True
                Me.txtOtherRateSurchargeOth.ReadOnly = True
            Case Else
                ' Other form codes clear the surcharge box and hide it.
                OtherSC = 0
                chkSurchargeCheck.Checked = False
                Me.chkSurchargeCheck.Visible = False

        End Select
        ' This block runs after the key is built and matches on the raw combo text, whereas the
        ' final zeroing Select trims the text first. Its Case Else serves every section not named
        ' in it.
        Select Case Me.cmbOtherSectionCode.Text
            ' This case assigns nothing, so these sections keep whatever rate fields the form
            ' branch above or an earlier run left. For the 194LC(2) codes, rates therefore come
            ' only from the 27Q/27EQ lookup.
            Case "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K", "194I"
            Case "194DA"
                ' From 1 Jun 2016 the rate comes from Budget201926Q194DAChange instead of the
                ' master table. The Other values are copied after it returns.
                If Me.DateTimePicker1.Value < "01/06/2016" Then
                    Dim dr As OleDb.OleDbDataReader
                    ' The lookup uses SelectOption2 as the form block left it. On 24Q, and on
                    ' forms without their own branch, that is the value from an earlier call.
                    dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr.Read()
                    If dr.HasRows = True Then


                        dTxRate = dr.Item("TaxRate")
                        dSurRate = dr.Item("Surcharge")
                        dECessRate = dr.Item("EducationCess")
                        dShecRate = dr.Item("Shec")


                        dTaxRateCheck = dr.Item("TaxRate")

                        ' As in the 27Q lookup, the raw table values go to the rate variables and
                        ' boxes first. The GetCovid19Rates result, computed with the
                        ' DateTimePicker2 date, then replaces dTxRate, dTaxRateCheck and both TDS
                        ' boxes.
                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                        dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        ' CalcSurECSHEC receives the adjusted TDS rate read back from the box, so
                        ' the surcharge and cess follow the adjusted rate rather than the raw
                        ' table rate.
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()


                Else
                    Budget201926Q194DAChange()

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If
            Case "194D"
                Select Case RecptType1
                    ' A recipient type in neither list keeps the previous SelectOption.
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2

                End Select
                Select Case FinY
                    Case Is >= 2016
                        ' The date is formatted and parsed back, so only its day part is compared;
                        ' the time held by DateTimePicker1 plays no part in this test.
                        If CDate(Format(Me.DateTimePicker1.Value, "dd/MM/yyyy")) >= "01/04/2016" Then

                            Select Case RecptType1
                                Case "Domestic Company"
                                    SelectOption1 = "2A"
                                Case Else
                                    SelectOption1 = "A"
                            End Select
                        Else
                            SelectOption2 = SelectOption1
                        End If
                    Case Else
                        SelectOption2 = SelectOption1
                End Select

                ' SelectOption2 is taken from SelectOption1 on every path. From 1 Apr 2016 (FY
                ' 2016 or later) the key is "2A" for domestic companies and "A" for all others.
                ' Before that it is whatever SelectOption1 already held. The 1 or 2 in
                ' SelectOption is not part of this key.
                SelectOption2 = SelectOption1
                Dim dr As OleDb.OleDbDataReader
                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                dr.Read()
                If dr.HasRows = True Then


                    dTxRate = dr.Item("TaxRate")
                    dSurRate = dr.Item("Surcharge")
                    dECessRate = dr.Item("EducationCess")
                    dShecRate = dr.Item("Shec")


                    dTaxRateCheck = dr.Item("TaxRate")

                    Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                    ' dTxRate, dTaxRateCheck and both TDS boxes end with the GetCovid19Rates
                    ' result. Only the surcharge and cess rate variables keep the raw table
                    ' values.
                    dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    dTxRate = 0
                    dSurRate = 0
                    dECessRate = 0
                    dShecRate = 0
                    Me.txtOtherRateTDSAct.Text = 0
                    Me.txtOtherRateSurchargeAct.Text = 0
                    Me.txtOtherRateECAct.Text = 0
                    Me.txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()

            Case "194EE"
                If Me.DateTimePicker1.Value < "01/06/2016" Then

                    Dim dr As OleDb.OleDbDataReader
                    dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr.Read()
                    If dr.HasRows = True Then


                        dTxRate = dr.Item("TaxRate")
                        dSurRate = dr.Item("Surcharge")
                        dECessRate = dr.Item("EducationCess")
                        dShecRate = dr.Item("Shec")


                        dTaxRateCheck = dr.Item("TaxRate")

                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                        dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()
                Else
                    ' From 1 Jun 2016, 194EE uses a fixed 10, with no table lookup and no
                    ' GetCovid19Rates pass.
                    Me.txtOtherRateTDSAct.Text = 10
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 10

                    ' dTxRate gets the fixed 10. dTaxRateCheck, dSurRate, dECessRate and dShecRate
                    ' are not set on this path and keep their earlier values.
                    dTxRate = CDbl("10")
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If

            Case "194G"
                ' 194G has three periods. Before the 01/06/2016 cutoff it uses the table row. From
                ' the 01/10/2024 cutoff it uses a fixed 2 passed through GetCovid19Rates. In
                ' between it uses a fixed 5 with no adjustment.
                If Me.DateTimePicker1.Value < "01/06/2016" Then

                    Dim dr As OleDb.OleDbDataReader
                    dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr.Read()
                    If dr.HasRows = True Then


                        dTxRate = dr.Item("TaxRate")
                        dSurRate = dr.Item("Surcharge")
                        dECessRate = dr.Item("EducationCess")
                        dShecRate = dr.Item("Shec")


                        dTaxRateCheck = dr.Item("TaxRate")

                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                        dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()
                ElseIf Me.DateTimePicker1.Value >= "01/10/2024" Then
                    ' The fixed rate is written to the boxes first, because the GetCovid19Rates
                    ' calls below read it back from those same boxes.
                    Me.txtOtherRateTDSAct.Text = 2
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 2

                    ' dTxRate keeps the fixed 2. Only the text boxes receive the GetCovid19Rates
                    ' result.
                    dTxRate = CDbl("2")
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    ' The other-rate value passed in here is the 2 written above, because both
                    ' lines test IsFormShown in the same way.
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    ' Here the fixed 5 goes to CalcSurECSHEC without adjustment, whereas 194H
                    ' below passes its 5 through GetCovid19Rates first.
                    Me.txtOtherRateTDSAct.Text = 5
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 5

                    dTxRate = CDbl("5")
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC

                End If

            Case "194H"
                ' 194H follows the same three periods as 194G, but both of its fixed rates, 2 and
                ' 5, go through GetCovid19Rates before CalcSurECSHEC.
                If Me.DateTimePicker1.Value < "01/06/2016" Then
                    Dim dr As OleDb.OleDbDataReader
                    dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr.Read()
                    If dr.HasRows = True Then


                        dTxRate = dr.Item("TaxRate")
                        dSurRate = dr.Item("Surcharge")
                        dECessRate = dr.Item("EducationCess")
                        dShecRate = dr.Item("Shec")


                        dTaxRateCheck = dr.Item("TaxRate")

                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                        dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()
                ElseIf Me.DateTimePicker1.Value >= "01/10/2024" Then
                    Me.txtOtherRateTDSAct.Text = 2
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 2

                    dTxRate = CDbl("2")
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    Me.txtOtherRateTDSAct.Text = 5
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 5

                    ' dTxRate keeps the fixed 5 while the boxes take the adjusted value, so the
                    ' two differ whenever GetCovid19Rates changes the rate.
                    dTxRate = CDbl("5")
                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(Me.txtOtherRateTDSAct.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(Me.txtOtherRateTDSOth.Text), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                End If

            Case "194LBB"
                ' 194LBB uses fixed rates only on 27Q from the cutoff. Every other form code reads
                ' the table for the whole period, with the key the form block left.
                Select Case gCurrentFormCode
                    Case "27Q"
                        If Me.DateTimePicker1.Value < "01/06/2016" Then
                            Dim dr As OleDb.OleDbDataReader
                            dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                            If dr.HasRows = True Then


                                dTxRate = dr.Item("TaxRate")
                                dSurRate = dr.Item("Surcharge")
                                dECessRate = dr.Item("EducationCess")
                                dShecRate = dr.Item("Shec")


                                dTaxRateCheck = dr.Item("TaxRate")

                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                                dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                            Else
                                dTxRate = 0
                                dSurRate = 0
                                dECessRate = 0
                                dShecRate = 0
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                            End If
                            dr.Close()
                        Else
                            ' From 1 Jun 2016 on 27Q, 194LBB uses 40 for key "1" and 30 for key
                            ' "A". Any other key leaves every rate field as it was.
                            If SelectOption2 = "1" Then
                                Me.txtOtherRateTDSAct.Text = 40
                                If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 40

                                dTxRate = CDbl("40")
                                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC

                            ElseIf SelectOption2 = "A" Then
                                Me.txtOtherRateTDSAct.Text = 30
                                If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 30

                                dTxRate = CDbl("30")
                                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                            End If
                        End If


                    Case Else
                        Dim dr As OleDb.OleDbDataReader
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                        If dr.HasRows = True Then


                            dTxRate = dr.Item("TaxRate")
                            dSurRate = dr.Item("Surcharge")
                            dECessRate = dr.Item("EducationCess")
                            dShecRate = dr.Item("Shec")


                            dTaxRateCheck = dr.Item("TaxRate")

                            Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")
                            dTxRate = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                        End If
                        dr.Close()
                End Select

            Case "194M", "194N", "194NC", "194NF", "194NFT"
                ' The same call has already run in the first block on 26Q for all five codes, and
                ' on 27Q or 27EQ for the four 194N codes, so in those cases it runs twice per
                ' pass.
                Me.btnOtherSelOption.Visible = False
                Budget201926Q194M194NChangeRevised()
            Case "194K"
                Section194KRates()
            Case "194O"
                Section194ORates()
            Case "194Q"
                Section194QRates()
            Case "194R", "194RP"
                Section194RRates()
            Case "194S", "194SP"
                Section194SRates()
            Case Else
                ' Sections not named in this Select land here. The key and FinY select one
                ' MasterOtherTaxRate row, and the 27EQ no-PAN rules can replace its rate before
                ' the surcharge and cess step.
                Dim dr As OleDb.OleDbDataReader
                dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                dr.Read()

                If dr.HasRows = True Then
                    dTaxRateCheck = dr.Item("TaxRate")
                    ' The test is strictly greater, so the no-PAN rates apply on 27EQ from FY
                    ' 2017.
                    If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                        ' bPanCheck is True only for the three placeholder values in the PAN box,
                        ' and this method assigns it only on 27EQ from FY 2017.
                        If Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED" Then
                            bPanCheck = True
                        Else
                            bPanCheck = False
                        End If
                        Select Case bPanCheck
                            ' bool is set to True at the top of this method and never reassigned,
                            ' so this case runs only when the PAN box holds one of the three
                            ' placeholder values. A real PAN falls to Case Else and keeps the
                            ' master-table rate.
                            Case bool
                                Select Case Me.cmbOtherSectionCode.Text.Trim
                                    ' These codes take a flat 5 without a PAN, whatever the table
                                    ' rate.
                                    Case "A", "E", "F", "G", "H", "J", "K", "L", "M", "N", "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                                        Me.txtOtherRateTDSAct.Text = 5
                                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 5
                                    Case "B", "C", "D", "I"
                                        ' From FY 2020 these codes take a flat 5. Before that they
                                        ' take twice the raw table rate, so a table rate of 1
                                        ' gives 2.
                                        If gCurrentFinyear >= 2020 Then
                                            Me.txtOtherRateTDSAct.Text = 5
                                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 5
                                        Else
                                            Me.txtOtherRateTDSAct.Text = dTaxRateCheck * 2
                                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dTaxRateCheck * 2
                                        End If

                                    Case "O", "P"
                                        ' From FY 2023 with the payment date on or after the
                                        ' cutoff, O and P take 20 without a PAN; otherwise they
                                        ' take 10.
                                        If gCurrentFinyear >= 2023 And Me.DateTimePicker1.Value.Date >= "01/July/2021" Then
                                            Me.txtOtherRateTDSAct.Text = 20
                                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 20
                                        Else
                                            ' This branch also covers FY 2022 and earlier on any
                                            ' date, giving 10.
                                            Me.txtOtherRateTDSAct.Text = 10
                                            If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 10
                                        End If

                                    ' Without a PAN, Q takes 5 and R takes 1.
                                    Case "Q"
                                        Me.txtOtherRateTDSAct.Text = 5
                                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 5
                                    Case "R"
                                        Me.txtOtherRateTDSAct.Text = 1
                                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = 1
                                    Case Else
                                        ' Codes with no no-PAN rule keep the raw table rate here.
                                        ' The adjustment step below is skipped on this path too,
                                        ' so no GetCovid19Rates pass applies to them.
                                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                                End Select


                            Case Else
                                ' A real PAN keeps the raw table rate here, and the adjustment
                                ' below then replaces it.
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                        End Select
                    Else
                        ' Other forms and earlier years write the raw rate here, and the
                        ' adjustment below replaces it as well.
                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        If IsFormShown = True Then Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                    End If
                    If dr.IsClosed = True Then
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                    End If
                    ' dTaxRateCheck always takes the adjusted table rate, even when a no-PAN rate
                    ' is kept in the box. dTxRate and the surcharge and cess rate variables are
                    ' not assigned anywhere in this case.
                    dTaxRateCheck = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If dr.IsClosed = True Then
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                    End If
                    ' The guard repeats the three tests that set bPanCheck, so a bPanCheck value
                    ' left from another form or year cannot block the adjustment.
                    If Not (FinY > 2016 And gCurrentFormCode = "27EQ" And bPanCheck = True) Then Me.txtOtherRateTDSAct.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If dr.IsClosed = True Then
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                    End If
                    If IsFormShown = True And Not (FinY > 2016 And gCurrentFormCode = "27EQ" And bPanCheck = True) Then Me.txtOtherRateTDSOth.Text = GetCovid19Rates(CDbl(dr.Item("TaxRate")), Me.cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If dr.IsClosed = True Then
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                    End If
                    ' CalcSurECSHEC receives whatever TDS rate the box now holds, so on the no-PAN
                    ' path a flat rate such as 5 becomes the base for surcharge and cess.
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))

                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no master row, the four actual rates become 0, while dTxRate and the
                    ' other d rates keep their previous values.
                    Me.txtOtherRateTDSAct.Text = 0
                    Me.txtOtherRateSurchargeAct.Text = 0
                    Me.txtOtherRateECAct.Text = 0
                    Me.txtOtherRateSHECAct.Text = 0
                End If
                dr.Close()
        End Select
        ' This runs after every rate has been set, so for these four codes the TDS rate always
        ' ends at 0 and its other-rate and Pres fields are disabled. Surcharge and cess fields
        ' keep what was computed above.
        Select Case Me.cmbOtherSectionCode.Text.Trim
            Case "194BP", "194BAP", "194RP", "194SP"
                Me.txtOtherRateTDSAct.Text = 0
                If IsFormShown = True Then
                    Me.txtOtherRateTDSOth.Text = 0
                End If
                Me.TxtTDSPres.Text = 0
                Me.txtOtherRateTDSOth.Enabled = False
                Me.TxtTDSPres.Enabled = False
        End Select
        Dim RecState As Short = 0
        Try
            ' Single quotes in the id are doubled so it stays inside the SQL string. A failed
            ' query leaves RecState at 0.
            RecState = DataAccessLayer.ClsDLDataManager.GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")




        Catch ex As Exception

        End Try

        ' The box is repositioned on every call and for every form code. Only its Left and its
        ' visibility depend on the 27Q/27EQ test below.
        Me.IsNewRegime27Q.Top = Me.CboDeDeducteeName.Top + 25

        ' The new-regime box is handled only on 27Q and 27EQ from FY 2023. On other forms and
        ' years, its visibility is left as it was.
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
            ' Hiding the box leaves its Checked value alone, and the new-regime tests earlier in
            ' this method have already read that value by this point.
            Me.IsNewRegime27Q.Visible = False
            Me.IsNewRegime27Q.Left = 310
            ' With CheckBox1 unticked, RecState is forced to 2, so the stored value matters only
            ' when CheckBox1 is ticked.
            If Me.CheckBox1.Checked = False Then
                RecState = 2
            End If


            ' The new-regime box is shown only for these recipient types and only with RecState 2.
            ' All others keep it hidden.
            Select Case RecptType1
                ' The two AOP types worded "except companies as members" get the individual
                ' surcharge tiers above, but they are absent from this list, so the box stays
                ' hidden for them.
                Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                    If RecState = 2 Then
                        Me.IsNewRegime27Q.Visible = True

                    End If

            End Select
            ' This processes pending window messages so the visibility change paints now. Other
            ' event handlers of this form can run before the method returns.
            Application.DoEvents()

        End If

    End Sub
End Class
