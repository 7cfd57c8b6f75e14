' Handles the toolbar, edit-panel and input-box events of a tax transaction calculation form, and
' keeps one shared transactionObject in step with the controls. The New action rebuilds
' transactionObject for the selected deductee and sets NewEditCheck to 1, while the edit-panel OK
' loads an existing transaction and sets it to 2; delete depends on that mode and on flagRevised.
' The rate and amount handlers for the lower-than-prescribed-rate boxes write into
' transactionObject and trigger recalculation. Most of them stop early while fetchingdata is True,
' so loading values into the boxes does not overwrite the object.
Option Compare Text
Imports System.Runtime.InteropServices
Imports DataAccessLayer
Imports ExcelLib

Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Menu
Imports System.Data.SqlClient

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tlsBtnPanelOk2_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelOk2.Click
        Try
            ' Edit mode is set before loading, and the non-revised delete path only acts when
            ' NewEditCheck is 2; afterwards the edit panel is hidden and the selection groups and
            ' toolbar are enabled again.
            NewEditCheck = 2
            FetchDataToEdit()
            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
            chkSurchargeCheck.Visible = True
            CheckRecptSur()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Function CheckChallanExist() As Boolean
        Dim BRet As Boolean
        BRet = False
        Dim challanid As String

        ' Looks up the challan ID for the transaction in the first selected row of the edit grid,
        ' so at least one row must be selected or SelectedRows(0) throws.
        challanid = ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DTChallanID".Trim(), Convert.ToString(dgridviewOtherEdit1.SelectedRows(0).Cells("Transactionid").Value), , , , , False, ""))
        ' Len returns 0 for an empty or Nothing result, so any non-blank challan ID counts as
        ' linked.
        If Len(challanid) > 0 Then
            BRet = True
        Else
            BRet = False
        End If
        Return BRet
    End Function
    Private Sub TextBox3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox21.KeyPress, TextBox22.KeyPress, TextBox23.KeyPress, TextBox20.KeyPress, TextBox19.KeyPress, TextBox18.KeyPress, TextBox17.KeyPress, TextBox16.KeyPress, TextBox15.KeyPress, TextBox14.KeyPress, TextBox3.KeyPress
        ' One shared key filter keeps every rate and amount box limited to what DecimalValidanx
        ' accepts.
        DecimalValidanx(sender, e)
    End Sub
    Private Sub TextBox3_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox3.TextChanged
        If fetchingdata = True Then Exit Sub
        ' Val drops trailing non-numeric text, for example "400abc" becomes "400"; rewriting Text
        ' re-enters this handler when the value changes.
        TextBox3.Text = Val(TextBox3.Text)
        ' Clamps to the payment amount: with payment 1000, typing 1500 sets the box to 1000, and
        ' that re-entry takes the Else branch and gives TextBox7 = 0; typing 400 instead gives
        ' TextBox7 = 600.
        If Val(TextBox3.Text) > Val(TxtPaymentAmt.Text) Then
            TextBox3.Text = TxtPaymentAmt.Text
        Else
            TextBox7.Text = Val(TxtPaymentAmt.Text) - Val(TextBox3.Text)
            transactionObject.AmtTaxDeductedLessPresRate = Val(TextBox3.Text)
            TdsAmountCalc()
        End If
    End Sub

    Private Sub TextBox20_Leave(sender As Object, e As System.EventArgs) Handles TextBox23.Leave, TextBox22.Leave, TextBox21.Leave, TextBox20.Leave
        make0negPrec(sender)
    End Sub
    Private Sub TextBox21_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged, TextBox22.TextChanged, TextBox21.TextChanged, TextBox20.TextChanged
        Dim tbox As System.Windows.Forms.Control = sender
        Try

            ' Each reduced-rate box is capped at 100 on its own, before the combined total is
            ' shown.
            If Val(tbox.Text) >= 100 Then tbox.Text = 100
8:          TextBox15.Text = IIf(Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text) > 100, 100, Format(Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text), "0.00"))
            ' The total in TextBox15 still updates during a load, but the object fields and the
            ' recalculation are skipped.
            If fetchingdata = True Then Exit Sub
