' Sets up the challan entry form and gives its amount boxes a common keyboard behaviour. On load
' it fills the bank, month and section lists and picks default selections. It then enables or
' disables the book-entry, 24G and DDO-sequence fields from the organization's employer type and
' the book-entry check box, and loads an existing challan when in edit mode. The amount boxes for
' income tax, surcharge, education cess and interest each pass keystrokes through DecimalValid and
' call the shared focus helpers. Enter moves focus along them in order, ending at the fees box.
' Any failure during load is logged and shown, and then the form is closed.
Option Compare Text
Option Strict Off

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO.Path
Imports System.IO.File
Imports System.Security
Imports System.Security.Cryptography
Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmTaxDepositTrial2026_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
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
            ' Single quotes in the current organization ID are doubled before the ID is placed
            ' inside the quoted SQL literal.
            sOrgName = DataAccessLayer.ClsDLDataManager.GetScalarValue("select Orgname From OrganizationMaster where Orgid='" & Strings.Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")

            ObjChallan.FormCode = gCurrentFormCode
            ObjChallan.Ch_Qtr = gCurrentQuarter
            clearflag = True
            ' EmployeerType must be read here, before the checks below that use it to enable or
            ' disable fields.
            EmployeerType = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' The deposit date defaults to today, formatted with spaces around the slashes.
            txtDtDateDeposit.Text = Format(Today.Date, "dd / MM / yyyy")
            FillBankname()   '' FILL BANK NAME
            GetMonthAdd()    '' FILL MONTH

            FillSection()  '' ADD SECTION
            ' The If branch is empty. Only when GetMonthAdd leaves no month selected is the first
            ' month chosen.
            If Not cmbTaxDepositMonthValue.SelectedIndex = -1 Then
            Else
                cmbTaxDepositMonthValue.SelectedIndex = 0
            End If

            ' Option Compare Text makes these string comparisons case-insensitive, so "a" and "s"
            ' match as well. Types A and S get a default section and editable book-entry fields.
            ' Every other type has its challan number limited to 5 characters and those fields
            ' locked.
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


            ' This runs after the employer-type block and can override it. An unchecked box
            ' disables 24G and DDO sequence even for types A and S. A checked box enables them for
            ' every type. For financial year 2010 onward, book entry clears and locks the challan
            ' number and bank. Earlier years keep both editable with a 9-character challan limit.
            If CHKBookEntry.Checked = True Then
                If gCurrentFinyear >= 2010 Then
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

            If cboMinorHead.SelectedIndex = -1 Then
                cboMinorHead.SelectedIndex = 0
            End If

            ' The error providers are attached to the date and challan-number boxes using slots 0
            ' and 1.
            AddErrorProvider1(txtDtDateDeposit, Errprov, 0)
            AddErrorProvider1(txtDtChallanNo, Errprov, 1)
            ' Edit mode is loaded last, so any values FillChallanEdit writes replace the defaults
            ' set above.
            If ChallanEdit = True Then
                FillChallanEdit()
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            ShowMessage("The challan form could not be loaded. Please try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            ' Close is posted through BeginInvoke so the form closes after the Load handler
            ' returns, not while it is still running.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub

    Private Sub tlsBtnTaxDtClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtClose.Click
        Me.Close()
    End Sub

    Private Sub txtDtIncomeTax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.GotFocus
        OnTextGotFocus(txtDtIncomeTax)
    End Sub

    ''' <summary>
    ''' Enter walks the amount boxes in a fixed chain: income tax, surcharge, education cess,
    ''' interest, then fees.
    ''' </summary>
    Private Sub txtDtIncomeTax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtIncomeTax.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtSurcharge.Focus()
        End If
    End Sub

    ''' <summary>
    ''' DecimalValid filters each keystroke, so only input it accepts reaches the amount box. The
    ''' same call is used for every amount box in this file.
    ''' </summary>
    Private Sub txtDtIncomeTax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtIncomeTax.KeyPress
        Call DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub

    Private Sub txtDtIncomeTax_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles txtDtIncomeTax.Layout

    End Sub

    ''' <summary>
    ''' The shared lost-focus helper is paired with OnTextGotFocus for each amount box.
    ''' </summary>
    Private Sub txtDtIncomeTax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.LostFocus
        OnTextLostFocus(txtDtIncomeTax)
    End Sub

    Private Sub txtDtSurcharge_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.GotFocus
        OnTextGotFocus(txtDtSurcharge)
    End Sub

    Private Sub txtDtSurcharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSurcharge.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtEducationCess.Focus()
        End If
    End Sub

    Private Sub txtDtSurcharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSurcharge.KeyPress
        Call DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub

    Private Sub txtDtSurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.LostFocus
        OnTextLostFocus(txtDtSurcharge)
    End Sub

    Private Sub txtDtEducationCess_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.GotFocus
        OnTextGotFocus(txtDtEducationCess)
    End Sub

    ''' <summary>
    ''' Education cess is followed by interest in the Enter chain.
    ''' </summary>
    Private Sub txtDtEducationCess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtEducationCess.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtInterest.Focus()
        End If
    End Sub

    Private Sub txtDtEducationCess_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtEducationCess.KeyPress
        Call DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub

    Private Sub txtDtEducationCess_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.LostFocus
        OnTextLostFocus(txtDtEducationCess)
    End Sub

    Private Sub txtDtInterest_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.GotFocus
        OnTextGotFocus(txtDtInterest)
    End Sub

    ''' <summary>
    ''' Interest is the last box in this chain and hands focus to the fees box.
    ''' </summary>
    Private Sub txtDtInterest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDTfees.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Interest uses the same decimal keystroke filter as the other amounts.
    ''' </summary>
    Private Sub txtDtInterest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtInterest.KeyPress
        Call DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub

    Private Sub txtDtInterest_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.LostFocus
        OnTextLostFocus(txtDtInterest)
    End Sub

End Class
