' Handles edits, option buttons, delete and print for one deduction entry on this form. Rate and
' amount boxes copy their values into the shared transactionObject and refresh their totals, but
' while fetchingdata is True the boxes still recalculate and the object keeps its loaded values.
' The 195 increase and decrease buttons swap between two pages of options and record the page in
' I195Var, which btnOtherSelOption_Click reads to reopen the same page. Delete takes one of two
' paths depending on flagRevised, and print copies the on-screen values into report formula fields
' before showing a viewer dialog. Option Compare Text makes every string comparison here
' case-insensitive, so "194c" matches "194C".
Option Compare Text

' The handlers of this form's controls, as frmOtherSectionCalculationRevised and
' frmOtherSectionCalculation2013 have them, through this form's members.
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared by the four lower-rate boxes. Each change caps the edited box, rebuilds the total in
    ''' TextBox15 and, outside a load, saves all four rates and recalculates.
    ''' </summary>
    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged, TextBox21.TextChanged, TextBox22.TextChanged, TextBox23.TextChanged

        Dim tb As Telerik.WinControls.UI.RadTextBox = CType(sender, Telerik.WinControls.UI.RadTextBox)

        Try

            ' A rate of 100 or more is replaced by 100, so typing 150 leaves 100 in the box.
            If (Val(tb.Text) >= 100) Then
                tb.Text = 100
            End If

            ' The total is capped at 100: rates 10, 2, 0.5 and 0.3 give "12.80", and 60 plus 50
            ' give 100. Setting TextBox15 raises its own handler, which reformats the value to two
            ' decimals.
            TextBox15.Text = IIf((Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text)) > 100, 100, Format((Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text)), "0.00"))

            ' During a load the boxes and total still update, but the loaded rates in
            ' transactionObject are not overwritten and no recalculation runs.
            If (fetchingdata = True) Then
                Exit Sub
            End If

            ' Rates are stored as two-decimal strings, and Val reads a non-numeric box as 0, so
            ' "abc" is saved as "0.00".
            transactionObject.TDSRateUserLessPres = Format(Val(TextBox21.Text), "0.00")
            transactionObject.SurRateUserLessPres = Format(Val(TextBox22.Text), "0.00")
            transactionObject.EcessRateUserLessPres = Format(Val(TextBox23.Text), "0.00")
            transactionObject.SHECRateUserLessPres = Format(Val(TextBox20.Text), "0.00")

            ' Runs only after all four rates are saved, so the calculation sees the new values
            ' together.
            CalculateLessThenPres()

        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, vbCritical)
        End Try

    End Sub
    ''' <summary>
    ''' Shared by the four lower-rate amount boxes. It refreshes TextBox14 and TextBox5 and saves
    ''' the amounts, but only outside a load.
    ''' </summary>
    Private Sub TextBox17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged, TextBox17.TextChanged, TextBox18.TextChanged, TextBox19.TextChanged

        make0neg(sender)

        ' The TDS amount is saved before the fetchingdata check, so it is recorded even during a
        ' load, while the other three amounts are not.
        transactionObject.TDSAmtUserLessPres = Val(TextBox17.Text)

        If (fetchingdata = True) Then
            Exit Sub
        End If

        ' Sum of the four amounts; for example, 1000, 0, 20 and 10 give 1030. Setting TextBox14
        ' raises TextBox14_TextChanged.
        TextBox14.Text = (Val(TextBox17.Text) + Val(TextBox18.Text) + Val(TextBox19.Text) + Val(TextBox16.Text))

        ' Grand total is the prescribed-rate total plus the lower-rate total, so TextBox12 at 500
        ' with the example above gives 1530.
        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)

        transactionObject.TDSAmtUserLessPres = Val(TextBox17.Text)
        transactionObject.SurAmtUserLessPres = Val(TextBox18.Text)
        transactionObject.EcessAmtUserLessPres = Val(TextBox19.Text)
        transactionObject.SHECAmtUserLessPres = Val(TextBox16.Text)

    End Sub
    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged

        Try
            ' Reformatting text that is already in "0.00" form returns the same string, so "12.8"
            ' becomes "12.80" and a second pass leaves it unchanged.
            TextBox15.Text = Format(Val(TextBox15.Text), "0.00")

        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, vbCritical)

        End Try

    End Sub
    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged

        ' The total gets the same make0neg treatment as its four parts.
        make0neg(sender)

    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.ToggleStateChanged

        ' The checkbox is stored as 1 when checked and 0 otherwise.
        transactionObject.FlagRevised = IIf(CheckBox1.Checked = True, 1, 0)

    End Sub
    ''' <summary>
    ''' Moves the 195 options to the second page. Only one of the two page buttons is enabled at a
    ''' time.
    ''' </summary>
    Private Sub btnIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrease.Click

        Try
            Sec195Second()
            RadioBSecondVisible()
            btnDecrease.Enabled = True
            btnIncrease.Enabled = False
            ' Recording page 2 makes btnOtherSelOption_Click reopen this page the next time the
            ' panel is opened.
            I195Var = 2
        Catch ex As Exception

            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    Private Sub btnDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrease.Click

        Try
            RadioBFirstVisible()
            Sec195First()
            btnIncrease.Enabled = True

            btnDecrease.Enabled = False
            ' Recording page 1 means the options panel reopens on the first page.
            I195Var = 1

        Catch ex As Exception

            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try

    End Sub
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged

        ' During a load the stored deduction date is not overwritten by the picker's own change.
        If (fetchingdata = True) Then
            Exit Sub
        End If

        transactionObject.DateTaxDeducted = DateTimePicker2.Value

    End Sub
    ''' <summary>
    ''' Deletes the current entry. A non-revised entry is removed through DeleteTransaction. A
    ''' revised entry is either deleted directly, reported as already deleted, or converted into a
    ''' deletion record.
    ''' </summary>
    Private Sub tlsBtnOtherCalcDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcDelete.Click
        If (flagRevised = False) Then
            ' Only NewEditCheck 2 allows a delete on this path; any other value reports that there
            ' is nothing to delete.
            If NewEditCheck = 2 Then

                ' Trim makes an id made only of spaces count as no transaction.
                If Trim(transactionObject.transactionid) = "" Then
                    ShowMessage("Current form is not associated with any transaction ", vbOKOnly, sProdName, vbInformation)
                    Exit Sub
                End If

                If ShowMessage("Did you really want to Delete the Transaction", vbYesNo) = vbYes Then

                    ' The Boolean result decides the outcome; on success the New button resets the
                    ' form.
                    If transactionObject.DeleteTransaction(transactionObject.transactionid) Then
                        ShowMessage("Record Deleted", vbOKOnly, sProdName, vbInformation)
                        tlsBtnOtherCalcNew.PerformClick()
                    Else
                        ShowMessage("Error in Deleting Data ", vbOKOnly, sProdName)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

            Else

                ShowMessage("No Transaction found to delete", vbOKOnly, sProdName, vbInformation)
                Exit Sub
            End If

        Else
            If Trim(transactionObject.transactionid) = "" Then
                ShowMessage("Current form is not associated with any transaction ", vbOKOnly, sProdName, vbInformation)
                Exit Sub
            End If

            If ShowMessage("Do you want to Delete the Transaction", vbYesNo, sProdName) = vbYes Then

                ' An entry with an old id, FlagRevised 1 and Flagtype 3 is already a deletion
                ' record, so the user is told and nothing changes.
                If (transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1 And transactionObject.Flagtype = 3) Then
                    ShowMessage("The Transaction Already Deleted for revised return", vbOKOnly, sProdName, vbInformation)
                ElseIf (transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1) Then

                    ' A revised entry that is not a deletion record is removed directly. Doubling
                    ' any apostrophe keeps the id inside the SQL literal.
                    If DataAccessLayer.ClsDLDataManager.executequery("Delete from DeducteeTransactions where transactionid='" & Replace(transactionObject.transactionid, "'", "''") & "'", True) = True Then
                        ShowMessage("Record has been Succesfully Deleted", vbOKOnly, sProdName, vbInformation)
                        tlsBtnOtherCalcNew.PerformClick()
                    Else
                        ShowMessage("Error while Deleting Data ", vbOKOnly, sProdName)
                        Exit Sub
                    End If
                Else
                    ' In every other case the entry is reloaded and turned into a deletion record.
                    ' Nothing is written here, and the form is not reset.
                    transactionObject = New DataAccessLayer.ClsDLTransaction(transactionObject.transactionid, False, 0)
                    ' This line must come before the new GUID is assigned, so the old id is copied
                    ' before it is replaced.
                    transactionObject.OldTransactionID = transactionObject.transactionid
                    transactionObject.transactionid = System.Guid.NewGuid.ToString
                    transactionObject.FlagRevised = 1
                    transactionObject.Flagtype = 3
                End If
            Else
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rounds a numeric box when it loses focus: to whole numbers when roundoffanxflag is set,
    ''' otherwise to two decimals.
    ''' </summary>
    Private Sub TextBox16_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECOth.Validated, txtOtherRateTDSOth.Validated, txtOtherRateSurchargeOth.Validated, txtOtherRateECOth.Validated, TextBox1.Validated, TxtPaymentAmt.Validated, TextBox6.Validated, TextBox5.Validated, TextBox7.Validated, TxtTotalValueofPurchase.Validated, TxtSHECPres.Validated, TxtTDSPres.Validated, TxtSurPres.Validated, TxtECessPres.Validated, TextBox16.Validated, TextBox17.Validated, TextBox18.Validated, TextBox19.Validated, TextBox20.Validated, TextBox21.Validated, TextBox22.Validated, TextBox23.Validated
        Dim tb As Telerik.WinControls.UI.RadTextBox = sender

        ' An empty box stays empty instead of becoming 0.
        If Len(tb.Text) > 0 Then
            If roundoffanxflag = True Then
                ' Math.Round rounds midpoints to even, so 2.5 gives 2 and 3.5 gives 4. For boxes
                ' that also have TextChanged handlers, the new text runs their recalculation
                ' again.
                tb.Text = Math.Round(Val(tb.Text), 0)
            Else
                tb.Text = Math.Round(Val(tb.Text), 2)

            End If
        End If

    End Sub
    ''' <summary>
    ''' Loads the transaction report, copies the on-screen values into its formula fields as quoted
    ''' string literals and shows it in a modal viewer.
    ''' </summary>
    Private Sub tlsBtnOtherCalcPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcPrint.Click
        Try

            Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim actfilepath As String
            actfilepath = Application.StartupPath & "\reports\TransactionNew.rpt"

            Dim frm As New frmrptorganisation

            ' A missing report file stops the print with a message and opens no viewer.
            If Not System.IO.File.Exists(actfilepath) = True Then
                getMessageBox("Report File not Found")
                Exit Sub
            End If

            rptDoc.Load(actfilepath)

            rptDoc.DataDefinition.FormulaFields("deducteename").Text = "'" & Replace(CboDeDeducteeName.Text, "'", "''") & "' "
            rptDoc.DataDefinition.FormulaFields("section").Text = "'" & cmbOtherSectionCode.Text & "'"
            rptDoc.DataDefinition.FormulaFields("PaymentAmt").Text = "'" & TxtPaymentAmt.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TDS_Amount").Text = "'" & TextBox1.Text & "'"
            rptDoc.DataDefinition.FormulaFields("flagbookEntery").Text = "'" & IIf(ChkBookEntry.Checked, "1", "0") & "'"
            rptDoc.DataDefinition.FormulaFields("DeducteeType").Text = "'" & Replace(GroupBox1.Text, "'", "''") & "'"
            rptDoc.DataDefinition.FormulaFields("DeducteeCode").Text = "'" & CboDeducteeCode.Text & "'"
            rptDoc.DataDefinition.FormulaFields("dateofPayment").Text = "'" & DateTimePicker1.Text & "'"
            rptDoc.DataDefinition.FormulaFields("Dateofded").Text = "'" & DateTimePicker2.Text & "'"
            rptDoc.DataDefinition.FormulaFields("des_payment").Text = "'" & txtOtherDescPayment.Text & "'"
            rptDoc.DataDefinition.FormulaFields("reasonNonDeduction").Text = "'" & CmbRemarks.Text & "'"
            rptDoc.DataDefinition.FormulaFields("total_amount_pres").Text = "'" & TextBox7.Text & "'"
            rptDoc.DataDefinition.FormulaFields("tdsratetdspres").Text = "'" & txtOtherRateTDSAct.Text & "'"
            rptDoc.DataDefinition.FormulaFields("OtherRateSurchargeAct").Text = "'" & txtOtherRateSurchargeAct.Text & "'"
            rptDoc.DataDefinition.FormulaFields("OtherRateECAct").Text = "'" & txtOtherRateECAct.Text & "'"
            rptDoc.DataDefinition.FormulaFields("OtherRateSHECAct").Text = "'" & txtOtherRateSHECAct.Text & "'"
            rptDoc.DataDefinition.FormulaFields("OtherRateTDSOth").Text = "'" & txtOtherRateTDSOth.Text & "'"
            rptDoc.DataDefinition.FormulaFields("OtherRateSurchargeOth").Text = "'" & txtOtherRateSurchargeOth.Text & "'"
            rptDoc.DataDefinition.FormulaFields("txtOtherRateECOth").Text = "'" & txtOtherRateECOth.Text & "'"
            rptDoc.DataDefinition.FormulaFields("txtOtherRateSHECOth").Text = "'" & txtOtherRateSHECOth.Text & "'"
            rptDoc.DataDefinition.FormulaFields("txtOtherRateTotalOth").Text = "'" & txtOtherRateTotalOth.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TxtTDSPres").Text = "'" & TxtTDSPres.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TxtSurPres").Text = "'" & TxtSurPres.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TxtTDSPres").Text = "'" & TxtTDSPres.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TxtECessPres").Text = "'" & TxtECessPres.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TxtSHECPres").Text = "'" & TxtSHECPres.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox12").Text = "'" & TextBox12.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox5").Text = "'" & TextBox5.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox6").Text = "'" & TextBox6.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox21").Text = "'" & TextBox21.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox22").Text = "'" & TextBox22.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox23").Text = "'" & TextBox23.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox20").Text = "'" & TextBox20.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox15").Text = "'" & TextBox15.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox17").Text = "'" & TextBox17.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox18").Text = "'" & TextBox18.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox19").Text = "'" & TextBox19.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox16").Text = "'" & TextBox16.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox14").Text = "'" & TextBox14.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TextBox3").Text = "'" & TextBox3.Text & "'"
            ' The + is evaluated before the &, so gCurrentFinyear 2012 gives '2012 - 2013'.
            rptDoc.DataDefinition.FormulaFields("finyear").Text = "'" & gCurrentFinyear & " - " & gCurrentFinyear + 1 & "'"
            rptDoc.DataDefinition.FormulaFields("NewTransaction").Text = "'" & IIf(NewTransaction, "true", "false") & "'"
            rptDoc.DataDefinition.FormulaFields("formcode").Text = "'" & formcode & "'"
            ' Restricts the report to records of the organisation held in the current settings.
            rptDoc.RecordSelectionFormula = "{OrganizationMaster.OrgId}='" & My.Settings.gCurrentOrgID.ToString & "'"

            rptDoc.Refresh()

            ' The connection is applied to the refreshed document, and the returned document is
            ' the one shown.
            rptDoc = setReportConnection(rptDoc)

            frm.crv1.ReportSource = rptDoc

            frm.crv1.ShowGroupTreeButton = False
            frm.BringToFront()
            frm.WindowState = FormWindowState.Maximized
            ' The viewer is modal with this form as owner, so the handler waits until the viewer
            ' is closed.
            frm.ShowDialog(Me)
        Catch ex As Exception

            getErrorMsg()
            Clslogger.LogInfo(ex)

            ' Any failure while building or showing the report logs the error and makes the
            ' command bar visible.
            RadCommandBar1.Visible = True

        End Try

    End Sub
    Private Sub CboDeDeducteeName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.Leave
        validate_combo(CboDeDeducteeName, "FirstName")
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Reset first, so only a selection made in this dialog counts.
            FromSearchDeductee = False
            ' While the search dialog is open, form code 24Q is switched to 24QP, and it is
            ' switched back afterwards.
            If gCurrentFormCode = "24Q" Then gCurrentFormCode = "24QP"
            FrmSearchDeductee.ShowDialog(Me)
            If FromSearchDeductee = True Then
                ' The chosen deductee id comes from settings. The name handler is then run by hand
                ' so the other deductee fields refresh as if the user had picked the name.
                transactionObject.Deducteeid = My.Settings.G_DeducteeID
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                CboDeDeducteeName_SelectedIndexChanged(sender, e)
            End If
            If gCurrentFormCode = "24QP" Then gCurrentFormCode = "24Q"
        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, vbCritical)
        End Try
    End Sub
    ' Opens the options panel of the chosen section (the sections for which
    ' cmbOtherSectionCode_SelectedIndexChanged shows this button), as frmOtherSectionCalculation2013 does.
    Private Sub btnOtherSelOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherSelOption.Click
        ' While the panel is open, the rate group and command bar are disabled.
        Try
            GroupBox1.SendToBack()
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.Visible = True
            grpOtherRateTaxDeduction.Enabled = False
            RadCommandBar1.Enabled = False
            Select Case cmbOtherSectionCode.Text
                Case "195"
                    Sec195First()
                    ' The first page is built before the second is requested, so a saved I195Var
                    ' of 2 reopens the second page.
                    If I195Var = 2 Then btnIncrease.PerformClick()
                Case "194I"
                    I1941()
                Case "K"
                    KTCSK()
                Case "194LC"
                    LC_194LC_2013()
                ' 193 and 194C share one layout; 194C adds a third label and option button.
                Case "193", "194C"
                    ControlInVisible()
                    pnl193OptionSelect.Location = New Point(178, 41)
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    ' This is True only for 194C and, under Option Compare Text, also for "194c".
                    Dim three As Boolean = (cmbOtherSectionCode.Text = "194C")
                    For Each c As Control In New Control() {Label18, Label19, RadioButton1, RadioButton2}
                        c.Visible = True
                    Next
                    Label20.Visible = three : RadioButton3.Visible = three
                    Label18.Location = New Point(20, 35) : Label18.Size = New Size(250, 20)
                    Label19.Location = New Point(20, 55) : Label19.Size = New Size(250, 20)
                    Label20.Location = New Point(20, 75) : Label20.Size = New Size(250, 20)
                    RadioButton1.Location = New Point(300, 35)
                    RadioButton2.Location = New Point(300, 55)
                    RadioButton3.Location = New Point(300, 75)
                    tlslblSectionNo.Text = "Section " & cmbOtherSectionCode.Text
                    tlslblSectionName.Text = IIf(three, "(Payment to a resident contractor/sub-contractor)", "(Interest On securities To a resident)")
                    ' Label texts come from the section's first row in MasterOtherSectionHead:
                    ' 194C uses texts 1, 2 and 3, and 193 uses texts 1 and 4. If there is no row,
                    ' the labels keep their earlier text.
                    Dim rd As OleDb.OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, ""))
                    If rd.Read() Then
                        Label18.Text = Convert.ToString(rd("SectionText1"))
                        Label19.Text = Convert.ToString(rd(IIf(three, "SectionText2", "SectionText4")))
                        If three Then Label20.Text = Convert.ToString(rd("SectionText3"))
                    End If
                    rd.Close()
            End Select
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
