' Handles a change of the chosen section code on the calculation form. It rebuilds the screen
' around that choice: it mirrors the choice into the 2026 code list, refreshes the heading and
' tooltip, and pushes the selection back to the first item (or, in one case, the next item) when
' the section does not apply to the current form, financial year or transaction date. It then
' stores the code on ObjTransaction, clears inputs, lays out and shows the year-dependent
' checkboxes, and reads the deductee's RecState from the database. It ends by re-running the
' payment-amount handler, fetching the certificate number and locking the rate fields for the note
' sections. Option Compare Text makes every = and Select Case string comparison in this file
' ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer
Imports QUAMEFEN.NSDLFvuToolBox

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged

        ' While a data-bound list is still binding, its Text can show the row object's type name
        ' instead of a code, so nothing is done for that transient value.
        If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then Exit Sub

        ' The index is copied as-is, so this relies on cmbOtherSectionCode26 listing its items in
        ' the same order; its text is then replaced by the value
        ' GetNewYearSectionCodesFrom1991Codes returns for SecCode2026.
        If gCurrentFinyear >= 2026 Then
            cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
        End If


        CheckBox4.Visible = False
        CheckBox5.Visible = False


        TextChangeFormWise()

        ' Both amount boxes are re-enabled first so a previous selection of "393(3)-5.D(b)" cannot
        ' leave one of them disabled for a different section.
        TxtPaymentAmtA.Enabled = True
        TxtPaymentAmtB.Enabled = True

        ' For this section exactly one amount box is editable: box B when chkBox194N3Preceeding is
        ' unchecked, box A when it is checked.
        If cmbOtherSectionCode.Text = "393(3)-5.D(b)" Then
            If chkBox194N3Preceeding.Checked = False Then
                TxtPaymentAmtA.Enabled = False
                TxtPaymentAmtB.Enabled = True
            Else
                TxtPaymentAmtB.Enabled = False
                TxtPaymentAmtA.Enabled = True
            End If
        End If

        Try

            ' A failed heading lookup is swallowed here, so lblTCSDropCap keeps its previous text
            ' and btnInfo.Tag below receives that older text.
            Try
                If (cmbOtherSectionCode.Text <> "System.Data.DataRowView") Then
                    FrmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                    lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                    ' Application.DoEvents processes queued window messages so the new caption
                    ' repaints before the rest of the handler runs.
                    Application.DoEvents()

                End If
            Catch ex As Exception

            End Try
            ' The hidden label only carries the heading text, which is copied into btnInfo.Tag and
            ' used for the info button's help text.
            btnInfo.Tag = lblTCSDropCap.Text
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            If (cmbOtherSectionCode.Text <> "System.Data.DataRowView") Then
                tl.ToolTipTitle = "Section " & GetNewYearSectionCodesFrom1991Codes(SecCode2026)
                tl.SetToolTip(btnInfo, lblTCSDropCap.Text)
                If (StopshowingTooltip = True) Then
                    tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
                End If
            End If

            lblTCSDropCap.Top = cmbOtherSectionCode.Top
            lblTCSDropCap.Visible = False

        Catch ex As Exception

        End Try


        ' Each form has its own list of sections that are invalid before a given financial year or
        ' transaction date. A match moves the selection, and every later check in this pass reads
        ' the Text of the newly selected item. The date literals are converted to Date under the
        ' current culture's format.
        Select Case formcode.Trim().ToUpper()

            Case "26Q".ToUpper()

                Select Case gCurrentFinyear

                    ' Each year test is a separate Select, so one year can hit several blocks; for
                    ' example, 2013 runs the below-2020, below-2017, below-2015 and below-2014
                    ' blocks and the 2012-or-later block.
                    Case Is < 2020

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(3)-5.D(b)".ToUpper() And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-4(ii)".ToUpper() And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-4(ii)".ToUpper() And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "194LBA(c)".ToUpper() And DateTimePicker1.Value < "01/04/2020" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                End Select

                Select Case gCurrentFinyear

                    Case Is < 2017

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "194IB".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-3(ii)".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                End Select

                Select Case gCurrentFinyear

                    Case Is < 2015

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-4(iii)".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "392(7)--".ToUpper() Then
                            ' Unlike the other checks, this one moves to the following item rather
                            ' than back to the first.
                            cmbOtherSectionCode.SelectedIndex += 1
                        End If

                End Select

                Select Case gCurrentFinyear

                    ' Worked case: with gCurrentFinyear 2013, "393(1)-8(i)" is reset here whatever
                    ' the date, before the later block tests it against October 2014.
                    Case Is < 2014

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-8(i)".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-6.E(a)".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                End Select

                Select Case gCurrentFinyear

                    Case Is >= 2012

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "194LAA".ToUpper() Then
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-8(i)".ToUpper() And DateTimePicker1.Value < "01-Oct-2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-6.E(a)".ToUpper() And DateTimePicker1.Value < "01/10/2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                    ' Years before 2012 also reset "194LAA", which the 2012-or-later branch leaves
                    ' selectable.
                    Case Else
                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "194LAA".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-8(i)".ToUpper() And DateTimePicker1.Value < "01-Oct-2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-6.E(a)".ToUpper() And DateTimePicker1.Value < "01-Oct-2014" Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                End Select


                ' These date-only limits apply to 26Q in every financial year.
                If (cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-6(ii)".ToUpper() Or cmbOtherSectionCode.Text.Trim().ToUpper() = "393(3)-5.D(a)".ToUpper()) And DateTimePicker1.Value < "01/09/2019" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If

                If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(3)-5.D(b)".ToUpper() And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If

                If cmbOtherSectionCode.Text.Trim().ToUpper() = "194NFT".ToUpper() And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If


            Case "27Q".ToUpper()

                Select Case gCurrentFinyear

                    Case Is < 2015

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(1)-4(iii)".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                End Select

                Select Case gCurrentFinyear

                    Case Is < 2014

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-6.E(b)".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                End Select

                ' Case 2012 is listed before Case Is < 2011, so 2011 matches neither and falls to
                ' the empty Case Else; for example, 2010 resets "393(2)-2" and "393(2)-5", while
                ' 2011 keeps them.
                Select Case gCurrentFinyear

                    Case 2012

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-2".ToUpper() Then
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-3".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                    Case Is < 2011

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-2".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(2)-5".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If

                    Case Else

                End Select

                If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(3)-5.D(a)".ToUpper() And DateTimePicker1.Value < "01/09/2019" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If

                If cmbOtherSectionCode.Text.Trim().ToUpper() = "393(3)-5.D(b)".ToUpper() And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If

                If cmbOtherSectionCode.Text.Trim().ToUpper() = "194NFT".ToUpper() And DateTimePicker1.Value < "01/04/2023" Then
                    cmbOtherSectionCode.SelectedIndex = 0
                End If


            Case "27EQ".ToUpper()

                If CheckBox1.Checked = True Then
                End If

                Select Case gCurrentFinyear
                    ' From 2017, the codes "K", "M" and "N" are reset and the extra option button
                    ' is hidden with them.
                    Case Is >= 2017

                        If cmbOtherSectionCode.Text.Trim().ToUpper() = "K".ToUpper() Or cmbOtherSectionCode.Text.Trim().ToUpper() = "M".ToUpper() Or cmbOtherSectionCode.Text.Trim().ToUpper() = "N".ToUpper() Then
                            cmbOtherSectionCode.SelectedIndex = 0
                            btnOtherSelOption.Visible = False
                        End If
                    Case Is = 2012
                End Select



        End Select

        ' Remarks are filled after the checks above so they match the section that finally stays
        ' selected.
        FillRemarksCombo()

        Try

            ' These Exit Sub statements leave the whole method, so the logging,
            ' GetCertificateNumber and the field locking after the Try do not run when nothing is
            ' selected or the list has fewer than two items.
            If cmbOtherSectionCode.SelectedIndex = -1 Then Exit Sub

            Me.pnl193OptionSelect.Visible = False

            Me.grpOtherRateTaxDeduction.Enabled = True

            SetSHecEcessFlag()
            Me.RadCommandBar1.Enabled = True
            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")

            If cmbOtherSectionCode.Items.Count < 2 Then Exit Sub


            Try

                ' The stored section code is the bound SelectedValue, not the display text that
                ' the checks above compare.
                If cmbOtherSectionCode.SelectedValue.ToString <> "System.Data.DataRowView" Then
                    ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
                End If


            Catch ex As Exception
                ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
            End Try

            ' Inputs are cleared before the layout and deductee steps below, so values typed for
            ' the previous section do not carry over.
            SelectOptionFlag = False
            BlankControl()
            SetHideBtnOtherSelectOption("")


            Clslogger.LogInfo("Section Selected =" & cmbOtherSectionCode.Text)
            ' For these sections both cess rate boxes are locked; this handler does not change
            ' them for other sections.
            If cmbOtherSectionCode.Text = "392-B" Or cmbOtherSectionCode.Text = "392-C" Or cmbOtherSectionCode.Text = "393(1)-8(iii)" Or cmbOtherSectionCode.Text = "394(1)-6.D(b)" Then
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
            End If

            If gCurrentFinyear >= 2021 Then

                NonFiler206AB_CCA.Checked = False
                NonFiler206AB_CCA.Left = Lbl3.Left
                If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then

                    ' 27EQ transactions dated on or after 1 July 2021 get the two 206C checkboxes
                    ' placed side by side, 310 pixels apart, aligned with Lbl3.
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
                        TaxDeductible206C.Left = TaxCollectible206C.Left + 310
                        ' The non-filer checkbox is shown only up to financial year 2024; later
                        ' years leave its current visibility as it is.
                        If gCurrentFinyear <= 2024 Then
                            NonFiler206AB_CCA.Visible = True

                        End If

                        ' Only section "R" shows the two 206C boxes, and it checks them. Every
                        ' other section hides and unchecks them, so a hidden box never stays
                        ' checked.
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


                    ElseIf gCurrentFinyear >= 2021 Then

                        If gCurrentFormCode = "27EQ" Then
                            NonFiler206AB_CCA.Top = 1
                        Else
                            NonFiler206AB_CCA.Top = 11
                        End If

                        NonFiler206AB_CCA.Left = Lbl3.Left

                        ' From 1 July 2021 the non-filer checkbox appears for any section outside
                        ' the excluded list. From 2022 it is also hidden for "393(1)-3(iii)" and
                        ' "393(1)-6(ii)". Earlier dates always hide it.
                        If gCurrentFinyear >= 2021 And DateTimePicker1.Value.Date >= "01/July/2021" Then
                            If cmbOtherSectionCode.Text <> "392(7)--" And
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
                                cmbOtherSectionCode.Text <> "System.Data.DataRowView" Then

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

                        ' On this path the 206C boxes are always hidden and unchecked.
                        TaxCollectible206C.Visible = False
                        TaxDeductible206C.Visible = False
                        TaxCollectible206C.Checked = False
                        TaxDeductible206C.Checked = False
                    End If
                End If

            End If


            ' DDD keeps 0 when the lookup throws; quotes in the deductee id are doubled before
            ' being placed in the SQL text.
            Dim DDD As Short = 0
            Try
                DDD = ClsDLDataManager.GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
            Catch ex As Exception

            End Try

            Me.IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
                ' Worked layout: with IsNewRegime27Q 200 pixels wide, chkIsGrossedUp goes to 110 +
                ' 200 - 50 = 260.
                Me.IsNewRegime27Q.Left = 110
                chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width - 50

                Select Case RecptType1

                    ' The regime checkbox is shown only for these recipient types and only when
                    ' the deductee's RecState is 2; this code never hides it.
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                        If DDD = 2 Then
                            IsNewRegime27Q.Visible = True
                        End If
                End Select
                Application.DoEvents()
            End If

            CheckPannot_Sur_2013()

            ' Calls the payment-amount TextChanged handler directly with this event's sender and
            ' args, so its work is redone for the new section even though the amount itself did
            ' not change.
            TxtPaymentAmt_TextChanged(sender, e)
        Catch ex As Exception
            ' Any exception from the block above is reported and logged, and execution continues
            ' with the steps below.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")


        ' This runs after the main block even when it failed, and receives the trimmed text of
        ' whatever section is selected at that point.
        GetCertificateNumber()
        ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Text.Trim().ToUpper())

        Select Case cmbOtherSectionCode.Text.Trim()

            ' For these note sections the TDS amount is forced to 0 (the integer becomes the text
            ' "0") and both TDS entry fields are locked; all other sections unlock them.
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False

            Case Else
                txtOtherRateTDSOth.Enabled = True
                TxtTDSPres.Enabled = True

        End Select

        ' Puts DateTimePicker1 at the top of its container's z-order after the controls above were
        ' moved or shown.
        DateTimePicker1.BringToFront()

    End Sub

End Class
