' Event handlers of the transaction form that confirm an edit selection, start a new transaction,
' cancel, delete, and keep the lower-rate input boxes in step with transactionObject. Rate and
' amount boxes are normalized as the user types, their totals are shown in summary boxes, and the
' values are pushed into transactionObject before CalculateLessThenPres or TdsAmountCalc
' recalculates. The shared fetchingdata flag stops most handlers from writing to transactionObject
' while data is being loaded. NewEditCheck records whether the form is new (1) or showing a stored
' transaction (2), and delete depends on it. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports System.Math
Imports System.Windows.Forms.AxHost
Imports DataAccessLayer
Imports QUAMEFEN.clsTransactions
Imports Telerik.WinControls.UI

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Setting NewEditCheck to 2 before loading lets delete treat the form as holding a stored
    ''' transaction. The edit panel is then hidden and the input groups and toolbar are re-enabled.
    ''' Errors are reported and logged rather than rethrown.
    ''' </summary>
    Private Sub tlsBtnPanelOk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk2.Click
        Try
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

    ''' <summary>
    ''' Looks up the challan for the transaction selected in dgridviewOtherEdit1. At least one row
    ''' must be selected, otherwise SelectedRows(0) throws.
    ''' </summary>
    Private Function CheckChallanExist() As Boolean

        CheckChallanExist = False
        Dim sQuery As String = ClsDLDataManager.ReturnQueryStr("DTChallanID".Trim(), Convert.ToString(Me.dgridviewOtherEdit1.SelectedRows(0).Cells("Transactionid").Value))
        Dim res As String = ClsDLDataManager.GetScalarValue(sQuery)
        ' Len of Nothing is 0, so a null scalar result counts the same as no challan.
        If Len(res) > 0 Then CheckChallanExist = True Else CheckChallanExist = False

    End Function

    ''' <summary>
    ''' One handler for all these numeric boxes, so every keystroke in them passes through
    ''' DecimalValidanx.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress, TextBox21.KeyPress, TextBox17.KeyPress, TextBox18.KeyPress, TextBox16.KeyPress, TextBox20.KeyPress, TextBox19.KeyPress, TextBox22.KeyPress, TextBox23.KeyPress, TextBox15.KeyPress, TextBox3.KeyPress
        Call DecimalValidanx(sender, e)
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged

        ' During a load the fetched value must not be clamped or written back into the object.
        If fetchingdata Then Exit Sub
        ' Val keeps only the leading number, so "12.5x" becomes "12.5". Assigning different text
        ' raises this handler again, and the second pass sees the cleaned value.
        TextBox3.Text = Val(TextBox3.Text)
        ' The deducted amount cannot exceed the payment. With a payment of 1000 and an entry of
        ' 1200, the box is set to 1000, and the re-raised event takes the Else branch, giving
        ' TextBox7 = 0.
        If Val(TextBox3.Text) > Val(TxtPaymentAmt.Text) Then
            TextBox3.Text = TxtPaymentAmt.Text
        Else
            ' TextBox7 holds the remainder, for example 1000 − 300 = 700.
            TextBox7.Text = Val(TxtPaymentAmt.Text) - Val(TextBox3.Text)
            transactionObject.AmtTaxDeductedLessPresRate = Val(TextBox3.Text)
            TdsAmountCalc()
        End If
    End Sub

    Private Sub TextBox20_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox21.Leave, TextBox22.Leave, TextBox23.Leave, TextBox20.Leave
        make0negPrec(sender)
    End Sub

    ''' <summary>
    ''' Each rate is capped at 100, and TextBox15 shows the combined rate, also capped. For example,
    ''' 10 + 2 + 1 + 0.5 gives "13.50", while 60 + 50 gives 100.
    ''' </summary>
    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox21.TextChanged, TextBox20.TextChanged, TextBox23.TextChanged, TextBox22.TextChanged
        Dim txt As System.Windows.Forms.Control = sender
        Try
            If Val(txt.Text) >= 100 Then
                txt.Text = 100
            End If
            TextBox15.Text = IIf(Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text) > 100, 100, Format(Val(TextBox21.Text) + Val(TextBox22.Text) + Val(TextBox23.Text) + Val(TextBox20.Text), "0.00"))
            ' TextBox15 is refreshed before this exit so it stays correct during a load, but the
            ' object is only updated for user edits.
            If fetchingdata Then Exit Sub
            transactionObject.TDSRateUserLessPres = Format(Val(TextBox21.Text), "0.00")
            transactionObject.SurRateUserLessPres = Format(Val(TextBox22.Text), "0.00")
            transactionObject.EcessRateUserLessPres = Format(Val(TextBox23.Text), "0.00")
            transactionObject.SHECRateUserLessPres = Format(Val(TextBox20.Text), "0.00")
            CalculateLessThenPres()
        Catch ex As Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each amount is rounded to a whole number, so 12.6 becomes "13". Rewriting a box re-raises
    ''' this handler, and the next pass finds the text already rounded.
    ''' </summary>
    Private Sub TextBox17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged, TextBox18.TextChanged, TextBox19.TextChanged, TextBox16.TextChanged

        make0neg(sender)
        ' The TDS amount is stored before the fetchingdata exit, so it is updated even during a
        ' load. The other three amounts are stored only after that exit.
        transactionObject.TDSAmtUserLessPres = Val(Format(Val(TextBox17.Text), "0"))
        TextBox17.Text = Format(Val(TextBox17.Text), "0")
        TextBox18.Text = Format(Val(TextBox18.Text), "0")
        TextBox19.Text = Format(Val(TextBox19.Text), "0")
        TextBox16.Text = Format(Val(TextBox16.Text), "0")
        If fetchingdata Then Exit Sub

        ' TextBox14 is the sum of the four amounts, for example 100 + 10 + 3 + 1 = 114. TextBox5
        ' adds TextBox12 to that, so 500 + 114 = 614, and TextBox6 mirrors TextBox5.
        TextBox14.Text = Val(TextBox17.Text) + Val(TextBox18.Text) + Val(TextBox19.Text) + Val(TextBox16.Text)
        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)
        TextBox6.Text = Val(TextBox5.Text)
        transactionObject.TDSAmtUserLessPres = Val(Format(Val(TextBox17.Text), "0"))
        transactionObject.SurAmtUserLessPres = Val(Format(Val(TextBox18.Text), "0"))
        transactionObject.EcessAmtUserLessPres = Val(Format(Val(TextBox19.Text), "0"))
        transactionObject.SHECAmtUserLessPres = Val(Format(Val(TextBox16.Text), "0"))


    End Sub


    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        Try

            ' Forces two decimals, so "13.5" becomes "13.50". The re-raised event then finds the
            ' same text and stops.
            TextBox15.Text = Format(Val(TextBox15.Text), "0.00")

        Catch ex As Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged


        make0neg(sender)

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.ToggleStateChanged
        ' The checkbox state is stored as 1 or 0 in FlagRevised.
        transactionObject.FlagRevised = IIf(CheckBox1.Checked = True, 1, 0)

    End Sub

    ''' <summary>
    ''' Increase and Decrease switch between the two section 195 views. Only one of the two buttons
    ''' is enabled at a time, and I195Var records the current view (2 or 1).
    ''' </summary>
    Private Sub btnIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrease.Click
        Try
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

    Private Sub btnDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrease.Click
        Try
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
        ' When SelectedValue's string form is the DataRowView type name, the combo has no plain
        ' deductee value, so no transaction is created.
        If CboDeducteeCode.SelectedValue.ToString() = "System.Data.DataRowView" Then Exit Sub
        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CStr(CboDeducteeCode.SelectedValue))
        NewEditCheck = 1
        TextBox1.Text = 0
        BlankControl()
        ' assingnobject runs after BlankControl, so the new object takes the control values as
        ' they stand after the reset. Re-running the section handler then applies the selected
        ' section to the cleared form.
        assingnobject()
        cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
        GetEmployeeData()
        challanValue()

    End Sub

    ''' <summary>
    ''' Copies the section, both dates, form code, financial year and surcharge flag from the
    ''' controls and fields into transactionObject.
    ''' </summary>
    Private Sub assingnobject()
        transactionObject.SectionCode = cmbOtherSectionCode.SelectedValue
        transactionObject.DateAmountPaid = Me.DateTimePicker1.Value
        transactionObject.DateTaxDeducted = Me.DateTimePicker2.Value
        transactionObject.FormCode = formcode
        transactionObject.Finyear = FinY
        transactionObject.SurchargeCheck = Me.chkSurchargeCheck.Checked
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            FrmSearchDeductee.ShowDialog()
            ' The chosen deductee is adopted only when the search dialog reports a selection
            ' through FromSearchDeductee.
            If FromSearchDeductee = True Then
                transactionObject.Deducteeid = My.Settings.G_DeducteeID
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID

            Else

            End If
        Catch ex As Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        ' Ignored during a load, so the fetched date is not written back over itself.
        If fetchingdata Then Exit Sub

        transactionObject.DateTaxDeducted = Me.DateTimePicker2.Value
    End Sub

    Private Sub tlsBtnOtherCalcDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcDelete.Click
        ' Without the revised flag, a transaction is deleted only when the form shows a stored
        ' transaction (NewEditCheck = 2) that has an id. After a successful delete, clicking New
        ' resets the form.
        If Not flagRevised Then
            If NewEditCheck = 2 Then ' when form is in display mode
                If Trim(transactionObject.transactionid) = "" Then
                    ShowMessage("Current form is not associated with any transaction ", MessageBoxButtons.OK, , MessageBoxIcon.Information)
                Else
                    If ShowMessage("Did you really want to Delete the Transaction", MessageBoxButtons.YesNo, "", MessageBoxIcon.None) = Windows.Forms.DialogResult.Yes Then
                        If transactionObject.DeleteTransaction(transactionObject.transactionid) = True Then
                            ShowMessage("Record Deleted", MessageBoxButtons.OK, , MessageBoxIcon.Information)
                            Me.tlsBtnOtherCalcNew.PerformClick()
                        Else
                            ShowMessage("Error in Deleting Data ", MessageBoxButtons.OK, , MessageBoxIcon.None)
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            Else
                ShowMessage("No Transaction found to delete", MessageBoxButtons.OK, , MessageBoxIcon.Information)
            End If
        Else

            If Trim(transactionObject.transactionid) = "" Then
                ShowMessage("Current form is not associated with any transaction ", MessageBoxButtons.OK, , MessageBoxIcon.Information)
            Else
                If ShowMessage("Do you want to Delete the Transaction", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None) = Windows.Forms.DialogResult.Yes Then
                    ' A revised entry with Flagtype 3 already marks a deletion, so nothing more is
                    ' done.
                    If (transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1 And transactionObject.Flagtype = 3) Then
                        ShowMessage("The Transaction Already Deleted for revised return", MessageBoxButtons.OK, , MessageBoxIcon.Information)
                    ElseIf (transactionObject.OldTransactionID <> "" And transactionObject.FlagRevised = 1) Then
                        If DataAccessLayer.ClsDLDataManager.executequery("Delete from DeducteeTransactions where transactionid='" & Replace(transactionObject.transactionid, "'", "''") & "'", True) = True Then
                            ShowMessage("Record has been Succesfully Deleted", MessageBoxButtons.OK, , vbInformation)
                            Me.tlsBtnOtherCalcNew.PerformClick()
                        Else
                            ShowMessage("Error while Deleting Data ", MessageBoxButtons.OK, , MessageBoxIcon.None)
                        End If
                    Else
                        ' Otherwise the original is not removed. It is reloaded, keeps its id as
                        ' OldTransactionID, gets a new GUID, and is flagged revised with Flagtype
                        ' 3 as a deletion entry. Nothing is saved here.
                        transactionObject = New ClsDLTransaction(transactionObject.transactionid)
                        transactionObject.OldTransactionID = transactionObject.transactionid
                        transactionObject.transactionid = Guid.NewGuid.ToString
                        transactionObject.FlagRevised = 1
                        transactionObject.Flagtype = 3
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the form the same way as New, but leaves NewEditCheck unchanged and does not reload
    ''' employee or challan data.
    ''' </summary>
    Private Sub tlsBtnOtherCalcCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CboDeducteeCode.SelectedValue.ToString() = "System.Data.DataRowView" Then Exit Sub
        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CStr(CboDeducteeCode.SelectedValue))
        BlankControl()
        assingnobject()
        cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
    End Sub

    Private Sub TextBox16_Validated(sender As Object, e As EventArgs) Handles TextBox1.Validated, TextBox7.Validated, TextBox6.Validated, TextBox5.Validated, TxtTotalValueofPurchase.Validated, txtOtherRateTDSOth.Validated, txtOtherRateSurchargeOth.Validated, txtOtherRateECOth.Validated, txtOtherRateSHECOth.Validated, TxtTDSPres.Validated, TxtSurPres.Validated, TxtECessPres.Validated, TxtSHECPres.Validated, TxtPaymentAmt.Validated, TextBox21.Validated, TextBox20.Validated, TextBox23.Validated, TextBox22.Validated, TextBox19.Validated, TextBox17.Validated, TextBox18.Validated, TextBox16.Validated
        Dim txt As System.Windows.Forms.Control = sender
        ' Non-empty text is normalized through Val, so "05.50" becomes "5.5". Empty boxes stay
        ' empty rather than becoming "0".
        If Len(txt.Text) > 0 Then
            txt.Text = Val(txt.Text)
        End If
    End Sub


End Class
