' Works out the tax rates shown on the transaction form and lets the user pick a new-year section
' code from a popup grid. Budget201926Q194DAChange picks a base rate from PAN status, section and
' payment date, then sends each rate through GetCovid19Rates. GetCovid19Rates may cut the rate by
' a quarter in the relief window, and every one of its return paths ends in
' ApplySection206AB_CCA_Rates for the non-filer adjustment. State passes through form fields such
' as bPanCheck, IsResident, ApplicableActualRate and ObjTransactionRevised, so bPanCheck must be
' set before GetCovid19Rates reads it. The section picker runs MouseDown, which disables the 2026
' combo, then ShowDropdownTable, whose dialog enables the combo again when it closes; Option
' Compare Text makes every string comparison and Select Case here case-insensitive.
Option Compare Text
#Region "Imports"

Imports DataAccessLayer

Imports System.Data.SqlClient
Imports Newtonsoft.Json

Imports Microsoft.Office.Interop 'Set Refrence as Microsoft Excel 14.0 Object Library from Com
Imports TorvatixAPIResults.Class_Lib_Torvatix_API_Results

Imports System.Data.OleDb
Imports TorvatixTan2012.ClsCommon

Imports TorvaTixClassLibrary
Imports System.ComponentModel
Imports Telerik.WinControls.UI
#End Region

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Form Events"

    ''' <summary>
    ''' Sets the actual and other rate boxes and dTxRate for form 26Q only; on other forms the boxes
    ''' are left as they were. bPanCheck is stored in the shared field because GetCovid19Rates reads
    ''' it later to skip the COVID cut. Example: a placeholder PAN on section 393(1)-8(i) gives 20
    ''' in both boxes, and a valid PAN paid after the later cut-off gives 5.
    ''' </summary>
    Private Sub Budget201926Q194DAChange()
        '-----------------Changes effective to payment made on or after 01-04-2020 as amended in 2019 Budget-----------------


        Dim bPanCheck2Lakhabove As Boolean = True
        ' These three placeholder values mark a deductee without a usable PAN; any other PAN text,
        ' including an empty one, leaves bPanCheck False.
        If Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If
        '-----------------194A -------------------ADD FOR NO PAN CASE--------------
        If gCurrentFormCode = "26Q" Then
            ' bPanCheck2Lakhabove is always True, so the first Case runs only for a placeholder
            ' PAN and Case Else for every other PAN.
            Select Case bPanCheck
                Case bPanCheck2Lakhabove
                    Select Case cmbOtherSectionCode.Text.Trim
                        ' Only this section gets the flat 20 for a missing PAN, and it ends with
                        ' SetZeroTaxRateControl instead of CalcSurECSHEC, so surcharge is not
                        ' recomputed on this path.
                        Case "393(1)-8(i)" 'ADD NEW SECTION 194DA for rates-------------
                            'PAN not available of INVALID 20% applicable for Rate and charge on both
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSAct.Text = "20"
                            txtOtherRateTDSOth.Text = "20"
                            dTxRate = "20"

                            'IN COVID 19 condition---------------------------------------------
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            SetZeroTaxRateControl()

                        ' Any other section with a placeholder PAN follows the same date-based 1
                        ' or 5 rule as the valid-PAN branch.
                        Case Else

                            'PAN not available of INVALID 20% applicable for Rate and charge on both
                            txtOtherRateTDSAct.Text = "0"
                            ' The string literal is converted to a Date in the current culture's
                            ' format before comparing; earlier payments take 1, later ones 5.
                            If DateTimePicker1.Value < "01/09/2019" Then
                                'For Stubble IF code condition
                                txtOtherRateTDSAct.Text = "1"
                                txtOtherRateTDSOth.Text = "1"
                                dTxRate = "1"
                            Else
                                txtOtherRateTDSAct.Text = "5"
                                txtOtherRateTDSOth.Text = "5"
                                dTxRate = "5"
                            End If
                            'IN COVID 19 condition---------------------------------------------
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            ' Surcharge and cess are recomputed from the rate after the COVID and
                            ' non-filer steps, not from the base 1 or 5.
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    End Select
                Case Else

                    'PAN not available of INVALID 20% applicable for Rate and charge on both
                    txtOtherRateTDSAct.Text = "0"
                    If DateTimePicker1.Value < "01/09/2019" Then
                        'For Stubble IF code condition
                        txtOtherRateTDSAct.Text = "1"
                        txtOtherRateTDSOth.Text = "1"
                        dTxRate = "1"
                    Else
                        txtOtherRateTDSAct.Text = "5"
                        txtOtherRateTDSOth.Text = "5"
                        dTxRate = "5"
                    End If
                    'IN COVID 19 condition---------------------------------------------
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))

            End Select

            ' Runs after the Select, so from this cut-off it overrides every rate chosen above,
            ' for any section and PAN status, with 2, then repeats the COVID and surcharge steps.
            If DateTimePicker1.Value >= "01/10/2024" Then
                'Under section 194R deduction from 01-10-2024 will be applicable for 2%, PAN Not available case for this section is 2%
                txtOtherRateTDSAct.Text = "2"
                txtOtherRateTDSOth.Text = "2"
                dTxRate = "2"
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
            End If


            '-----------------194A-------------------------------------------------------
        End If
        '-----------------Changes effective to payment made on or after 01-04-2020 as amended in 2019 Budget-----------------
    End Sub

    ''' <summary>
    ''' CheckBox2 to CheckBox5 act as one mutually exclusive surcharge group; this handler does
    ''' nothing until IsFormShown is set, so loading the form triggers no recalculation.
    ''' </summary>
    Private Sub CheckBox4_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox4.ToggleStateChanged
        If IsFormShown = True Then
            txtOtherRateSurchargeAct.Text = 0
            ' Clearing the sibling boxes in code raises their own ToggleStateChanged handlers when
            ' their state actually changes. The surcharge flag is turned off and recomputed, then
            ' on and recomputed, so CalcSurECSHEC sees both transitions starting from the zero
            ' surcharge set above.
            If CheckBox4.Checked = True Then
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                CheckBox5.Checked = False
                chkSurchargeCheck.Checked = False
                CalcSurECSHEC(txtOtherRateTDSOth.Text)
                chkSurchargeCheck.Checked = True
                CalcSurECSHEC(txtOtherRateTDSOth.Text)
            End If
            '9878

            'Changes done on 02nd July 2015
            If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
                chkSurchargeCheck.Checked = False
                CalcSurECSHEC(txtOtherRateTDSOth.Text)
            End If

            ' Calculate runs on every toggle, ticked or cleared, once the rate fields are settled.
            Calculate()
        End If
    End Sub

    ''' <summary>
    ''' Same exclusive-group logic as CheckBox4 but without the IsFormShown guard, so it also runs
    ''' during form setup. When CheckBox4 clears this box, CheckBox4 is already ticked, so only the
    ''' surcharge reset and Calculate take effect here.
    ''' </summary>
    Private Sub CheckBox5_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox5.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0

        If CheckBox5.Checked = True Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
        '9878
        'Changes done on 02nd July 2015
        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
        Calculate()
    End Sub

    ''' <summary>
    ''' Returns the rate to charge and records the rate before the non-filer step in
    ''' ApplicableActualRate. A placeholder PAN bypasses the COVID cut; otherwise a quarter comes
    ''' off for deductees flagged by IsResident on 26Q or 27EQ inside the window, except the listed
    ''' receipt types. Example: CRate 10 gives 7.5. An omitted DateTaxDeducted is Nothing, the
    ''' minimum Date, which lies outside the window, so no cut applies.
    ''' </summary>
    Public Function GetCovid19Rates(ByVal CRate As Double, ByVal RecptType1 As String, Optional ByVal DateTaxDeducted As Date = Nothing) As Double
        Dim Covid19Rate As Double = 0
        ' Reset on each call so a deductee from an earlier call cannot leave the flag set.
        IsResident = False


        'Deductee details check
        If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
            If dttempDed.Rows.Count > 0 Then
                Dim dr() As DataRow = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")

                If dr.Count > 0 Then
                    ' On 26Q every matched deductee sets IsResident; on other forms only an
                    ' IsDeducteeResident value of N or blank does.
                    If gCurrentFormCode = "26Q" Or dr(0)("IsDeducteeResident").ToString = "N" Or dr(0)("IsDeducteeResident").ToString = "" Then
                        IsResident = True
                    End If

                End If
            End If
        End If


        'Changes done on 11th July 2015
        If Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED" Then
            ' IsPanNotAvblApplied is raised around CheckPannot_Sur_2013, so any nested call to
            ' this function made during it takes the Else branch instead of calling
            ' CheckPannot_Sur_2013 again.
            If IsPanNotAvblApplied = False Then
                IsPanNotAvblApplied = True
                Me.CheckPannot_Sur_2013()
                IsPanNotAvblApplied = False
                ' If CheckPannot_Sur_2013 left the actual rate box below the incoming rate, the
                ' box is set back to CRate; CDbl throws if the box does not hold a number.
                If CDbl(txtOtherRateTDSAct.Text) < CRate Then
                    txtOtherRateTDSAct.Text = CRate
                End If
                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return Convert.ToDouble(CRate)
            Else
                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return CRate
            End If

        End If
        ' bPanCheck is the shared field, not recomputed here, so it holds whatever was last
        ' stored. The DateTaxDeducted on ObjTransactionRevised only has to be non-null, while the
        ' window test uses the parameter.
        If CRate > 0 And (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ") And IsResident = True And Not IsDBNull(ObjTransactionRevised.DateTaxDeducted) And gCurrentFinyear >= 2020 And bPanCheck = False Then
            'Code 1 changes for covid19 for NR and resident up to March 2021----------------------------------------------------
            If DateTaxDeducted >= "14/05/2020" And DateTaxDeducted <= "31/03/2021" Then
                'Now checking section for resident
                Select Case RecptType1
                    Case "392(7)--" ''section 392(7) covered for non resident.
                        'no change in rate for non resident
                        Covid19Rate = CRate
                    Case "393(3)-1", "393(3)-3", "393(3)-1-Note 2", "393(3)-2-Note 2", "393(3)-5.D(a)", "393(3)-5.D(b)", "A", "K", "M", "N", "1088"
                        'no change in rate for these receipt types
                        Covid19Rate = CRate
                    Case "1089"
                        'Added on 12th April 2023
                        Covid19Rate = CRate
                        'Rate will not be reduced by 25% from 01-04-2023 for Non Resident
                    Case Else
                        'Rate reduced by 25% for all other sections
                        Covid19Rate = CRate - CRate * 0.25
                End Select
            Else
                'Default applicable from 1st April 2020
                Covid19Rate = CRate
            End If
        Else
            'In case of nonresident or empty deductee detailed rates will be default applicable.
            Covid19Rate = CRate
        End If
        ' ApplicableActualRate keeps the rate after the COVID step but before the non-filer
        ' adjustment.
        ApplicableActualRate = Covid19Rate
        Covid19Rate = ApplySection206AB_CCA_Rates(Covid19Rate)
        Return Covid19Rate

    End Function
    Private Sub CheckBox1_CheckedChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox1.ToggleStateChanged

    End Sub

    Private Sub chkIsGrossedUp_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkIsGrossedUp.ToggleStateChanged
        ' Keeps the transaction object in step with the checkbox on every toggle.
        ObjTransactionRevised.IsGrossedUp = chkIsGrossedUp.Checked
    End Sub
    Private Sub cmbTotalAmountDeposited_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbTotalAmountDeposited.SelectedIndexChanged
        Try
            ' Yes and No map to Y and N in any casing, and any other text maps to an empty string;
            ' any exception is swallowed and the previous value stays.
            Select Case cmbTotalAmountDeposited.Text
                Case "Yes"
                    ObjTransactionRevised.IsTotalAmountDeposited = "Y"
                Case "No"
                    ObjTransactionRevised.IsTotalAmountDeposited = "N"
                Case Else
                    ObjTransactionRevised.IsTotalAmountDeposited = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox2.ToggleStateChanged

    End Sub

    Private Sub chkLRSRemittance_CheckedChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkLRSRemittance.ToggleStateChanged


    End Sub

    ''' <summary>
    ''' The rate changes only while NonFiler206AB_CCA is ticked; otherwise CRate comes back as it
    ''' is. On 27EQ, sections 1088 and 1089 return unchanged once the financial-year and date
    ''' thresholds are met.
    ''' </summary>
    Public Function ApplySection206AB_CCA_Rates(CRate As Double) As Double
        If NonFiler206AB_CCA.Checked = True Then
            Dim NonFiler206AB_CCA_TDSRate As Double = 0
            Dim NonFiler206AB_CCA_TDSFixRateLimit As Double = 20

            'Change applied for section 2024 , Since 2024 rate will be card list card rate will not be double
            NonFiler206AB_CCA_TDSRate = CRate

            If gCurrentFormCode = "27EQ" Then
                NonFiler206AB_CCA_TDSFixRateLimit = 5
                If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Jul-2023" Then
                    Select Case cmbOtherSectionCode.Text
                        Case "1088", "1089"
                            NonFiler206AB_CCA_TDSFixRateLimit = 20
                            Return CRate
                        Case Else
                            NonFiler206AB_CCA_TDSFixRateLimit = 5
                    End Select
                End If
            Else
                NonFiler206AB_CCA_TDSFixRateLimit = 20
            End If


            '----------CCA Case----------- 

            Dim NonFiler206AB_CCA_CCITDSRate As Double = 0
            ' Both products start from the same CRate, so they are equal. The comparison below
            ' therefore always reaches the inner Else pair, and the result is the larger of twice
            ' the rate and 5. Example: 1 becomes 5 and 10 becomes 20.
            Dim nonfiler206AB_CCA_CCIBeforeDoubleRate = CRate * 2
            Dim nonfiler206AB_CCA_CCIDoubledRate As Double = NonFiler206AB_CCA_TDSRate * 2

            Dim NonFiler206AB_CCA_TDSFixCCIRateLimit As Double = 5

            ' On any form except 27EQ, a placeholder PAN with a rate not above 20 is doubled only
            ' for the listed sections and kept for others. Example: 20 on 194F gives 40, and 20 on
            ' another section stays 20. A rate of 25 exceeds the limit, falls to the doubling
            ' branch and gives 50.
            If (Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED") And NonFiler206AB_CCA_TDSRate <= NonFiler206AB_CCA_TDSFixRateLimit And gCurrentFormCode <> "27EQ" Then
                Select Case cmbOtherSectionCode.Text
                    Case "393(3)-6", "194F", "393(2)-1", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)"
                        'FOR  CASE OF CCI 5% RATE WILL BE CHARGED, IF TDS DEDUCTED ATT ACTUAL RATE
                        NonFiler206AB_CCA_CCITDSRate = NonFiler206AB_CCA_TDSRate * 2
                    Case "393(2)-4.E(b)"
                        'FOR  CASE OF NRI 15%/40% RATE WILL BE CHARGED, IF TDS DEDUCTED ATT ACTUAL RATE
                        NonFiler206AB_CCA_CCITDSRate = NonFiler206AB_CCA_TDSRate * 2
                    Case Else
                        NonFiler206AB_CCA_CCITDSRate = NonFiler206AB_CCA_TDSRate
                End Select
            Else
                If nonfiler206AB_CCA_CCIBeforeDoubleRate > nonfiler206AB_CCA_CCIDoubledRate Then
                    If nonfiler206AB_CCA_CCIBeforeDoubleRate > NonFiler206AB_CCA_TDSFixCCIRateLimit Then
                        NonFiler206AB_CCA_CCITDSRate = nonfiler206AB_CCA_CCIBeforeDoubleRate
                    Else
                        NonFiler206AB_CCA_CCITDSRate = NonFiler206AB_CCA_TDSFixCCIRateLimit
                    End If

                Else
                    If nonfiler206AB_CCA_CCIDoubledRate > NonFiler206AB_CCA_TDSFixCCIRateLimit Then
                        NonFiler206AB_CCA_CCITDSRate = nonfiler206AB_CCA_CCIDoubledRate
                    Else
                        NonFiler206AB_CCA_CCITDSRate = NonFiler206AB_CCA_TDSFixCCIRateLimit ' 10% should not be consider as per the requirement changed to 5 %
                    End If
                End If
            End If
            ' 27EQ is capped: when twice the rate exceeds 10, the answer is 10. Example: rate 6
            ' gives 12, then 10; rate 5 gives exactly 10; rate 1 gives the floor of 5.
            If gCurrentFormCode = "27EQ" And nonfiler206AB_CCA_CCIBeforeDoubleRate > 10 Then
                Return 10 'changed 05/07/2023
            Else
                Return NonFiler206AB_CCA_CCITDSRate
            End If

        End If
        ' Reached only when the non-filer box is not ticked.
        Return CRate

    End Function
    ''' <summary>
    ''' Despite its name, it handles hovering over cmbOtherSectionCode26. From financial year 2026
    ''' the 2026 combo is brought in front of the older one, and the tooltip shows the wrapped
    ''' lblTCSDropCap text at btnInfo for 4000 ms; any error is ignored.
    ''' </summary>
    Private Sub cmbOtherSectionCode_MouseHover(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.MouseHover
        cmbOtherSectionCode.SendToBack()
        If gCurrentFinyear >= 2026 Then
            cmbOtherSectionCode26.BringToFront()
        End If

        Try
            tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub txtUniqueIdForm121_TextChanged(sender As Object, e As EventArgs) Handles txtUniqueIdForm121.TextChanged
        ObjTransactionRevised.UniqueIdForm121 = txtUniqueIdForm121.Text
    End Sub

    ''' <summary>
    ''' Copies the hovered control's text into its tooltip; sender is read late-bound, and any
    ''' failure is ignored.
    ''' </summary>
    Private Sub CmbtxtNatureRemittance_MouseHover(sender As Object, e As EventArgs) Handles CmbtxtNatureRemittance.MouseHover
        Try
            tooltipNR.RemoveAll()
            tooltipNR.SetToolTip(CmbtxtNatureRemittance, sender.Text)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Word-wraps text longer than 80 characters; shorter text is returned unchanged. A line breaks
    ''' only after passing 80, so the word that crosses the limit stays on it and every line keeps a
    ''' trailing space. Example: ten-letter words add 11 each, so the eighth word takes a line to 88
    ''' and triggers the break.
    ''' </summary>
    Public Function SetWidth(strtext As String) As String


        Dim result As String = ""
        Dim line As String = ""


        If strtext.Length > 80 Then
            ' Splits on single spaces, so consecutive spaces give empty words that still add one
            ' space each.
            Dim words As String() = strtext.Split(" ")

            For Each wrd As String In words


                line += wrd + " "
                If line.Length > 80 Then


                    result += line + Environment.NewLine
                    line = ""
                End If
            Next
            ' Whatever remains after the last break is appended without a newline.
            result += line


        Else
            result = strtext
        End If
        strtext = result
        Return strtext

    End Function

    ''' <summary>
    ''' Builds a modal popup listing every NewSections2025 row for the given form, with a leading
    ''' checkbox column as the only editable one. Selection is handled by the handlers wired below.
    ''' The dialog sits directly under cmbOtherSectionCode26.
    ''' </summary>
    Private Sub ShowDropdownTable(selectedSection As String, Optional form As String = "")
        cmbOtherSectionCode.CloseDropDown()
        cmbOtherSectionCode26.CloseDropDown()
        ' Processes pending window messages so the closed dropdowns are handled before the modal
        ' dialog appears.
        Application.DoEvents()
        Dim dt As New DataTable
        Dim DSParam As New DataSet
        ' Apostrophes in form are doubled so the value stays inside the SQL string literal.
        dt = DataAccessLayer.ClsDLDataManager.getTable("SELECT Sec2025 as '2025', [Sl No], Sec1961 as '1961', SecCode, Nature FROM NewSections2025 WHERE Form='" & Replace(form, "'", "''") & "' ORDER BY Sec2025, [Sl No]", True)

        Dim ucRadgrid As RadGridView
        ucRadgrid = New Telerik.WinControls.UI.RadGridView()
        ucRadgrid.DataSource = dt
        ucRadgrid.ReadOnly = False
        ucRadgrid.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        ucRadgrid.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        ucRadgrid.AllowAddNewRow = False

        ' Height scales with row count per form; other form codes keep the grid's default height.
        ' Example: 26Q with 30 rows gives 570, and with 40 rows gives 760.
        If gCurrentFormCode = "26Q" Then
            ucRadgrid.Height = dt.Rows.Count * 19
        ElseIf gCurrentFormCode = "27Q" Then
            ucRadgrid.Height = dt.Rows.Count * 24
        ElseIf gCurrentFormCode = "24Q" Then
            ucRadgrid.Height = dt.Rows.Count * 2
        ElseIf gCurrentFormCode = "27EQ" Then
            ucRadgrid.Height = dt.Rows.Count * 12
        End If

        ' Anything over 600 is cut to 500, so 760 becomes 500 while 570 is kept.
        If ucRadgrid.Height > 600 Then ucRadgrid.Height = 500
        ucRadgrid.ShowGroupPanel = False
        ucRadgrid.Width = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 1.8
        Dim gk = Me

        Dim chkSelectColumn As New GridViewCheckBoxColumn()
        chkSelectColumn.HeaderText = ""
        chkSelectColumn.Width = 10
        ' Inserted at index 0, which is why the read-only loop starts at 1 and leaves only the
        ' checkbox column editable.
        ucRadgrid.Columns.Insert(0, chkSelectColumn)

        ucRadgrid.BestFitColumns()
        ucRadgrid.EnableSorting = False
        ucRadgrid.AllowAddNewRow = False

        For i As Integer = 1 To ucRadgrid.Columns.Count - 1
            ucRadgrid.Columns(i).ReadOnly = True
        Next

        Dim dlg As New Form()
        dlg.Name = "popup"
        dlg.Text = "Select New Section"
        dlg.TopMost = False
        dlg.FormBorderStyle = FormBorderStyle.SizableToolWindow

        dlg.StartPosition = FormStartPosition.Manual
        dlg.Location = cmbOtherSectionCode26.PointToScreen(New Point(0, cmbOtherSectionCode26.Height))
        ' The dialog takes the grid's computed size before the grid is docked to fill it.
        dlg.Size = ucRadgrid.Size

        ' Very short lists, such as 24Q with 9 rows giving 18, get a height of 150 instead.
        If dlg.Height < 20 Then
            dlg.Height = 150
        End If

        If dlg.Height > 600 Then dlg.Height = 500

        dlg.Controls.Add(ucRadgrid)
        ucRadgrid.Dock = DockStyle.Fill
        ucRadgrid.MultiSelect = False
        ucRadgrid.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        AddHandler ucRadgrid.DataBindingComplete, New GridViewBindingCompleteEventHandler(AddressOf onDataBindingComplete)
        AddHandler ucRadgrid.CellValueChanged, New GridViewCellEventHandler(AddressOf RadgridLevelA_CellValueChanged)
        AddHandler ucRadgrid.KeyDown, New KeyEventHandler(AddressOf dialogtelerikGridview_KeyDown)
        AddHandler ucRadgrid.CellClick, New GridViewCellEventHandler(AddressOf abc)

        ' MouseDown disables cmbOtherSectionCode26 before opening this dialog; enabling it again
        ' on closing restores it however the dialog is dismissed.
        AddHandler dlg.FormClosing, Sub(s As Object, e As FormClosingEventArgs)
                                        cmbOtherSectionCode26.Enabled = True
                                    End Sub

        ' ShowDialog blocks until the popup closes; the form is then disposed along with the grid
        ' it contains.
        dlg.ShowDialog()
        dlg.Dispose()


    End Sub

    ''' <summary>
    ''' Enables the 2026 combo again and closes its dropdown so the built-in list does not stay
    ''' open.
    ''' </summary>
    Private Sub cmbOtherSectionCode_Click(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.Click
        btnInfo.Visible = True
        cmbOtherSectionCode26.Enabled = True
        cmbOtherSectionCode26.CloseDropDown()
    End Sub
    ''' <summary>
    ''' Replaces the combo's own dropdown with the popup grid. The older combo's code is mapped
    ''' through GetActualSection1961 and then GetActualSection2025. btnInfo.Tag and lblTCSDropCap
    ''' receive the nature text for SecCode2026, which the hover tooltip later shows, and the combo
    ''' stays disabled until the popup closes.
    ''' </summary>
    Private Sub cmbOtherSectionCode_MouseDown(sender As Object, e As MouseEventArgs) Handles cmbOtherSectionCode26.MouseDown
        btnInfo.Visible = True
        Dim CalcSecCode As String = cmbOtherSectionCode.Text
        cmbOtherSectionCode.CloseDropDown()
        cmbOtherSectionCode26.CloseDropDown()
        cmbOtherSectionCode26.Enabled = False
        btnInfo.Tag = Me.GetNewYearSectionCodesNature(SecCode2026)
        CalcSecCode = GetActualSection2025(GetActualSection1961(CalcSecCode))
        lblTCSDropCap.Text = btnInfo.Tag
        ShowDropdownTable(CalcSecCode, gCurrentFormCode)
    End Sub

    ''' <summary>
    ''' Maps a section code to the Sec2025-[Sl No] text for the current form. Empty input exits with
    ''' Nothing, the String default, while years before 2026 return an empty string, so callers may
    ''' see either.
    ''' </summary>
    Public Function GetNewYearSectionCodesFrom1991Codes(strCode As String) As String
        If strCode = "" Then Exit Function


        Dim strSectionCode As String = ""
        If gCurrentFinyear < 2026 Then
            Return strSectionCode
        End If

        'Finally get the actual section code

        strCode = GetActualSection2025(GetActualSection1961(strCode))
        '###### Changes as done in 2026 not to populate SelectedText ####### 5789
        If CmbSelectedText.Trim = "" Then
            ' With no selected text, the lookup uses only the code and the form. Otherwise the
            ' combined Sec2025-[Sl No] text must also match, which narrows the result to the
            ' user's pick.
            strSectionCode = ClsDLDataManager.GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")
        Else
            strSectionCode = ClsDLDataManager.GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Sec2025 + '-' + [Sl No]='" & Replace(CmbSelectedText, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")
        End If

        Return strSectionCode
    End Function
#End Region
End Class
