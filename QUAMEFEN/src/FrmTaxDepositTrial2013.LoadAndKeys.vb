' Sets up a tax deposit challan entry form and wires its amount fields. The Load handler fills
' tooltips, the organisation name and the challan object's form code and quarter, then the bank,
' month and section lists. Next it decides which challan, bank, book-entry, 24G and DDO sequence
' controls are usable from the employer type, the book-entry checkbox and the financial year. When
' ChallanEdit is set, it copies an existing challan into the fields last. The other handlers share
' focus and decimal-key helpers, move focus along a fixed chain on Enter, and block keyboard paste
' into txt24G.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DataAccessLayer
Imports Telerik.WinControls
Partial Public Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmTaxDepositTrial2013_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' Any exception here is logged, the remaining steps are skipped, the user is told and the
        ' form is closed rather than left partly initialised.
        Try
            TextChangeFormWise()
            SetTextBoxes()


            ToolTip1.SetToolTip(cmbTaxDepositMonthValue, "Please Select Month")
            ToolTip1.SetToolTip(txtDtIncomeTax, "Please Enter the TDS Amount")
            ToolTip1.SetToolTip(txtDtInterest, "Please Enter the Interest")
            ToolTip1.SetToolTip(txtDtOthers, "Please Enter the Others Amount")
            ToolTip1.SetToolTip(txtDtChallanNo, "Please Enter the Challan Number")
            ToolTip1.SetToolTip(txtDtDateDeposit, "Please Enter the Date Deposited")
            ToolTip1.SetToolTip(cmbDtBankName, "Please select the bank name")
            ToolTip1.SetToolTip(cboMinorHead, "Please select the Minor Head of challan")
            ' Single quotes in the organisation ID are doubled, so the ID cannot close the SQL
            ' string literal early and change the query text.
            sOrgName = ClsDLDataManager.GetScalarValue("select Orgname From OrganizationMaster where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
            ' The challan object takes the form code and quarter that are current when the form
            ' opens, before any fields are filled.
            ObjChallan.FormCode = gCurrentFormCode
            ObjChallan.Ch_Qtr = gCurrentQuarter
            clearflag = True
            EmployeerType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' The deposit date starts as today's date, in day, month, four-digit year order with a
            ' space on each side of every slash.
            txtDtDateDeposit.Text = Format(Today.Date, "dd / MM / yyyy")
            FillBankname()
            GetMonthAdd()

            FillSection()
            ' If GetMonthAdd leaves no month selected, the first entry is chosen, so the month
            ' combo is never blank after load.
            If cmbTaxDepositMonthValue.SelectedIndex = -1 Then cmbTaxDepositMonthValue.SelectedIndex = 0

            ' Or evaluates both comparisons. Type "A" or "S" enables book entry, 24G and DDO
            ' sequence and selects the first section. Any other type limits the challan number to
            ' 5 characters and disables all three.
            If EmployeerType = "A" Or EmployeerType = "S" Then
                CboSection.SelectedIndex = 0
                CHKBookEntry.Enabled = True
                txt24G.Enabled = True
                txtDDOSeq.Enabled = True
            Else
                txtDtChallanNo.MaxLength = 5
                CHKBookEntry.Enabled = False
                txt24G.Enabled = False
                txtDDOSeq.Enabled = False
            End If

            ' This block runs after the employer-type block and overrides it. A checked book entry
            ' re-enables CHKBookEntry, 24G and DDO sequence whatever the type, and an unchecked
            ' box disables 24G and DDO sequence even for type "A" or "S".
            If CHKBookEntry.Checked Then
                ' Reads as "financial year 2010 or later". In those years a book entry has no
                ' challan number or bank, so both are disabled and cleared. Earlier years keep
                ' them editable and allow 9 characters, replacing the 5-character limit set above.
                If Not (gCurrentFinyear < 2010) Then
                    txtDtChallanNo.Enabled = False
                    cmbDtBankName.Enabled = False
                    txtDtChallanNo.Text = ""
                    txtDtBankCode.Text = ""
                Else
                    txtDtChallanNo.Enabled = True
                    cmbDtBankName.Enabled = True
                    txtDtChallanNo.MaxLength = 9
                End If
                CHKBookEntry.Enabled = True
                txt24G.Enabled = True
                txtDDOSeq.Enabled = True
            Else
                txt24G.Enabled = False
                txtDDOSeq.Enabled = False
            End If

            ' Defaults the minor head to its first entry when nothing is selected, as is done for
            ' the month.
            If cboMinorHead.SelectedIndex = -1 Then cboMinorHead.SelectedIndex = 0

            AddErrorProvider1(txtDtDateDeposit, Errprov, 0)
            AddErrorProvider1(txtDtChallanNo, Errprov, 1)

            ' Edit data is loaded last, so the bank, month and section lists it selects from are
            ' already filled.
            If ChallanEdit = True Then FillChallanEdit()
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            ShowMessage("The challan form could not be loaded. Please try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            ' BeginInvoke queues the close on the message loop, so the form closes only after this
            ' Load handler has returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try

    End Sub

    Private Sub tlsBtnTaxDtClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtClose.Click
        Me.Close()
    End Sub

    Private Sub txtDtIncomeTax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.GotFocus
        ' Focus handling is delegated to OnTextGotFocus and OnTextLostFocus, which every amount
        ' box here uses in the same way.
        OnTextGotFocus(txtDtIncomeTax)
    End Sub

    Private Sub txtDtIncomeTax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtIncomeTax.KeyDown
        ' Enter moves focus in a fixed chain: income tax to surcharge, education cess, interest,
        ' then fees.
        If e.KeyCode = Keys.Enter Then txtDtSurcharge.Focus()
    End Sub
    Private Sub txtDtIncomeTax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtIncomeTax.KeyPress
        ' Each keystroke goes through DecimalValid, the filter shared by every amount box in this
        ' form.
        DecimalValid(sender, e)
    End Sub

    Private Sub txtDtIncomeTax_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles txtDtIncomeTax.Layout

    End Sub

    Private Sub txtDtIncomeTax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.LostFocus
        OnTextLostFocus(txtDtIncomeTax)
    End Sub

    Private Sub txtDtSurcharge_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.GotFocus
        OnTextGotFocus(txtDtSurcharge)
    End Sub

    Private Sub txtDtSurcharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSurcharge.KeyDown
        If e.KeyCode = Keys.Enter Then txtDtEducationCess.Focus()
    End Sub
    Private Sub txtDtSurcharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSurcharge.KeyPress
        DecimalValid(sender, e)
    End Sub
    Private Sub txtDtSurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.LostFocus
        OnTextLostFocus(txtDtSurcharge)
    End Sub

    Private Sub txtDtEducationCess_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.GotFocus
        OnTextGotFocus(txtDtEducationCess)
    End Sub

    Private Sub txtDtEducationCess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtEducationCess.KeyDown
        If e.KeyCode = Keys.Enter Then txtDtInterest.Focus()
    End Sub
    Private Sub txtDtEducationCess_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtEducationCess.KeyPress
        DecimalValid(sender, e)
    End Sub
    Private Sub txtDtEducationCess_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.LostFocus
        OnTextLostFocus(txtDtEducationCess)
    End Sub
    Private Sub txtDtInterest_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.GotFocus
        OnTextGotFocus(txtDtInterest)
    End Sub
    Private Sub txtDtInterest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyDown
        ' The chain continues from interest to txtDTfees. Changing a target here reorders data
        ' entry for the whole group.
        If e.KeyCode = Keys.Enter Then txtDTfees.Focus()
    End Sub

    Private Sub txtDtInterest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtInterest.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtDtInterest_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.LostFocus
        OnTextLostFocus(txtDtInterest)
    End Sub
    Private Sub txtDtOthers_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.GotFocus
        OnTextGotFocus(txtDtOthers)
    End Sub
    Private Sub txtDtOthers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtOthers.KeyDown
        ' Others does not follow the interest chain above. Enter jumps from here to txtInterestR,
        ' which then leads to txtOthersR.
        If e.KeyCode = Keys.Enter Then txtInterestR.Focus()
    End Sub

    Private Sub txtDtOthers_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtOthers.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtDtOthers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.LostFocus
        OnTextLostFocus(txtDtOthers)
    End Sub
    Private Sub txtInterestR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterestR.GotFocus
        OnTextGotFocus(txtInterestR)
    End Sub
    Private Sub txtInterestR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInterestR.KeyDown
        ' Enter moves from the second interest box to the second others box, ending this part of
        ' the chain.
        If e.KeyCode = Keys.Enter Then txtOthersR.Focus()
    End Sub

    Private Sub txtInterestR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInterestR.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtInterestR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterestR.LostFocus
        OnTextLostFocus(txtInterestR)
    End Sub

    Private Sub txt24G_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt24G.GotFocus
        OnTextGotFocus(txt24G)
    End Sub


    Private Sub txt24G_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt24G.KeyDown
        ' Ctrl+V and Shift+Insert are both marked handled, so neither keyboard paste reaches
        ' txt24G. Text must then be typed into the box.
        If (e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
    End Sub
End Class
