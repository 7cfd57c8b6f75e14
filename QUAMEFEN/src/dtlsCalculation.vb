' Loads one challan's deposited amounts into the transaction form, together with the sum of
' transactions already booked against it. It also routes each pair of toolbar buttons to a single
' button whose Click handler runs through PerformClick. The save buttons share state through
' fields: SaveandNext is set before the OK button is clicked, and SaveSuccesfully or
' validtranscheck is read afterwards to decide whether to close, move to the next row of
' FrmTransactionParameter's grid, or stop. A small helper class wraps the shell call that turns a
' CSIDL value into a folder path. Option Compare Text makes string comparisons in this file
' case-insensitive, so a section of "92a" matches "92A".
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Dim SEC As New GenricClass.Section
    Dim RepientType As New GenricClass.RecipientType
    Dim SelectOption As String = ""
    Dim SelectOption1 As String = ""
    Dim SelectOption2 As String = ""
    Dim SelectOption3 As String = ""
    Dim OtherSC, OtherEC, OtherSHEC As Double
    ''' <summary>
    ''' Both values are read once, when the form instance is created, so a later change to
    ''' gCurrentFinyear or gCurrentFormCode does not reach a form that is already open.
    ''' </summary>
    Dim FinY As Integer = gCurrentFinyear
    Dim formcode As String = gCurrentFormCode
    Dim monthcheck As Integer = 0
    Dim SelectOptionFlag As Boolean = False
    ''' <summary>
    ''' Built at construction from the organisation and deductee IDs in My.Settings at that moment;
    ''' it is not rebuilt when BtnCreateEmp_Click clears G_DeducteeID.
    ''' </summary>
    Dim transactionObject As ClsDLTransaction = New ClsDLTransaction(My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID)
    '*********For identification of Emp data refresh flag********20-02-2017
    Dim EmpDataRefreshFlag As Boolean = True
    Public NewEditCheck As Integer = 1
    Private bool_for_SelectOption As Boolean = False
    Dim SHECFlag As Boolean = True
    Dim EcessFlag As Boolean = True
    Private ConMenu As New ContextMenu
    Dim fetchingdata As Boolean = False
    Friend ChallanSerial As String
    Friend FromTransaction As Boolean = False
    ''' <summary>
    ''' Set from TextBox12 by challanValue, and only when a challan row is found.
    ''' </summary>
    Dim TdsAmount As Double
    Friend SaveandClose As Boolean = True
    Private ChallanFormCheck As Boolean = False
    Private FirstTimeLoad As Boolean = True
    Private CheckSectionLoad As Boolean = False
    Friend SectionFromEdit As Boolean
    Friend newtransation As Boolean = True
    Private validtranscheck As Boolean
    Private boolradiocheck As Boolean = False
    Private I195Var As Integer = 1
    Private RecptType1 As String = ""
    Private SurchargeAmt1 As Double = 0
    ''' <summary>
    ''' The remaining challan balance as challanValue last displayed it.
    ''' </summary>
    Private challanAmountOnLoad As Double
    Dim lblDeducteeCode As New Label
    Private AmountChangeFromPayment As Boolean = False
    Private SaveandNext As Boolean = False
    Private SaveSuccesfully As Boolean = False
    Private DateCheckBool As Boolean = False
    Friend FromSearchDeductee As Boolean = False
    ''' <summary>
    ''' The following Ch* fields cache the challan figures read by challanValue. They are only
    ''' overwritten when the lookup returns a row, so a failed lookup leaves the previous challan's
    ''' values in place.
    ''' </summary>
    Dim TotAmount As Double = 0
    Dim ChTDS As Double = 0
    Dim ChSurcharge As Double = 0
    Dim ChEduCess As Double = 0
    Dim ChSHEC As Double = 0
    Dim ChInterest As Double = 0
    Dim ChOthers As Double = 0
    Dim ChPenalty As Double = 0
    Dim ChBSRCode As String = ""
    Dim DateDeposit As String = ""
    Dim chequeNum As String = ""
    Dim challanNum As String = ""
    Dim bookentrygovt As Boolean
    ''' <summary>
    ''' Sum of TotalAmtUser over the transactions linked to the current challan serial and challan
    ''' ID.
    ''' </summary>
    Dim TranTot As Double = 0

#Region "Constructor"

    ''' <summary>
    ''' Adds WS_EX_COMPOSITED to the window's extended style, so Windows paints the form and its
    ''' children double-buffered, which reduces flicker among the Telerik controls. Reading
    ''' Me.Handle here forces the window handle to be created during construction.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ''This property actively used for Telerik Control
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

        ' The handler below always cancels this menu, so the command bar's customize menu never
        ' opens.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing when the serial combo is empty. Otherwise it reads the challan matching serial,
    ''' organisation and challan ID, caches its amounts, then sums the transactions already booked
    ''' on it to show the balance. Example: a challan of 10000 with booked transactions of 7500
    ''' shows 2500 in TxtChallanAmount.
    ''' </summary>
    Private Sub challanValue()
        If Len(cmbChlnSerial.Text.ToString) > 0 Then
            Dim dtAmt As New DataTable
            ' The serial number goes in through Val, so non-numeric text becomes 0. The
            ' organisation and challan IDs have single quotes doubled so that their values stay
            ' inside the SQL string literals.
            Dim strchallan As String = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, " &
    "HET.Interest, HET.Others, HET.Penalty, HET.BSRCode, HET.ChequeNo, " &
    "HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry " &
    "FROM (HeadEntryTaxDeposit AS HET INNER JOIN ChallanSerial AS CTS ON HET.Challanid = CTS.ChallnID) where " &
    "CTS.SerialNumber = " & Val(cmbChlnSerial.Text.ToString) & " and HET.orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and " &
    "HET.challanID = '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "'"

            dtAmt = ClsDLDataManager.getTable(strchallan)
            If dtAmt.Rows.Count > 0 Then
                ' IIf evaluates both branches and returns Object. A DBNull column gives 0, which
                ' is converted to the field's type on assignment.
                TotAmount = IIf(IsDBNull(dtAmt.Rows(0)("TotalAmount")), 0, dtAmt.Rows(0)("TotalAmount"))
                ChTDS = IIf(IsDBNull(dtAmt.Rows(0)("IncomeTax")), 0, dtAmt.Rows(0)("IncomeTax"))
                ChSurcharge = IIf(IsDBNull(dtAmt.Rows(0)("Surcharge")), 0, dtAmt.Rows(0)("Surcharge"))
                ChEduCess = IIf(IsDBNull(dtAmt.Rows(0)("EducationCess")), 0, dtAmt.Rows(0)("EducationCess"))
                ChSHEC = IIf(IsDBNull(dtAmt.Rows(0)("SHEC")), 0, dtAmt.Rows(0)("SHEC"))
                ChInterest = IIf(IsDBNull(dtAmt.Rows(0)("Interest")), 0, dtAmt.Rows(0)("Interest"))
                ChOthers = IIf(IsDBNull(dtAmt.Rows(0)("Others")), 0, dtAmt.Rows(0)("Others"))
                ChPenalty = IIf(IsDBNull(dtAmt.Rows(0)("Penalty")), 0, dtAmt.Rows(0)("Penalty"))
                ' For the string fields, a null column becomes the text "0". For example, a
                ' challan with no BSR code shows 0 in txtBSR.
                ChBSRCode = IIf(IsDBNull(dtAmt.Rows(0)("BSRCode")), 0, dtAmt.Rows(0)("BSRCode"))
                DateDeposit = IIf(IsDBNull(dtAmt.Rows(0)("DateDeposit")), 0, dtAmt.Rows(0)("DateDeposit"))
                chequeNum = IIf(IsDBNull(dtAmt.Rows(0)("ChequeNo")), 0, dtAmt.Rows(0)("ChequeNo"))
                challanNum = IIf(IsDBNull(dtAmt.Rows(0)("ChallanNo")), 0, dtAmt.Rows(0)("ChallanNo"))

                TdsAmount = Val(TextBox12.Text)
                cmbOtherSectionCode.SelectedValue = IIf(IsDBNull(dtAmt.Rows(0)("SectionCode")), "", dtAmt.Rows(0)("SectionCode"))
                bookentrygovt = CBool(dtAmt.Rows(0)("Bookentry"))
            End If
            ' Runs even when no row was found, so the text boxes then show the cached figures of
            ' the previous challan, or zeros on first use.
            txtTotChlnAmount.Text = TotAmount
            Dim ChTranstrn As String = "select sum(TotalAmtUser) from DeducteeTransactions dt inner join ChallanTranSerial CTS on " &
                                       "dt.transactionID = CTS.TransactionID where CTS.ChallanSerial = " &
                                       Val(cmbChlnSerial.Text.ToString) & " and dt.orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and " &
                                       "dt.challanid = '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "'"
            TranTot = Val(ClsDLDataManager.GetScalarValue(ChTranstrn))
            ' Balance is the challan's TotalAmount minus the total already used by its
            ' transactions.
            TxtChallanAmount.Text = CStr(Val(TotAmount - TranTot)).ToUpper
            txtBSR.Text = ChBSRCode
            txtDateDeposit.Text = DateDeposit
            ' TDS details add tax, surcharge, education cess and SHEC; interest and others are
            ' shown in separate boxes. Example: 1000 + 0 + 20 + 10 shows 1030.
            txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
            txtInerest.Text = ChInterest
            txtOthers.Text = ChOthers
            txtChequeNumber.Text = chequeNum
            txtChallan.Text = challanNum
            ' Converted back from the text written a few lines above, so it holds the same balance
            ' the user sees.
            challanAmountOnLoad = TxtChallanAmount.Text
        End If
    End Sub

    ''' <summary>
    ''' Both New buttons relay to tlsBtnOtherCalcNew's handler.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click, ToolStripButton1.Click
        tlsBtnOtherCalcNew.PerformClick()
    End Sub

    ''' <summary>
    ''' Save-and-new path. It runs the OK button's handler, stops if validtranscheck is False
    ''' afterwards, and otherwise clicks the panel OK button and clears the remarks. Exceptions are
    ''' logged and not shown to the user.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles TlsBtnSaveNew1.Click, TlsBtnSaveNew.Click
        SaveandNext = False
        validtranscheck = True
        Try
            ' CStr of a missing selection gives Nothing, and Len returns 0 for it, so both an
            ' empty and a missing deductee lead to the message.
            If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
                tlsBtnOtherCalcOk.PerformClick()
                If validtranscheck = False Then
                    Exit Sub
                End If
                tlsBtnPanelOk.PerformClick()
                CmbRemarks.Text = ""
            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both Print buttons relay to tlsBtnOtherCalcPrint's handler.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton51.Click, ToolStripButton5.Click
        tlsBtnOtherCalcPrint.PerformClick()
    End Sub

    ''' <summary>
    ''' Both Close buttons relay to tlsBtnOtherCalcClose's handler.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click, ToolStripButton6.Click
        tlsBtnOtherCalcClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Both Cancel buttons share this handler. The secondary one forwards to the primary, and the
    ''' primary's own click is ignored here, so the forwarded click does not loop back.
    ''' </summary>
    Private Sub tlsBtnOtherCalcCancel_Click_1(sender As System.Object, e As System.EventArgs) Handles tlsBtnOtherCalcCancel1.Click, tlsBtnOtherCalcCancel.Click
        If sender IsNot Me.tlsBtnOtherCalcCancel Then
            Me.tlsBtnOtherCalcCancel.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Clears and saves G_DeducteeID, shows the deductee master modally in its from-transaction
    ''' mode, then refills the deductee list after the dialog closes.
    ''' </summary>
    Private Sub BtnCreateEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCreateEmp.Click
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMasterRevised.ShowInTaskbar = False
        FrmDeducteeMasterRevised.FromTransRevised = True
        FrmDeducteeMasterRevised.ShowDialog(Me)
        fillDeductee()
    End Sub

    Private Sub tlsBtnSaveClose_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveClose1.Click, tlsBtnSaveClose.Click
        SaveandNext = False
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            tlsBtnOtherCalcOk.PerformClick()
            ' The form closes only when the OK handler left SaveSuccesfully True.
            If SaveSuccesfully = True Then Me.Close()
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Saves the current transaction and moves to the next one in FrmTransactionParameter's grid.
    ''' </summary>
    Private Sub tlsBtnSaveNext_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveNext1.Click, tlsBtnSaveNext.Click
        SaveandNext = True
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            Dim CheckD = FrmTransactionParameter.Dgv_Deductee.RowCount
            Dim current = FrmTransactionParameter.currentTransIndex
            ' Saves only while the grid's row count exceeds currentTransIndex. After a successful
            ' save it reads the TransactionID at the current index, then advances the index unless
            ' that is the last row. Example: with 5 rows and index 3, row 3's ID is taken and the
            ' index becomes 4; at index 4 it stays 4.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                tlsBtnOtherCalcOk.PerformClick()
                If SaveSuccesfully = True Then
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.currentTransIndex + 1
                    End If
                    fillform()
                End If
            End If
            ' Runs whether or not the save succeeded, restoring the groups and toolbar and hiding
            ' the 193 option panel.
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
            If SaveSuccesfully = True Then CmbRemarks.Text = ""
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Handles SelectedValueChanged despite its name, so it also fires when challanValue sets the
    ''' section in code. For 92A and 92B the EC and SHEC rate boxes are disabled; other sections
    ''' leave their state unchanged.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedValueChanged
        If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Then
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
        End If

    End Sub

    Private Sub TxtTDSPres_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtTDSPres.KeyUp

    End Sub

    Private Sub TxtTDSPres_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TxtTDSPres.Validating
    End Sub

    ''' <summary>
    ''' DecimalValidanx runs first. If CalculationActualAmtPayment then returns False, the key is
    ''' replaced with Chr(0) to drop the keystroke.
    ''' </summary>
    Private Sub TxtTDSPres_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTDSPres.KeyPress
        Call DecimalValidanx(sender, e)
        If CalculationActualAmtPayment() = False Then
            e.KeyChar = Chr(0)
        End If
    End Sub


    Private Sub CboDeducteeCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CboDeducteeCode.SelectedValueChanged
    End Sub

    Private Sub CboDeducteePAN_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CboDeducteePAN.SelectedValueChanged

    End Sub

    Private Sub frmOtherSectionCalculation_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub
    ''' <summary>
    ''' Loads help text on the reason codes into the shared Dialog1's text box and shows it modally
    ''' over this form.
    ''' </summary>
    Private Sub HLP1_Click(sender As Object, e As EventArgs) Handles HLP1.Click
        Dialog1.TextBox1.Text = "• A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" &
        vbCrLf & vbCrLf & "• B - If no tax has been deducted, select option B." &
        vbCrLf & vbCrLf & "• C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" &
        vbCrLf & "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" &
        vbCrLf & "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" &
        vbCrLf & "        deductee is not available. In this case select option C" &
        vbCrLf & vbCrLf & "• T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" &
        vbCrLf & "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" &
        vbCrLf & "        contractor where no tax has been deducted, select option T" &
        vbCrLf & vbCrLf & "• Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," &
        vbCrLf & "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" &
        vbCrLf & "        as the threshold limit for deducting tax has not exceeded."
        Dialog1.ShowDialog(Me)
    End Sub

    Private Sub txtOtherRateTotalOth_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateTotalOth.TextChanged

    End Sub
