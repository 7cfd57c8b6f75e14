' Handles a change of the selected section code on the revised other-section form. It first
' mirrors the choice into the 2026 combo and the heading labels. It then resets any code not
' allowed for the current form code, financial year and transaction date back to the first item,
' and re-lays out the optional checkboxes. Finally it records the section on ObjTransactionRevised
' and re-runs the amount recalculation. Option Compare Text makes every = and Select Case string
' comparison here case-insensitive. Each date comparison converts its string literal to a Date
' using the current culture.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports TelerikData.ClsDataManager
Imports System.Math
Imports GenerateSelectionQuary.clsselectionquery
Imports QUAMEFEN.ITActSections

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged


        ' While the combo is being data-bound, Text can report the row type name instead of a
        ' code, so the handler does nothing until a real item is shown.
        If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then Exit Sub
        ' From financial year 2026 the index is copied across as-is, so both combos must list
        ' their sections in the same order for the mirrored item to match.
        If gCurrentFinyear > 2025 Then
            cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
        End If

        ' Reset to defaults first: both amount boxes enabled, then the one section below narrows
        ' that to a single box.
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        TextChangeFormWise()
        TxtPaymentAmtA.Enabled = True
        TxtPaymentAmtB.Enabled = True
        ' For 393(3)-5.D(b) exactly one amount box is usable: B when chkBox194N3Preceeding is
        ' unchecked, A when it is checked.
        If cmbOtherSectionCode.Text = "393(3)-5.D(b)" Then
            If Not chkBox194N3Preceeding.Checked Then
                TxtPaymentAmtA.Enabled = False
                TxtPaymentAmtB.Enabled = True
            Else
                TxtPaymentAmtB.Enabled = False
                TxtPaymentAmtA.Enabled = True
            End If
        End If


        Try
            ' Errors while building the heading are swallowed so the tooltip and validation steps
            ' still run, using whatever lblTCSDropCap already holds.
            Try
                If cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then
                    ' The other form's caption becomes RegCap followed by the heading for the
                    ' selected value, and the same heading goes into lblTCSDropCap.
                    FrmRegular.Text = RegCap + GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                    lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                    Application.DoEvents()
                End If
            Catch ex As Exception
            End Try
            ' The heading is also kept on btnInfo.Tag, so it stays available after the label is
            ' hidden below.
            btnInfo.Tag = lblTCSDropCap.Text
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            If cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then
                tl.ToolTipTitle = "Section " + GetNewYearSectionCodesFrom1991Codes(SecCode2026)
                tl.SetToolTip(btnInfo, lblTCSDropCap.Text)

                If StopshowingTooltip = True Then
                    tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
                End If
            End If
            ' The label is only used as a text holder here: it is aligned with the combo and then
            ' hidden.
            lblTCSDropCap.Top = cmbOtherSectionCode.Top
            lblTCSDropCap.Visible = False
        Catch ex As Exception
        End Try
        Dim FCodeNS As String
        Dim arrStr As Integer
        ' FCodeNS and arrStr hold the trimmed form code and the financial year that pick the rule
        ' set below.
        FCodeNS = formcode.Trim.ToUpper
        arrStr = gCurrentFinyear

        If FCodeNS = "26Q".ToUpper Then


            ' Each year range below is checked on its own, so every range that matches a given year
            ' applies its checks.
            Select Case arrStr
                Case Is < 2020

                    ' Setting SelectedIndex to 0 inside this handler raises SelectedIndexChanged
                    ' again for the first item, and that nested call finishes before this one
                    ' carries on with the new Text. For example, year 2019 with 194LBA(c) and a
                    ' date before the cutoff resets to item 0 and re-runs the whole handler.
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(3)-5.D(b)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-4(ii)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-4(ii)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LBA(c)".ToUpper And DateTimePicker1.Value < "01/04/2020" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

            End Select
            Select Case arrStr
                Case Is < 2017
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194IB".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-3(ii)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select
            Select Case arrStr
                Case Is < 2015
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-4(iii)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                    ' Unlike the other checks, 392(7)-- is moved on to the following item rather
                    ' than back to the first.
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "392(7)--".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex += 1
                    End If
            End Select
            Select Case arrStr
                Case Is < 2014

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-8(i)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-6.E(a)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select
            Select Case arrStr
                ' Together with the Is < 2012 block, this applies the October 2014 date check for
                ' 393(1)-8(i) and 393(2)-6.E(a) in every year. In years before 2014 the checks
                ' above have already reset those codes whatever the date.
                Case Is >= 2012
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-8(i)".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-6.E(a)".ToUpper And DateTimePicker1.Value < "01/10/2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If


            End Select
            Select Case arrStr
                Case Is < 2012

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-8(i)".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-6.E(a)".ToUpper And DateTimePicker1.Value < "01-Oct-2014" Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select



            ' These checks run for 26Q in every year and depend only on the transaction date.
            If (cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-6(ii)".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "393(3)-5.D(a)".ToUpper) And DateTimePicker1.Value < "01/09/2019" Then
                cmbOtherSectionCode.SelectedIndex = 0
            End If
            If cmbOtherSectionCode.Text.Trim.ToUpper = "393(3)-5.D(b)".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                cmbOtherSectionCode.SelectedIndex = 0
            End If
            If cmbOtherSectionCode.Text.Trim.ToUpper = "194NFT".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                cmbOtherSectionCode.SelectedIndex = 0
            End If
        ElseIf FCodeNS = "27Q".ToUpper Then

            Select Case arrStr

                Case Is < 2015
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-4(iii)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select
            Select Case arrStr
                Case Is < 2014
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-6.E(b)".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select
            Select Case arrStr
                ' Only year 2012 exactly matches this case, not later years.
                Case 2012
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-3".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0

                    End If
            End Select
            Select Case arrStr
                Case Is < 2011
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-2".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-5".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                Case Else
            End Select
            If cmbOtherSectionCode.Text.Trim.ToUpper = "393(3)-5.D(a)".ToUpper And DateTimePicker1.Value < "01/09/2019" Then
                cmbOtherSectionCode.SelectedIndex = 0
            End If
            If cmbOtherSectionCode.Text.Trim.ToUpper = "393(3)-5.D(b)".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                cmbOtherSectionCode.SelectedIndex = 0
            End If
            If cmbOtherSectionCode.Text.Trim.ToUpper = "194NFT".ToUpper And DateTimePicker1.Value < "01/04/2023" Then
                cmbOtherSectionCode.SelectedIndex = 0
            End If
        ElseIf FCodeNS = "27EQ".ToUpper Then
            Select Case arrStr
                Case Is >= 2017
                    ' For 27EQ from 2017, codes K, M and N are reset to the first item, and the
                    ' extra option button is hidden.
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "K".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "M".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "N".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                        btnOtherSelOption.Visible = False
                    End If
                Case Else
            End Select
        End If
        ' FillRemarksCombo runs before the empty-selection check, so it is reached even when
        ' nothing is selected.
        FillRemarksCombo()

        Try

            ' An index of -1 means no item is selected; leaving here also skips the certificate
            ' lookup and the TDS field handling at the end.
            If cmbOtherSectionCode.SelectedIndex = -1 Then
                Exit Sub

            End If
            pnl193OptionSelect.Visible = False
            grpOtherRateTaxDeduction.Enabled = True
            SetSHecEcessFlag()

            RadCommandBar1.Enabled = True


            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")

            ' With fewer than two items the handler stops after re-enabling the command bar,
            ' without storing a section code.
            If cmbOtherSectionCode.Items.Count < 2 Then Exit Sub

            Try
                ' If SelectedValue is Nothing, ToString throws and the Catch repeats the same
                ' call, so the exception reaches the outer handler and is reported there.
                If cmbOtherSectionCode.SelectedValue.ToString <> "System.Data.DataRowView" Then
                    ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
                End If
            Catch ex As Exception
                ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
            End Try

            SelectOptionFlag = False
            BlankControl()
            SetHideBtnOtherSelectOption("")

            Clslogger.LogInfo("Section Selected =" & cmbOtherSectionCode.Text)

            ' For these four codes the two cess rate boxes are disabled; nothing in this method
            ' re-enables them for other codes.
            If cmbOtherSectionCode.Text = "392-B" Or cmbOtherSectionCode.Text = "392-C" Or cmbOtherSectionCode.Text = "393(1)-8(iii)" Or cmbOtherSectionCode.Text = "394(1)-6.D(b)" Then
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
            End If

            If gCurrentFinyear >= 2021 Then
                ' Each change of section clears the non-filer box before its visibility is decided
                ' below.
                NonFiler206AB_CCA.Checked = False
                NonFiler206AB_CCA.Left = Lbl3.Left

                If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then


                    ' This branch is only entered for 27EQ dated on or after 1 July 2021, so the
                    ' non-filer box goes to Top 1 and both 206C boxes to Top 18.
                    If gCurrentFinyear >= 2021 And gCurrentFormCode = "27EQ" And DateTimePicker1.Value.Date >= "01/July/2021" Then

                        If gCurrentFormCode = "27EQ" Then
                            NonFiler206AB_CCA.Top = 1
                        Else
                            NonFiler206AB_CCA.Top = 11
                        End If
                        If gCurrentFormCode = "27EQ" Then
                            TaxCollectible206C.Top = 18
                            TaxDeductible206C.Top = 18
                        Else
                            TaxCollectible206C.Top = lblMsg26Q194I194A.Top + 12
                            TaxDeductible206C.Top = lblMsg26Q194I194A.Top + 12
                        End If

                        NonFiler206AB_CCA.Left = Lbl3.Left
                        TaxCollectible206C.Left = Lbl3.Left
                        ' The deductible box sits 310 pixels to the right of the collectible box
                        ' on the same row.
                        TaxDeductible206C.Left = TaxCollectible206C.Left + 310

                        ' Up to year 2024 the non-filer box is shown. From 2025 its visibility is
                        ' left as it was, though it has already been unchecked.
                        If gCurrentFinyear <= 2024 Then

                            NonFiler206AB_CCA.Visible = True
                        End If


                        ' Only code R shows the two 206C boxes, and they come up checked; any
                        ' other code hides and unchecks them.
                        If (cmbOtherSectionCode.Text = "R") And cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then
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

                    ElseIf gCurrentFinyear >= 2021 Then
                        If gCurrentFormCode = "27EQ" Then
                            NonFiler206AB_CCA.Top = 1
                        Else
                            NonFiler206AB_CCA.Top = 11
                        End If


                        NonFiler206AB_CCA.Left = Lbl3.Left

                        If gCurrentFinyear >= 2021 And DateTimePicker1.Value.Date >= "01/July/2021" Then

                            ' The non-filer box is offered only for codes outside this list; the
                            ' listed codes always hide it.
                            If (cmbOtherSectionCode.Text <> "392(7)--" And
                                cmbOtherSectionCode.Text <> "393(3)-1" And
                                cmbOtherSectionCode.Text <> "393(3)-2" And
                                cmbOtherSectionCode.Text <> "393(3)-2-Note 2" And
                                cmbOtherSectionCode.Text <> "393(3)-3" And
                                cmbOtherSectionCode.Text <> "393(3)-1-Note 2" And
                                cmbOtherSectionCode.Text <> "393(3)-2-Note 2" And
                                cmbOtherSectionCode.Text <> "393(2)-9" And
                                cmbOtherSectionCode.Text <> "393(3)-5.D(a)" And
                                cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And
                                cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And
                                cmbOtherSectionCode.Text <> "194NFT" And
                                cmbOtherSectionCode.Text <> "393(1)-8(vi)" And
                                cmbOtherSectionCode.Text <> "393(1)-8(vi)-Note 6" And
                                cmbOtherSectionCode.Text <> "System.Data.DataRowView") Then

                                ' From year 2022 these two codes also hide the box, even though
                                ' they are not in the exclusion list.
                                If (cmbOtherSectionCode.Text = "393(1)-3(iii)" Or cmbOtherSectionCode.Text = "393(1)-6(ii)") And gCurrentFinyear >= 2022 Then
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

                        ' In this branch the 206C boxes are always hidden and unchecked, whatever
                        ' the code.
                        TaxCollectible206C.Visible = False
                        TaxDeductible206C.Visible = False
                        TaxCollectible206C.Checked = False
                        TaxDeductible206C.Checked = False
                    End If

                End If
            End If


            ' RecState stays 0 when the lookup fails or returns nothing numeric. In that case the
            ' new-regime box is never made visible below.
            Dim ChkRecState As Int16 = 0
            Try
                ' Single quotes in the deductee id are doubled before it is put inside the quoted
                ' SQL literal.
                ChkRecState = GetScalarValue("select RecState from DeducteeMaster where deducteeid = '" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
            Catch Ex As Exception

            End Try
            ' The new-regime box sits 25 pixels below the deductee name combo. For 27Q and 27EQ
            ' from 2023 it starts at Left 110, and the grossed-up box follows immediately to its
            ' right.
            IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
                IsNewRegime27Q.Left = 110
                chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width
                ' The box is shown only for the listed recipient types with RecState 2. It is not
                ' hidden here for other cases, so an earlier visibility carries over.
                Select Case RecptType1
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                        If ChkRecState = 2 Then
                            IsNewRegime27Q.Visible = True
                        End If
                    Case Else
                End Select
                Application.DoEvents()
            End If



            CheckPannot_Sur_2013()

            ' The payment-amount handler is called directly with this event's arguments so that
            ' amounts are recomputed under the newly selected section.
            TxtPaymentAmt_TextChanged(sender, e)

        Catch ex As Exception
            ' Errors are reported and logged, but execution continues with the certificate lookup
            ' and TDS field handling below.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")

        ' This runs after the Try block, so the certificate number is fetched even when the
        ' section handling above failed.
        Call GetCertificateNumber()
        ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Text.Trim.ToUpper)

        Select Case cmbOtherSectionCode.Text.Trim
            ' For these four note codes the TDS percentage is forced to 0 and both TDS inputs are
            ' locked; any other code unlocks them again.
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False
            Case Else
                txtOtherRateTDSOth.Enabled = True
                TxtTDSPres.Enabled = True
        End Select

        ' After the repositioning above, the date picker is placed at the top of the z-order among
        ' its sibling controls.
        DateTimePicker1.BringToFront()
    End Sub

End Class
