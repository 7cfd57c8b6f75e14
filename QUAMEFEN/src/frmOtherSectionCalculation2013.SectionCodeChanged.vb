' Responds to a new selection in the section-code combo box. It sets which payment-amount box can
' be edited, rebuilds the section heading, tooltip and caption label, and then applies form-code
' and financial-year rules. Those rules put the selection back to index 0 when the section does
' not apply to the year or to the date in DateTimePicker1. After that it refreshes remarks and
' copies the selected value into ObjTransaction.SectionCode. It then clears the entry controls,
' lays out the 206AB, 206C and new-regime checkboxes, and reruns the surcharge and payment-amount
' calculations. Option Compare Text makes every plain = string comparison in this file
' case-insensitive.
Option Compare Text
Imports System.Windows.Forms.ToolTip
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer.ClsDLDataManager
Imports Microsoft.VisualBasic
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.LinkLabel
Imports System.Media
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on every index change, including ones made by code, so the resets to index 0 below lead
    ''' to a later pass for the first item.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged

        ' Both extra checkboxes are hidden on each change, and nothing in this handler shows them
        ' again.
        CheckBox4.Visible = False : CheckBox5.Visible = False


        TextChangeFormWise()
        TxtPaymentAmtA.Enabled = True
        TxtPaymentAmtB.Enabled = True
        ' For 194NF the preceding-year checkbox picks the editable amount: unchecked leaves only
        ' TxtPaymentAmtB open, checked leaves only TxtPaymentAmtA open; for any other section both
        ' stay enabled.
        If cmbOtherSectionCode.Text = "194NF" Then
            If chkBox194N3Preceeding.Checked = False Then
                TxtPaymentAmtA.Enabled = False
                TxtPaymentAmtB.Enabled = True
            Else
                TxtPaymentAmtB.Enabled = False
                TxtPaymentAmtA.Enabled = True
            End If
        End If

        Try
            ' The heading lookup goes through SEC.getTextFormValue, and the result is used both
            ' for the window caption (after RegCap) and for the caption label.
            FrmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)

            lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)


            btnInfo.Tag = lblTCSDropCap.Text
            ' Old tooltip registrations are cleared first so the info button holds only the
            ' current section's text.
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Section " + cmbOtherSectionCode.Text
            tl.SetToolTip(btnInfo, lblTCSDropCap.Text)
            ' The balloon pops up for 4000 ms only when StopshowingTooltip is True; otherwise the
            ' text shows only on hover.
            If StopshowingTooltip = True Then
                tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
            End If

            lblTCSDropCap.Top = cmbOtherSectionCode.Top
            If gCurrentFormCode = "27EQ" Then
                If gCurrentFinyear >= 2023 Then
                    ' Keeps the text before the last hyphen, so "A - B - C" becomes "A - B". If
                    ' there is no hyphen, LastIndexOf returns -1 and Substring throws, and the
                    ' empty Catch then skips the label placement that follows.
                    lblTCSDropCap.Text = lblTCSDropCap.Text.Substring(0, lblTCSDropCap.Text.LastIndexOf("-")).Trim
                End If
                lblTCSDropCap.Left = btnInfo.Left + 20
                lblTCSDropCap.Visible = True
                lblTCSDropCap.BringToFront()
            Else
                lblTCSDropCap.Visible = False
            End If
        Catch ex As Exception
        End Try
        ' This Select tests formcode, while the other blocks test gCurrentFormCode. Each rule
        ' below moves the selection to the first item when the chosen section is not allowed.
        Select Case formcode.Trim.ToUpper()
            Case "26Q".ToUpper
                If gCurrentFinyear < 2020 Then
                    ' The string literal is turned into a Date using the current culture, so a
                    ' day-first setting reads "01/04/2020" as 1 April 2020.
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
                End If
                ' Before financial year 2017, 194IB and 194IC are not offered.
                If gCurrentFinyear < 2017 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194IB".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194IC".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                End If
                If gCurrentFinyear < 2015 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBB".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "192A".ToUpper Then
                        ' Unlike the other rules, 192A moves the selection to the next item rather
                        ' than back to the first.
                        cmbOtherSectionCode.SelectedIndex += 1
                    End If
                End If
                ' Before 2014, 194DA and 194LBA(1) are always reset; from 2014 they are reset only
                ' when the date is before 1 Oct 2014.
                If gCurrentFinyear < 2014 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194DA".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(1)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                ElseIf gCurrentFinyear >= 2012 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194DA".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(1)".ToUpper And DateTimePicker1.Value < "01/10/2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                Else
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194DA".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(1)".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                End If

                ' 194M and 194N need a date on or after 1 Sep 2019 when read day-first.
                If (cmbOtherSectionCode.Text.Trim.ToUpper = "194M".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "194N".ToUpper) And DateTimePicker1.Value < "01/09/2019" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                ' 194NC and 194NFT, below, need a date on or after 1 April 2023.
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NC".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NFT".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
            Case ("27Q").ToUpper
                ' 27Q rules: 194LBB needs 2015 or later, and 194LBA(2) needs 2014 or later.
                If gCurrentFinyear < 2015 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBB".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                End If
                If gCurrentFinyear < 2014 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(2)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                End If
                ' In 2012 only 194LD is reset; before 2011, 194LC and 194LB are reset.
                If gCurrentFinyear = 2012 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LD".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                ElseIf gCurrentFinyear < 2011 Then
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LB".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                Else
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194N".ToUpper And DateTimePicker1.Value < "01/09/2019" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NC".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194NFT".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If
            Case ("27EQ").ToUpper
                If CheckBox1.Checked = True Then

                End If
                If gCurrentFinyear >= 2017 Then
                    ' From 2017, sections K, M and N are reset and the option button is hidden.
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "K".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "M".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "N".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                        btnOtherSelOption.Visible = False
                    End If
                Else
                End If
            Case Else
        End Select
        ' Remarks are refilled even when the selection was just reset.
        FillRemarksCombo()
        Try
            ' Exit Sub here also skips the flag, certificate, message and rate steps at the end of
            ' the method.
            If cmbOtherSectionCode.SelectedIndex = -1 Then Exit Sub
            pnl193OptionSelect.Visible = False
            grpOtherRateTaxDeduction.Enabled = True
            Call SetSHecEcessFlag()
            RadCommandBar1.Enabled = True
            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")
            ' With fewer than two items there is nothing to choose, so no transaction state is
            ' changed.
            If cmbOtherSectionCode.Items.Count < 2 Then Exit Sub
            Try
                ' When SelectedValue is a whole DataRowView rather than a bound member value,
                ' SectionCode keeps its earlier value. The Catch repeats the assignment, so an
                ' error there goes to the outer handler.
                If (cmbOtherSectionCode.SelectedValue).ToString <> "System.Data.DataRowView" Then
                    ObjTransaction.SectionCode = (cmbOtherSectionCode.SelectedValue).ToString
                End If
            Catch ex As Exception
                ObjTransaction.SectionCode = (cmbOtherSectionCode.SelectedValue).ToString
            End Try
            ' The option flag, the blanked controls and the hidden option button are reset before
            ' any recalculation; the flag is set again from the button's visibility after the Try.
            SelectOptionFlag = False
            BlankControl()
            SetHideBtnOtherSelectOption("")
            Clslogger.LogInfo("Section Selected =" & cmbOtherSectionCode.Text)

            ' For 92A, 92B, 92C and 94P the education-cess and higher-education-cess boxes are
            ' disabled.
            If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Or cmbOtherSectionCode.Text = "92C" Or cmbOtherSectionCode.Text = "94P" Then
                txtOtherRateECOth.Enabled = False : txtOtherRateSHECOth.Enabled = False
            End If

            ' From 2021 the 206AB non-filer checkbox is unticked and moved into line with Lbl3 on
            ' every selection.
            If gCurrentFinyear >= 2021 Then
                NonFiler206AB_CCA.Checked = False
                NonFiler206AB_CCA.Left = Lbl3.Left
                If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                    ' "01/July/2021" parses to 1 July 2021 whatever the day/month order. Only 27EQ
                    ' dated on or after that day reaches this branch.
                    If gCurrentFinyear >= 2021 And gCurrentFormCode = "27EQ" And DateTimePicker1.Value.Date >= "01/July/2021" Then

                        If gCurrentFormCode = "27EQ" Then
                            NonFiler206AB_CCA.Top = 1
                        Else
                            NonFiler206AB_CCA.Top = 11
                        End If

                        If gCurrentFormCode = "27EQ" Then
                            TaxCollectible206C.Top = 18 : TaxDeductible206C.Top = 18
                        Else
                            TaxCollectible206C.Top = lblMsg26Q194I194A.Top + 12 : TaxDeductible206C.Top = lblMsg26Q194I194A.Top + 12
                        End If


                        NonFiler206AB_CCA.Left = Lbl3.Left
                        TaxCollectible206C.Left = Lbl3.Left
                        TaxDeductible206C.Left = TaxCollectible206C.Left + 310
                        ' The non-filer checkbox is shown only up to financial year 2024.
                        If gCurrentFinyear <= 2024 Then NonFiler206AB_CCA.Visible = True
                        ' Only section R shows both 206C boxes and ticks them; any other section
                        ' hides and unticks them.
                        If cmbOtherSectionCode.Text = "R" And cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then
                            TaxCollectible206C.Visible = True : TaxDeductible206C.Visible = True
                            TaxCollectible206C.Checked = True : TaxDeductible206C.Checked = True
                        Else
                            TaxCollectible206C.Visible = False : TaxDeductible206C.Visible = False
                            TaxCollectible206C.Checked = False : TaxDeductible206C.Checked = False
                        End If
                    ElseIf gCurrentFinyear >= 2021 Then
                        If gCurrentFormCode = "27EQ" Then
                            NonFiler206AB_CCA.Top = 1
                        Else
                            NonFiler206AB_CCA.Top = 11
                        End If

                        NonFiler206AB_CCA.Left = Lbl3.Left
                        If gCurrentFinyear >= 2021 And DateTimePicker1.Value.Date >= "01/July/2021" Then

                            ' Sections in this list hide the non-filer checkbox. 194IA and 194M
                            ' also hide it from 2022; the rest show it up to 2024.
                            If cmbOtherSectionCode.Text <> "192A" And cmbOtherSectionCode.Text <> "194B" And cmbOtherSectionCode.Text <> "194BA" And cmbOtherSectionCode.Text <> "194BAP" And cmbOtherSectionCode.Text <> "194BB" And cmbOtherSectionCode.Text <> "194BP" And cmbOtherSectionCode.Text <> "194BAP" And cmbOtherSectionCode.Text <> "194LBC" And cmbOtherSectionCode.Text <> "194N" And cmbOtherSectionCode.Text <> "194NC" And cmbOtherSectionCode.Text <> "194NF" And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "194S" And cmbOtherSectionCode.Text <> "194SP" And cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then
                                If (cmbOtherSectionCode.Text = "194IA" Or cmbOtherSectionCode.Text = "194M") And gCurrentFinyear >= 2022 Then
                                    NonFiler206AB_CCA.Visible = False
                                ElseIf gCurrentFinyear <= 2024 Then
                                    NonFiler206AB_CCA.Visible = True
                                End If
                            Else
                                NonFiler206AB_CCA.Visible = False
                            End If

                        Else
                            ' Dates before 1 July 2021 always hide the non-filer checkbox.
                            NonFiler206AB_CCA.Visible = False

                        End If

                        TaxCollectible206C.Visible = False : TaxDeductible206C.Visible = False
                        TaxCollectible206C.Checked = False : TaxDeductible206C.Checked = False

                    End If
                End If
            End If

            Dim Isnewregime As Short = 0
            Try
                ' Reads RecState for the selected deductee. Single quotes in the id are doubled,
                ' so ab'c is sent as ab''c. Any failure leaves the value at 0.
                Isnewregime = GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(CStr("" & CboDeducteeCode.SelectedValue), "'", "''") & "'")
            Catch ex As Exception
            End Try

            IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
            ' For 27Q and 27EQ from 2023, the new-regime checkbox is shown only for the listed
            ' recipient types with RecState 2. Nothing here hides it again.
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
                IsNewRegime27Q.Left = 310
                Select Case RecptType1
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                        If Isnewregime = 2 Then
                            IsNewRegime27Q.Visible = True
                        End If
                End Select
                ' Lets pending window messages run so the moved checkbox is repainted before the
                ' recalculation.
                Application.DoEvents()
            End If

            CheckPannot_Sur_2013()

            ' The payment-amount handler is called directly with this event's arguments so that
            ' the amounts are worked out again for the new section.
            TxtPaymentAmt_TextChanged(sender, e)
        Catch ex As Exception
            ' Any failure in the steps above is reported and logged, and execution then continues
            ' with the steps after this block.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        If btnOtherSelOption.Visible = True Then
            SelectOptionFlag = True
        Else
            SelectOptionFlag = False
        End If

        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")

        GetCertificateNumber()

        ' The trimmed, upper-cased section code decides whether the 194I/194A message for 26Q is
        ' shown.
        ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Text.Trim.ToUpper)

        Select Case cmbOtherSectionCode.Text.Trim
            ' For these sections the deduction rates are forced to 0 and two of the rate boxes are
            ' locked; all other sections unlock them.
            Case "194BP", "194RP", "194SP", "194BAP"
                txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = 0 : TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False : TxtTDSPres.Enabled = False
            Case Else
                txtOtherRateTDSOth.Enabled = True : TxtTDSPres.Enabled = True
        End Select

        ' Keeps the date picker above labels moved or brought to the front earlier in this
        ' handler.
        DateTimePicker1.BringToFront()
    End Sub
End Class
