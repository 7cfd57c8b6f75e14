' Option Compare Text makes this file's string comparisons ignore case, so "26Q" and "26q" match
' in the form-code checks. The form adds or edits one deductee for Form 15G/15H. Load registers
' the form and builds the data object from the current deductee and organisation IDs. It then
' either prepares a blank entry with the next code and a default date, or loads the stored record
' through GetRecords. After that it locks the 15G/15H choice when the deductee already has rows in
' either 15G/15H table. The key handler and the radio handler then shape input while the user
' types.
Option Compare Text
Imports QUAMEFEN.GenricClass
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class FrmDeducteeMaster15GH
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtDedTelephone As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDedMobile As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDedMobile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbResidentialStatus As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' Holds the default date text chosen from the financial year when a new deductee is created.
    ''' </summary>
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDOBMark As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtFatherName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDesigOfEmp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbGenderOfDeductee As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Shown only while Form 15H is selected, and set to today's date for a new deductee.
    ''' </summary>
    Friend WithEvents DTP_DOB As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDOB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' Re-enables FrmEditDeductee before closing, so that form takes input again once this one is
    ''' gone.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FrmEditDeductee.Enabled = True
        Me.Close()
    End Sub
    Private Sub FrmDeducteeMaster15GH_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Clslogger.LogInfo("Leaving FrmDeducteeMaster15GH ")
    End Sub
    Private Sub FrmDeducteeMaster15GH_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub
    ''' <summary>
    ''' Goes by the type name of the active control rather than by a reference to it, so every
    ''' RadTextBox and RadDropDownList on the form gets the same handling.
    ''' </summary>
    Private Sub FrmDeducteeMaster15GH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If e.KeyChar = vbCr And (Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Or Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadDropDownList")) Then
                ' Turns Enter into Tab, so pressing Enter in a text box or drop-down moves focus
                ' to the next control.
                SendKeys.Send(vbTab)
            End If
            If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
                ' The text boxes at tab index 4 and 11 take only digits and Backspace (code 8);
                ' any other key is swallowed by setting Handled.
                If Me.ActiveControl.TabIndex = 4 Or Me.ActiveControl.TabIndex = 11 Then
                    If Not (Char.IsNumber(e.KeyChar) Or (Asc(e.KeyChar) = 8)) Then
                        e.Handled = True
                    End If
                End If
                If Me.ActiveControl.TabIndex = 16 Or Me.ActiveControl.TabIndex = 19 Then
                    ' Tab index 16 and 19 take letters, Backspace (8), space (32) and period (46);
                    ' digits and other symbols are blocked.
                    If Not (Char.IsLetter(e.KeyChar) Or (Asc(e.KeyChar) = 8) Or (Asc(e.KeyChar) = 32) Or (Asc(e.KeyChar) = 46)) Then
                        e.Handled = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' If this handler throws, for example when no control is active, the error is only
            ' logged and the key goes through unfiltered.
            Clslogger.LogInfo(ex)
            Exit Sub
        End Try
    End Sub

    Private Sub FrmDeducteeMaster15GH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        TextBoxPANNo.TextBoxElement.TextBoxItem.HostedControl.ContextMenuStrip = CM1
        Me.SplitContainer1.Panel2Collapsed = True
        Me.Text = "Master for FORM 15G/15H"
        ' This is created before the Try block, so an exception here is not caught by this
        ' handler's Catch.
        objDeductee = New DataAccessLayer.ClsDLDeductee15GH(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, False)
        Try
            ' The ContainsKey check stops a second load from adding the same form name again.
            If Not SCurrentFormList.ContainsKey(Me.Name) Then
                SCurrentFormList.Add(Me.Name, Me)
            End If
            Me.Width = 860
            Me.Height = 420
            clear(Me)
            Clslogger.LogInfo(" Starting DeducteeMaster15GH Form")
            Clslogger.LogInfo(" Entering DeducteeMaster15GH_Load event")
            ' An empty deductee ID means a new entry, so defaults are filled in instead of loading
            ' a record.
            If My.Settings.G_DeducteeID = "" Then
                clear(Me)
                RdbForm15G.Checked = True
                Me.CmbState.DataSource = (New String() {"Andaman and Nicobar islands", "Andhra Pradesh", "Arunachal Pradesh",
                                                      "Assam", "Bihar", "Chandigarh", "Dadra & Nagar Haveli and Daman & Diu",
                                                      "Delhi", "Goa", "Gujarat", "Haryana", "Himachal Pradesh", "Jammu and Kashmir",
                                                      "Karnataka", "Kerala", "Lakshadweep", "Madhya Pradesh", "Maharashtra",
                                                      "Manipur", "meghalaya", "Mizoram", "Nagaland", "Orissa", "Pondicherry",
                                                      "Punjab", "Rajasthan", "Sikkim", "Tamil Nadu", "Tripura", "Uttar Pradesh",
                                                      "West Bengal", "Chattisgarh", "Uttaranchal", "Jharkhand", "Telangana", "Ladakh", "Foreign"})
                ' The first entry is selected in each list, so a new record never starts with an
                ' empty choice.
                Me.cmbResidentialStatus.SelectedIndex = 0
                RType.FillRecptType15GH(CmbRecipientType)
                Me.CmbRecipientType.SelectedIndex = 0
                Me.cmbGenderOfDeductee.SelectedIndex = 0
                ' Checks the next code, the highest stored code plus one, against 2147483647 and
                ' warns the user; the code is still written to txtDetucteeCode below.
                If CLng(Convert.ToString(objDeductee.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)) > 2147483647 Then
                    ShowMessage("Deductee code has exceed its limit, It cannot be more than 2147483647", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                ' MaxRecptCode is queried a second time here, rather than reusing the value from
                ' the check above.
                txtDetucteeCode.Text = Convert.ToString(objDeductee.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)
                ' The default date is 1 April of the financial year minus 59 for 2012 onward, so
                ' 2020 gives 01/04/1961 and 2012 gives 01/04/1953. Any earlier year falls back to
                ' 01/04/1952.
                Select Case gCurrentFinyear
                    Case 2020
                        TextBox1.Text = "01/04/1961"
                    Case 2019
                        TextBox1.Text = "01/04/1960"
                    Case 2018
                        TextBox1.Text = "01/04/1959"
                    Case 2017
                        TextBox1.Text = "01/04/1958"
                    Case 2016
                        TextBox1.Text = "01/04/1957"
                    Case 2015
                        TextBox1.Text = "01/04/1956"
                    Case 2014
                        TextBox1.Text = "01/04/1955"
                    Case 2013
                        TextBox1.Text = "01/04/1954"
                    Case 2012
                        TextBox1.Text = "01/04/1953"
                    ' Years after 2020 use the same subtract-59 rule, so 2023 gives "01/04/1964";
                    ' the fixed cases above are matched first.
                    Case Is > 2020
                        TextBox1.Text = "01/04/" & (CInt(gCurrentFinyear) - 59).ToString()
                    Case Else
                        TextBox1.Text = "01/04/1952"
                End Select
            Else
                ' The edit path binds the same state list but selects no defaults, because
                ' GetRecords fills every field from the stored deductee.
                Me.CmbState.DataSource = (New String() {"Andaman and Nicobar islands", "Andhra Pradesh", "Arunachal Pradesh",
                                                      "Assam", "Bihar", "Chandigarh", "Dadra & Nagar Haveli and Daman & Diu",
                                                      "Delhi", "Goa", "Gujarat", "Haryana", "Himachal Pradesh", "Jammu and Kashmir",
                                                      "Karnataka", "Kerala", "Lakshadweep", "Madhya Pradesh", "Maharashtra",
                                                      "Manipur", "meghalaya", "Mizoram", "Nagaland", "Orissa", "Pondicherry",
                                                      "Punjab", "Rajasthan", "Sikkim", "Tamil Nadu", "Tripura", "Uttar Pradesh",
                                                      "West Bengal", "Chattisgarh", "Uttaranchal", "Jharkhand", "Telangana", "Ladakh", "Foreign"})
                RType.FillRecptType15GH(CmbRecipientType)
                GetRecords()
            End If
            ' Each validated control is registered with ErrProv under its own index, so later
            ' validation can flag it separately.
            AddErrorProvider1(txtDetucteeCode, ErrProv, 0)
            AddErrorProvider1(txtName, ErrProv, 1)
            AddErrorProvider1(TextBoxPANNo, ErrProv, 2)
            AddErrorProvider1(DTP_DOB, ErrProv, 3)
            AddErrorProvider1(txtEmailOfDeductee, ErrProv, 4)
            AddErrorProvider1(txtFlat_Door_Block, ErrProv, 5)
            AddErrorProvider1(TextBoxPIN, ErrProv, 6)
            AddErrorProvider1(txt_Prem_Building, ErrProv, 7)
            AddErrorProvider1(txt_Road_Street_Lane, ErrProv, 8)
            AddErrorProvider1(txt_Area_Locality, ErrProv, 9)
            AddErrorProvider1(txtDedMobile, ErrProv, 10)
            AddErrorProvider1(txt_Town_City_Dist, ErrProv, 11)
            AddErrorProvider1(TextBoxPIN, ErrProv, 12)
            AddErrorProvider1(txtEmailOfDeductee, ErrProv, 13)
            ' These strings are shown by HelpProvider1 when the user asks for help on the focused
            ' control.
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
            HelpProvider1.SetHelpString(txtFatherName, "Enter the father name of the Deductee")
            Clslogger.LogInfo(" Leaving DeducteeMaster_Load event")
            ' Runs after clear(Me), so a new deductee's date of birth starts at today and is not
            ' reset.
            If My.Settings.G_DeducteeID = "" Then
                Me.DTP_DOB.Value = Today.Date
            End If
            ' An empty context menu on the code box means right-clicking shows no items.
            Dim cm = New ContextMenu
            txtDetucteeCode.ContextMenu = cm
            ' A PIN stored as 0 is shown as blank, so the user is not shown a placeholder value.
            If TextBoxPIN.Text = "0" Then
                TextBoxPIN.Text = ""
            End If
            FirstTimeLoad = False
            ' When opened from a transaction, form codes 26Q, 27Q and 27EQ force Form 15H and
            ' disable 15G. Every other code selects 15G and disables 15H.
            If FromTrans = True Then
                If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then
                    RdbForm15G.Checked = False
                    RdbForm15G.Enabled = False
                    RdbForm15H.Checked = True
                Else
                    RdbForm15G.Checked = True
                    RdbForm15G.Enabled = True
                    RdbForm15H.Enabled = False
                End If
            End If
            Dim strSql As String = String.Empty
            ' Single quotes in the ID are doubled, so the value stays inside the quoted SQL
            ' literal.
            Dim safeDeducteeId As String = Replace(My.Settings.G_DeducteeID, "'", "''")
            ' Collects the deductee's ID from both TableForm15GH and IncomeDetailsForm15GH;
            ' Distinct over the Union gives at most one row for one ID.
            strSql = "Select Distinct A.DeducteeId from ("
            strSql = strSql & " select DeducteeId from TableForm15GH where deducteeid = '" & safeDeducteeId & "'"
            strSql = strSql & " Union "
            strSql = strSql & " select DeducteeId from IncomeDetailsForm15GH where deducteeid = '" & safeDeducteeId & "'"
            strSql = strSql & ") A "
            ' An empty result is treated as no saved 15G/15H data, which leaves the form choice
            ' open to the user.
            If ClsDLDataManager.GetScalarValue(strSql) = "" Then

            Else
                ' With saved data, the radio button not selected is disabled, so the stored form
                ' type cannot be switched. For 15G, recipient type and residential status are also
                ' locked.
                If RdbForm15G.Checked = False Then
                    RdbForm15G.Enabled = False
                End If
                If RdbForm15G.Checked = True Then
                    RdbForm15G.Enabled = True
                    CmbRecipientType.Enabled = False
                    cmbResidentialStatus.Enabled = False
                End If
                If RdbForm15H.Checked = False Then
                    RdbForm15H.Enabled = False
                End If
                If RdbForm15H.Checked = True Then
                    RdbForm15H.Enabled = True
                End If
            End If
            ' Runs the PAN box's lost-focus logic once against the value now in the box, whether
            ' it came from GetRecords or was left blank.
            TextBoxPANNo_LostFocus(sender, e)
        Catch ex As Exception
            ' Any failure during setup shows the error message and is logged, and the rest of the
            ' setup steps are skipped.
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Exit Sub
        Finally
            ' Runs whether or not loading failed, so the tab host's caption is always set.
            FrmTabMaster.Text = sProdName & " - " & "Annexure Details"
        End Try
    End Sub
#Region "Controls Events"
    ''' <summary>
    ''' Both radio buttons share this logic. Each call resets the height to 420 and collapses the
    ''' second panel, then sets the fields for whichever form type is checked.
    ''' </summary>
    Private Sub RdbForm15H_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Height = 420
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.SplitterDistance = 430
        If RdbForm15G.Checked = True Then
            ' For 15G, CheckValidationFor_Desig is set to True, the recipient-type and
            ' residential-status inputs are enabled, and the date-of-birth controls are hidden.
            CheckValidationFor_Desig = True
            CmbRecipientType.Enabled = True
            LabelRecipientType.Enabled = True
            lblDedResidentialStatus.Enabled = True
            cmbResidentialStatus.Enabled = True
            DTP_DOB.Visible = False
            lblDOB.Visible = False
            lblDOBMark.Visible = False
            Me.SplitContainer1.Panel2Collapsed = True
        End If
        If RdbForm15H.Checked = True Then
            ' For 15H, CheckValidationFor_Desig is set to False and the recipient type and
            ' residential status are disabled and their text cleared. The date-of-birth picker and
            ' its labels are shown.
            CheckValidationFor_Desig = False
            SplitContainer1.Panel2Collapsed = True
            CmbRecipientType.Enabled = False
            CmbRecipientType.Text = ""
            LabelRecipientType.Enabled = False
            lblDedResidentialStatus.Enabled = False
            cmbResidentialStatus.Enabled = False
            cmbResidentialStatus.Text = ""
            DTP_DOB.Visible = True
            lblDOB.Visible = True
            lblDOBMark.Visible = True
        End If
    End Sub
#End Region
End Class
