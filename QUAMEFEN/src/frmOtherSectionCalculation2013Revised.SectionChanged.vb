' Handles a change of the selected section code on the revised other-section calculation form, and
' reads the deductee's resident flag. The handler first mirrors the choice into the newer-year
' combo and resets panels. It then rejects codes that do not apply to the current form, financial
' year or payment date by moving the selection back to the first entry. Next it sets the section
' code on ObjTransactionRevised, clears the entry controls and shows or hides the 206AB, 206C and
' new-regime options. Last, it zeroes rates for some sections and thresholds. Option Compare Text
' makes every string equality test below ignore case.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        ' While the combo's display binding is not yet set, its text is the row object's type
        ' name, so the handler stops before any control is touched.
        If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then
            Exit Sub
        Else

        End If
        ' From financial year 2026, except for form 27EQ, the second combo takes the same index
        ' and shows the code mapped from the old code. It is brought to the front so it covers the
        ' original.
        If gCurrentFinyear >= 2026 And Not gCurrentFormCode = "27EQ" Then
            cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(cmbOtherSectionCode.Text)
            cmbOtherSectionCode26.BringToFront()
        End If
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        CheckBox2.Location = New Point(7, 18)
        CheckBox3.Location = New Point(264, 18)
        ' Lets the hidden and moved check boxes repaint before the slower work below.
        Application.DoEvents()

        TextChangeFormWise()
        TxtPaymentAmtA.Enabled = True
        TxtPaymentAmtB.Enabled = True
        ' For 194NF only one payment amount box can be edited. Box B is used when
        ' chkBox194N3Preceeding is unchecked, box A when it is checked.
        If cmbOtherSectionCode.Text = "194NF" Then
            If chkBox194N3Preceeding.Checked = False Then
                TxtPaymentAmtA.Enabled = False
                TxtPaymentAmtB.Enabled = True
            Else
                TxtPaymentAmtB.Enabled = False
                TxtPaymentAmtA.Enabled = True
            End If
        End If
        ' Errors while building the heading are swallowed, so a missing value leaves Label3 as it
        ' was.
        Try
            Label3.Text = GetTooltipSectionHeading(SEC.getTextFormValue(Me.cmbOtherSectionCode.SelectedValue), False)
        Catch ex As Exception

        End Try

        ' Each form code has its own table of sections that are not yet allowed for the financial
        ' year or payment date; such a selection is moved back to the first entry. Each If
        ' re-reads Text, so after a reset the later checks see the new selection. The Select
        ' blocks run one after another, so one year can fall into several of them.
        Select Case formcode.Trim.ToUpper
            Case "26Q".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2020
                        ' For years before 2020, 194NF and the 194LBA(a/b/c) codes are reset only
                        ' when the payment date is earlier than the literal date, which is
                        ' converted implicitly for the comparison.
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194NF".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(a)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(b)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(c)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
                Select Case gCurrentFinyear
                    Case Is < 2017
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194IB".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194IC".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
                Select Case gCurrentFinyear
                    Case Is < 2015
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBB".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "192A".ToUpper Then
                            ' Unlike the other rejected codes, 192A before 2015 moves to the next
                            ' entry rather than back to the first.
                            cmbOtherSectionCode.SelectedIndex += 1
                        End If
                End Select
                Select Case gCurrentFinyear
                    Case Is < 2014
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194DA".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(1)".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
                Select Case gCurrentFinyear
                    ' For 194DA in year 2013, the earlier block has already reset it because 2013
                    ' is below 2014. In year 2014 it reaches this block and is reset only when the
                    ' payment date is before 01-Oct-2014.
                    Case Is >= 2012
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then

                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194DA".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(1)".ToUpper And DateTimePicker1.Value < "01/10/2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                    ' Years before 2012 also reject 194LAA outright.
                    Case Else
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194DA".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(1)".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select


                ' These date cut-offs apply in every financial year, after the year-based checks.
                If (cmbOtherSectionCode.Text.Trim.ToUpper = "194M".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "194N".ToUpper) And DateTimePicker1.Value < "01/09/2019" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NC".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NFT".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
            Case "27Q".ToUpper
                ' For 27Q, before 2020 these codes are rejected whatever the payment date, unlike
                ' the date-gated 26Q rule.
                Select Case gCurrentFinyear
                    Case Is < 2020
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194NF".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(a)".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(b)".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(c)".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
                Select Case gCurrentFinyear
                    Case Is < 2015
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBB".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
                Select Case gCurrentFinyear
                    Case Is < 2014
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(2)".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
                ' Only year 2012 rejects 194LD, and only years below 2011 reject 194LC and 194LB;
                ' all other years keep them.
                Select Case gCurrentFinyear
                    Case Is = 2012
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then

                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LD".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                    Case Is < 2011
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LB".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                    Case Else

                End Select
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194N".ToUpper And DateTimePicker1.Value < "01/09/2019" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NC".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NFT".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
            Case "27EQ".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2017

                    Case Is >= 2017
                        ' From 2017, codes K, M and N are reset for 27EQ and the extra option
                        ' button is hidden.
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "K".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "M".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "N".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                            btnOtherSelOption.Visible = False
                        End If

                    Case Else

                End Select

        End Select

        ' Runs before the index check, so the remarks list is refilled even when the handler exits
        ' below.
        FillRemarksCombo()
        Try

            ' With no selection, or with fewer than two entries, Exit Sub leaves the whole
            ' handler. The option flag, certificate, challan and rate steps after this Try are
            ' then skipped.
            If cmbOtherSectionCode.SelectedIndex = -1 Then
                Exit Sub
            End If
            pnl193OptionSelect.Visible = False
            grpOtherRateTaxDeduction.Enabled = True
            SetSHecEcessFlag()

            RadCommandBar1.Enabled = True
            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")
            If cmbOtherSectionCode.Items.Count < 2 Then
                Exit Sub
            End If
            ' SectionCode is updated only when the selected value is a real code, not the row
            ' object's type name.
            If cmbOtherSectionCode.SelectedValue.ToString = "System.Data.DataRowView" Then
            Else
                ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
            End If
            ' The flag is cleared while the controls are blanked. Its final value is set after the
            ' Try from whether btnOtherSelOption ended up visible.
            SelectOptionFlag = False
            BlankControl()
            SetHideBtnOtherSelectOption()
            Clslogger.LogInfo("Section Selected =" & cmbOtherSectionCode.Text)
            ' For 92A, 92B and 92C the two cess rate boxes are disabled.
            If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Or cmbOtherSectionCode.Text = "92C" Then
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
            End If
            ' From 2021 the 206AB non-filer box is unchecked on every section change. It is then
            ' repositioned and shown or hidden by form, payment date and section.
            If gCurrentFinyear >= 2021 Then
                NonFiler206AB_CCA.Checked = False
                If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                    ' For 27EQ payments from 01 July 2021, section R shows and ticks both 206C
                    ' boxes, and every other code hides and clears them. The non-filer box is made
                    ' visible only up to year 2024.
                    If gCurrentFinyear >= 2021 And gCurrentFormCode = "27EQ" And DateTimePicker1.Value.Date >= "01/July/2021" Then
                        NonFiler206AB_CCA.Left = 563
                        TaxCollectible206C.Left = Lbl3.Left
                        TaxDeductible206C.Left = 810
                        If gCurrentFinyear <= 2024 Then
                            NonFiler206AB_CCA.Visible = True
                        End If
                        If cmbOtherSectionCode.Text = "R" And cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then

                            TaxCollectible206C.Visible = True
                            TaxDeductible206C.Visible = True
                            TaxCollectible206C.Checked = True
                            TaxDeductible206C.Checked = True
                        Else
                            TaxCollectible206C.Visible = False
                            TaxDeductible206C.Visible = False
                            TaxCollectible206C.Checked = False
                            TaxDeductible206C.Checked = False
                        End If


                    Else
                        If gCurrentFinyear >= 2021 Then
                            NonFiler206AB_CCA.Left = Lbl3.Left
                            If gCurrentFinyear >= 2021 And DateTimePicker1.Value.Date >= "01/July/2021" Then
                                ' The listed sections never show the non-filer box. From 2022,
                                ' 194IA and 194M are hidden as well. Any other code shows it up to
                                ' year 2024.
                                If cmbOtherSectionCode.Text <> "192A" And cmbOtherSectionCode.Text <> "194B" And cmbOtherSectionCode.Text <> "194BA" And cmbOtherSectionCode.Text <> "194BB" And cmbOtherSectionCode.Text <> "194BAP" And cmbOtherSectionCode.Text <> "194BP" And cmbOtherSectionCode.Text <> "194LBC" And cmbOtherSectionCode.Text <> "194N" And cmbOtherSectionCode.Text <> "194NC" And cmbOtherSectionCode.Text <> "194NF" And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "194S" And cmbOtherSectionCode.Text <> "194SP" And cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then
                                    If (cmbOtherSectionCode.Text = "194IA" Or cmbOtherSectionCode.Text = "194M") And gCurrentFinyear >= 2022 Then
                                        NonFiler206AB_CCA.Visible = False
                                    Else
                                        If gCurrentFinyear <= 2024 Then
                                            NonFiler206AB_CCA.Visible = True
                                        End If
                                    End If

                                Else

                                    NonFiler206AB_CCA.Visible = False
                                End If
                            Else
                                NonFiler206AB_CCA.Visible = False
                            End If

                            ' Outside the 27EQ case the 206C boxes are always hidden and cleared.
                            TaxCollectible206C.Visible = False
                            TaxDeductible206C.Visible = False
                            TaxCollectible206C.Checked = False
                            TaxDeductible206C.Checked = False
                        End If
                    End If
                End If
            End If
            Dim wFlg As Short = 0
            Try
                ' Reads the RecState of the selected deductee, doubling single quotes in the id.
                ' If the lookup fails, wFlg stays 0.
                wFlg = ClsDLDataManager.GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
            Catch ex As Exception

            End Try
            IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
            ' For 27Q and 27EQ from 2023, an unchecked CheckBox1 forces wFlg to 2. The new-regime
            ' option is then shown for the listed recipient types. For example, RecptType1 "HUF"
            ' with CheckBox1 unchecked makes it visible whatever RecState held.
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
                IsNewRegime27Q.Left = 310
                If CheckBox1.Checked = False Then
                    wFlg = 2
                End If

                Select Case RecptType1
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"

                        If wFlg = 2 Then IsNewRegime27Q.Visible = True
                    Case Else
                End Select

                Application.DoEvents()
            End If
            CheckPannot_Sur_2013()
        Catch ex As Exception
            ' An error shows the standard message and is logged. The steps after the Try still
            ' run.
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        If btnOtherSelOption.Visible = True Then
            SelectOptionFlag = True
        Else
            SelectOptionFlag = False
        End If
        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")

        GetCertificateNumber()

        ShowHide26Q27QSectionMsg194I194A194NRevised(cmbOtherSectionCode.Text.Trim.ToUpper)
        UpdateChallanDetailsWithRemarks()

        ' The four listed codes get zero TDS in all three boxes, and the other-rate and present
        ' TDS boxes are locked. Every other code unlocks them but keeps their values.
        Select Case cmbOtherSectionCode.Text.Trim
            Case "194BP", "194BAP", "194RP", "194SP"
                txtOtherRateTDSAct.Text = 0
                txtOtherRateTDSOth.Text = 0
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False
            Case Else
                txtOtherRateTDSOth.Enabled = True
                TxtTDSPres.Enabled = True
        End Select


        ' For 26Q from 2025, when threshLimit is unchecked, the shared rate variables and all rate
        ' and present-value boxes are set to zero after the earlier steps have filled them.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 Then
            If threshLimit.Checked = False Then
                dTxRate = 0
                dSurRate = 0
                dECessRate = 0
                dShecRate = 0
                txtOtherRateTDSAct.Text = 0
                txtOtherRateTDSOth.Text = 0
                TxtTDSPres.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                TxtTDSPres.Text = 0
                TxtSurPres.Text = 0
                TxtECessPres.Text = 0
                TxtSHECPres.Text = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns 2 when the current deductee is marked resident ("Y") in DeducteeMaster for the
    ''' current organisation, or for any deductee when the form is 27Q. It returns 0 otherwise. With
    ''' an empty deductee id no query runs and the result is 0, even on 27Q. Quotes in both the
    ''' organisation id and the deductee id are doubled before they go into the SQL text.
    ''' </summary>
    Public Function getDeducteeType() As Int16

        Dim gDeducteeIsResident As Int16 = 0
        Dim oTbl As New DataTable
        If ObjTransactionRevised.Deducteeid <> "" Then

            Dim DeducteeTypes As String
            DeducteeTypes = IIf(formcode = "24Q", "0,2", "0,1")
            Dim sSQL As String = "SELECT IsDeducteeResident FROM DeducteeMaster WHERE OrgID='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' AND DeducteeID='" & Replace(ObjTransactionRevised.Deducteeid, "'", "''") & "'"
            oTbl = ClsDLDataManager.getTable(sSQL, True, False)
            If oTbl.Rows(0).Item("IsDeducteeResident").ToString = "Y" Then
                gDeducteeIsResident = 2
            End If
            ' The 27Q override runs after the lookup, so the stored resident flag makes no
            ' difference for that form.
            If gCurrentFormCode = "27Q" Then
                gDeducteeIsResident = 2
            End If
            oTbl.Dispose()
        End If
        Return gDeducteeIsResident
    End Function


End Class