7:          transactionObject.TDSRateUserLessPres = Format(Val(TextBox21.Text), "0.00")
            transactionObject.SurRateUserLessPres = Format(Val(TextBox22.Text), "0.00")
            transactionObject.EcessRateUserLessPres = Format(Val(TextBox23.Text), "0.00")
            transactionObject.SHECRateUserLessPres = Format(Val(TextBox20.Text), "0.00")
            ' The four rates are stored as two-decimal strings, for example 10, 5, 2 and 1 give a
            ' displayed total of "18.00", and then CalculateLessThenPres recomputes from them.
            CalculateLessThenPres()
        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub TextBox17_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged, TextBox18.TextChanged, TextBox17.TextChanged, TextBox16.TextChanged
        make0neg(sender)
        ' This assignment sits before the fetchingdata check, so the TDS amount is written to the
        ' object even while data is being loaded.
        transactionObject.TDSAmtUserLessPres = Val(Format(Val(TextBox17.Text), "0"))
        ' Format with "0" rounds to whole units, so 12.6 becomes "13"; the four amount boxes
        ' therefore always hold integers.
        TextBox17.Text = Format(Val(TextBox17.Text), "0")
        TextBox18.Text = Format(Val(TextBox18.Text), "0")
        TextBox19.Text = Format(Val(TextBox19.Text), "0")
        TextBox16.Text = Format(Val(TextBox16.Text), "0")
        If fetchingdata = True Then Exit Sub
        ' The total of the four reduced-rate amounts, for example 100 + 10 + 3 + 1 = 114, is added
        ' to TextBox12 to give TextBox5, and TextBox6 mirrors that sum.
        TextBox14.Text = Val(TextBox17.Text) + Val(TextBox18.Text) + Val(TextBox19.Text) + Val(TextBox16.Text)

        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)
        TextBox6.Text = Val(TextBox5.Text)

        ' All four amounts are written again after the boxes have been rounded, so the object
        ' matches what is displayed.
        transactionObject.TDSAmtUserLessPres = Val(Format(Val(TextBox17.Text), "0"))
        transactionObject.SurAmtUserLessPres = Val(Format(Val(TextBox18.Text), "0"))
        transactionObject.EcessAmtUserLessPres = Val(Format(Val(TextBox19.Text), "0"))
        transactionObject.SHECAmtUserLessPres = Val(Format(Val(TextBox16.Text), "0"))

    End Sub
    Private Sub TextBox15_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        ' Normalises the combined rate to two decimals; once the text is already formatted,
        ' writing the same value back does not loop.
        Try
