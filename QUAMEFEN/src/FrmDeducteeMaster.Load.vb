' Sets up and lays out the deductee entry form, whether a new deductee is being added or an
' existing one edited. The Load handler picks its path from My.Settings.G_DeducteeID: an empty
' value proposes a new code and defaults, and any other value loads the saved record. Radio
' buttons for deductee type drive a shared CheckedChanged handler, which toggles groups and detail
' fields. The VisibleChanged handler then restacks the groups and resizes the form. Once
' transactions exist for the deductee, Load locks the type choice, and it finally compares the
' assembled address with SameAddress to set the same-address checkbox. Option Compare Text makes
' the = and Select Case string comparisons below case-insensitive, so "01/04/1952" checks and
' recipient type names match regardless of letter case.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass

Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtFlat_Door_Block As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBoxPANNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Prem_Building As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Road_Street_Lane As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Area_Locality As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDetucteeCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbState As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TextBoxPIN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Town_City_Dist As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DTP_DOB As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbGenderOfDeductee As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtDesigOfEmp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DTP_WithCurrentEmplr As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBoxEmployeeInfo As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtFatherName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEmailOfDeductee As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbRecipientType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LabelRecipientType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RdbEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents RdbRecipient As System.Windows.Forms.RadioButton
    Friend WithEvents RdbRecipientandemp As System.Windows.Forms.RadioButton
    Friend WithEvents PanelSaveCancel As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    Private Sub DeducteeMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        GlobalRevisedFunction.ChangeBackGroundImage(Me.PanelSaveCancel)

        ' RadTextBox wraps a hosted WinForms textbox, so CM1 is attached to that inner control,
        ' where right-click actually lands.
        CType(TextBoxPANNo.TextBoxElement.TextBoxItem, Telerik.WinControls.RadHostItem).HostedControl.ContextMenuStrip = CM1

        ' objDeductee is built from the current deductee and organisation ids and is used below to
        ' read the highest existing code.
        objDeductee = New ClsDLDeductee(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, False)

        lblDedAddress.Visible = False
        lblDedContactNo.Visible = False
        lblDedTIN.Visible = False
        txtDedContactNo.Visible = False
        txtISDCode.Visible = False
        txtDedAddress.Visible = False
        ' Address length limit depends on the financial year: 250 characters from 2026 onward, 150
        ' before.
        If gCurrentFinyear >= 2026 Then
            txtDedAddress.MaxLength = 250
        Else
            txtDedAddress.MaxLength = 150
        End If
        txtDedTIN.Visible = False
        chkSameAddress.Visible = False
        Try
            ' The form registers itself in SCurrentFormList under its name only once, so reloading
            ' it does not add a duplicate key.
            If Not SCurrentFormList.ContainsKey(Me.Name) Then
                SCurrentFormList.Add(Me.Name, Me)
            End If
            Me.Width = 860
            Me.Height = 669
            clear(Me)

            Clslogger.LogInfo(" Starting DeducteeMaster Form")
            Clslogger.LogInfo(" Entering DeducteeMaster_Load event")

            ' An empty deductee id means a new entry: lists are filled, defaults chosen and a code
            ' proposed; otherwise lists are filled before GetRecords so saved selections can be
            ' matched.
            If My.Settings.G_DeducteeID = "" Then
                clear(Me)

                clear(Me.GroupBoxEmployeeInfo)

                st.FillState(CmbState)

                RType.FillRecptType(CmbRecipientType)

                cmbGenderOfDeductee.SelectedIndex = 0

                CmbRecipientType.SelectedIndex = 0

                ' Only warns when the next code would pass Int32.MaxValue; loading continues after
                ' the message.
                If CType(Convert.ToString(objDeductee.MaxRecptCode(My.Settings.gCurrentOrgID) + 1), Int64) > Int32.MaxValue Then
                    ShowMessage("Deductee code has exceed its limit, It cannot be more than 2147483647", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If

                ' The proposed code is computed only while serialNumber is still 0: it is the
                ' count of this organisation's deductees plus one, so 5 existing rows give 6.
                ' Single quotes in the org id are doubled so the value stays inside the SQL
                ' literal.
                If serialNumber = 0 Then
                    serialNumber = Convert.ToInt32(ClsDLDataManager.GetScalarValue("SELECT Count(DeducteeID)+1 AS DeducteeCount FROM DeducteeMaster WHERE Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'"))
                End If

                txtDetucteeCode.Text = Convert.ToString(serialNumber)

                ' TextBox1 gets a default date text by financial year; for years after 2024 the
                ' year part is gCurrentFinyear - 59, so 2025 yields 1966. Years before 2012 fall
                ' to Case Else.
                Select Case gCurrentFinyear

                    Case Is > 2024
                        TextBox1.Text = "02/04/" & Convert.ToString(gCurrentFinyear - 59)
                    Case 2024
                        TextBox1.Text = "02/04/1965"
                    Case 2023
                        TextBox1.Text = "02/04/1964"
                    Case 2022
                        TextBox1.Text = "02/04/1963"
                    Case 2021
                        TextBox1.Text = "02/04/1962"
                    Case 2020
                        TextBox1.Text = "02/04/1961"
                    Case 2019
                        TextBox1.Text = "02/04/1960"
                    Case 2018
                        TextBox1.Text = "02/04/1959"
                    Case 2017
                        TextBox1.Text = "02/04/1958"
                    Case 2016
                        TextBox1.Text = "02/04/1957"
                    Case 2015
                        TextBox1.Text = "01/04/1956"
                    Case 2014
                        TextBox1.Text = "01/04/1955"
                    Case 2013
                        TextBox1.Text = "01/04/1954"
                    Case 2012
                        TextBox1.Text = "01/04/1953"
                    Case Else
                        TextBox1.Text = "01/04/1952"

                End Select

                RadioButton1.Checked = True
                ' Index 1 of cmbresStatus pairs with RdbResident; the CheckedChanged handler
                ' treats index 1 or -1 as resident.
                cmbresStatus.SelectedIndex = 1
                RdbResident.Checked = True
                RdbNonResident.Checked = False
            Else

                st.FillState(CmbState)

                RType.FillRecptType(CmbRecipientType)

                GetRecords()
            End If

            ''Add Error Provider to the industyr contorl and declaring it dynamically
            AddErrorProvider1(txtDetucteeCode, ErrProv, 0)
            AddErrorProvider1(txtName, ErrProv, 1)
            AddErrorProvider1(TextBoxPANNo, ErrProv, 2)
            AddErrorProvider1(DTP_DOB, ErrProv, 3)
            AddErrorProvider1(txtEmailOfDeductee, ErrProv, 4)
            AddErrorProvider1(txtDesigOfEmp, ErrProv, 5)
            AddErrorProvider1(TextBoxPIN, ErrProv, 6)

            AddErrorProvider1(TextBoxPANNo, ErrProv, 7)

            HelpProvider1.SetHelpString(TextBoxPANNo, "Enter 10 digit PAN number Format[AAAAA1111N][5Alpha-4Numeric-1Alpha]")
            HelpProvider1.SetHelpString(TextBoxPIN, "Enter  6  digit PINNo")
            HelpProvider1.SetHelpString(txtName, "Enter name of the Deductee")
            HelpProvider1.SetHelpString(txtDetucteeCode, "Enter Unique code of the Deductee")
            HelpProvider1.SetHelpString(txt_Area_Locality, "Enter area of Deductee")
            HelpProvider1.SetHelpString(CmbState, "Select State from List")
            HelpProvider1.SetHelpString(txt_Town_City_Dist, "Enter City of Deductee")
            HelpProvider1.SetHelpString(txtFlat_Door_Block, "Enter Flat no of Deductee")
            HelpProvider1.SetHelpString(txt_Prem_Building, "Enter Premises of Deductee")
            HelpProvider1.SetHelpString(txt_Road_Street_Lane, "Enter Road,street or Lane of Deductee")
            HelpProvider1.SetHelpString(CmbRecipientType, "Select the Type of the recipient")
            HelpProvider1.SetHelpString(txtEmailOfDeductee, "Enter E-mailid ")
            HelpProvider1.SetHelpString(txtDesigOfEmp, "Enter the Designation of the Deductee")
            HelpProvider1.SetHelpString(cmbGenderOfDeductee, "Select the Gender of the deductee")
            HelpProvider1.SetHelpString(DTP_DOB, "Select Date of birth of deductee")
            HelpProvider1.SetHelpString(DTP_WithCurrentEmplr, "Select Date of of joining with current Employer of deductee")
            HelpProvider1.SetHelpString(txtFatherName, "Enter the father name of the Deductee")

            Clslogger.LogInfo(" Leaving DeducteeMaster_Load event")

            'constand contextmenu created to remove context menu in textbox of code.
            Dim constand As New ContextMenu
            ' Assigning an empty ContextMenu replaces the default edit menu on the code textbox.
            txtDetucteeCode.ContextMenu = constand

            ' A PIN stored as 0 is shown blank.
            If TextBoxPIN.Text = "0" Then TextBoxPIN.Text = ""

            ' FirstTimeLoad is cleared only after the main setup, before the type-dependent layout
            ' below.
            FirstTimeLoad = False

            ' Initial height depends on the checked type; if none is checked the earlier height of
            ' 669 stays.
            If RdbEmployee.Checked = True Then
                Me.Height = 545
            ElseIf RdbRecipient.Checked = True Then
                Me.Height = 450
            ElseIf RdbRecipientandemp.Checked = True Then
                Me.Height = 545
            End If

            ' When opened from a transaction, forms 26q, 27q and 27eq force the Recipient type and
            ' every other form code forces Employee. Changing Checked here fires the shared
            ' CheckedChanged handler.
            If FromTrans = True Then
                If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then
                    RdbEmployee.Checked = False
                    RdbRecipientandemp.Checked = False
                    RdbRecipient.Checked = True
                Else
                    RdbEmployee.Checked = True

                End If
            End If

            ' The union looks the deductee up in both transaction tables; an empty scalar means no
            ' transactions, and the type buttons stay as they are.
            Dim Quary As String = String.Empty
            Quary = "Select Distinct A.DeducteeId from ("
            Quary += " select DeducteeId from DeducteeTransactions2013 where deducteeid = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'"
            Quary += " Union "
            Quary += " select DeducteeId from DeducteeTransactions where deducteeid = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'"
            Quary += ") A "

            If ClsDLDataManager.GetScalarValue(Quary) = "" Then
            Else
                ' With transactions present, the type is locked. Employee leaves only Employee
                ' enabled. Recipient enables Recipient and Recipient-and-employee but not
                ' Employee. Recipient-and-employee leaves only itself enabled.
                If RdbEmployee.Checked = False Then
                    RdbEmployee.Enabled = False
                End If

                If RdbEmployee.Checked = True Then
                    RdbEmployee.Enabled = True
                    RdbRecipientandemp.Enabled = False
                End If

                ' From 2026 the employee reference fields follow the Employee button here as well
                ' as in the CheckedChanged handler.
                If gCurrentFinyear >= 2026 Then
                    If RdbEmployee.Checked Then
                        txtEmpRefPPO.Visible = True
                        lblEmpRef.Visible = True
                    Else
                        txtEmpRefPPO.Visible = False
                        lblEmpRef.Visible = False
                    End If
                End If

                If RdbRecipient.Checked = False Then
                    RdbRecipient.Enabled = False
                End If
                If RdbRecipient.Checked = True Then
                    RdbRecipient.Enabled = True
                    RdbRecipientandemp.Enabled = True
                End If

                If RdbRecipientandemp.Checked = False Then
                    RdbRecipientandemp.Enabled = RdbRecipient.Checked
                End If
                If RdbRecipientandemp.Checked = True Then
                    RdbRecipientandemp.Enabled = True
                    RdbRecipient.Enabled = False
                    RdbEmployee.Enabled = False
                End If
            End If

            ' TextBox1 is overlaid on DTP_DOB at the same size to show a text date instead of the
            ' picker. For a saved deductee it stays hidden in this branch. Otherwise it shows only
            ' when the picker still holds today's date.
            If RadioButton1.Checked = True Or DTP_DOB.Text = "" Or DTP_DOB.Text = "01/04/1952" Or DTP_DOB.Text = "01/01/1900" Then
                TextBox1.Height = DTP_DOB.Height
                TextBox1.Width = DTP_DOB.Width
                If My.Settings.G_DeducteeID = "" Then
                    TextBox1.Visible = True
                Else
                    TextBox1.Visible = False
                End If
            Else

                If DTP_DOB.Value = Now.Date Then
                    TextBox1.Height = DTP_DOB.Height
                    TextBox1.Width = DTP_DOB.Width
                    TextBox1.Visible = True
                Else
                    TextBox1.Visible = False
                End If
            End If

            ' TextBox2 plays the same overlay role for DTP_Retirement when that picker is blank or
            ' holds 01/01/1900.
            If DTP_Retirement.Text = "" Or DTP_Retirement.Text = "01/01/1900" Then
                TextBox2.Height = DTP_Retirement.Height
                TextBox2.Width = DTP_Retirement.Width
                TextBox2.Visible = True
            Else
                TextBox2.Visible = False
            End If

            ' Sizes are reapplied unconditionally so both overlays match their pickers even when
            ' hidden.
            TextBox2.Height = DTP_Retirement.Height
            TextBox2.Width = DTP_Retirement.Width
            TextBox1.Height = DTP_DOB.Height
            TextBox1.Width = DTP_DOB.Width

            ' Address parts are joined with single spaces, so empty parts leave runs of spaces.
            Dim sameAddress1 As String = String.Format("{0} {1} {2} {3} {4} {5} {6}", txtFlat_Door_Block.Text, txt_Prem_Building.Text, txt_Road_Street_Lane.Text, txt_Area_Locality.Text, txt_Town_City_Dist.Text, CmbState.SelectedValue, TextBoxPIN.Text).Trim()

            ' The loop collapses those runs until none remain, e.g. "A  B   C" becomes "A B C".
            Do
1:              sameAddress1 = sameAddress1.Replace("  ", " ")
            Loop While sameAddress1.Contains("  ")


            ' String.Equals is ordinal and ignores Option Compare Text, so letter case must match
            ' SameAddress exactly to tick the checkbox.
            If String.Equals(sameAddress1, SameAddress) Then
                chkSameAddress.Checked = True
            End If

            TextBoxPANNo_LostFocus(sender, e)

        Catch ex As Exception
            ' Any failure during load is reported and logged, and the form stays open with
            ' whatever was set before the error.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' The Finally block always sets the FrmTabMaster caption, whether or not load
            ' succeeded.
            CType(FrmTabMaster, Form).Text = sProdName & " - Annexure Details"
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a duplicate PAN is found and the user has been told. The three
    ''' placeholder values PANNOTAVBL, PANINVALID and PANAPPLIED skip the lookup and return False.
    ''' The lookup passes the PAN, organisation and current deductee id to ReturnQueryStr, and
    ''' GetCompare's result decides the duplicate.
    ''' </summary>
    Private Function CheckPanAvailability() As Boolean
        CheckPanAvailability = False
        If (TextBoxPANNo.Text.Trim() <> "PANNOTAVBL".Trim()) And (TextBoxPANNo.Text.Trim() <> "PANINVALID") And (TextBoxPANNo.Text.Trim() <> "PANAPPLIED") Then
            If GetCompare(ClsDLDataManager.ReturnQueryStr("PAN", getText(TextBoxPANNo.Text), My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, "", "", False, ""), getText(TextBoxPANNo.Text), True, False) Then
                ShowMessage("Duplicate entry for PAN Already Exists" & vbNewLine & "Kindly Enter another PAN Number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                CheckPanAvailability = True
            End If

        End If
    End Function

    ''' <summary>
    ''' Stacks the groups vertically. When employee info is visible it sits under GroupBox2 with a
    ''' 20-pixel gap before the buttons. When hidden, GroupBox2 moves up under the contact field.
    ''' The form height follows the button panel: Top 400 and Height 50 give 480.
    ''' </summary>
    Private Sub GroupBoxEmployeeInfo_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBoxEmployeeInfo.VisibleChanged
        If GroupBoxEmployeeInfo.Visible Then
            GroupBoxEmployeeInfo.Top = GroupBox2.Top + GroupBox2.Height
            PanelSaveCancel.Top = GroupBoxEmployeeInfo.Top + GroupBoxEmployeeInfo.Height + 20
        Else
            GroupBox2.Top = txtDedContactNo.Top + txtDedContactNo.Height
            PanelSaveCancel.Top = GroupBox2.Top + GroupBox2.Height
        End If

        Me.Height = PanelSaveCancel.Top + PanelSaveCancel.Height + 30

    End Sub


    ''' <summary>
    ''' Shared by four type buttons. CheckedChanged fires for both the button being cleared and the
    ''' one being set, so a switch runs this twice, and each run rebuilds visibility from the
    ''' current Checked states. For Recipient, the residency buttons are cleared at first. They are
    ''' then set again in the non-Employee branch from cmbresStatus.
    ''' </summary>
    Private Sub RadioButtonRecipientandemp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdbEmployee.CheckedChanged, RdbRecipient.CheckedChanged, RdbRecipientandemp.CheckedChanged, Rdb15GH.CheckedChanged
        If RdbRecipient.Checked = True Then
            CheckValidationFor_Desig = True
            GroupBoxEmployeeInfo.Visible = False
            CmbRecipientType.Visible = True
            LabelRecipientType.Visible = True
            SplitContainer1.Panel2Collapsed = True
            GroupBox2.Visible = True
            RdbResident.Checked = False
            RdbNonResident.Checked = False
        End If

        ' From 2026 the employee reference fields take the place of the TIN fields, which the
        ' Employee branch hides.
        If gCurrentFinyear >= 2026 Then
            If RdbEmployee.Checked = True Then
                lblEmpRef.Location = lblDedTIN.Location
                txtEmpRefPPO.Location = txtDedTIN.Location

                txtEmpRefPPO.Visible = True
                lblEmpRef.Visible = True
                Application.DoEvents()
            Else
                txtEmpRefPPO.Visible = False
                lblEmpRef.Visible = False
            End If
        End If

        ' Employee hides recipient type and all party-detail fields; Recipient-and-employee and
        ' 15GH show both the employee group and the recipient type.
        If RdbEmployee.Checked = True Then
            CheckValidationFor_Desig = False
            CmbRecipientType.Visible = False
            LabelRecipientType.Visible = False
            GroupBoxEmployeeInfo.Visible = True
            SplitContainer1.Panel2Collapsed = True
            lblDedAddress.Visible = False
            lblDedContactNo.Visible = False
            lblDedTIN.Visible = False
            txtDedContactNo.Visible = False
            txtISDCode.Visible = False
            txtDedAddress.Visible = False
            txtDedTIN.Visible = False
            chkSameAddress.Visible = False
            GroupBox2.Visible = True
            Me.Refresh()
            Application.DoEvents()
        Else
            If RdbRecipientandemp.Checked = True Then
                CheckValidationFor_Desig = False
                GroupBoxEmployeeInfo.Visible = True
                CmbRecipientType.Visible = True
                LabelRecipientType.Visible = True
                SplitContainer1.Panel2Collapsed = True
                GroupBox2.Visible = True
            End If

            If Rdb15GH.Checked = True Then
                CheckValidationFor_Desig = False
                GroupBoxEmployeeInfo.Visible = True
                CmbRecipientType.Visible = True
                LabelRecipientType.Visible = True
                SplitContainer1.Panel2Collapsed = True
                GroupBox2.Visible = True
            End If

            ' SelectedIndex 1, or no selection at -1, means resident, and any other index means
            ' non-resident.
            If cmbresStatus.SelectedIndex = 1 Or cmbresStatus.SelectedIndex = -1 Then
                RdbResident.Checked = True
                RdbNonResident.Checked = False
            Else
                RdbResident.Checked = False
                RdbNonResident.Checked = True
            End If

            ' Extra party-detail fields appear only when the PAN is blank or one of the three
            ' placeholders and a recipient type is selected. The type must also be one of the
            ' listed names. With a real PAN they are always hidden.
            If TextBoxPANNo.Text.Trim.Length = 0 Or TextBoxPANNo.Text.Trim = "PANNOTAVBL".Trim Or TextBoxPANNo.Text.Trim = "PANINVALID" _
                Or TextBoxPANNo.Text.Trim = "PANAPPLIED" Then ''Added "PANAPPLIED"  on 12-Jan-2016
                ' Errors here, such as a missing SelectedValue, are swallowed, leaving field
                ' visibility as it was.
                Try
                    If IsSelectedRectType = True Then
                        RecptType1 = CmbRecipientType.SelectedValue.ToString
                        Select Case RecptType1
                            Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", _
                                    "Offshore Fund", "Foreign Institution", "Individual", "Non-Resident HUF", "Firm", "Non-Resident", "Co-operative Society", "Local Authority"
                                lblDedAddress.Visible = True
                                lblDedContactNo.Visible = True
                                lblDedTIN.Visible = True
                                txtDedContactNo.Visible = True
                                txtISDCode.Visible = True
                                txtDedAddress.Visible = True
                                txtDedTIN.Visible = True
                                chkSameAddress.Visible = True
                            Case Else
                                lblDedAddress.Visible = False
                                lblDedContactNo.Visible = False
                                lblDedTIN.Visible = False
                                txtDedContactNo.Visible = False
                                txtISDCode.Visible = False
                                txtDedAddress.Visible = False
                                txtDedTIN.Visible = False
                                chkSameAddress.Visible = False
                        End Select
                    End If
                Catch ex As Exception
                End Try
            Else
                lblDedAddress.Visible = False
                lblDedContactNo.Visible = False
                lblDedTIN.Visible = False
                txtDedContactNo.Visible = False
                txtISDCode.Visible = False
                txtDedAddress.Visible = False
                txtDedTIN.Visible = False
                chkSameAddress.Visible = False
            End If
            Me.Refresh()
            Application.DoEvents()
        End If
    End Sub

End Class
