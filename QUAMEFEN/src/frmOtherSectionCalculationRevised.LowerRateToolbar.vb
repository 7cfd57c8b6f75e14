' Partial form logic for a deductee transaction screen. It covers the four lower-rate percentage
' boxes and their amount boxes, the revised-return checkbox, and the two buttons that switch
' between the first and second section-195 layouts. It also handles the New, Delete, Cancel and
' Print toolbar actions and the rounding applied when numeric boxes are left. The handlers share
' the form-level transactionObject, which they fill from the controls. The fetchingdata flag stops
' them from writing back to it while controls are being loaded. NewEditCheck, flagRevised and
' I195Var record the form's mode between calls.
Option Compare Text

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared by the four rate boxes. Sender is the box that changed; the total and the transaction
    ''' fields are rebuilt from all four boxes each time.
    ''' </summary>
    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged, TextBox21.TextChanged, TextBox22.TextChanged, TextBox23.TextChanged

        Dim tb As Telerik.WinControls.UI.RadTextBox = CType(sender, Telerik.WinControls.UI.RadTextBox)

        Try

            ' A rate at or above 100 is forced to 100, so typing 150 leaves "100" in the box
            ' before the total is computed.
            If (Val(tb.Text) >= 100) Then
                tb.Text = 100
            End If

            ' The total is capped at 100, otherwise shown with two decimals: rates 10, 5, 2 and 1
            ' give "18.00", while 60 and 50 give 100. Because IIf evaluates both branches, the
            ' formatted sum is computed even when the cap is used.
            TextBox15.Text = IIf((Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text)) > 100, 100, Format((Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text)), "0.00"))


            ' The total box is refreshed even while data is being loaded. The transaction object
            ' and the recalculation are skipped then, so loaded values are not written straight
            ' back.
            If (fetchingdata = True) Then
                Exit Sub
            End If

            ' Each rate is stored as a two-decimal string. Non-numeric text reads as 0 through
            ' Val, so "abc" is stored as "0.00".
            transactionObject.TDSRateUserLessPres = Format(Val(TextBox21.Text), "0.00")
            transactionObject.SurRateUserLessPres = Format(Val(TextBox22.Text), "0.00")
            transactionObject.EcessRateUserLessPres = Format(Val(TextBox23.Text), "0.00")
            transactionObject.SHECRateUserLessPres = Format(Val(TextBox20.Text), "0.00")

            ' Run only after all four rates are stored, so the calculation sees a consistent set.
            CalculateLessThenPres()

        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, vbCritical)
        End Try

    End Sub
    ''' <summary>
    ''' Shared by the four amount boxes, which are summed into TextBox14 and then into TextBox5.
    ''' </summary>
    Private Sub TextBox17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged, TextBox17.TextChanged, TextBox18.TextChanged, TextBox19.TextChanged


        make0neg(sender)

        ' The TDS amount is written before the loading check, so it is kept in step even during
        ' loading. The other three amounts are written only after the check passes.
        transactionObject.TDSAmtUserLessPres = Val(TextBox17.Text)

        If (fetchingdata = True) Then
            Exit Sub
        End If

        ' The four amounts are summed as numbers, for example 1000 + 100 + 20 + 10 gives 1130.
        TextBox14.Text = (Val(TextBox17.Text) + Val(TextBox18.Text) + Val(TextBox19.Text) + Val(TextBox16.Text))

        ' TextBox5 adds TextBox12 to that sum, so with TextBox12 at 500 it becomes 1630.
        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)


        transactionObject.TDSAmtUserLessPres = Val(TextBox17.Text)
        transactionObject.SurAmtUserLessPres = Val(TextBox18.Text)
        transactionObject.EcessAmtUserLessPres = Val(TextBox19.Text)
        transactionObject.SHECAmtUserLessPres = Val(TextBox16.Text)


    End Sub
    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged

        Try
            ' Rewrites the box with two decimals; "100" becomes "100.00". A second pass formats
            ' that string to itself, so the reassignment settles instead of changing the text
            ' again.
            TextBox15.Text = Format(Val(TextBox15.Text), "0.00")

        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, vbCritical)

        End Try

    End Sub
    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged

        make0neg(sender)

    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.ToggleStateChanged

        ' The checkbox is stored as an integer flag, 1 when checked and 0 otherwise, which the
        ' delete path later compares against.
        transactionObject.FlagRevised = IIf(CheckBox1.Checked = True, 1, 0)

    End Sub
    ''' <summary>
    ''' Switches to the second section-195 layout. The two buttons are toggled so only the opposite
    ''' move is available next.
    ''' </summary>
    Private Sub btnIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrease.Click

        Try
            Sec195Second()
            RadioBSecondVisible()
            btnDecrease.Enabled = True
            btnIncrease.Enabled = False
            ' I195Var is set only after both layout calls succeed. On an exception it and the
            ' button states keep their previous values.
            I195Var = 2
        Catch ex As Exception

            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    Private Sub btnDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrease.Click


        Try
            ' Here the visibility change runs before the section layout, the reverse of the order
            ' used by btnIncrease.
            RadioBFirstVisible()
            Sec195First()
            btnIncrease.Enabled = True

            btnDecrease.Enabled = False
            I195Var = 1

        Catch ex As Exception

            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try

    End Sub
    Private Sub tlsBtnOtherCalcNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcNew.Click

        ' Stops when nothing is selected, or when SelectedValue gives back a bound row object
        ' instead of a key. Option Compare Text makes the type-name comparison case-insensitive.
        If CboDeducteeCode.SelectedValue Is Nothing OrElse (CboDeducteeCode.SelectedValue).ToString = "System.Data.DataRowView" Then
            Exit Sub
        End If

        ' A fresh transaction object for the current organisation and the selected deductee
        ' replaces the one being edited.
        transactionObject = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CType(CboDeducteeCode.SelectedValue, String), True, 0)
        ' 1 marks new-entry mode; the non-revised delete path only proceeds when this is 2.
        NewEditCheck = 1

        TextBox1.Text = 0

        ' Order matters: the controls are cleared first, so assingnobject copies the cleared
        ' defaults into the new object before the section-code handler and the data loads run.
        BlankControl()
        assingnobject()
        cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
        GetEmployeeData()
        challanValue()

    End Sub
    ''' <summary>
    ''' Copies the header values (section, both dates, form code, financial year and the two
    ''' checkboxes) from the controls into transactionObject.
    ''' </summary>
    Private Sub assingnobject()
        transactionObject.SectionCode = CType(cmbOtherSectionCode.SelectedValue, String)
        transactionObject.DateAmountPaid = DateTimePicker1.Value
        transactionObject.DateTaxDeducted = DateTimePicker2.Value
        transactionObject.FormCode = formcode
        transactionObject.Finyear = FinY
        transactionObject.BookEntry = ChkBookEntry.Checked
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try

            ' The search dialog is modal. FromSearchDeducteeRevised is read only after it closes
            ' to decide whether to take the chosen deductee.
            FrmSearchDeducteeRevised.ShowDialog(Me)

            If FromSearchDeducteeRevised = True Then

                transactionObject.Deducteeid = My.Settings.G_DeducteeID

                ' Selecting the deductee in the combo follows storing its id on the transaction
                ' object.
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
            Else
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, vbCritical)
        End Try
    End Sub
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged

        ' Date changes made while loading are ignored, so only user edits reach the transaction.
        If (fetchingdata = True) Then
            Exit Sub
        End If


        transactionObject.DateTaxDeducted = DateTimePicker2.Value

    End Sub
    Private Sub tlsBtnOtherCalcDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcDelete.Click
        ' Non-revised mode deletes through the transaction object. Revised mode either deletes the
        ' row directly or turns the record into a deletion entry.
        If (flagRevised = False) Then
            ' Only an existing transaction opened for editing (mode 2) can be deleted here.
            If NewEditCheck = 2 Then

                If Trim(transactionObject.transactionid) = "" Then
                    ShowMessage("Current form is not associated with any transaction ", vbOKOnly, sProdName, vbInformation)
                    Exit Sub
                End If

                If ShowMessage("Did you really want to Delete the Transaction", vbYesNo) = vbYes Then

                    If transactionObject.DeleteTransaction(transactionObject.transactionid) Then
                        ShowMessage("Record Deleted", vbOKOnly, sProdName, vbInformation)
                        ' After a successful delete the form is reset by running the New toolbar
                        ' action.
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

                ' A revised record already marked with type 3 is only reported, not deleted again.
                If (transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1 And transactionObject.Flagtype = 3) Then
                    ShowMessage("The Transaction Already Deleted for revised return", vbOKOnly, sProdName, vbInformation)
                ElseIf (transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1) Then

                    ' A revised record that still has an old transaction id is removed from
                    ' DeducteeTransactions by its id. Single quotes in the id are doubled to keep
                    ' the SQL literal intact.
                    If DataAccessLayer.ClsDLDataManager.executequery("Delete from DeducteeTransactions where transactionid='" & Replace(transactionObject.transactionid, "'", "''") & "'", True) = True Then
                        ShowMessage("Record has been Succesfully Deleted", vbOKOnly, sProdName, vbInformation)
                        tlsBtnOtherCalcNew.PerformClick()
                    Else
                        ShowMessage("Error while Deleting Data ", vbOKOnly, sProdName)
                        Exit Sub
                    End If
                Else
                    ' Otherwise the transaction is reloaded by id and converted in memory into a
                    ' revised deletion entry. The old id must be copied before the new GUID
                    ' replaces it, or the link to the original would be lost. Nothing is saved at
                    ' this point.
                    transactionObject = New DataAccessLayer.ClsDLTransaction(transactionObject.transactionid, False, 0)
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
    ''' Resets to a blank transaction for the selected deductee. Unlike New, it leaves NewEditCheck
    ''' unchanged and skips the employee and challan loads.
    ''' </summary>
    Private Sub tlsBtnOtherCalcCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (CboDeducteeCode.SelectedValue).ToString = "System.Data.DataRowView" Then
            Exit Sub
        End If
        transactionObject = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CType(CboDeducteeCode.SelectedValue, String), True, 0)

        BlankControl()
        assingnobject()
        cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)


    End Sub
    ''' <summary>
    ''' Runs when any listed numeric box loses focus, and empty boxes are left as they are.
    ''' </summary>
    Private Sub TextBox16_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECOth.Validated, txtOtherRateTDSOth.Validated, txtOtherRateSurchargeOth.Validated, txtOtherRateECOth.Validated, TextBox1.Validated, TxtPaymentAmt.Validated, TextBox6.Validated, TextBox5.Validated, TextBox7.Validated, TxtTotalValueofPurchase.Validated, TxtSHECPres.Validated, TxtTDSPres.Validated, TxtSurPres.Validated, TxtECessPres.Validated, TextBox16.Validated, TextBox17.Validated, TextBox18.Validated, TextBox19.Validated, TextBox20.Validated, TextBox21.Validated, TextBox22.Validated, TextBox23.Validated
        Dim tb As Telerik.WinControls.UI.RadTextBox = sender


        If Len(tb.Text) > 0 Then
            ' With roundoffanxflag set, 12.347 becomes 12; otherwise it becomes 12.35.
            If roundoffanxflag = True Then
                tb.Text = Math.Round(Val(tb.Text), 0)
            Else
                tb.Text = Math.Round(Val(tb.Text), 2)

            End If
        End If

    End Sub
    Private Sub tlsBtnOtherCalcPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcPrint.Click
        Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim frm As frmrptorganisation = Nothing
        Try


            rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim actfilepath As String
            ' The report layout is loaded from the reports folder under the application's startup
            ' path.
            actfilepath = Application.StartupPath & "\reports\TransactionNew.rpt"

            frm = New frmrptorganisation

            ' If the layout file is missing, the method leaves early, and the Finally block still
            ' disposes the viewer form.
            If Not System.IO.File.Exists(actfilepath) = True Then
                getMessageBox("Report File not Found")
                Exit Sub
            End If


            rptDoc.Load(actfilepath)

            ' Each formula field takes a quoted string literal. Quotes in the free-text values are
            ' doubled so the formula stays valid.
            rptDoc.DataDefinition.FormulaFields("deducteename").Text = "'" & Replace(CboDeDeducteeName.Text, "'", "''") & "' "
            rptDoc.DataDefinition.FormulaFields("section").Text = "'" & cmbOtherSectionCode.Text & "'"
            rptDoc.DataDefinition.FormulaFields("PaymentAmt").Text = "'" & TxtPaymentAmt.Text & "'"
            rptDoc.DataDefinition.FormulaFields("TDS_Amount").Text = "'" & TextBox1.Text & "'"
            rptDoc.DataDefinition.FormulaFields("flagbookEntery").Text = "'" & IIf(ChkBookEntry.Checked, "1", "0") & "'"
            rptDoc.DataDefinition.FormulaFields("DeducteeType").Text = "'" & Replace(GroupBox1.Text, "'", "''") & "'"
            rptDoc.DataDefinition.FormulaFields("DeducteeCode").Text = "'" & CboDeducteeCode.Text & "'"
            rptDoc.DataDefinition.FormulaFields("dateofPayment").Text = "'" & DateTimePicker1.Text & "'"
            rptDoc.DataDefinition.FormulaFields("Dateofded").Text = "'" & DateTimePicker2.Text & "'"
            rptDoc.DataDefinition.FormulaFields("des_payment").Text = "'" & Replace(txtOtherDescPayment.Text, "'", "''") & "'"
            rptDoc.DataDefinition.FormulaFields("reasonNonDeduction").Text = "'" & Replace(CmbRemarks.Text, "'", "''") & "'"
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
            ' Because + binds tighter than &, the year and the following year are joined with " -
            ' ", so a stored year N prints as "N - N+1".
            rptDoc.DataDefinition.FormulaFields("finyear").Text = "'" & gCurrentFinyear & " - " & gCurrentFinyear + 1 & "'"
            rptDoc.DataDefinition.FormulaFields("NewTransaction").Text = "'" & IIf(NewTransaction, "true", "false") & "'"
            rptDoc.DataDefinition.FormulaFields("formcode").Text = "'" & formcode & "'"
            ' Limits the report's records to the current organisation.
            rptDoc.RecordSelectionFormula = "{OrganizationMaster.OrgId}='" & My.Settings.gCurrentOrgID.ToString & "'"

            rptDoc.Refresh()


            ' The connection is applied after the formula fields and selection are set, and the
            ' returned document is what the viewer shows.
            rptDoc = setReportConnection(rptDoc)


            frm.crv1.ReportSource = rptDoc

            frm.crv1.ShowGroupTreeButton = False
            frm.BringToFront()
            frm.WindowState = FormWindowState.Maximized
            ' Shown modally, so the Finally cleanup runs only after the viewer is closed.
            frm.ShowDialog(Me)
        Catch ex As Exception

            getErrorMsg()
            Clslogger.LogInfo(ex)

            ' After a failure the command bar is made visible again.
            RadCommandBar1.Visible = True

        Finally
            ' Both the viewer form and the report document are released on every exit path,
            ' including early returns and errors.
            If frm IsNot Nothing Then
                frm.Dispose()
            End If
            If rptDoc IsNot Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Exchanges the Top and Left positions of the two controls through temporaries; sizes and
    ''' other properties stay as they were.
    ''' </summary>
    Private Function swapControlPosition(cnt1 As Windows.Forms.Control, ByVal cnt2 As Windows.Forms.Control) As Boolean
        Try
            swapControlPosition = False
            Dim temp As Long
            Dim templeft As Long

            temp = cnt1.Top
            templeft = cnt1.Left
            cnt1.Top = cnt2.Top
            cnt1.Left = cnt2.Left
            cnt2.Top = temp
            cnt2.Left = templeft
        Catch ex As Exception
            swapControlPosition = False
        End Try

    End Function
    Private Sub CboDeDeducteeName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.Leave
        ' When focus leaves the deductee-name combo, it is checked with the FirstName column.
        validate_combo(CboDeDeducteeName, "FirstName")
    End Sub
End Class
