' Option Compare Text makes every = comparison and Select Case match in this file
' case-insensitive. The file holds event handlers that act when the user picks an "other section"
' code, changes the new-regime toggle or changes the threshold flag. The section-changing handler
' can refuse a pick by setting e.Cancel. Otherwise it shows, hides, relabels and moves the
' cash-withdrawal amount fields for the form code and financial year. The threshold handler writes
' to ObjTransaction and then re-runs the section-changed handler. GetCertificateNumber fills the
' certificate box with the latest earlier certificate for the same deductee and section.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports DataAccessLayer
Imports GenricClass
Imports System.Data.OleDb
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports LicenseModule
Imports System.ServiceProcess
Imports eTDS_TCS_Utility
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Both combos route here, but the code always reads the candidate text from
    ''' cmbOtherSectionCode.Items(e.Position). e.Position is the index about to be selected. Setting
    ''' e.Cancel keeps the old selection.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles cmbOtherSectionCode.SelectedIndexChanging, cmbOtherSectionCode26.SelectedIndexChanging
        Try
            ' A bound item whose display text is still the row type name cannot be judged yet. An
            ' out-of-range position throws and also leaves the handler, so nothing is hidden or
            ' reset.
            If cmbOtherSectionCode.Items(e.Position).Text = "System.Data.DataRowView" Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        lblMsg26Q194I194A.Visible = False

        ' The flag is reset to True on every pick and cleared only on the refusal paths below, so
        ' it always reflects the latest attempt.
        IsSectionApplicable = True
        lblMsg26Q194I194A.Text = ""
        Try
            Select Case cmbOtherSectionCode.Items(e.Position).Text
                Case "194F"
                    ' A 194F pick dated on or after the literal date is refused and cancelled, so
                    ' the combo keeps its previous section.
                    If DateTimePicker1.Value >= CDate("01/10/2024") Then
                        ShowMessage(" Section " + cmbOtherSectionCode.Items(e.Position).Text + " not effective from 01-Oct-2024", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                    ' From financial year 2019, 393(1)-6(ii) is allowed only for organisation type
                    ' "Q".
                    If gCurrentFinyear >= 2019 And cmbOtherSectionCode.Items(e.Position).Text = "393(1)-6(ii)" And iStrOrgType <> "Q" Then
                        ShowMessage("This section Is Not applicable For this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' The other 194N-style codes are refused for types L, N, Q and F, which is the
                    ' opposite set from the check above.
                    If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                        Select Case iStrOrgType
                            Case "L", "N", "Q", "F"
                                ShowMessage("This section Is Not applicable For this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                IsSectionApplicable = False
                                e.Cancel = True
                                Exit Sub
                        End Select

                    End If
                Case "393(3)-7"

            End Select

            chkBox194N3Preceeding.Visible = False
            ' Amount A is shown only for 26Q/27Q from 2019 with one of the four codes. Otherwise
            ' it is hidden, and once the form is displayed its value is zeroed so a stale amount
            ' is not carried to the new section. Before display, a loaded value is kept.
            If ((gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT")) Then
                TxtPaymentAmtA.Visible = True
                LblAmtPaymentA.Visible = True
            Else
                If IsFormShown Then
                    TxtPaymentAmtA.Text = 0
                    TxtPaymentAmtA.Visible = False
                    LblAmtPaymentA.Visible = False
                Else
                    TxtPaymentAmtA.Visible = False
                    LblAmtPaymentA.Visible = False
                End If
            End If

            ' The 419 caption changes only for 26Q. From 2022, 393(1)-3(iii) gets the
            ' consideration/stamp-duty wording, and any other 26Q section from 2020 gets "Amount
            ' paid/credited". 27Q captions are left untouched.
            If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2022 And cmbOtherSectionCode.Items(e.Position).Text = "393(1)-3(iii)" Then
                LblAmtPayment.Text = "419  Value Of consideration Or stamp duty value whichever Is higher"
            ElseIf gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 Then
                LblAmtPayment.Text = "419  Amount paid/credited"
            End If
            ' Tooltips are cleared from 2023 so a tip from the previous section does not survive.
            ' The branches below set fresh ones where needed.
            If gCurrentFinyear >= 2023 Then
                tooltip419a.RemoveAll()
                tooltip419b.RemoveAll()
            End If

            ' For 393(3)-5.D(a) or 194NFT, A sits at top 52 and B at 75. For 393(3)-5.D(b) in the
            ' next branch the two are swapped, with A at 75 and B at 52.
            If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 _
                And DateTimePicker1.Value >= CDate("01/07/2020") _
                And (cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                chkBox194N3Preceeding.Left = Lbl14.Left
                chkBox194N3Preceeding.Visible = False
                If gCurrentFormCode = "26Q" Then

                    ' On 26Q the recipient type picks the threshold. A co-operative society gets
                    ' the Rs. 3 crore caption and note, and every other type gets Rs. 1 crore.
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
                    LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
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
                ' While the form is not yet shown, the checkbox handler is called directly so
                ' dependent controls match the loaded state.
                If IsFormShown = False Then
                    chkBox194N3Preceeding_CheckedChanged(sender, e)
                End If
            ElseIf (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 _
                And DateTimePicker1.Value >= CDate("01/07/2020") _
                And (cmbOtherSectionCode.Items(e.Position).Text = "393(3)-5.D(b)") Then
                chkBox194N3Preceeding.Left = Lbl14.Left
                chkBox194N3Preceeding.Visible = True
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
                If gCurrentFormCode = "26Q" Then
                    LblAmtPaymentA.Text = "419C  Amount of cash withdrawal in excess of Rs. 1 crore"
                    tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                ElseIf gCurrentFormCode = "27Q" Then
                    LblAmtPaymentA.Text = "720C  Amount of cash withdrawal in excess of Rs. 1 crore"
                    tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                End If
                LblAmtPaymentB.Top = 52
                LblAmtPaymentA.Top = 75
                TxtPaymentAmtA.Top = 75
                TxtPaymentAmtB.Top = 52
                If IsFormShown = False Then
                    chkBox194N3Preceeding_CheckedChanged(sender, e)
                End If
            Else
                ' Same rule as for amount A: B is zeroed only after the form is shown.
                If IsFormShown Then
                    TxtPaymentAmtB.Text = 0
                    TxtPaymentAmtB.Visible = False
                    LblAmtPaymentB.Visible = False
                Else
                    TxtPaymentAmtB.Visible = False
                    LblAmtPaymentB.Visible = False
                End If
            End If
            Application.DoEvents()  'To allow completing the above sub before this event is continued.

            ' Both calls get the candidate section text, because the combo's own selection has not
            ' changed yet in this Changing event.
            ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Items(e.Position).Text)
            UpdateChallanDetailsWithRemarks()
        Catch Erx As Exception
        End Try
        ' This runs after the Try block whether or not it threw, but the early Exit Sub paths skip
        ' it.
        If gCurrentFinyear >= 2026 Then
            cmbOtherSectionCode26.BringToFront()
        End If
    End Sub

    Private Sub IsNewRegime27Q_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles IsNewRegime27Q.ToggleStateChanged
        ' Ignoring toggles before the form is shown keeps load-time state changes from writing
        ' back to ObjTransaction.
        If Not IsFormShown Then Exit Sub
        If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
            ObjTransaction.IsNewRegime27Q = IsNewRegime27Q.Checked
        End If
        ' The button refresh runs for every form code once the form is shown, not only for
        ' 27Q/27EQ.
        SetHideBtnOtherSelectOption("")
    End Sub

    ''' <summary>
    ''' Works only for a new transaction outside a load. It needs a section text and a real deductee
    ''' value, and the Try turns any failure in those checks into a silent exit.
    ''' </summary>
    Private Sub GetCertificateNumber()
        If Newtransation = False Then Exit Sub
        If LoadType1 = True Then Exit Sub
        Try
            If cmbOtherSectionCode.Text.Trim.Length = 0 Then Exit Sub
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then Exit Sub
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "" Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

        ' Only the listed section codes look up a certificate. Any other section leaves
        ' txtCertificateno197 as it is.
        Select Case cmbOtherSectionCode.Text.Trim.ToUpper
            Case "192", "1019", "1029", "393(1)-5(ii).D(a)", "393(1)-6(i).D(a)", "393(1)-1(i)", "393(3)-4", "393(1)-1(ii)", "393(1)-2(ii).D(a)", "393(1)-6(iii).D(a)", "393(1)-6(iii).D(b)", "194LA", "393(2)-17", "1068", "1070", "1071", "1072", "1073", "1090", "1091", "1092", "1069", "1074", "K"
            Case Else
                Exit Sub
        End Select
        Dim limiChklst As String = ""
        ' Finds the newest earlier certificate for this organisation, year, deductee and section.
        ' It matches quarters up to the current one and payment dates up to the picked date,
        ' formats that date as dd/MMM/yyyy and sorts newest first. Single quotes are doubled so
        ' values cannot end the SQL literals. The section filter uses SelectedValue, while the
        ' whitelist above checked Text.
        limiChklst = "Select TOP 1 CertificateNo From DeducteeTransactions2013 Where Orgid = '" & Convert.ToString(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND Finyear = " & gCurrentFinyear & " AND DeducteeId = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "' AND SectionCode = '" & Convert.ToString(cmbOtherSectionCode.SelectedValue).Replace("'", "''") & "' AND DDqtr <= " & gCurrentQuarter & " AND DateAmountPaid <= CONVERT(datetime, '" & Format(DateValue(DateTimePicker1.Value), "dd/MMM/yyyy") & "', 120) Order By DateAmountPaid DESC"
        ' The scalar result overwrites the textbox, including when no earlier row matches.
        limiChklst = ClsDLDataManager.GetScalarValue(limiChklst)
        txtCertificateno197.Text = limiChklst
    End Sub

    Private Sub TxtTotalValueofPurchase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTotalValueofPurchase.KeyPress
        ' Every keystroke is passed to DecimalValidanx, which may suppress it through e.
        DecimalValidanx(sender, e)
    End Sub

    Private Sub threshLimit_CheckedChanged(sender As Object, e As EventArgs) Handles threshLimit.CheckedChanged
        ' Skipped during load so setting the checkbox from saved data does not rewrite the
        ' transaction or re-run section logic.
        If LoadType1 = True Then Exit Sub
        ' Only 26Q from 2025 uses the flag. The caption shows Yes/No and IsThreshHold stores 1 or
        ' 0.
        If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
            If threshLimit.Checked Then
                threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
                ObjTransaction.IsThreshHold = 1
            Else
                threshLimit.Text = "Payment/Credit exceed threshold limit (No)"
                ObjTransaction.IsThreshHold = 0
            End If
            ' Re-runs the section-changed handler with the new flag already stored, so it works
            ' from the current threshold choice.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
        End If
    End Sub
End Class
