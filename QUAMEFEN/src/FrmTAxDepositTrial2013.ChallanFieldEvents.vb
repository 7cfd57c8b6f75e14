' Handles the challan-entry fields of the tax deposit form and fills its bank lists. Key handlers
' filter what may be typed, and Enter moves focus along a fixed chain of fields. Most fields pass
' their got-focus and lost-focus events to the shared OnTextGotFocus and OnTextLostFocus helpers.
' FillBankname binds three combos to one bank table, so picking a bank also sets the bank code
' through the SelectedIndexChanged handler. GetChallanMonth turns the quarter and the selected
' month position into a calendar month on ObjChallan.
Option Compare Text

Imports DataAccessLayer
Imports System.Data
Imports System.Data.OleDb
Imports Telerik
Imports System.Data.SqlClient

Partial Public Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txt24G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt24G.KeyPress
        ' modCommon.integeronly returns 0 for a rejected key. The key is then replaced with a null
        ' character, so the filtered character is not typed.
        Dim KeyAscii As Integer = modCommon.integeronly(Asc(e.KeyChar))
        If KeyAscii = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub txt24G_LostFocus(sender As Object, e As EventArgs) Handles txt24G.LostFocus
        Call OnTextLostFocus(txt24G)
    End Sub
    Private Sub txtDtBankCode_GotFocus(sender As Object, e As EventArgs) Handles txtDtBankCode.GotFocus
        Call OnTextGotFocus(txtDtBankCode)
    End Sub
    Private Sub txtDtBankCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDtBankCode.KeyDown
        ' Enter moves from bank code to challan number. The bank name combo moves to bank code the
        ' same way, giving the chain bank name, bank code, challan number.
        If (e.KeyCode = Keys.Enter) Then
            txtDtChallanNo.Focus()
        End If
    End Sub
    Private Sub txtDtBankCode_LostFocus(sender As Object, e As EventArgs) Handles txtDtBankCode.LostFocus
        Call OnTextLostFocus(txtDtBankCode)
    End Sub
    Private Sub txtDtDateDeposit_GotFocus(sender As Object, e As EventArgs) Handles txtDtDateDeposit.GotFocus
    End Sub
    Private Sub txtDtDateDeposit_LostFocus(sender As Object, e As EventArgs) Handles txtDtDateDeposit.LostFocus
        Try
            ' If CheckDateformat throws, the date is cleared, focus goes back to the field and the
            ' exception is logged. The user cannot leave an unparseable deposit date behind.
            Call CheckDateformat()
        Catch ex As Exception
            txtDtDateDeposit.Text = ""
            txtDtDateDeposit.Focus()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub txtDtChallanNo_GotFocus(sender As Object, e As EventArgs) Handles txtDtChallanNo.GotFocus
        Call OnTextGotFocus(txtDtChallanNo)
    End Sub
    Private Sub txtDtChallanNo_LostFocus(sender As Object, e As EventArgs) Handles txtDtChallanNo.LostFocus
        Call OnTextLostFocus(txtDtChallanNo)
    End Sub
    Private Sub txtOthersR_GotFocus(sender As Object, e As EventArgs) Handles txtOthersR.GotFocus
        Call OnTextGotFocus(txtOthersR)
    End Sub
    Private Sub txtOthersR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOthersR.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in this field ends the chain by moving focus to the book entry checkbox.
            CHKBookEntry.Focus()
        End If
    End Sub
    Private Sub txtOthersR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOthersR.KeyPress
        ' The sender is cast to RadTextBox. Attaching this handler to another control type would
        ' raise an InvalidCastException.
        Call DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub
    Private Sub txtOthersR_LostFocus(sender As Object, e As EventArgs) Handles txtOthersR.LostFocus
        Call OnTextLostFocus(txtOthersR)
    End Sub
    Private Sub txtDDOSeq_GotFocus(sender As Object, e As EventArgs) Handles txtDDOSeq.GotFocus
        Call OnTextGotFocus(txtDDOSeq)
    End Sub
    Private Sub txtDDOSeq_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDDOSeq.KeyDown
        ' disable ctrl-v, shift-ins
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDDOSeq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDDOSeq.KeyPress
        Dim KeyAscii As Integer
        ' The KeyPress filter only sees typed characters. Pasted text skips it, which is why the
        ' KeyDown handler above blocks the paste keys.
        KeyAscii = modCommon.integeronly(Asc(e.KeyChar))
        If KeyAscii = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub txtDDOSeq_Layout(sender As Object, e As LayoutEventArgs) Handles txtDDOSeq.Layout
    End Sub
    Private Sub txtDDOSeq_LostFocus(sender As Object, e As EventArgs) Handles txtDDOSeq.LostFocus
        Call OnTextLostFocus(txtDDOSeq)
    End Sub
    Private Sub txtDTfees_GotFocus(sender As Object, e As EventArgs) Handles txtDTfees.GotFocus
        Call OnTextGotFocus(txtDTfees)
    End Sub
    Private Sub txtDTfees_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDTfees.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtOthers.Focus()
        End If
    End Sub
    Private Sub txtDTfees_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDTfees.KeyPress
        ' Fees accept only what DecimalValid allows. Enter then moves focus on to the others
        ' field.
        Call DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub
    Private Sub txtDTfees_LostFocus(sender As Object, e As EventArgs) Handles txtDTfees.LostFocus
        Call OnTextLostFocus(txtDTfees)
    End Sub
    Private Sub cboMinorHead_GotFocus(sender As Object, e As EventArgs) Handles cboMinorHead.GotFocus
        ' TextBox1 is visible only while the minor head combo has focus. The LostFocus handler
        ' below hides it again.
        Me.TextBox1.Visible = True
    End Sub
    Private Sub cboMinorHead_LostFocus(sender As Object, e As EventArgs) Handles cboMinorHead.LostFocus
        Me.TextBox1.Visible = False
    End Sub
    Private Sub cboMinorHead_MouseHover(sender As Object, e As EventArgs) Handles cboMinorHead.MouseHover
        ' The tooltip is reset on each hover, so it always shows the combo's current text.
        ToolTip1.SetToolTip(cboMinorHead, cboMinorHead.Text)
    End Sub
    Private Sub cmbDtBankName_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbDtBankName.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            txtDtBankCode.Focus()
        End If
    End Sub
    Private Sub cmbdtbankname_selectedindexchanged(sender As Object, e As EventArgs) Handles cmbDtBankName.SelectedIndexChanged
        ' While book entry is checked, a new bank selection leaves the bank code as it is.
        If CHKBookEntry.Checked = True Then
            Exit Sub
        Else
            If cmbDtBankName.Items.Count > 0 Then
                ' SelectedValue is the BSRCode column bound in FillBankname. Convert.ToString
                ' turns Nothing into an empty string.
                txtDtBankCode.Text = Convert.ToString(cmbDtBankName.SelectedValue)
            End If
        End If
    End Sub

    Sub FillBankname()
        Dim a_sqlstr As String = String.Empty

        ' Single quotes in the org code are doubled so the value stays inside the SQL literal.
        ' Rows with an empty BSR code are left out, and the rest are sorted by BSR code.
        a_sqlstr = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" & Replace(a_orgcode, "'", "''") & "' and bsrcode <> ''  order by bsrcode "

        Dim a_table As New DataTable

        a_table.Clear()

        a_table = ClsDLDataManager.getTable(a_sqlstr, True, False)

        ' A blank row is appended after the sorted banks, so it is always last. It gets a new GUID
        ' as RowID so its value differs from every real row.
        Dim dr As DataRow ' add a row to the datatable
        dr = a_table.NewRow()
        dr.BeginEdit()
        dr(0) = " "
        dr(1) = " "
        dr(2) = " "
        dr(3) = " "
        dr(4) = " "
        dr(5) = Guid.NewGuid.ToString
        dr.EndEdit()
        a_table.Rows.Add(dr)

        ' All three combos share one table, each showing a different column of the same rows.
        Me.ComboBoxBnkAdd.DataSource = a_table
        Me.ComboBoxBnkAdd.DisplayMember = "BankAddress"
        Me.ComboBoxBnkAdd.ValueMember = "BankName"

        Me.cmbDtBankName.DataSource = a_table
        Me.cmbDtBankName.DisplayMember = "BankName"
        Me.cmbDtBankName.ValueMember = "BSRCode"
        Me.CboAccountNO.DataSource = a_table
        Me.CboAccountNO.DisplayMember = "AccountNo"
        Me.CboAccountNO.ValueMember = "RowID"
        ' Setting the index to 0, then 1, then 0 makes SelectedIndexChanged fire even when index 0
        ' was already selected, so the bank code gets filled. With one bank plus the blank row,
        ' Count is 2 and index 0 is that bank.
        If Me.cmbDtBankName.Items.Count > 1 Then
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0

            Me.ComboBoxBnkAdd.SelectedIndex = 0
            Me.ComboBoxBnkAdd.SelectedIndex = 1
            Me.ComboBoxBnkAdd.SelectedIndex = 0

            ' This applies only with at least two banks plus the blank row. If the first bank
            ' shows no name, all three combos move to the second row.
            If a_table.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    Me.cmbDtBankName.SelectedIndex = 1
                    Me.ComboBoxBnkAdd.SelectedIndex = 1
                    Me.CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If
    End Sub
    Private Sub GetChallanMonth(ByVal gCurrentQuarter As String)
        ' Quarter 1 maps to months 1–3, and quarters 2, 3 and 4 to 4–6, 7–9 and 10–12, so the
        ' month is 3×(quarter−1)+index+1. For example, quarter "3" with index 1 gives 8. Any other
        ' quarter string, or an index outside 0–2, leaves ChallanMonth unchanged.
        If gCurrentQuarter = "2" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallan.ChallanMonth = 4
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallan.ChallanMonth = 5
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                ObjChallan.ChallanMonth = 6
            End If
        ElseIf gCurrentQuarter = "3" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallan.ChallanMonth = 7
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallan.ChallanMonth = 8
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                ObjChallan.ChallanMonth = 9
            End If
        ElseIf gCurrentQuarter = "4" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallan.ChallanMonth = 10
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallan.ChallanMonth = 11
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                ObjChallan.ChallanMonth = 12
            End If
        ElseIf gCurrentQuarter = "1" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallan.ChallanMonth = 1
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallan.ChallanMonth = 2
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                ObjChallan.ChallanMonth = 3
            End If
        End If
    End Sub
End Class