End Class

''' <summary>
''' Resolves Windows special folder paths through the shell.
''' </summary>
Public Class SpFolderCls

    ''' <summary>
    ''' SHGetSpecialFolderPath fills the caller's buffer and returns non-zero on success.
    ''' SetLastError lets GetLastWin32Error report why a call failed.
    ''' </summary>
    <Runtime.InteropServices.DllImport("SHELL32.DLL", CharSet:=System.Runtime.InteropServices.CharSet.Ansi,
                                                     SetLastError:=True)>
    Private Shared Function _
            SHGetSpecialFolderPath(ByVal hWndOwner As IntPtr,
                                   ByVal lpszPath As System.Text.StringBuilder,
                                   ByVal nFolder As Integer, ByVal fCreate As Boolean) As Integer
    End Function


    ''' <summary>
    ''' Folder values passed as nFolder. The FLAG_ members are bit flags that can be ORed onto a
    ''' folder value, and FLAG_MASK covers all of their bits.
    ''' </summary>
    Enum CSIDL As Integer

        ADMINTOOLS = 48
        ALTSTARTUP = 29
        APPDATA = 26
        BITBUCKET = 10
        CDBURN_AREA = 59
        COMMON_ADMINTOOLS = 47
        COMMON_ALTSTARTUP = 30
        COMMON_APPDATA = 35
        COMMON_DESKTOPDIRECTORY = 25
        COMMON_DOCUMENTS = 46
        COMMON_FAVORITES = 31
        COMMON_MUSIC = 53
        COMMON_OEM_LINKS = 58
        COMMON_PICTURES = 54
        COMMON_PROGRAMS = 23
        COMMON_STARTMENU = 22
        COMMON_STARTUP = 24
        COMMON_TEMPLATES = 45
        COMMON_VIDEO = 55
        COMPUTERSNEARME = 61
        CONNECTIONS = 49
        CONTROLS = 3
        COOKIES = 33
        DESKTOP = 0
        DESKTOPDIRECTORY = 16
        DRIVES = 17
        FAVORITES = 6
        FLAG_CREATE = 32768
        FLAG_DONT_VERIFY = 16384
        FLAG_MASK = 65280
        FLAG_NO_ALIAS = 4096
        FLAG_PER_USER_INIT = 2048
        FONTS = 20
        HISTORY = 34
        INTERNET = 1
        INTERNET_CACHE = 32
        LOCAL_APPDATA = 28
        MYDOCUMENTS = 12
        MYMUSIC = 13
        MYPICTURES = 39
        MYVIDEO = 14
        NETHOOD = 19
        NETWORK = 18
        PERSONAL = 5
        PRINTERS = 4
        PRINTHOOD = 27
        PROFILE = 40
        PROGRAM_FILES = 38
        PROGRAM_FILES_COMMON = 43
        PROGRAM_FILES_COMMONX86 = 44
        PROGRAM_FILESX86 = 42
        PROGRAMS = 2
        RECENT = 8
        RESOURCES = 56
        RESOURCES_LOCALIZED = 57
        SENDTO = 9
        STARTMENU = 11
        STARTUP = 7
        SYSTEM = 37
        SYSTEMX86 = 41
        TEMPLATES = 21
        WINDOWS = 36

    End Enum

    ''' <summary>
    ''' Uses a buffer of 500 characters seeded with one space. On failure no exception is raised:
    ''' the Win32 error code is written only to debug output, and whatever the buffer then holds is
    ''' returned.
    ''' </summary>
    Public Function GetSpecialFolderLocation(ByVal cID As CSIDL) As String
        Dim sb As New System.Text.StringBuilder(" ", 500)
        Dim Res As Integer =
                SHGetSpecialFolderPath(IntPtr.Zero, sb, cID, False)
        If Res = 0 Then
            Debug.WriteLine(
                System.Runtime.InteropServices.Marshal.GetLastWin32Error())
        End If

        Return sb.ToString
    End Function

End Class
