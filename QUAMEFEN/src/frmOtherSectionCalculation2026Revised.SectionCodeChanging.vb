' Validates and applies a change of section code on a deduction entry form, and holds a few
' related handlers. When a new section is about to be selected, it checks the section against the
' payment date, the financial year and the deductor category, and cancels the change with a
' message if the section does not apply. Otherwise it rebuilds the optional payment amount fields:
' their visibility, label text, tooltips, vertical order and note text for forms 26Q and 27Q.
' Other handlers keep the new regime flag and the threshold flag on the shared transaction object,
' fill a certificate number from earlier transactions, and filter keystrokes. Option Compare Text
' makes every string comparison and Select Case below case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer
Imports QUAMEFEN.modCommon
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Other Section"

    ''' <summary>
    ''' The same handler serves both section combos but always reads the item from
    ''' cmbOtherSectionCode. It takes the item at the position being moved to from the event
    ''' argument.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles cmbOtherSectionCode.SelectedIndexChanging, cmbOtherSectionCode26.SelectedIndexChanging
        Try
            ' An item whose text is still the bound row type name has no display value yet, so the
            ' handler does nothing. Any error while reading the item also exits without applying
            ' anything.
            If cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "System.Data.DataRowView" Then
                Exit Sub
            End If


        Catch ex As Exception
            Exit Sub

        End Try
        Me.CheckBox4.Visible = False
        Me.CheckBox5.Visible = False
        lblMsg26Q194I194A.Visible = False
        ' The flag is reset to True before the checks. Each rejection below sets it to False and
        ' sets e.Cancel, so the combo keeps its previous selection and the layout code after the
        ' Select is not reached.
        IsSectionApplicable = True
        lblMsg26Q194I194A.Text = ""
        Try
            Select Case cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text

                Case "194F"
                    ' The literal is parsed by CDate, and the message presents it as 1 Oct 2024.
                    ' Payment dates on or after it reject the section.
                    If Me.DateTimePicker1.Value >= CDate("01/10/2024") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text & " not effective from 01-Oct-2024", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If

                Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                    ' For example, in financial year 2019 or later, "393(1)-6(ii)" is accepted
                    ' only when the deductor type is "Q". Any other type gets the message and the
                    ' change is cancelled.
                    If gCurrentFinyear >= 2019 And cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(1)-6(ii)" And iStrOrgType <> "Q" Then
                        ShowMessage("This section Is Not applicable For this deductor category", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If

                    If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(a)" Or _
                                                    cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(b)" Or
                                                    cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(b)" Or
                                                    cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "194NFT") Then
                        ' For the remaining sections in this group, deductor types L, N, Q and F
                        ' are refused, and all other types pass.
                        Select Case iStrOrgType
                            Case "L", "N", "Q", "F"
                                ShowMessage("This section Is Not applicable For this deductor category", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                                IsSectionApplicable = False
                                e.Cancel = True
                                Exit Sub
                        End Select

                    End If

                ' This section has no checks of its own and goes straight to the field layout.
                Case "393(3)-7"
            End Select

            chkBox194N3Preceeding.Visible = False
            ' Payment field A is shown only for 26Q or 27Q from 2019 with these section codes.
            If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(a)" Or
                cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(b)" Or
                cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(b)" Or
                cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "194NFT") Then
                TxtPaymentAmtA.Visible = True
                LblAmtPaymentA.Visible = True
            Else
                ' Once the form is on screen, the hidden field A is also reset to 0, so an amount
                ' typed for an earlier section is not carried over. During loading its value is
                ' kept.
                If IsFormShown = True Then
                    TxtPaymentAmtA.Text = CDbl(0)
                    TxtPaymentAmtA.Visible = False
                    LblAmtPaymentA.Visible = False
                Else
                    TxtPaymentAmtA.Visible = False
                    LblAmtPaymentA.Visible = False
                End If

            End If


            ' For 26Q, the higher-of-consideration wording applies only from 2022 with section
            ' "393(1)-3(iii)". Other 26Q entries from 2020 get the generic label, and earlier
            ' years or other forms keep whatever label they had.
            If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2022 And cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(1)-3(iii)" Then
                LblAmtPayment.Text = "419  Value Of consideration Or stamp duty value whichever Is higher"
            ElseIf gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 Then
                LblAmtPayment.Text = "419  Amount paid/credited"
            End If

            ' From 2023, old tooltips are removed so that only the tooltip set for the new section
            ' remains.
            If gCurrentFinyear >= 2023 Then
                tooltip419a.RemoveAll()
                tooltip419b.RemoveAll()
            End If

            ' This branch applies to payments dated from 1 July 2020 in section "393(3)-5.D(a)" or
            ' "194NFT". Field A takes the upper slot at 52 and field B is hidden and cleared, and
            ' the preceding-year checkbox stays hidden.
            If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 And Me.DateTimePicker1.Value >= CDate("01/07/2020") And (cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(a)" Or
                 cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "194NFT") Then

                chkBox194N3Preceeding.Left = Lbl14.Left

                chkBox194N3Preceeding.Visible = False

                If gCurrentFormCode = "26Q" Then

                    ' In 26Q the label and note depend on the recipient type: co-operative
                    ' societies get the 3 crore wording, and every other type gets the 1 crore
                    ' wording.
                    Select Case RecptType1
                        Case "Co-operative Society"

                            LblAmtPaymentA.Text = "419D  Amount Of cash withdrawal In excess Of Rs. 3 crore"
                            If gCurrentFinyear >= 2023 Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount Of cash withdrawal In excess Of Rs. 3 crore In Case Of co-operative societies As covered by third proviso To section 194N (In cases Not covered by the first proviso To section 194N)")
                            End If

                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"

                        Case Else
                            LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"

                            If gCurrentFinyear >= 2023 Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                            End If
                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                    End Select

                ElseIf gCurrentFormCode = "27Q" Then
                    Me.LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"

                    If gCurrentFinyear >= 2023 Then
                        tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                    End If
                End If
                TxtPaymentAmtB.Text = ""
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
                LblAmtPaymentA.Top = 52
                LblAmtPaymentB.Top = 75
                TxtPaymentAmtA.Top = 52
                TxtPaymentAmtB.Top = 75

                ' While the form is still loading, the checkbox handler is called directly so that
                ' its dependent settings are applied for the initial section.
                If Not IsFormShown Then
                    chkBox194N3Preceeding_CheckedChanged(sender, e)
                End If

            ElseIf (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 And Me.DateTimePicker1.Value >= CDate("01/07/2020") And cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text = "393(3)-5.D(b)" Then
                chkBox194N3Preceeding.Left = Lbl14.Left

                chkBox194N3Preceeding.Visible = True

                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False

                If gCurrentFormCode = "26Q" Then
                    LblAmtPaymentA.Text = "419C  Amount of cash withdrawal in excess of Rs. 1 crore"
                    ' Unlike the branch above, this tooltip is set without a year check. In years
                    ' before 2023 it is still assigned, because the earlier RemoveAll does not
                    ' run.
                    tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                ElseIf gCurrentFormCode = "27Q" Then
                    LblAmtPaymentA.Text = "720C  Amount of cash withdrawal in excess of Rs. 1 crore"
                    tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                End If

                LblAmtPaymentB.Top = 52
                LblAmtPaymentA.Top = 75
                TxtPaymentAmtA.Top = 75
                TxtPaymentAmtB.Top = 52
                If Not IsFormShown Then
                    chkBox194N3Preceeding_CheckedChanged(sender, e)
                End If

            Else
                ' For every other section, field B is hidden, and once the form is shown its value
                ' is reset to 0, as with field A.
                If IsFormShown = True Then
                    TxtPaymentAmtB.Text = CDbl(0)
                    TxtPaymentAmtB.Visible = False
                    LblAmtPaymentB.Visible = False
                Else
                    TxtPaymentAmtB.Visible = False
                    LblAmtPaymentB.Visible = False
                End If

            End If
            ' Lets pending window messages, such as repaints of the moved controls, run before the
            ' note and challan remarks are refreshed.
            Application.DoEvents()

            ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Items(CType(e, Telerik.WinControls.UI.Data.PositionChangedEventArgs).Position).Text)

            UpdateChallanDetailsWithRemarks()
        Catch ex As Exception
            ' Errors in the layout steps are shown to the user, and the selection change is not
            ' cancelled.
            ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End Try

        ' This step is outside the Try, so it runs after a layout error too, but not after an
        ' early Exit Sub or a cancelled change. From 2026 the second combo is kept on top of the
        ' first.
        If gCurrentFinyear >= 2026 Then
            cmbOtherSectionCode26.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Toggles made while the form is loading are ignored. After loading, the flag is copied to the
    ''' transaction only for 27Q or 27EQ from 2023, while the option button refresh runs for every
    ''' shown form.
    ''' </summary>
    Private Sub IsNewRegime27Q_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles IsNewRegime27Q.ToggleStateChanged
        If IsFormShown = True Then
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                ObjTransactionRevised.IsNewRegime27Q = IsNewRegime27Q.Checked
            End If
            SetHideBtnOtherSelectOption("")
        End If
    End Sub

    ''' <summary>
    ''' Suggests a certificate number only for new transactions outside loading. It needs a section
    ''' text and a deductee value that is non-empty and bound.
    ''' </summary>
    Private Sub GetCertificateNumber()
        If NewtransationRevised = False Then Exit Sub
        If LoadType1 = True Then Exit Sub
        Dim SectionCode As String

        Try
            If cmbOtherSectionCode.Text.Trim.Length = 0 Then Exit Sub
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then Exit Sub
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "" Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        SectionCode = cmbOtherSectionCode.Text.Trim.ToUpper
        Select Case SectionCode
            ' Only the listed codes, compared in upper case, look up a certificate. For any other
            ' section the textbox is left unchanged.
            Case "192", "1019", "1029", "393(1)-5(ii).D(a)", "393(1)-6(i).D(a)", "393(1)-1(i)", "393(3)-4", "393(1)-1(ii)", "393(1)-2(ii).D(a)", "393(1)-6(iii).D(a)", "393(1)-6(iii).D(b)", "194LA", "393(2)-17", "1068", "1070", "1071", "1072", "1073", "1090", "1091", "1092", "1069", "1074", "K"
                Dim iStrSelect As String = ""
                '<NO need to show certificate number if not applicable section code filter by earlier date
                iStrSelect = "Select TOP 1 CertificateNo From DeducteeTransactionsRevised Where Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") &
                     "' AND Finyear = " & gCurrentFinyear & " AND " &
                     "DeducteeId = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "' AND " &
                     "SectionCode = '" & Replace(Convert.ToString(cmbOtherSectionCode.SelectedValue), "'", "''") & "' AND " &
                     "DDqtr <= " & gCurrentQuarter & " AND " &
                     "DateAmountPaid <= CONVERT(datetime, '" & Format(DateValue(DateTimePicker1.Value), "dd/MMM/yyyy") & "', 120)" & " Order By DateAmountPaid DESC"
                ' The query takes the most recent certificate for the same organisation, year,
                ' deductee and section. It is limited to the current quarter or earlier and to a
                ' payment date on or before the picker date. Single quotes in the values are
                ' doubled before being placed in the SQL text.
                iStrSelect = ClsDLDataManager.GetScalarValue(iStrSelect)
                ' The section filter uses the combo's selected value, while the Select Case above
                ' uses its text. The scalar result is written to the textbox as returned.
                txtCertificateno197.Text = iStrSelect
        End Select
    End Sub

    Private Sub TxtTotalValueofPurchase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTotalValueofPurchase.KeyPress
        ' Keystroke filtering is delegated to the shared helper, which receives the original
        ' sender and event arguments.
        DecimalValidanx(sender, e)

    End Sub


    Private Sub threshLimit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles threshLimit.CheckedChanged
        ' Changes made while loading leave the transaction flag and the label untouched.
        If LoadType1 = True Then Exit Sub
        ' Only 26Q from 2025 uses the threshold flag. For other forms or years, toggling the box
        ' changes nothing here.
        If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
            If threshLimit.Checked Then
                threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
                ObjTransactionRevised.IsThreshHold = 1
            Else
                threshLimit.Text = "Payment/Credit exceed threshold limit (No)"
                ObjTransactionRevised.IsThreshHold = 0
            End If

            ' The section handler is re-run with the current combo, so that the fields that depend
            ' on the section are rebuilt with the new threshold value.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs)
        End If
    End Sub

#End Region

End Class
