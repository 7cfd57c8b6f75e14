' Keeps the form's challanobject in step with its edit controls: each text or combo handler copies
' its control's value onto a matching property, and the amount handlers then call addTotal. When
' FlagPause is True, the amount, cheque number and challan number handlers skip that copy, so the
' controls can be filled without overwriting the object. The date, bank code, account and address
' handlers ignore FlagPause. Changing the section clears the fields, sets SectionCode and calls
' loaddetail, unless LoadType is True. Option Compare Text makes the comparisons against
' "System.Data.DataRowView" case-insensitive.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

#Region "Other key Options"

    Private Sub CboSection_MouseEnter(sender As Object, e As EventArgs) Handles CboSection.MouseEnter
        ' While the combo is binding, SelectedValue converts to the type name
        ' "System.Data.DataRowView", so the tooltip is only set once a real value is selected.
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            ToolTip1.SetToolTip(CboSection, CboSection.Text)
        End If
    End Sub

    ''' <summary>
    ''' Hover and key-down repeat the MouseEnter check, so the tooltip is refreshed however the user
    ''' reaches the combo.
    ''' </summary>
    Private Sub CboSection_MouseHover(sender As Object, e As EventArgs) Handles CboSection.MouseHover
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            ToolTip1.SetToolTip(CboSection, CboSection.Text)
        End If
    End Sub

    Private Sub CboSection_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CboSection.PreviewKeyDown
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            ToolTip1.SetToolTip(CboSection, CboSection.Text)
        End If
    End Sub

#End Region

    Private Sub CboSection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboSection.SelectedIndexChanged
        ' LoadType True skips the reset, so setting the section while loading does not clear the
        ' fields being filled.
        If LoadType = True Then Exit Sub
        ' blankvalue and the cleared total run before loaddetail, so no amounts from the previous
        ' section remain.
        blankvalue()
        txtTaxDepositTotalTax.Text = ""
        ' If the value is still the type name, SectionCode keeps its previous value, but
        ' loaddetail still runs.
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            challanobject.SectionCode = Convert.ToString(CboSection.SelectedValue)
        End If
        loaddetail()
    End Sub


    Private Sub tlsBtnTaxDtClose_Click(sender As Object, e As EventArgs) Handles tlsBtnTaxDtClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Both properties get the same figure, and addTotal is not called here.
    ''' </summary>
    Private Sub txtTaxDepositTotalTax1_TextChanged(sender As Object, e As EventArgs) Handles txtTaxDepositTotalTax1.TextChanged
        If FlagPause = False Then
            ' Val reads only the leading number: "12.5abc" gives 12.5 and "" gives 0.
            challanobject.TaxActuallyDeposited = Val(txtTaxDepositTotalTax1.Text)
        End If
        If FlagPause = False Then
            challanobject.TotalAmount = Val(txtTaxDepositTotalTax1.Text)
        End If
    End Sub
    Private Sub txtDtIncomeTax_TextChanged(sender As Object, e As EventArgs) Handles txtDtIncomeTax.TextChanged
        If FlagPause = False Then
            challanobject.IncomeTax = Val(txtDtIncomeTax.Text)
        End If
        ' addTotal runs even when FlagPause is True, so the total follows every change.
        Call addTotal()
    End Sub
    Private Sub txtFeeDep_TextChanged(sender As Object, e As EventArgs) Handles txtFeeDep.TextChanged
        If FlagPause = False Then
            challanobject.FeesDeposit = Val(txtFeeDep.Text)
        End If
        Call addTotal()
    End Sub


    Private Sub txtDtSurcharge_TextChanged(sender As Object, e As EventArgs) Handles txtDtSurcharge.TextChanged
        If FlagPause = False Then
            challanobject.Surcharge = Val(txtDtSurcharge.Text)
        End If
        Call addTotal()
    End Sub
    Private Sub txtDtEducationCess_TextChanged(sender As Object, e As EventArgs) Handles txtDtEducationCess.TextChanged
        If FlagPause = False Then
            ' The box holds cess including SHEC, and the object stores the difference: 300 in this
            ' box and 100 in SHEC gives 200. This runs only when this box changes.
            challanobject.EducationCess = Val(txtDtEducationCess.Text) - Val(txtDtSHEC.Text)
        End If
        If FlagPause = False Then
            challanobject.SHEC = Val(txtDtSHEC.Text)
        End If
        Call addTotal()
    End Sub
    Private Sub txtDtInterest_TextChanged(sender As Object, e As EventArgs) Handles txtDtInterest.TextChanged
        If FlagPause = False Then
            challanobject.Interest = Val(txtDtInterest.Text)
        End If
        Call addTotal()
    End Sub
    Private Sub txtDtOthers_TextChanged(sender As Object, e As EventArgs) Handles txtDtOthers.TextChanged
        If FlagPause = False Then
            challanobject.Others = Val(txtDtOthers.Text)
        End If
        Call addTotal()
    End Sub
    Private Sub txtDtChequeNo_TextChanged(sender As Object, e As EventArgs) Handles txtDtChequeNo.TextChanged
        If FlagPause = False Then
            challanobject.ChequeNo = txtDtChequeNo.Text
        End If
    End Sub
    Private Sub txtDtChallanNo_TextChanged(sender As Object, e As EventArgs) Handles txtDtChallanNo.TextChanged
        If FlagPause = False Then
            challanobject.ChallanNo = txtDtChallanNo.Text
        End If
    End Sub
    Private Sub txtDtChequeDate_TextChanged(sender As Object, e As EventArgs) Handles txtDtChequeDate.TextChanged
        Try
            ' CDate throws on partial text such as "12/0" while typing. The exception is
            ' swallowed, so ChequeDate keeps its last valid date.
            challanobject.ChequeDate = CDate(txtDtChequeDate.Text)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtDtBankCode_TextChanged(sender As Object, e As EventArgs) Handles txtDtBankCode.TextChanged
        ' With book entry checked, BSRCode is left unchanged.
        If CHKBookEntry.Checked Then
            Exit Sub
        End If
        If txtDtBankCode.Text = "System.Data.DataRowView" Then
            ' Setting Text raises TextChanged again, which then stores the single space as
            ' BSRCode.
            txtDtBankCode.Text = " "
        End If
        challanobject.BSRCode = txtDtBankCode.Text
    End Sub
    Private Sub CboAccountNO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboAccountNO.SelectedIndexChanged
        ' The displayed Text is stored, not SelectedValue.
        challanobject.AccountNo = CboAccountNO.Text
    End Sub

    Private Sub txtDtBankAddress_TextChanged(sender As Object, e As EventArgs) Handles txtDtBankAddress.TextChanged
        challanobject.BankAddress = txtDtBankAddress.Text
    End Sub
    Private Sub txtDtDateDeposit_TextChanged(sender As Object, e As EventArgs) Handles txtDtDateDeposit.TextChanged
        Try
            ' As with the cheque date, invalid text leaves DateDeposit at its last valid value.
            challanobject.DateDeposit = CDate(txtDtDateDeposit.Text)
        Catch ex As Exception

        End Try
    End Sub
End Class
