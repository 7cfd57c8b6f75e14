' Handles the Modify button on the deductee screen and updates a changed PAN. btnModify_Click puts
' the form into edit mode. Which fields it enables depends on the form code, the record flag in
' txt11 and whether txt2 holds one of the three PAN placeholder values. It then preselects the
' nature of remittance stored on the revised transaction. PanUpdate writes a changed PAN to the
' master and transaction tables in one batch, then resets the form. Both methods rely on shared
' state such as sDDID, sDDTransationID, RevisedQtr, gCurrentFinyear and StrCmbFormCode. Option
' Compare Text makes every "=" and "<>" string comparison here case-insensitive.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports VB = Microsoft.VisualBasic
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.clsGenric
Imports QUAMEFEN.clsEncryption
Imports QUAMEFEN.GlobalRevisedFunction
Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click

        ' The chain pairs a form code with its record flag: 26Q with U, 27Q with J, 27EQ with I,
        ' and any form with C. Within each pair, a placeholder PAN in txt2 takes the first branch
        ' and any other value takes the second. GroupBox1 is passed to Desablecontrol, and then
        ' only the PAN, payment date, amount, deposited tax and certificate fields are switched
        ' back on.
        If gCurrentFormCode = "26Q" And txt11.Text.Trim().ToUpper() = "U" And (txt2.Text.Trim().ToUpper() = "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() = "PANAPPLIED" Or txt2.Text.Trim().ToUpper() = "PANINVALID") Then
            Desablecontrol(GroupBox1)

            lbPan.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtAmtpayment.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtTotaltaxDeposited.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtCertificateno.Enabled = True
            CmbDeducteeType.Enabled = False
            txtrateTax.Enabled = False
            Chkcorrectbook.Enabled = False

            '20140918 while modification operation for 26Q 
        ElseIf gCurrentFormCode = "26Q" And txt11.Text.Trim().ToUpper() = "U" And (txt2.Text.Trim().ToUpper() <> "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() <> "PANAPPLIED" Or txt2.Text.Trim().ToUpper() <> "PANINVALID") Then
            ' Reached for 26Q with flag U when the placeholder branch above was not taken, so txt2
            ' holds a real PAN here. The whole group is opened, but the reason field stays locked.
            Enabledcontrol(GroupBox1)

            txtReason.Enabled = False
            Chkcorrectbook.Enabled = True

            '20141104 while modification operation for 27Q 
        ElseIf gCurrentFormCode = "27Q" And txt11.Text.Trim().ToUpper() = "J" And (txt2.Text.Trim().ToUpper() = "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() = "PANAPPLIED" Or txt2.Text.Trim().ToUpper() = "PANINVALID") Then

            Desablecontrol(GroupBox1)
            lbPan.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtAmtpayment.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtTotaltaxDeposited.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtCertificateno.Enabled = True
            CmbDeducteeType.Enabled = False
            txtrateTax.Enabled = False
            Chkcorrectbook.Enabled = False
            '20141104 while modification operation for 27Q 

        ElseIf gCurrentFormCode = "27Q" And txt11.Text.Trim().ToUpper() = "J" And (txt2.Text.Trim().ToUpper() <> "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() <> "PANAPPLIED" Or txt2.Text.Trim().ToUpper() <> "PANINVALID") Then

            Enabledcontrol(GroupBox1)
            txtReason.Enabled = False
            Chkcorrectbook.Enabled = True


            'Added for 27EQ on 18.12.2018
        ElseIf (gCurrentFormCode = "27EQ" And txt11.Text.Trim().ToUpper() = "I") And (txt2.Text.Trim().ToUpper() = "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() = "PANAPPLIED" Or txt2.Text.Trim().ToUpper() = "PANINVALID") Then
            ' Same handling as the 26Q and 27Q placeholder branches. Only the PAN and payment
            ' fields are editable, and the deductee type, rate and book-entry choices stay locked.
            Desablecontrol(GroupBox1)
            lbPan.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtAmtpayment.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtTotaltaxDeposited.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtCertificateno.Enabled = True
            CmbDeducteeType.Enabled = False
            txtrateTax.Enabled = False
            Chkcorrectbook.Enabled = False
        ElseIf (gCurrentFormCode = "27EQ" And txt11.Text.Trim().ToUpper() = "I") And (txt2.Text.Trim().ToUpper() <> "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() <> "PANAPPLIED" Or txt2.Text.Trim().ToUpper() <> "PANINVALID") Then
            Enabledcontrol(GroupBox1)
            txtReason.Enabled = False
            Chkcorrectbook.Enabled = True
        ElseIf txt11.Text.Trim().ToUpper() = "C" And (txt2.Text.Trim().ToUpper() = "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() = "PANAPPLIED" Or txt2.Text.Trim().ToUpper() = "PANINVALID") Then
            Desablecontrol(GroupBox1)
            lbPan.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtAmtpayment.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtTotaltaxDeposited.Enabled = True
            txtDatePaymentDate.Enabled = True
            txtCertificateno.Enabled = True
            CmbDeducteeType.Enabled = False
            txtrateTax.Enabled = False
            Chkcorrectbook.Enabled = False

        ElseIf txt11.Text.Trim().ToUpper() = "C" And (txt2.Text.Trim().ToUpper() <> "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() <> "PANAPPLIED" Or txt2.Text.Trim().ToUpper() <> "PANINVALID") Then
            Enabledcontrol(GroupBox1)
            txtReason.Enabled = False
            Chkcorrectbook.Enabled = True
        Else
            ' A record with sAddFag "R" stops here with the prosecution notice. Nothing below
            ' runs, so the buttons, visibility and focus stay as they were before the click.
            If sAddFag = "R" Then
                MsgBox("Your case has been identified for prosecution. Please contact your jurisdictional TDS Assessing Officer for further details.", , ApplicationName)
                Exit Sub
            End If

            Enabledcontrol(GroupBox1)
            If gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
                cmbtxtIsResStatus.Enabled = True
            End If
            ' For 27EQ from 2020 the TDS-liable box can only be edited when the reason is F or G.
            ' In every other case it is unchecked as well as disabled, so a stale tick is dropped
            ' before saving.
            If gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 And (txtReason.Text = "F" Or txtReason.Text = "G") Then
                chkIsTDSliable27EQ.Enabled = True
            Else
                chkIsTDSliable27EQ.Checked = False
                chkIsTDSliable27EQ.Enabled = False
            End If
            txtCertificateno.Enabled = True
            'Logic for setting Edit mode enable value for 26Q amount 
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 And (CboC3Section.Text = "94N" Or CboC3Section.Text = "4NC" Or CboC3Section.Text = "9FT" Or CboC3Section.Text = "4NF") Then
                txtAmtpaymentA.Enabled = True
                txtAmtpaymentB.Enabled = True
            ElseIf gCurrentFormCode = "27Q" Then   'Added For section 195 4nf
                txtAmtpaymentA.Enabled = True
                txtAmtpaymentB.Enabled = True
            End If

            txtDatePaymentDate.Enabled = True
            txtAmtpayment.Enabled = True
            txtDatePaymentDate.Enabled = True
            If StrCmbFormCode = "24Q" Then
                CmbDeducteeType.Enabled = False
                txtrateTax.Enabled = False
                Chkcorrectbook.Enabled = False
            Else
                Chkcorrectbook.Enabled = True
            End If
        End If


        ' Every non-placeholder PAN gets the whole group enabled again here, on every branch. This
        ' undoes the 24Q lockdown made in the Else branch, which is why that lockdown is repeated
        ' further down.
        If Not (txt2.Text.Trim().ToUpper() = "PANNOTAVBL" Or txt2.Text.Trim().ToUpper() = "PANAPPLIED" Or txt2.Text.Trim().ToUpper() = "PANINVALID") Then
            Enabledcontrol(GroupBox1)
        End If
        txtDeductionDate.Enabled = True
        btnAdd.Enabled = False
        btnaddTransaction.Enabled = False

        btnModify.Visible = False
        btnSave.Visible = True
        btnSave.Enabled = True

        ' bAddNew is cleared and the deductee picker list is hidden, so the detail group stays in
        ' front while editing.
        bAddNew = False
        btnCreateMaster.Visible = False
        lstviewDeductee.Visible = False

        If StrCmbFormCode = "24Q" Then
            CmbDeducteeType.Enabled = False
            txtrateTax.Enabled = False
            Chkcorrectbook.Enabled = False
        End If

        ' For every form except 27Q, the foreign remittance fields are cleared: DTAA, nature,
        ' country and the 15CA acknowledgement. This covers both the display set and the
        ' txt-prefixed correction set, and the correction set is also locked.
        If StrCmbFormCode <> "27Q" Then
            CmbTdsDTaa.SelectedIndex = -1
            CmbNatureRemittance.SelectedIndex = -1
            CmbCountryremittance.SelectedIndex = -1
            txtunAck.Text = ""

            CmbtxtTdsDTaa.SelectedIndex = -1
            CmbtxtNatureRemittance.SelectedIndex = -1
            CmbtxtCountryremittance.SelectedIndex = -1
            txtUniqAck15CA.Text = ""
            txtUniqAck15CA.Enabled = False
            CmbtxtTdsDTaa.Enabled = False
            CmbtxtNatureRemittance.Enabled = False
            CmbtxtCountryremittance.Enabled = False
        End If

        ' Only 27Q correction records (flag C) from 2013 get the remittance, name and section
        ' fields opened. On any other form or year, flag C opens just the name and section.
        If StrCmbFormCode = "27Q" And gCurrentFinyear >= 2013 Then
            If txt11.Text.Trim().ToUpper() = "C" Then
                txtDatePaymentDate.Enabled = True
                txtAmtpayment.Enabled = True
                txtDatePaymentDate.Enabled = True
                txtCertificateno.Enabled = True

                CmbtxtTdsDTaa.Enabled = True
                txtDeducteeName.Enabled = True
                CboC3Section.Enabled = True

                CmbtxtNatureRemittance.Enabled = True
                txtUniqAck15CA.Enabled = True
                CmbtxtCountryremittance.Enabled = True

                If gCurrentFinyear > 2015 Then
                    txtDedContactNoCorrection.Enabled = True
                    txtDedEmailIDCorrection.Enabled = True
                    txtDedTINCorrection.Enabled = True
                    txtDedAddressCorrection.Enabled = True
                End If
            End If
        Else
            If txt11.Text.Trim().ToUpper() = "C" Then
                txtDeducteeName.Enabled = True
                CboC3Section.Enabled = True
            End If
        End If
        ' Runs after the clearing above. Any error, such as no lookup row matching the stored
        ' code, is swallowed and leaves the combo as it was.
        Try
            Dim strval As Object
            Dim sValueF As String = CmbNatureRemittance.Text
            ' Reads the stored remittance code for this organisation, transaction and revised
            ' quarter, looking only at rows flagged U. A Nothing result compares equal to "" in
            ' VB, so the lookup is skipped.
            strval = ClsDLDataManager.GetScalarValue("SELECT Natureofremittance FROM DeducteeTransactionsRevised WHERE Orgid='" & My.Settings.gCurrentOrgID & "' AND TransactionId='" & sDDTransationID.ToString & "' AND DDqtr=" & RevisedQtr & " AND RecordFlag='U'")
            If strval <> "" Then
                ' The stored code is matched against Order1 in the cached pick list (Pickcode 24,
                ' SysCode 2026), and that row's Text becomes the string to find in the combo.
                Dim dr() As DataRow = ds.Tables(0).Select("Pickcode=24 and Order1='" & strval & "' AND SysCode='2026'")
                sValueF = dr(0).Item("Text")
            End If
            ' FindStringExact returns the item index or -1. For example, a match at index 3
            ' selects item 3, and no match clears the selection. Text that was never replaced by
            ' the lookup is sought as well.
            CmbtxtNatureRemittance.SelectedIndex = IIf(CmbtxtNatureRemittance.FindStringExact(sValueF) < 0, -1, CmbtxtNatureRemittance.FindStringExact(sValueF))
        Catch ex As Exception

        End Try
        ' These run on every path and apply the same form, flag and year check as the 27Q block.
        Dim bCorrectionEdit As Boolean = StrCmbFormCode = "27Q" And gCurrentFinyear > 2015 And txt11.Text.Trim().ToUpper() = "C"
        ' Example: 27Q, year 2016, flag C gives True. The same record in 2015 gives False, so
        ' these four fields end up disabled even if Enabledcontrol opened them earlier.
        txtDedContactNoCorrection.Enabled = bCorrectionEdit
        txtDedAddressCorrection.Enabled = bCorrectionEdit
        txtDedTINCorrection.Enabled = bCorrectionEdit
        txtDedEmailIDCorrection.Enabled = bCorrectionEdit

        ' Outside 27Q, with checkFvuMode "F", the PAN, section, payment amount, date and total tax
        ' are locked and focus goes to the TDS amount. In every other case, focus goes to the
        ' payment amount.
        If StrCmbFormCode <> "27Q" And checkFvuMode = "F" Then
            lbPan.Enabled = False
            CboC3Section.Enabled = False
            txtAmtpayment.Enabled = False
            txtDatePaymentDate.Enabled = False
            txtTotaltax.Enabled = False
            txtTdsamt.Focus()
        Else
            txtAmtpayment.Focus()
        End If

        ' Covers every 27EQ year after 2016, which includes the 2020 case enabled in the Else
        ' branch. For other forms or years, both residence combos are also emptied.
        If StrCmbFormCode = "27EQ" And gCurrentFinyear > 2016 Then
            cmbtxtIsResStatus.Enabled = True
            cmbtxtPermanentestablishment.Enabled = True
        Else
            cmbtxtIsResStatus.SelectedIndex = -1
            cmbtxtPermanentestablishment.SelectedIndex = -1
            cmbtxtIsResStatus.Enabled = False
            cmbtxtPermanentestablishment.Enabled = False
        End If
        'Added for 27EQ on 08.01.2019
        If StrCmbFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
            RadLabel29.Visible = True
            RadLabel30.Visible = True
            chkIsTDSliable27EQ.Visible = True
            chkIsTDSliable27EQSubmitted.Visible = True
        Else
            RadLabel29.Visible = False
            RadLabel30.Visible = False
            chkIsTDSliable27EQ.Visible = False
            chkIsTDSliable27EQSubmitted.Visible = False
        End If
        'Added on 26.09.2025
        If gCurrentFinyear >= 2026 Then
            Panel10.Enabled = True
            chkGrossedUpUser.Enabled = True
            chkNewRegimeUser.Enabled = True
            RadLabel32.Visible = True
            RadLabel35.Visible = True
            chkAmtDepositedUser.Enabled = True
            If gCurrentFormCode = "26Q" Then
                txtUniqueIdForm121C.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False without writing anything when the PAN label matches sPan, ignoring case and
    ''' surrounding spaces. If the writes succeed but iMsg is empty, execution falls through to End
    ''' Function and returns False, the Boolean default, and the form is not reset.
    ''' </summary>
    Private Function PanUpdate(Optional iMsg As String = "") As Boolean

        If lbPan.Text.Trim().ToUpper() <> sPan.Trim().ToUpper() Then


            Dim qrystring As String
            Dim qryarry As New ArrayList

            qrystring = ""
            qrystring = "Update DeducteeMasterRevised Set "
            ' Single quotes in the PAN are doubled so the literal stays intact inside the SQL
            ' string.
            qrystring = qrystring + " Pan='" & Trim(lbPan.Text).Replace("'", "''") & "' , "
            qrystring = qrystring + " RecordFlag = 'U' , "
            qrystring = qrystring + " PanUpdateFlag='PU'  "
            qrystring = qrystring + " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDDID.ToString & "' and Quarter=" & RevisedQtr & " "
            qryarry.Add(qrystring)

            qrystring = ""
            ' The plain master table gets only the U and PU flags, not the PAN itself. The revised
            ' master row for RevisedQtr and the revised transaction get the new value.
            qrystring = "Update DeducteeMaster Set "
            qrystring = qrystring + " RecordFlag = 'U' , "
            qrystring = qrystring + " PanUpdateFlag='PU'  "
            qrystring = qrystring + " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDDID.ToString & "'  "
            qryarry.Add(qrystring)

            qrystring = ""
            qrystring = "Update DeducteeTransactionsRevised Set "
            qrystring = qrystring + " PanNoRv='" & Trim(lbPan.Text).Replace("'", "''") & "' , "
            qrystring = qrystring + " PanUpdateFlag='PU'  "
            qrystring = qrystring + " where Orgid='" & My.Settings.gCurrentOrgID & "' and "
            qrystring = qrystring + " Transactionid='" & sDDTransationID.ToString & "' and DeducteeID='" & sDDID.ToString & "'  "
            qrystring = qrystring + " and Finyear = " & gCurrentFinyear & " "
            qrystring = qrystring + " and formcode = '" & StrCmbFormCode & "'  "
            qryarry.Add(qrystring)

            ' The older transaction table is chosen by year. For example, 2014 updates
            ' DeducteeTransactions2013, and 2012 updates DeducteeTransactions. Both versions only
            ' set PanUpdateFlag.
            Select Case gCurrentFinyear
                Case Is >= 2013
                    qrystring = "Update DeducteeTransactions2013 Set "
                    qrystring = qrystring + " PanUpdateFlag='PU'  "
                    qrystring = qrystring + " where Orgid='" & My.Settings.gCurrentOrgID & "' and "
                    qrystring = qrystring + " Transactionid='" & sDDTransationID.ToString & "' and DeducteeID='" & sDDID.ToString & "'  "
                    qrystring = qrystring + " and Finyear = " & gCurrentFinyear & " "
                    qrystring = qrystring + " and formcode = '" & StrCmbFormCode & "' "
                Case Else
                    qrystring = "Update DeducteeTransactions Set "
                    qrystring = qrystring + " PanUpdateFlag='PU'  "
                    qrystring = qrystring + " where Orgid='" & My.Settings.gCurrentOrgID & "' and "
                    qrystring = qrystring + " Transactionid='" & sDDTransationID.ToString & "' and DeducteeID='" & sDDID.ToString & "'  "
                    qrystring = qrystring + " and Finyear = " & gCurrentFinyear & " "
                    qrystring = qrystring + " and formcode = '" & StrCmbFormCode & "' "
            End Select
            qryarry.Add(qrystring)

            ' All four statements go to executeTransaction as one list. A False result returns
            ' False with the form left in edit mode.
            If executeTransaction(qryarry) Then
                If Not iMsg.Trim.Length = 0 Then
                    ShowMessage(iMsg, MessageBoxButtons.OK, sProdName,
                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' After the message, the search and section are reset and the grid, challan
                    ' totals and deductee count are reloaded. The group is then disabled and
                    ' cleared so the next record starts empty.
                    CboDeducteeSearch.SelectedIndex = 0
                    CboC3Section.SelectedIndex = -1

                    FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                    ShowChallanTransactionAmt()

                    sShowCountDeductee()

                    Desablecontrol(GroupBox1)
                    Clearcontrol(GroupBox1)

                    Chksubbook.Checked = False
                    Chkcorrectbook.Checked = False
                    lbPan.Text = ""
                    ShowChallanTransactionAmt()


                    ' Modify is disabled and both add buttons are re-enabled, which returns the
                    ' screen to its browse state before hidButton runs.
                    btnModify.Enabled = False
                    btnAdd.Enabled = True
                    btnaddTransaction.Enabled = True

                    hidButton()

                    bAddNew = False
                    Return True
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

End Class
