' Keeps a shared transactionObject in step with the form's amount and rate boxes, and checks those
' values before a save. It also opens and closes two overlay panels, an option selector and an
' edit grid. Each panel disables the section, rate and amount groups and the command bar while it
' is open, and its OK or Close handler enables them again. Option Compare Text makes string tests
' such as gCurrentFormCode = "24Q" ignore case, so "24q" also matches. Edits to the amount boxes
' change transactionObject only while fetchingdata is False.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports GenricClass
Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' A click handler cannot return a value, so the outcome of SaveData is kept in SaveSuccesfully
    ''' for later reads.
    ''' </summary>
    Private Sub tlsBtnOtherCalcOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcOk.Click

        If SaveData() Then
            SaveSuccesfully = True
        Else
            SaveSuccesfully = False
        End If


    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and returns True unless one fails. The first failing check
    ''' shows its message and returns False at once, so the user sees only one problem at a time.
    ''' </summary>
    Private Function validTrans() As Boolean

        Try

            validTrans = True

            ' The comparison is strictly less-than, so equal values pass: a payment of 1000 with
            ' 1000 total tax is accepted.
            If transactionObject.PaymentAmount < transactionObject.TotalTaxDeductedorCollected Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            ' The code tests PaymentAmount here, not the amount named in the message:
            ' PaymentAmount must be at least AmtTaxDeductedPresRate.
            If transactionObject.PaymentAmount < transactionObject.AmtTaxDeductedPresRate Then
                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            ' This check and the three after it each require the base amount at less than
            ' prescribed rate to be at least the TDS, surcharge, ecess or SHEC amount the user
            ' entered.
            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.TDSAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.SurAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.EcessAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.SHECAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            ' Rates are percentages, and only a sum above 100 fails: 10 + 10 + 2 + 1 = 23 passes,
            ' and exactly 100 also passes.
            If transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser > 100.0 Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            ' Adds the four less-than-prescribed rates to the same four rates. For example, 23 +
            ' 80 = 103 fails and shows the same message as the previous check.
            If transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser + transactionObject.TDSRateUserLessPres + transactionObject.SurRateUserLessPres + transactionObject.SHECRateUserLessPres + transactionObject.EcessRateUserLessPres > 100.0 Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If


        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

    Private Sub CboDeducteePAN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.LostFocus

    End Sub

    Private Sub CboDeducteePAN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.SelectedIndexChanged

        ' When the combo's value is still the bound row itself, it converts to the text
        ' "System.Data.DataRowView", so the deductee id is copied only when it holds a real value.
        If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If

        If gCurrentFormCode = "24Q" Then
            ' Saves the TDS, surcharge, EC and SHEC rate boxes and the total, in that order,
            ' before the loading calls below overwrite them.
            Dim TxtSurcharge As String = txtOtherRateTDSOth.Text
            Dim TxtEDU_CESS As String = txtOtherRateSurchargeOth.Text
            Dim SHE_CESS As String = txtOtherRateECOth.Text
            Dim ECS_CESS As String = txtOtherRateSHECOth.Text
            Dim TxtTotal As String = txtOtherRateTotalOth.Text

            FrmTabMaster.LblDeducteesPAN.Text = "PAN No : " & CboDeducteePAN.Text ' setting PAN No Text in label of tabmenue form 
            NewEditCheck = 2

            Call GetEmployeeData()
            challanValue()
            If gCurrentFormCode = "24Q" Then
                ' Assigning the number 0 to Text stores "0". Both boxes are also disabled so the
                ' user cannot type into them.
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()
            ' The same DataRowView guard applies here. Val reads the leading number of the value,
            ' and that number selects the recipient type.
            If Not (CboDeDeducteeName.SelectedValue.ToString = "System.Data.DataRowView") Then
                txtRecptType.Text = RepientType.GetRecptType(CInt(Val(CboDeDeducteeName.SelectedValue.ToString)))
            End If

            ' Puts the saved rates back so the user's entries survive the reload. The EC and SHEC
            ' boxes get their earlier text back but stay disabled.
            txtOtherRateTDSOth.Text = TxtSurcharge 'To handling the surcharge after changing the challan Serial No
            txtOtherRateSurchargeOth.Text = TxtEDU_CESS
            txtOtherRateECOth.Text = SHE_CESS
            txtOtherRateSHECOth.Text = ECS_CESS
            txtOtherRateTotalOth.Text = TxtTotal
        End If

    End Sub

    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown, TextBox5.KeyDown, TxtTotalValueofPurchase.KeyDown
        ' Blocks Ctrl+V and Shift+Insert in these three boxes, so the TextChanged handlers only
        ' see text typed from the keyboard.
        If ((e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert))) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged

        ' While fetchingdata is True, a change to this box leaves transactionObject untouched.
        If fetchingdata = True Then
            Exit Sub
        End If

        Call make0neg(sender)
        ' Val reads only the leading numeric part of the text, and empty text gives 0.
        transactionObject.TotalTaxDeductedorCollected = Val(TextBox5.Text)
        ' When the text is not a plain number, writing the value back normalises it, for example
        ' "1,000" becomes "1", because Val stops at the first character it cannot read. A plain
        ' number such as "12." is left as typed so the fraction can still be entered.
        Dim parsedTotal As Double
        If Not Double.TryParse(TextBox5.Text, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, parsedTotal) Then
            TextBox5.Text = Val(TextBox5.Text)
        End If
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged

        If fetchingdata = True Then
            Exit Sub
        End If

        Call make0neg(sender)
        ' Unlike TextBox5, this box is not normalised. Text such as "1,000" stays on screen while
        ' the object holds 1.
        transactionObject.TotalTaxdeposited = Val(TextBox6.Text)

    End Sub

    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        ' Every edit recomputes the user total and refreshes the challan amount.
        fillchallanamount()
    End Sub

    Private Sub fillchallanamount()

        ' Negative input is clamped to "0". Setting Text raises TextChanged again, which re-enters
        ' this method once with 0 and then stops.
        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If

        transactionObject.TotalAmtUser = Val(TextBox12.Text)

        ' The challan amount comes from challanAmountOnLoad, not from TextBox12. Math.Round rounds
        ' half to even, so 2.125 shows as 2.12.
        TxtChallanAmount.Text = Math.Round(Val(challanAmountOnLoad), 2)
    End Sub

    ''' <summary>
    ''' Applies the option panel. It hides the panel, re-enables the groups and maps the radio
    ''' choice onto chkSurchargeCheck before OtherSectionTaxChange runs. If neither radio button is
    ''' checked, the checkbox keeps its current state.
    ''' </summary>
    Private Sub tlsBtnPanelOk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk1.Click
        Try

            pnl193OptionSelect1.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            If RadioButton11.Checked = True Then
                chkSurchargeCheck.Checked = True
            ElseIf RadioButton12.Checked = True Then
                chkSurchargeCheck.Checked = False
            End If
            OtherSectionTaxChange()
            Me.GroupBox1.BringToFront()


        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the edit panel at a fixed position and size over the form. The groups and command bar
    ''' stay disabled until tlsBtnPanelClose2 enables them again.
    ''' </summary>
    Private Sub tlsBtnOtherCalcEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcEdit.Click
        Try
            Label45.Visible = False
            pnlOtherEdit.Show()
            pnlOtherEdit.BringToFront()
            pnlOtherEdit.Location = New Point(50, 41)
            pnlOtherEdit.Height = 300
            pnlOtherEdit.Width = 850
            pnlOtherEdit.BorderStyle = BorderStyle.Fixed3D
            dgridviewOtherEdit1.Location = New Point(2, 25)
            dgridviewOtherEdit1.Height = 225
            dgridviewOtherEdit1.Width = 840

            Label44.Location = New Point(75, 265)

            grpOtherSectionSelection.Enabled = False
            grpOtherRateTaxDeduction.Enabled = False
            grpOtherAmtTaxDeducted.Enabled = False
            RadCommandBar1.Enabled = False
            ' The grid is filled after its size is set, so the column widths are applied to the
            ' laid-out grid.
            OthersEditFetchData()

            Label44.Visible = False

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the edit grid with the "Transaction" rows for the current organisation, financial
    ''' year, deductee and form code. The query string is built once for the log and built again
    ''' with the same arguments for getTable.
    ''' </summary>
    Sub OthersEditFetchData()
        Dim BindingSourceLedger193 As New BindingSource

        Dim qstr As String
        Try

            Clslogger.LogInfo(" Entering Procedure OthersEditFetchData")

            qstr = ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, CStr(FinY), transactionObject.Deducteeid,
                                                 formcode, "", False, "")
            Clslogger.LogInfo("Query Is:- " & vbCrLf & qstr)

            With dgridviewOtherEdit1

                ' Clearing the columns before rebinding means repeated opens do not pile up
                ' generated columns.
                .Columns.Clear()
                .AutoGenerateColumns = True
                .MultiSelect = False
                .AllowUserToAddRows = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect 'full row selection
                .ReadOnly = True

                BindingSourceLedger193.DataSource = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, CStr(FinY), transactionObject.Deducteeid, formcode, "", False, ""), True, False)
                .DataSource = BindingSourceLedger193

                ' TransactionID is hidden from view but stays in the bound data. Looking it up by
                ' name and setting six widths by position need those columns to exist, and any
                ' failure is logged by the Catch below.
                .Columns("TransactionID").Visible = False

                .Columns(0).Width = 125
                .Columns(1).Width = 100
                .Columns(2).Width = 150
                .Columns(3).Width = 150
                .Columns(4).Width = 125
                .Columns(5).Width = 130


            End With

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)

        Finally
            Clslogger.LogInfo(" Leaving Procedure OthersEditFetchData")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the option panel without applying it. It skips the surcharge mapping and
    ''' OtherSectionTaxChange that the OK handler runs.
    ''' </summary>
    Private Sub tlsBtnPanelClose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose1.Click
        Try

            pnl193OptionSelect1.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            Me.GroupBox1.BringToFront()
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the edit panel and re-enables the controls. Unlike the option panel's close, it does
    ''' not bring GroupBox1 to the front.
    ''' </summary>
    Private Sub tlsBtnPanelClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose2.Click
        Try
            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub dgridviewOtherEdit1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgridviewOtherEdit1.DoubleClick
        ' A double-click on the grid does the same as pressing the edit panel's OK button.
        tlsBtnPanelOk2.PerformClick()

    End Sub

    ''' <summary>
    ''' Rounds half toward positive infinity, because Int floors. For example, round1(1.25, 1) gives
    ''' Int(13) / 10 = 1.3, and round1(-1.25, 1) gives Int(-12) / 10 = -1.2.
    ''' </summary>
    Function round1(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        Return Int(nvalue * 10 ^ ndigits + 0.5) / 10 ^ ndigits
    End Function
End Class