5:          TextBox15.Text = Format(Val(TextBox15.Text), "0.00")
        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub TextBox14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        make0neg(sender)
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox1.ToggleStateChanged
        ' The revised flag is stored as 1 or 0 rather than as a Boolean.
        transactionObject.FlagRevised = IIf(CheckBox1.Checked, 1, 0)
    End Sub

    Private Sub btnIncrease_Click(sender As Object, e As EventArgs) Handles btnIncrease.Click
        Try
            ' Switches to the second Section 195 layout; I195Var records which layout is active,
            ' and only the opposite button stays enabled.
            Sec195Second()
            RadioBSecondVisible()
            btnDecrease.Enabled = True
            btnIncrease.Enabled = False
            I195Var = 2
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub btnDecrease_Click(sender As Object, e As EventArgs) Handles btnDecrease.Click
        Try

            ' Reverses btnIncrease: the radio buttons are switched back before the first layout is
            ' restored, and I195Var returns to 1.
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

    Private Sub tlsBtnOtherCalcNew_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcNew.Click
        ' Does nothing when no deductee is chosen, or when the combo is still returning its
        ' DataRowView instead of a key.
        If CboDeducteeCode.SelectedValue Is Nothing OrElse CboDeducteeCode.SelectedValue.ToString() = "System.Data.DataRowView" Then
        Else
            ' A fresh transaction for the current organisation and deductee replaces the old
            ' object; BlankControl and assingnobject then copy the control defaults into it.
            transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, True)
            NewEditCheck = 1
            TextBox1.Text = 0
            BlankControl()
            assingnobject()


            ' The section change handler is called directly so that section-dependent settings are
            ' applied to the new object. Delete also reaches this path through PerformClick.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs())
            GetEmployeeData()
            challanValue()

        End If


    End Sub
    Private Sub assingnobject()
        ' Copies the section, dates, form code, financial year and surcharge flag from the
        ' controls; this must run after transactionObject is recreated, or the new object lacks
        ' these values.
        transactionObject.SectionCode = cmbOtherSectionCode.SelectedValue

        transactionObject.DateAmountPaid = DateTimePicker1.Value
        transactionObject.DateTaxDeducted = DateTimePicker2.Value
        transactionObject.FormCode = formcode
        transactionObject.Finyear = FinY
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            FrmSearchDeductee.ShowDialog(Me)
            ' The deductee is applied only when FromSearchDeductee is True after the modal dialog
            ' closes.
            If FromSearchDeductee = True Then
                transactionObject.Deducteeid = My.Settings.G_DeducteeID
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
            Else
                Return
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, vbOKOnly, sProdName, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        ' Skipped during loading so that fetched dates do not overwrite the object.
        If fetchingdata Then Exit Sub
        transactionObject.DateTaxDeducted = DateTimePicker2.Value
    End Sub

    Private Sub tlsBtnOtherCalcDelete_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcDelete.Click

        ' For a normal return, deletion needs edit mode and a transaction ID; after a successful
        ' delete the form is reset through New.
        If flagRevised = False Then


            If NewEditCheck = 2 Then

                If Trim(transactionObject.transactionid) = "" Then


                    ShowMessage("Current form is not associated with any transaction ", vbOKOnly, sProdName, MessageBoxIcon.Information)

                    Exit Sub
                End If
                If ShowMessage("Did you really want to Delete the Transaction", vbYesNo, "", MessageBoxIcon.None) = MsgBoxResult.Yes Then
                    If transactionObject.DeleteTransaction(transactionObject.transactionid) Then

                        ShowMessage("Record Deleted", vbOKOnly, sProdName, MessageBoxIcon.Information)
                        tlsBtnOtherCalcNew.PerformClick()
                    Else

                        ShowMessage("Error in Deleting Data ", vbOKOnly, sProdName, MessageBoxIcon.None)
                        Exit Sub
                    End If
                End If

            Else
                ShowMessage("No Transaction found to delete", vbOKOnly, sProdName, MessageBoxIcon.Information)
                Exit Sub
            End If

        Else

            If Trim(transactionObject.transactionid) = "" Then

                ShowMessage("Current form is not associated with any transaction ", vbOKOnly, sProdName, MessageBoxIcon.Information)
                Exit Sub
            End If

            If ShowMessage("Do you want to Delete the Transaction", vbYesNo, sProdName, MessageBoxIcon.None) = MsgBoxResult.Yes Then
                ' Revised-return cases: a record already marked deleted is reported, a revised
                ' copy is removed directly, and an original record is turned into a deletion
                ' marker.
                If transactionObject.OldTransactionID <> "" And (transactionObject.FlagRevised = 1 And transactionObject.Flagtype = 3) Then

                    ShowMessage("The Transaction Already Deleted for revised return", vbOKOnly, sProdName, MessageBoxIcon.Information)
                ElseIf transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1 Then

                    ' Single quotes in the ID are doubled so the value stays inside the SQL string
                    ' literal.
                    If ClsDLDataManager.executequery("Delete from DeducteeTransactions where transactionid='" & Replace(transactionObject.transactionid, "'", "''") & "'") = True Then


                        ShowMessage("Record has been Succesfully Deleted", vbOKOnly, sProdName, MessageBoxIcon.Information)
                        tlsBtnOtherCalcNew.PerformClick()
                    Else


                        ShowMessage("Error while Deleting Data ", vbOKOnly, sProdName, MessageBoxIcon.None)
                        Exit Sub
                    End If
                Else
                    ' Reloads the stored transaction, keeps its ID as OldTransactionID, gives it a
                    ' new GUID and marks it FlagRevised 1 and Flagtype 3; this handler does not
                    ' save the result.
                    transactionObject = New DataAccessLayer.ClsDLTransaction(transactionObject.transactionid, False)
                    ' Must run before transactionid is replaced, otherwise the link to the
                    ' original record is lost.
                    transactionObject.OldTransactionID = transactionObject.transactionid
                    transactionObject.transactionid = Guid.NewGuid().ToString()
                    transactionObject.FlagRevised = 1
                    transactionObject.Flagtype = 3
                End If
            End If
        End If
    End Sub

    Private Sub tlsBtnOtherCalcCancel_Click(sender As Object, e As EventArgs)
        If CboDeducteeCode.SelectedValue.ToString() = "System.Data.DataRowView" Then
        Else
            ' Rebuilds a blank transaction like New, but leaves NewEditCheck and TextBox1
            ' unchanged and does not reload employee or challan data.
            transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, True)
            BlankControl()
            assingnobject()
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs())
        End If
    End Sub
    Private Sub TextBox16_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECOth.Validated, txtOtherRateTDSOth.Validated, txtOtherRateSurchargeOth.Validated, txtOtherRateECOth.Validated, TextBox1.Validated, TxtPaymentAmt.Validated, TextBox6.Validated, TextBox5.Validated, TextBox7.Validated,
         TxtTotalValueofPurchase.Validated, TxtSHECPres.Validated, TxtTDSPres.Validated, TxtSurPres.Validated, TxtECessPres.Validated, TextBox16.Validated, TextBox17.Validated, TextBox18.Validated, TextBox19.Validated, TextBox20.Validated, TextBox21.Validated, TextBox22.Validated, TextBox23.Validated
        Dim tbox As System.Windows.Forms.Control = sender
        ' On validation any non-empty box is rewritten as its numeric value, for example "12.50"
        ' becomes "12.5" and "abc" becomes "0"; empty boxes stay empty.
        If Len(tbox.Text) > 0 Then tbox.Text = Val(tbox.Text)
    End Sub
End Class
