' Saves the deductee or recipient TDS transaction shown on this calculation form, and handles the
' totals and challan selection around that save. TxtPresChanged sums the four tax parts and, for
' an existing transaction, works out the remaining challan balance. Changing the challan serial
' resets or reveals the challan fields and pushes the choice into ObjTransaction. Three save
' buttons and SaveAndCloseForCalculation all call SaveData, then close the form, open a fresh form
' on the next grid row, or reload the entry for a new transaction. Option Compare Text makes every
' string "=" and Select Case in the file ignore case.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports LicenseModule
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Adds the tax, surcharge, education cess and higher-education cess parts into TextBox12 and
    ''' copies the sum to TextBox5. Val turns blank or non-numeric text into 0, so an empty part
    ''' adds nothing.
    ''' </summary>
    Private Sub TxtPresChanged()
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text)
        Select Case cmbOtherSectionCode.Text.Trim
            ' For these four sections TextBox6 keeps its own value and is not overwritten by the
            ' total.
            Case "194BP", "194RP", "194SP", "194BAP"
            Case Else
                TextBox6.Text = Val(TextBox5.Text)
        End Select
        TxtTDSPres.Text = TxtTDSPres.Text
        ' The challan balance is only recalculated when an existing transaction is loaded.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            ' The new tax is rounded to one decimal and then floored before it is taken from
            ' balance plus old TDS. Example: BalAmount 500, TotTDSAmount 200, total 150.96 gives
            ' 151.0, so 151 and 549. A total of 150.44 gives 150.4, so 150 and 550.
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), roundingPoints)

        End If
    End Sub
    ''' <summary>
    ''' Runs on each value change of the challan combo, including the ones made while the form is
    ''' loading. LoadType suppresses those.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) _
      Handles cmbChlnSerial.SelectedValueChanged
        If LoadType = True Then
            Exit Sub
        End If
        GetChallanValue()
        ' Index -1 or 0 is treated as no challan. The amount fields are hidden, section choice is
        ' unlocked, and the stored challan number, date and text boxes are cleared.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            cmbOtherSectionCode.Enabled = True

            ChallanNum = ""
            DateDeposit = ""

            ' When the first section is "192A" and the transaction date is before the comparison
            ' date, the second section is picked instead of the first. The date literal is
            ' converted from text by the runtime, so its reading follows the current culture.
            If cmbOtherSectionCode.Items(0).Text = "192A" And DateTimePicker1.Value < "01/06/2015" Then
                cmbOtherSectionCode.SelectedIndex = 1
            Else
                cmbOtherSectionCode.SelectedIndex = 0
            End If

            TxtChallanAmount.Text = ""
            txtBSR.Text = ""
            txtDateDeposit.Text = ""
            txtTDSDetails.Text = ""
            txtInerest.Text = ""
            txtOthers.Text = ""
            txtChallan.Text = ""
            txtFees.Text = ""

        Else
            TxtChallanAmount.Visible = True
            Label12.Visible = True
            txtTotChlnAmount.Visible = True
            Label13.Visible = True

        End If

        ' Form 24Q keeps its education cess rates at zero and locked, and the rate total is reset
        ' to match.
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateTotalOth.Text = "0.0000"
        End If

        ' Whatever branch ran, the chosen serial and challan id are stored before the challan
        ' remarks are refreshed.
        ChallanSerial = cmbChlnSerial.Text
        ObjTransaction.Challanid = cmbChlnSerial.SelectedValue
        UpdateChallanDetailsWithRemarks()
    End Sub
    ''' <summary>
    ''' Saves the current transaction and closes the form, after checking that a deductee and a
    ''' section are chosen.
    ''' </summary>
    Public Sub tlsBtnSaveClose_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveClose.Click
        SaveandNext = False
        ' The four tax parts are rounded before saving, to whole numbers when roundoffanxflag is
        ' set, otherwise to roundingPoints decimals. For example, 123.456 becomes 123, or 123.46
        ' with two points.
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), roundingPoints)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), roundingPoints)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), roundingPoints)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), roundingPoints)
        End If

        If Len(CboDeDeducteeName.SelectedValue) > 0 Then
            If Len(cmbOtherSectionCode.SelectedValue) > 0 Then
                ' Section 194I, and 194J from the comparison date on, need one of the option
                ' buttons chosen. A transaction opened from the grid with SectionFromEdit set
                ' skips that check through the cont label.
                If cmbOtherSectionCode.Text.Trim = "194I" And boolradiocheck = False Then

                    If SectionFromEdit = True Then
                        GoTo cont
                    End If

                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    boolradiocheck = False
                    Exit Sub
                End If

                If cmbOtherSectionCode.Text.Trim = "194J" And boolradiocheck = False And DateTimePicker1.Value >= "01/Jun/2017" Then

                    If SectionFromEdit = True Then
                        GoTo cont
                    End If

                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    boolradiocheck = False
                    Exit Sub
                End If
