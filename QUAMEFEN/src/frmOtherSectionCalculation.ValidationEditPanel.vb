' Checks and edits the deduction figures on the other-section calculation form. validTrans rejects
' a payment amount smaller than the tax taken and rate totals over 100. The text box handlers copy
' parsed values into the shared transactionObject. The deductee-change handler resets the rate
' boxes differently for the 24Q and 27Q form codes. The edit button disables the main groups and
' command bar and loads saved transactions into a read-only grid, and the OK and close handlers
' hide their panel and enable those controls again. Under Option Compare Text, every string
' comparison here ignores case.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, showing its message and returning
    ''' False; a later check is reached only when every earlier one passed.
    ''' </summary>
    Private Function validTrans() As Boolean
        Try
            ' No check fails on equal values, so a transaction whose compared amounts are equal
            ' passes and the function returns this True.
            validTrans = True

            If transactionObject.PaymentAmount < transactionObject.TotalTaxDeductedorCollected Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            If transactionObject.PaymentAmount < transactionObject.AmtTaxDeductedPresRate Then
                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            ' The amount at the lower rate must cover each of the four lower-rate amounts
            ' separately, not their sum: 100 against TDS 60 and surcharge 50 passes.
            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.TDSAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.SurAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.EcessAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.SHECAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            ' Only a sum above 100 fails; 100 exactly passes.
            If 100 < (transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser) Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            ' Adds the four lower-rate rates to the four prescribed ones. For example, 10+5+2+1 =
            ' 18 passes the check above, but adding 50+10+20+5 gives 103 and fails here with the
            ' same message.
            If 100 < (transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser + transactionObject.TDSRateUserLessPres + transactionObject.SurRateUserLessPres + transactionObject.SHECRateUserLessPres + transactionObject.EcessRateUserLessPres) Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If

        Catch ex As Exception
            ' After an exception is shown and logged, the function returns the True assigned at
            ' the start.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function
    

    Private Sub CboDeducteePAN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.SelectedIndexChanged
        Dim OtherSect_TDS As String
        Dim OtherSect_SUR As String
        Dim OtherSect_EC As String
        Dim OtherSect_SHEC As String
        Dim OtherSect_TOT As String
        ' A bound combo box reports a DataRowView while its source is loading, and DataRowView
        ' text is its type name, so the deductee id is taken only when a real value is selected.
        If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If

        If gCurrentFormCode = "24Q" Then
            ' The five other-rate entries are saved here and written back at the end of this
            ' branch, so the calls below leave them as the user typed them.
            OtherSect_TDS = txtOtherRateTDSOth.Text
            OtherSect_SUR = txtOtherRateSurchargeOth.Text
            OtherSect_EC = txtOtherRateECOth.Text
            OtherSect_SHEC = txtOtherRateSHECOth.Text
            OtherSect_TOT = txtOtherRateTotalOth.Text

            FrmTabMaster.LblDeducteesPAN.Text = "PAN No : " & CboDeducteePAN.Text

            NewEditCheck = 2
            GetEmployeeData()
            challanValue()

            If gCurrentFormCode = "24Q" Then
                ' The zero texts are replaced when the saved values are restored below; only the
                ' disabled state of the EC and SHEC boxes lasts.
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False

                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()

            If Not Convert.ToString(CboDeDeducteeName.SelectedValue) = "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(Val(Convert.ToString(CboDeDeducteeName.SelectedValue)))
            End If
            txtOtherRateTDSOth.Text = OtherSect_TDS
            txtOtherRateSurchargeOth.Text = OtherSect_SUR
            txtOtherRateECOth.Text = OtherSect_EC
            txtOtherRateSHECOth.Text = OtherSect_SHEC
            txtOtherRateTotalOth.Text = OtherSect_TOT

        ElseIf gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
            If Not Convert.ToString((CboDeDeducteeName.SelectedValue).ToString) = "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(Val((CboDeDeducteeName.SelectedValue).ToString))
            End If

            txtOtherRateSurchargeOth.Text = 0
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            txtOtherRateTotalOth.Text = 0

            ' Val of non-numeric text is 0, so a DataRowView selection falls into the first case
            ' with the listed codes.
            Select Case Val((CboDeDeducteeName.SelectedValue).ToString)

                Case 7, 9, 10, 11, 0, 8, 12, 13
                    CalcCheckbox()
                    OtherSectionTaxChange()
                    chkSurchargeCheck.Visible = False
                Case Else
                    CalcCheckbox()
                    OtherSectionTaxChange()
                    CheckBox2.Checked = False
                    CheckBox3.Checked = False
                    PnlSurch201327Q.Visible = False
            End Select

            ' These three PAN markers give a zero TDS rate; any other PAN copies the actual TDS
            ' rate. The match ignores case, so "pannotavbl" also gives zero.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSOth.Text = 0
            Else
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            End If

            CheckPannot_Sur_2013()
        End If
    End Sub
    
    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown, TextBox5.KeyDown, TxtTotalValueofPurchase.KeyDown
        ' Marks the two keyboard paste shortcuts as handled in all three boxes.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If fetchingdata = True Then
            Exit Sub
        End If
        make0neg(sender)
        ' The value is stored before the text is rewritten, so the stored number and the rewritten
        ' text agree.
        transactionObject.TotalTaxDeductedorCollected = Val(TextBox5.Text)
        ' When the text is not a plain number, writes back the parsed number, so text such as
        ' "12abc" becomes 12, since Val stops at the first character that is not numeric.
        Dim parsedTotal As Double
        ' Empty text fails the parse and becomes "0", and "1,000" becomes "1". Assigning Text
        ' raises this handler again, and it stops once the new text parses.
        If Not Double.TryParse(TextBox5.Text, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, parsedTotal) Then
            TextBox5.Text = Val(TextBox5.Text)
        End If
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        If fetchingdata = True Then
            Exit Sub
        End If
        make0neg(sender)
        transactionObject.TotalTaxdeposited = Val(TextBox6.Text)
    End Sub

    Private Sub TextBox12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        fillchallanamount()
    End Sub

    Private Sub fillchallanamount()
        ' Writing "0" raises TextChanged, so this method runs a second time with the corrected
        ' value.
        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If

        transactionObject.TotalAmtUser = Val(TextBox12.Text)

        ' Math.Round rounds a midpoint to the even digit, so 10.125 shows as 10.12.
        TxtChallanAmount.Text = Math.Round(Val(challanAmountOnLoad), 2)
    End Sub

    ''' <summary>
    ''' Closes the option panel, enables the main controls again and turns the chosen radio button
    ''' into the surcharge setting before recalculating.
    ''' </summary>
    Private Sub tlsBtnPanelOk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk1.Click
        Try
            pnl193OptionSelect1.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            ' When neither radio button is checked, the surcharge check box keeps its state and
            ' the recalculation still runs.
            If RadioButton11.Checked Then
                chkSurchargeCheck.Checked = True
            ElseIf RadioButton12.Checked Then
                chkSurchargeCheck.Checked = False
            End If
            OtherSectionTaxChange()

            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The main groups and command bar stay disabled until tlsBtnPanelClose2 enables them again.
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
            OthersEditFetchData()
            Label44.Visible = False
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch on each call, so the columns always come from the current
    ''' query result for the selected deductee and form.
    ''' </summary>
    Sub OthersEditFetchData()
        Dim bs As New BindingSource
        Try
            Clslogger.LogInfo(" Entering Procedure OthersEditFetchData")

            Dim SQLQueryString As String = ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, FinY, transactionObject.Deducteeid, formcode, "", False, "")
            Clslogger.LogInfo("Query Is:- " & vbNewLine & SQLQueryString)
            With Me.dgridviewOtherEdit1
                .Columns.Clear()
                .AutoGenerateColumns = True

                .MultiSelect = False 'stops multiple rows being selected
                .AllowUserToAddRows = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect

                .ReadOnly = True
                ' The query is built again with the same arguments as the logged SQLQueryString.
                bs.DataSource = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, FinY, transactionObject.Deducteeid, formcode, "", False, ""), True, False)
                .DataSource = bs

                ' The result must contain a TransactionID column. Without it, or with fewer than
                ' six columns for the widths below, an exception is raised and reported by the
                ' Catch.
                .Columns("TransactionID").Visible = False
                .Columns.Item(0).Width = 125
                .Columns.Item(1).Width = 100
                .Columns.Item(2).Width = 150
                .Columns.Item(3).Width = 150
                .Columns.Item(4).Width = 125
                .Columns.Item(5).Width = 130

            End With

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Being in Finally, the leaving message is logged after a failure as well.
            Clslogger.LogInfo(" Leaving Procedure OthersEditFetchData")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as tlsBtnPanelOk1 but skips the surcharge choice and the recalculation, so
    ''' those settings stay as they were.
    ''' </summary>
    Private Sub tlsBtnPanelClose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose1.Click
        Try
            pnl193OptionSelect1.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Undoes the disabling done by tlsBtnOtherCalcEdit_Click.
    ''' </summary>
    Private Sub tlsBtnPanelClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose2.Click
        Try

            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub dgridviewOtherEdit1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgridviewOtherEdit1.DoubleClick
        ' A double-click on a row gives the same result as pressing the edit panel's OK button.
        tlsBtnPanelOk2.PerformClick()
    End Sub
    ''' <summary>
    ''' Adds one half at the requested scale and floors with Int, so a half always rounds upward:
    ''' round1(1.25, 1) = 1.3, while Math.Round gives 1.2. For negative values, round1(-1.25, 1) =
    ''' -1.2 and round1(-1.26, 1) = -1.3.
    ''' </summary>
    Public Function round1(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        round1 = Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)
    End Function

End Class
