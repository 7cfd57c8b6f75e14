''' <summary>
''' The field helpers of the 2013 challan form (hint text, blanking, date checks, section list, the pending
''' deductions of the month and the saved challan), as its 2026 sibling has them.
''' </summary>
Partial Public Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs OnTextLostFocus on each amount and identifier box so that each one shows its hint
    ''' state. The mandatory markers for the 24G receipt and the DDO sequence then follow the
    ''' book-entry check box: they are shown only while it is ticked.
    ''' </summary>
    Private Sub SetTextBoxes()
        OnTextLostFocus(txtDtIncomeTax)
        OnTextLostFocus(txtDtSurcharge)
        OnTextLostFocus(txtDtEducationCess)
        OnTextLostFocus(txtDtInterest)
        OnTextLostFocus(txtDtOthers)
        OnTextLostFocus(txtDtTotalAmount)
        OnTextLostFocus(txtInterestR)
        OnTextLostFocus(txtDtBankCode)
        OnTextLostFocus(txtDtChallanNo)
        OnTextLostFocus(txtOthersR)
        OnTextLostFocus(txt24G)
        OnTextLostFocus(txtDDOSeq)
        OnTextLostFocus(txtDTfees)
        If CHKBookEntry.Checked = True Then
            Man24G.Visible = True
            ManDDoSeq.Visible = True
        Else
            Man24G.Visible = False
            ManDDoSeq.Visible = False
        End If

    End Sub
    Public Sub TextChangeFormWise()
    End Sub

    ''' <summary>
    ''' Fills the section combo for the current form code. The getTextFormCode result is not used.
    ''' Selecting index 1 and then 0 makes the final choice of the first section a real index
    ''' change, even when index 0 was already selected. This needs at least two sections in the
    ''' list.
    ''' </summary>
    Private Sub FillSection()
        ObjSec.FillSectionWithText(CType(CboSection, Object), formcode)
        ObjSec.getTextFormCode("194I")
        CboSection.SelectedIndex = 0
        CboSection.SelectedIndex = 1
        CboSection.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Amount boxes reset to "0", while challan number, 24G receipt and DDO sequence become empty.
    ''' Deposit date and bank code are left as they are.
    ''' </summary>
    Public Sub BlankControlvalue()
        txtDtTotalAmount.Text = "0"
        txtDtIncomeTax.Text = "0"
        txtDtSurcharge.Text = "0"
        txtDtEducationCess.Text = "0"
        txtDtInterest.Text = "0"
        txtDTfees.Text = "0"
        txtDtOthers.Text = "0"
        txtDtChallanNo.Text = ""
        txtInterestR.Text = "0"
        txtOthersR.Text = "0"
        txt24G.Text = ""
        txtDDOSeq.Text = ""

    End Sub
    ''' <summary>
    ''' Rewrites any date text CDate can read as dd/MM/yyyy, so "2023-07-05" becomes "05/07/2023".
    ''' Text CDate rejects throws, and the catch then empties the box.
    ''' </summary>
    Public Sub CheckDateformat()
        Try
            If txtDtDateDeposit.Text = "" Then
            Else
                txtDtDateDeposit.Text = Format(CDate(txtDtDateDeposit.Text), "dd/MM/yyyy")
            End If
        Catch Ex As Exception
            txtDtDateDeposit.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Only children of panels whose name contains PnlChallanDetal2 are checked, and only those
    ''' with a Tag. The validating handler receives Nothing as its event arguments.
    ''' </summary>
    Private Sub Geterror()
        Dim ctrl As Object
        For Each ctrl In Panel2.Controls
            If (ctrl.Name.Contains("PnlChallanDetal2")) Then
                For Each panctrl As Object In ctrl.Controls
                    If (panctrl.Tag <> "") Then
                        txtDtDateDeposit_Validating(panctrl, Nothing)
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub Loaddetail()
        ' While the section combo still returns the bound row object instead of a section value,
        ' nothing is loaded.
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then
            Exit Sub
        End If
        Dim strSql As String
        Dim detailReader As OleDb.OleDbDataReader
        Dim selectedMonth As Integer
        ' Turns the month's position in the quarter into a calendar month. Quarter 1 covers April
        ' to June (index 0 gives 4), and quarter 4 covers January to March. For example, quarter 3
        ' with index 2 gives 10 + 2 = 12. Any other quarter value leaves the month at 0, which no
        ' row matches.
        If gCurrentQuarter = 1 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 2 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 3 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 10
        ElseIf gCurrentQuarter = 4 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 1
        End If
        ' Lists only deductions of this organisation and year that have no challan yet (empty
        ' Challanid), fall in the chosen month and have a positive total. Quotes in the
        ' organisation id are doubled before it is inserted.
        strSql = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser AS  TDSAmt ,DT.SurchargeAmtUser  as SurchargeAmt, DT.ECAmtUser  as ECessAmt,DT.SHECAmtUser  as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions2013 DT on DM.Deducteeid= Dt.DeducteeId  where DT.Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & selectedMonth & " and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0"

        detailReader = ClsDLDataManager.getDataReader(strSql)

        ' The list is cleared only if clearflag is True on entry. The method always sets it back
        ' to True after reading, so the next call clears unless other code resets it first.
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim i As Integer = 0
        Dim liRow As ListViewItem
        While detailReader.Read
            clearflag = False
            ' A new ListViewItem already holds an empty first subitem. The employee name is
            ' therefore subitem 1, TransactionID 9, orgid 10, DeducteeID 11 and PaymentAmount 12.
            liRow = New ListViewItem
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("EmployeeName")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("TotalTaxDeductedorCollected")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("PAN")))
            liRow.SubItems.Add(CDate(detailReader.Item("DateTaxDeducted")).ToShortDateString())
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("TDSAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("SurchargeAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("ECessAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("SHECAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("TransactionID")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("orgid")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("DeducteeID")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(liRow)
        End While
        detailReader.Close()
        clearflag = True
        If txtDtChallanNo.Text = "0" Then
            txtDtChallanNo.Text = ""
        End If
    End Sub
    Public Sub FillChallanEdit()
        ' FlagPause stays True while the saved challan is copied into the controls. It is cleared
        ' just before the total amount is written, so the total is the last value set.
        FlagPause = True
        ObjChallan = New ClsDLChallan(gCurrentChallan, False, gCurrentFinyear)
        CHKBookEntry.Checked = ObjChallan.BookEntry
        ' The calendar month maps to its position in the quarter: 1, 4, 7 and 10 give index 0, and
        ' month 11 gives index 1. The month combo is then locked so the month cannot change while
        ' editing.
        If ObjChallan.ChallanMonth = 1 Or ObjChallan.ChallanMonth = 4 Or ObjChallan.ChallanMonth = 7 Or ObjChallan.ChallanMonth = 10 Then
            cmbTaxDepositMonthValue.SelectedIndex = 0
        ElseIf ObjChallan.ChallanMonth = 2 Or ObjChallan.ChallanMonth = 5 Or ObjChallan.ChallanMonth = 8 Or ObjChallan.ChallanMonth = 11 Then
            cmbTaxDepositMonthValue.SelectedIndex = 1
        ElseIf ObjChallan.ChallanMonth = 3 Or ObjChallan.ChallanMonth = 6 Or ObjChallan.ChallanMonth = 9 Or ObjChallan.ChallanMonth = 12 Then
            cmbTaxDepositMonthValue.SelectedIndex = 2
        End If
        cmbTaxDepositMonthValue.Enabled = False
        txtDtIncomeTax.Text = Convert.ToString(ObjChallan.IncomeTax)
        txtDtSurcharge.Text = Convert.ToString(ObjChallan.Surcharge)
        ' The single cess box shows education cess and SHEC added together.
        txtDtEducationCess.Text = Convert.ToString((ObjChallan.EducationCess + ObjChallan.SHEC))
        txtDtInterest.Text = Convert.ToString(ObjChallan.Interest)
        txtDtOthers.Text = Convert.ToString(ObjChallan.Others)
        txtDTfees.Text = Convert.ToString(ObjChallan.Penalty)
        txtDtChallanNo.Text = Convert.ToString(ObjChallan.ChallanNo)
        txtDtDateDeposit.Text = CDate(Convert.ToString(ObjChallan.DateDeposit))
        txtDtBankCode.Text = Convert.ToString(ObjChallan.BSRCode)
        Me.cmbDtBankName.SelectedValue = txtDtBankCode.Text
        txtInterestR.Text = Convert.ToString(ObjChallan.InterestR)
        txtOthersR.Text = Convert.ToString(ObjChallan.OthersR)
        ' Before 2022, only 400 selects index 1 and every other code selects index 0. From 2022,
        ' 200, 400 and 100 select indexes 0, 1 and 2, and any other code selects index 4.
        If gCurrentFinyear < 2022 Then
            If ObjChallan.MinorHead = 400 Then
                cboMinorHead.SelectedIndex = 1
            Else
                cboMinorHead.SelectedIndex = 0
            End If
            GoTo a
        End If
        If ObjChallan.MinorHead = 200 Then
            cboMinorHead.SelectedIndex = 0
        ElseIf ObjChallan.MinorHead = 400 Then
            cboMinorHead.SelectedIndex = 1
        ElseIf ObjChallan.MinorHead = 100 Then
            cboMinorHead.SelectedIndex = 2
        Else
            cboMinorHead.SelectedIndex = 4
        End If
a:
        ' For a book entry, the 24G receipt falls back to the BSR code and the DDO sequence to the
        ' challan number when they are empty. Challan number and bank are then blanked and locked.
        ' Otherwise those two are restored and the 24G fields cleared. Here the markers follow
        ' whether the check box is enabled, not whether it is ticked.
        If CHKBookEntry.Enabled = True Then
            If gCurrentFinyear >= 2010 And CHKBookEntry.Checked = True Then
                If Convert.ToString(ObjChallan.Recpt24G) = "" Then
                    txt24G.Text = Convert.ToString(ObjChallan.BSRCode)
                Else
                    txt24G.Text = Convert.ToString(ObjChallan.Recpt24G)
                End If
                If Convert.ToString(ObjChallan.DDoSeq) = "" Then
                    txtDDOSeq.Text = Convert.ToString(ObjChallan.ChallanNo)
                Else
                    txtDDOSeq.Text = Convert.ToString(ObjChallan.DDoSeq)
                End If
                txtDtChallanNo.Enabled = False
                cmbDtBankName.Enabled = False
                txtDtChallanNo.Text = ""
                txtDtBankCode.Text = ""
            Else
                txtDtChallanNo.Text = Convert.ToString(ObjChallan.ChallanNo)
                txtDtBankCode.Text = Convert.ToString(ObjChallan.BSRCode)
                txt24G.Text = ""
                txtDDOSeq.Text = ""
                txtDtChallanNo.Enabled = True
                cmbDtBankName.Enabled = True
            End If

            Man24G.Visible = True
            ManDDoSeq.Visible = True
        Else
            txt24G.Text = ""
            txtDDOSeq.Text = ""
            Man24G.Visible = False
            ManDDoSeq.Visible = False
        End If
        FlagPause = False
        txtDtTotalAmount.Text = CStr(ObjChallan.TotalAmount)
    End Sub

    ''' <summary>
    ''' A box is cleared when it is blank or holds its Tag text (compared ignoring case). Its font
    ''' then returns to regular Verdana 9 and its colour to black.
    ''' </summary>
    Private Sub OnTextGotFocus(ByRef iText As Telerik.WinControls.UI.RadTextBox)
        If Len(iText.Text.Trim) = 0 Or iText.Text.ToUpper = iText.Tag.ToString.ToUpper Then
            iText.Text = ""
            iText.Font = New Font("Verdana", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Black
        End If
    End Sub
End Class