cont:
                ' SaveSuccesfully records the SaveData result, and the form closes only if it is
                ' True.
                If SaveData(IsToShowMessage) = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If

            Else
                ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                cmbOtherSectionCode.Focus()
                Exit Sub
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If


        If SaveSuccesfully = True Then
            Dim flag As Boolean = True
            ' If a control named "Frmfiling" is inside the main panel, the transaction list is not
            ' reopened.
            For Each pnl As Object In FrmRegular.PnlMain.Controls
                If pnl.name = "Frmfiling" Then
                    flag = False
                    Exit For
                End If
            Next

            If flag = True Then
                Call FillDataGridBeforeClosing()
            End If

            ' Waits briefly before closing the form.
            System.Threading.Thread.Sleep(100)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Drops the reference to the parameter form and asks the main form to open the transaction
    ''' list again for the current form code.
    ''' </summary>
    Public Sub FillDataGridBeforeClosing()
        FrmTransactionParameter = Nothing
        FrmRegular.OpenTransaction(gCurrentFormCode)
    End Sub

    ''' <summary>
    ''' Applies the same rounding as Save and Close, then saves without messages and closes. There
    ''' is no deductee or section check, and the form closes whatever SaveData returns.
    ''' </summary>
    Public Sub SaveAndCloseForCalculation()
        SaveandNext = False
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), roundingPoints)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), roundingPoints)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), roundingPoints)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), roundingPoints)
        End If

        SaveData(False)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves the current row and opens a new form instance on the next transaction in the parameter
    ''' form's deductee grid.
    ''' </summary>
    Private Sub tlsBtnSaveNext_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveNext.Click
        SaveandNext = True
        If cmbOtherSectionCode.SelectedItem Is Nothing Then
            ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbOtherSectionCode.Focus()
            Exit Sub
        End If
        Dim rowIndex As Short
        rowIndex = CShort(cmbOtherSectionCode.SelectedItem.RowIndex)

        If Len(CboDeDeducteeName.SelectedValue) > 0 Then
            Dim rowcount As Integer = FrmTransactionParameter.Dgv_Deductee.RowCount
            Dim currentIndex As Integer = FrmTransactionParameter.currentTransIndex

            ' Saving only goes ahead while currentTransIndex is inside the grid's row count.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                If SaveData(True) = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If

                If SaveSuccesfully = True Then
                    Newtransation = False
                    ' Advances to the next row, but stays on the last row when already there. With
                    ' 5 rows, index 2 moves to 3, and index 4 stays 4, so the same transaction is
                    ' opened again.
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.currentTransIndex + 1
                    End If

                    FrmTransactionParameter.Dgv_Deductee.ClearSelection()
                    FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).IsCurrent = True
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value())
                    ' The deductee id of the new row is written to the user settings and saved at
                    ' once.
                    My.Settings.G_DeducteeID = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("DeducteeID").Value())
                    My.Settings.Save()


                    ' This form is disposed before its replacement is built. The new form is
                    ' embedded in the main panel as a child control that fills it, not opened as a
                    ' top-level window.
                    Me.Dispose()

                    Dim f As frmOtherSectionCalculation2013 = New frmOtherSectionCalculation2013()
                    f.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(f)
                    f.Dock = DockStyle.Fill
                    f.ShowInTaskbar = False
                    f.tlsBtnSaveNext.Enabled = True


                    ' A row with an empty TransactionID gets no section code, serial or Show call,
                    ' so no new form is displayed for it.
                    If Len(Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value())) > 0 Then
                        gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value())
                        If Len(gCurrentTransaction) > 0 Then
                            Call FrmTransactionParameter.SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                        End If

                        f.ChallanSerial = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("ChallanSerial").Value())
                        ' Setting SectionFromEdit lets the new form's Save and Close skip the
                        ' option-button check for 194I and 194J.
                        f.SectionFromEdit = True
                        f.Newtransation = False


                        If Len(gCurrentTransaction) < 1 Then
                            Exit Sub
                        End If

                        f.Show()
                        f.BringToFront()
                    End If
                End If
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Saves the transaction, then reloads the entry fields for the same deductee so another
    ''' transaction can be keyed in.
    ''' </summary>
    Private Sub TlsBtnSaveNew_Click(sender As Object, e As EventArgs) Handles TlsBtnSaveNew.Click
        SaveandNext = False
        ' validtranscheck is set True before saving and read after. If it is False by then, the
        ' reset steps are skipped.
        validtranscheck = True
        If cmbOtherSectionCode.SelectedItem Is Nothing Then
            ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbOtherSectionCode.Focus()
            Exit Sub
        End If
        Dim rowIndex As Short
        ' The selected section row is remembered before saving so it can be selected again at the
        ' end.
        rowIndex = CShort(cmbOtherSectionCode.SelectedItem.RowIndex)

        Try

            If Len(CboDeDeducteeName.SelectedValue) > 0 Then

                If SaveData(True) = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If

                If validtranscheck = False Then
                    Exit Sub
                End If

                Threading.Thread.Sleep(1000)
                ' The selected deductee code is written to the settings before employee data is
                ' reloaded and the panel's OK button is clicked in code.
                My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue

                Call GetEmployeeData()


                Threading.Thread.Sleep(1000)


                tlsBtnPanelOk.PerformClick()

                Threading.Thread.Sleep(1000)
                Application.DoEvents()

                CmbRemarks.Text = ""
                TxtTotalValueofPurchase.Text = ""


                ' Each blank or zero "Oth" rate takes its "Act" rate. The total is then shown to
                ' four decimals. For example, 10, 0, 0.2 and 0.1 give "10.3000".
                If Val(txtOtherRateTDSOth.Text) = 0 Then
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                End If

                If Val(txtOtherRateSurchargeOth.Text) = 0 Then
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                End If

                If Val(txtOtherRateECOth.Text) = 0 Then
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                End If

                If Val(txtOtherRateSHECOth.Text) = 0 Then
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                End If

                txtOtherRateTotalOth.Text = Format((Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text)), "0.0000")


            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If

            Try
                ' Selecting index 0 first means the final assignment is a real change even when
                ' the remembered row was already selected. Any error while doing this is ignored.
                cmbOtherSectionCode.SelectedIndex = 0
                Application.DoEvents()
                cmbOtherSectionCode.SelectedIndex = CInt(rowIndex)
                Application.DoEvents()
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(1000)
        Catch ex As Exception
            ' Any other failure in the save-and-reset sequence is logged rather than shown.
            Clslogger.LogInfo(ex)
        End Try

    End Sub

End Class
