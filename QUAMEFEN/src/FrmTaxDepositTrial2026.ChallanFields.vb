' Wires the challan entry fields of the tax deposit form to shared focus, key and validation
' helpers, loads the organisation's bank list into three linked drop-downs, and turns the selected
' quarter and month into a challan month. Pressing Enter moves focus along two chains: fees,
' others, interest, others R, then the book entry check box; and bank name, bank code, then
' challan number. FillBankname binds one DataTable to the bank name, bank address and account
' number combos. Picking a bank then copies its BSR code into the bank code box unless book entry
' is checked. GetChallanMonth writes into the shared ObjChallan, so the quarter and month combo
' must be set before it runs.
Option Compare Text
Imports Telerik.WinControls
Imports System.Data
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports DataAccessLayer


Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtDtOthers_GotFocus(sender As Object, e As EventArgs) Handles txtDtOthers.GotFocus
        OnTextGotFocus(Me.txtDtOthers)
    End Sub
    ''' <summary>
    ''' Enter only moves focus and leaves e.Handled unset, so the key still reaches the text box.
    ''' </summary>
    Private Sub txtDtOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDtOthers.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.txtInterestR.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Every amount field runs its keystrokes through DecimalValid, and each edit box is handed to
    ''' OnTextGotFocus and OnTextLostFocus, so all of them behave the same.
    ''' </summary>
    Private Sub txtDtOthers_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDtOthers.KeyPress
        DecimalValid(sender, e)

    End Sub
    Private Sub txtDtOthers_LostFocus(sender As Object, e As EventArgs) Handles txtDtOthers.LostFocus
        OnTextLostFocus(Me.txtDtOthers)
    End Sub
    Private Sub txtInterestR_GotFocus(sender As Object, e As EventArgs) Handles txtInterestR.GotFocus
        OnTextGotFocus(Me.txtInterestR)
    End Sub
    Private Sub txtInterestR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInterestR.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.txtOthersR.Focus()
        End If
    End Sub
    Private Sub txtInterestR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInterestR.KeyPress
        DecimalValid(sender, e)

    End Sub
    Private Sub txtInterestR_LostFocus(sender As Object, e As EventArgs) Handles txtInterestR.LostFocus
        OnTextLostFocus(Me.txtInterestR)
    End Sub
    Private Sub txt24G_GotFocus(sender As Object, e As EventArgs) Handles txt24G.GotFocus
        OnTextGotFocus(Me.txt24G)
    End Sub
    Private Sub txt24G_KeyDown(sender As Object, e As KeyEventArgs) Handles txt24G.KeyDown
        ' Keyboard paste is swallowed because pasted text does not raise KeyPress and would get
        ' past the integeronly filter below. VB's And evaluates both sides, which does not matter
        ' here.
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txt24G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt24G.KeyPress
        Dim iKeyTemp As Integer = 0
        ' integeronly gets the character code of the key. A result of 0 means the key is rejected,
        ' and the typed character is replaced with a null character.
        iKeyTemp = integeronly(Asc(e.KeyChar))
        If iKeyTemp = 0 Then
            e.KeyChar = vbNullChar
        End If
    End Sub
    Private Sub txt24G_LostFocus(sender As Object, e As EventArgs) Handles txt24G.LostFocus
        OnTextLostFocus(Me.txt24G)
    End Sub
    Private Sub txtDtBankCode_GotFocus(sender As Object, e As EventArgs) Handles txtDtBankCode.GotFocus
        OnTextGotFocus(Me.txtDtBankCode)
    End Sub
    Private Sub txtDtBankCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDtBankCode.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.txtDtChallanNo.Focus()
        End If
    End Sub

    Private Sub txtDtBankCode_LostFocus(sender As Object, e As EventArgs) Handles txtDtBankCode.LostFocus
        OnTextLostFocus(Me.txtDtBankCode)

    End Sub

    Private Sub txtDtDateDeposit_GotFocus(sender As Object, e As EventArgs) Handles txtDtDateDeposit.GotFocus
    End Sub
    ''' <summary>
    ''' CheckDateformat signals a bad date by throwing. The handler then clears the box, puts focus
    ''' back and logs the error, so the user cannot leave the field with that text.
    ''' </summary>
    Private Sub txtDtDateDeposit_LostFocus(sender As Object, e As EventArgs) Handles txtDtDateDeposit.LostFocus
        Try
            CheckDateformat()
        Catch ex As Exception
            With Me.txtDtDateDeposit
                .Text = ""
                .Focus()
            End With
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub txtDtChallanNo_GotFocus(sender As Object, e As EventArgs) Handles txtDtChallanNo.GotFocus
        OnTextGotFocus(Me.txtDtChallanNo)
    End Sub
    Private Sub txtDtChallanNo_LostFocus(sender As Object, e As EventArgs) Handles txtDtChallanNo.LostFocus
        OnTextLostFocus(Me.txtDtChallanNo)

    End Sub
    Private Sub txtOthersR_GotFocus(sender As Object, e As EventArgs) Handles txtOthersR.GotFocus
        OnTextGotFocus(Me.txtOthersR)
    End Sub
    Private Sub txtOthersR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOthersR.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.CHKBookEntry.Focus()
        End If
    End Sub
    Private Sub txtOthersR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOthersR.KeyPress
        DecimalValid(sender, e)

    End Sub
    Private Sub txtOthersR_LostFocus(sender As Object, e As EventArgs) Handles txtOthersR.LostFocus
        OnTextLostFocus(Me.txtOthersR)

    End Sub
    Private Sub txtDDOSeq_GotFocus(sender As Object, e As EventArgs) Handles txtDDOSeq.GotFocus
        OnTextGotFocus(Me.txtDDOSeq)
    End Sub
    Private Sub txtDDOSeq_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDDOSeq.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDDOSeq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDDOSeq.KeyPress
        Dim iKeyTemp As Integer = 0
        iKeyTemp = integeronly(Asc(e.KeyChar))
        If iKeyTemp = 0 Then
            e.KeyChar = vbNullChar
        End If
    End Sub
    Private Sub txtDDOSeq_Layout(sender As Object, e As LayoutEventArgs) Handles txtDDOSeq.Layout

    End Sub
    Private Sub txtDDOSeq_LostFocus(sender As Object, e As EventArgs) Handles txtDDOSeq.LostFocus
        OnTextLostFocus(Me.txtDDOSeq)
    End Sub
    Private Sub txtDTfees_GotFocus(sender As Object, e As EventArgs) Handles txtDTfees.GotFocus
        OnTextGotFocus(Me.txtDTfees)
    End Sub
    Private Sub txtDTfees_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDTfees.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.txtDtOthers.Focus()
        End If
    End Sub
    Private Sub txtDTfees_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDTfees.KeyPress
        DecimalValid(sender, e)
    End Sub
    Private Sub txtDTfees_LostFocus(sender As Object, e As EventArgs) Handles txtDTfees.LostFocus
        OnTextLostFocus(Me.txtDTfees)
    End Sub
    ''' <summary>
    ''' TextBox1 is shown only while the minor head combo has focus.
    ''' </summary>
    Private Sub cboMinorHead_GotFocus(sender As Object, e As EventArgs) Handles cboMinorHead.GotFocus
        Me.TextBox1.Visible = True
    End Sub
    Private Sub cboMinorHead_LostFocus(sender As Object, e As EventArgs) Handles cboMinorHead.LostFocus
        Me.TextBox1.Visible = False
    End Sub
    ''' <summary>
    ''' The tooltip is set from the current text on each hover, so it follows the latest selection.
    ''' </summary>
    Private Sub cboMinorHead_MouseHover(sender As Object, e As EventArgs) Handles cboMinorHead.MouseHover
        ToolTip1.SetToolTip(cboMinorHead, Me.cboMinorHead.Text)
    End Sub
    Private Sub cmbDtBankName_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbDtBankName.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.txtDtBankCode.Focus()
        End If
    End Sub
    Private Sub cmbdtbankname_selectedindexchanged(sender As Object, e As EventArgs) Handles cmbDtBankName.SelectedIndexChanged
        ' With book entry checked, the bank code box keeps whatever was typed and does not follow
        ' the combo.
        If Me.CHKBookEntry.Checked = True Then Exit Sub
        If Me.cmbDtBankName.Items.Count > 0 Then
            ' SelectedValue is the BSRCode column set in FillBankname. If it is Nothing,
            ' Convert.ToString gives an empty string instead of throwing.
            Me.txtDtBankCode.Text = Convert.ToString(Me.cmbDtBankName.SelectedValue)
        End If
    End Sub
    Public Sub FillBankname()
        Dim lQstr As String = String.Empty
        ' The org code is embedded with its single quotes doubled. Only rows with a non-empty BSR
        ' code are listed, ordered by BSR code. A blank BankName is shown as the BSR code.
        lQstr = "SELECT BankAddress, CASE WHEN BankName='' THEN BSRCode ELSE BankName END AS BankName, BankBranch,BSRCode,AccountNo,RowID FROM OrgBankDetails WHERE orgid = '" & Replace(a_orgcode, "'", "''") & "' AND bsrcode <> '' " _
            & " ORDER BY bsrcode "


        Dim LobjTable As New DataTable
        LobjTable.Clear()
        LobjTable = ClsDLDataManager.getTable(lQstr, True, False)

        ' A placeholder row is built with spaces in the five text columns and a new GUID as RowID.
        ' This gives it a RowID that does not clash with the loaded rows.
        Dim RowTemp As DataRow
        RowTemp = LobjTable.NewRow()
        RowTemp.BeginEdit()
        RowTemp.Item(0) = " "
        RowTemp.Item(1) = " "
        RowTemp.Item(2) = " "
        RowTemp.Item(3) = " "
        RowTemp.Item(4) = " "
        RowTemp.Item(5) = System.Guid.NewGuid.ToString()
        RowTemp.EndEdit()

        ' Rows.Add appends the placeholder at the end. Index 0 is therefore the first bank by BSR
        ' code, and the blank row comes last.
        LobjTable.Rows.Add(RowTemp)
        ' All three combos share this one table, so a row index means the same bank in each. Each
        ' combo shows a different column and returns a different value.
        ComboBoxBnkAdd.DataSource = LobjTable
        ComboBoxBnkAdd.DisplayMember = "BankAddress"
        ComboBoxBnkAdd.ValueMember = "BankName"

        cmbDtBankName.DataSource = LobjTable
        cmbDtBankName.DisplayMember = "BankName"
        cmbDtBankName.ValueMember = "BSRCode"

        CboAccountNO.DataSource = LobjTable
        CboAccountNO.DisplayMember = "AccountNo"
        CboAccountNO.ValueMember = "RowID"


        ' Count is above 1 only when at least one bank was loaded besides the placeholder. With no
        ' banks nothing is selected.
        If cmbDtBankName.Items.Count > 1 Then
            ' Stepping 0, 1, 0 makes SelectedIndexChanged fire even if index 0 was already
            ' selected, so the bank code box is filled from the first bank.
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 1
            ComboBoxBnkAdd.SelectedIndex = 0
            ' Example: two banks plus the placeholder make 3 rows. If the first bank's name text
            ' is empty after the reset, all three combos move to index 1, the second bank.
            If LobjTable.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1
                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps the quarter and the month drop-down index to a calendar month number. Quarter "2" gives
    ''' 4, 5 and 6; "3" gives 7 to 9; "4" gives 10 to 12; "1" gives 1 to 3. For example, quarter "3"
    ''' with index 1 sets ChallanMonth to 8. Only indexes 0, 1 and 2 are matched. Any other quarter
    ''' or index leaves ChallanMonth as it was.
    ''' </summary>
    Private Sub GetChallanMonth(ByVal gCurrentQuarter As String)

        ' The quarter is compared as an exact string. A value such as "02" or " 2" matches no
        ' branch.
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
